Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the shown form as a user would: a fresh working folder holding the seed files, and a
''' timer that answers each modal dialog a click opens.
''' </summary>
Friend Module Driver

    Function NewForm(Optional ByVal Fresh As Boolean = True) As XCopyForm
        If Fresh Then Environment.CurrentDirectory = NewFolder()
        For Each Seed As String In {"Config.xml", "ConfigSettings.xsd"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Seed), Seed, True)
        Next
        Dim Form As New XCopyForm
        Form.Show()
        Return Form
    End Function

    Function NewFolder(ByVal ParamArray Files() As String) As String
        Dim Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Folder)
        For Each Name As String In Files
            Dim FilePath As String = Path.Combine(Folder, Name)
            Directory.CreateDirectory(Path.GetDirectoryName(FilePath))
            If Not Name.EndsWith("/") Then File.WriteAllText(FilePath, Name)
        Next
        Return Folder
    End Function

    ''' <summary>Clicks, answering every dialog with Answer; returns the text each dialog showed.</summary>
    Function Answering(ByVal Click As Action, Optional ByVal Answer As DialogResult = DialogResult.OK) As List(Of String)
        Dim Shown As New List(Of String)
        Dim Ticker As New Timer With {.Interval = 50}
        AddHandler Ticker.Tick,
            Sub()
                For Each Open As Form In Application.OpenForms
                    If Open.Modal Then
                        Dim Text As FieldInfo = Open.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                        Shown.Add(If(Text Is Nothing, Open.Text, CStr(Text.GetValue(Open))))
                        Open.DialogResult = Answer
                        Exit For
                    End If
                Next
            End Sub
        Ticker.Start()
        Try
            Click()
        Finally
            Ticker.Dispose()
        End Try
        Return Shown
    End Function

    ''' <summary>Lets the window manager act on a change of window state before it is read.</summary>
    Sub Settle()
        For Turn As Integer = 1 To 25
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Next
    End Sub

    ''' <summary>Copies From to To with the options given and returns the results dialog's text.</summary>
    Function Execute(ByVal Form As XCopyForm, ByVal FromPath As String, ByVal ToPath As String, ByVal ParamArray Options() As Integer) As String
        Form.FromBox.Text = FromPath
        Form.ToBox.Text = ToPath
        For Each OptionIndex As Integer In Options
            Form.SwitchOptions.SetSelected(OptionIndex, True)
        Next
        Dim Shown As List(Of String) = Answering(AddressOf Form.ExecuteButton.PerformClick)
        Return Shown(Shown.Count - 1)
    End Function

End Module
