''' <summary>
''' Shows the application's version in a label when constructed and closes itself when OK is
''' clicked.
''' </summary>
Public Class AboutWindow

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        VersionLabel.Text = "Version " & My.Application.Info.Version.ToString()
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

End Class
