''' <summary>
''' Checks that the main form opens visible with File, Options and Help menus, and that the About
''' item opens a single About window showing version 1.0 whose OK button closes it.
''' </summary>
Public Class ProgramTests

    <Fact>
    Public Sub StartsWithItsMenus()
        Using Form As XCopyForm = NewForm()
            Assert.True(Form.Visible)
            Assert.Equal({"File", "Options", "Help"}, From Item As MenuItem In Form.Menu.MenuItems Select Item.Text)
        End Using
    End Sub

    <Fact>
    Public Sub HelpAboutOpensTheAboutWindow()
        Using Form As XCopyForm = NewForm()
            Form.About.PerformClick()
            Dim About As AboutWindow = Application.OpenForms.OfType(Of AboutWindow)().Single()
            Assert.Contains("Version 1.0", About.VersionLabel.Text)
            About.OKButton.PerformClick()
            Assert.Empty(Application.OpenForms.OfType(Of AboutWindow)())
        End Using
    End Sub

End Class
