''' <summary>
''' Covers saving and loading presets, the path history kept by each Execute, the paired tray and
''' taskbar menu items, the tray menu's restore and minimize items, and folder browsing. Dialogs are
''' answered through Answering so each click can run to completion.
''' </summary>
Public Class SettingsTests

    <Fact>
    Public Sub SavedSettingsLoadIntoANewWindow()
        Using Form As XCopyForm = NewForm()
            ' Inserting at index 0 puts these entries ahead of the default C:\ entry, the order
            ' the loaded lists are later expected to keep.
            Form.FromBox.Items.Insert(0, "/from")
            Form.ToBox.Items.Insert(0, "/to")
            Form.SwitchOptions.SetSelected(1, True)
            Form.SwitchOptions.SetSelected(4, True)
            ' The window starts with the tray icon and taskbar entry shown, so one click on either
            ' item of each pair turns both off before everything is saved.
            Form.ShowTrayIcon.PerformClick()
            Form.ShowTaskbar1.PerformClick()
            Form.AllSettings.PerformClick()
        End Using
        ' Fresh:=False keeps the first window's working folder, so this window can load what was
        ' saved there.
        Using Form As XCopyForm = NewForm(Fresh:=False)
            ' Loading again replaces both lists instead of adding to them.
            Form.LoadSettings.PerformClick()
            Form.LoadSettings.PerformClick()
            Assert.Equal({1, 4}, Form.SwitchOptions.SelectedIndices.Cast(Of Integer)())
            Assert.Equal({"/from", "C:\"}, Form.FromBox.Items.Cast(Of String)())
            Assert.Equal({"/to", "C:\"}, Form.ToBox.Items.Cast(Of String)())
            Assert.False(Form.ShowTrayIcon.Checked Or Form.ShowTrayIcon1.Checked Or Form.TrayIcon.Visible)
            Assert.False(Form.ShowTaskbar.Checked Or Form.ShowTaskbar1.Checked Or Form.ShowInTaskbar)
        End Using
    End Sub

    <Fact>
    Public Sub LoadWithNothingSavedSaysSoAndChangesNothing()
        Using Form As XCopyForm = NewForm()
            ' With nothing saved the only dialog is the notice, and the path list and selection
            ' stay as the form began.
            Assert.Equal({"No presets saved."}, Answering(AddressOf Form.LoadSettings.PerformClick))
            Assert.Equal({"C:\"}, Form.FromBox.Items.Cast(Of String)())
            Assert.Empty(Form.SwitchOptions.SelectedIndices)
        End Using
    End Sub

    <Fact>
    Public Sub ExecuteKeepsAHistoryOfAtMostTwentyPaths()
        Using Form As XCopyForm = NewForm()
            Dim FromPath As String = NewFolder()
            Execute(Form, FromPath, NewFolder())
            ' The used source path goes to the front of the history; running it again adds no
            ' duplicate, keeping the count at 2.
            Assert.Equal({FromPath, "C:\"}, Form.FromBox.Items.Cast(Of String)())
            Execute(Form, FromPath, NewFolder())
            Assert.Equal(2, Form.FromBox.Items.Count)
            For Counter As Integer = 2 To 19
                Form.FromBox.Items.Add("/old" & Counter)
            Next
            Dim NewPath As String = NewFolder()
            ' The 18 entries /old2 to /old19 make 20; inserting NewPath at the front makes 21, and
            ' trimming to 20 drops /old19, leaving /old18 last.
            Execute(Form, NewPath, NewFolder())
            Assert.Equal(20, Form.FromBox.Items.Count)
            Assert.Equal(NewPath, Form.FromBox.Items(0))
            Assert.Equal("/old18", Form.FromBox.Items(19))
        End Using
    End Sub

    <Fact>
    Public Sub TrayAndTaskbarItemsStayInStep()
        Using Form As XCopyForm = NewForm()
            Form.ShowTrayIcon1.PerformClick()
            Assert.False(Form.TrayIcon.Visible Or Form.ShowTrayIcon.Checked Or Form.ShowTrayIcon1.Checked)
            Form.ShowTrayIcon.PerformClick()
            Assert.True(Form.TrayIcon.Visible And Form.ShowTrayIcon.Checked And Form.ShowTrayIcon1.Checked)
            Form.ShowTaskbar.PerformClick()
            Assert.False(Form.ShowInTaskbar Or Form.ShowTaskbar.Checked Or Form.ShowTaskbar1.Checked)
            Form.ShowTaskbar1.PerformClick()
            Assert.True(Form.ShowInTaskbar And Form.ShowTaskbar.Checked And Form.ShowTaskbar1.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub TrayMenuRestoresAndMinimizes()
        Using Form As XCopyForm = NewForm()
            Dim Popup As Reflection.MethodInfo = GetType(ContextMenu).GetMethod("OnPopup", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            ' OnPopup is protected, so reflection raises the Popup event as opening the tray menu
            ' would, letting the form enable only the item that fits the window's state.
            Popup.Invoke(Form.TrayOptions, {EventArgs.Empty})
            Assert.False(Form.RestoreWindow.Enabled)
            Form.MinimizeWindow.PerformClick()
            Settle()
            Assert.Equal(FormWindowState.Minimized, Form.WindowState)
            Popup.Invoke(Form.TrayOptions, {EventArgs.Empty})
            Assert.False(Form.MinimizeWindow.Enabled)
            Form.RestoreWindow.PerformClick()
            Settle()
            Assert.Equal(FormWindowState.Normal, Form.WindowState)
        End Using
    End Sub

    <Fact>
    Public Sub BrowsePutsTheChosenFolderInTheBox()
        Using Form As XCopyForm = NewForm()
            Dim Chosen As String = NewFolder()
            Form.FromFolder.SelectedPath = Chosen
            ' Cancelling leaves the box at its default even though a folder is preselected; only
            ' OK copies SelectedPath into the box.
            Answering(AddressOf Form.FromBrowse.PerformClick, DialogResult.Cancel)
            Assert.Equal("C:\", Form.FromBox.Text)
            Answering(AddressOf Form.FromBrowse.PerformClick)
            Assert.Equal(Chosen, Form.FromBox.Text)
        End Using
    End Sub

End Class
