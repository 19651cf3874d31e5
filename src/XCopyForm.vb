' Runs a Windows Forms folder-copy tool that copies files from a source folder to a destination
' folder, filtered by options ticked in the SwitchOptions list, and can then delete destination
' files that have no source counterpart. ExecuteButton_Click resets the shared Results counters
' and calls CopyFiles on the top folder. It can then call CopySubDirContent, which recurses and
' calls CopyFiles per subfolder, and RemoveOldFiles, which recurses through the destination. Each
' per-file decision passes through IsUpdateChanged, IsCopyHidden and IsInToDirectory. Folder
' history, option ticks and tray/taskbar choices are saved to and loaded from one XML settings
' file, seeded by CreateXMLDoc.
Imports System.ComponentModel
Imports System.IO
Imports System.Xml

Public Class XCopyForm

    ''' <summary>
    ''' Entry point; runs the message loop on a single-threaded apartment thread, which Windows
    ''' Forms dialogs and shell components expect.
    ''' </summary>
    <STAThread()> Public Shared Sub Main()
        System.Windows.Forms.Application.Run(New XCopyForm())
    End Sub

    Public Sub New()        'constructor for form
        MyBase.New()
        InitializeComponent()
        ' The menu items are joined here, once: Mono raises Load again whenever the handle is
        ' recreated, as setting ShowInTaskbar does.
        AddHandler ShowTrayIcon1.Click, AddressOf Me.ShowTrayIcon_Click
        AddHandler ShowTrayIcon.Click, AddressOf Me.ShowTrayIcon_Click
        AddHandler ShowTaskbar.Click, AddressOf Me.ShowInTaskbar_Click
        AddHandler ShowTaskbar1.Click, AddressOf Me.ShowInTaskbar_Click

    End Sub

    ''' <summary>
    ''' Tally of one Execute run; counters are added to by every recursive CopyFiles and
    ''' RemoveOldFiles call and are turned into Message only at the end.
    ''' </summary>
    Public Structure CopyReturn
        Dim NumCopied As Integer
        Dim NumNotCopied As Integer
        Dim NumHidden As Integer
        Dim NumSubDirSkip As Integer
        Dim NumSubDirCopied As Integer
        Dim NumDeleted As Integer
        Dim Message As String
    End Structure

    ''' <summary>
    ''' Shared by all copy and delete methods; only ExecuteButton_Click zeroes it, so totals span
    ''' the whole folder tree.
    ''' </summary>
    Private Results As CopyReturn
    ''' <summary>
    ''' Used only by CreateXMLDoc to seed a new settings file from the bundled schema and data.
    ''' </summary>
    Private ds As New DataSet("Configuration")
    ''' <summary>
    ''' The paths are pushed into each combo's history before copying, and the counters are cleared
    ''' so a second run does not add to the first run's totals.
    ''' </summary>
    Private Sub ExecuteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExecuteButton.Click

        'reset variables and call copyfiles
        CacheDirPath(FromBox)
        CacheDirPath(ToBox)
        Results.NumNotCopied = 0
        Results.NumCopied = 0
        Results.NumHidden = 0
        Results.NumSubDirSkip = 0
        Results.NumSubDirCopied = 0
        Results.NumDeleted = 0
        Results.Message = ""
        CopyFiles(FromBox.Text, ToBox.Text)
        ' Option 3 copies only non-empty subfolders and option 4 copies all of them; either one
        ' turns on recursion.
        If (SwitchOptions.SelectedIndices.Contains(3)) Or (SwitchOptions.SelectedIndices.Contains(4)) Then
            CopySubDirContent(FromBox.Text, ToBox.Text)
        Else
            ' Without recursion, every immediate subfolder of the source counts as skipped, e.g. a
            ' source with 4 subfolders reports 4.
            Results.NumSubDirSkip = Directory.GetDirectories(FromBox.Text).Length

        End If

        ' Option 5 runs after copying, so files just copied already exist in the source and are
        ' never offered for deletion.
        If SwitchOptions.SelectedIndices.Contains(5) Then
            RemoveOldFiles(ToBox.Text, FromBox.Text)
        End If

        ' Each copy or delete pass shows the bar again, so it is hidden once after all passes end.
        ProgressBar.Visible = False
        ProgressLabel.Visible = False

        'display results
        Results.Message = Results.NumCopied & " files were successfully copied." & vbCrLf & _
                          Results.NumSubDirCopied & " sub directories were copied." & vbCrLf & _
                          Results.NumHidden & " files were skipped." & vbCrLf & _
                          Results.NumNotCopied & " files were not copied." & vbCrLf & _
                          Results.NumSubDirSkip & " subdirectories were skipped."


        ' The deleted count is only meaningful when option 5 ran, so it is appended only then.
        If SwitchOptions.SelectedIndices.Contains(5) Then
            Results.Message = Results.Message & vbCrLf & Results.NumDeleted & " files were deleted."
        End If

        MessageBox.Show(Results.Message, "Results", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub XCopyForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'center form
        Me.CenterToScreen()


    End Sub

    ''' <summary>
    ''' Copies the files directly inside FromDirPath, without recursion, into ToDirPath under the
    ''' same file names. A file is copied only if the update, hidden and already-present checks all
    ''' pass and, with option 6, its extension is on the list. Local counts are added to Results at
    ''' the end.
    ''' </summary>
    Private Sub CopyFiles(ByVal FromDirPath As String, ByVal ToDirPath As String)

        'call getfiles, roll through list, call isupdated changed, copy hidden, copy if in dir, if true copy over
        'if false get next item
        Dim files As String() = Directory.GetFiles(FromDirPath)
        Dim file As String
        Dim SwitchResult As Boolean = True
        Dim NumCopied As Integer = 0
        Dim NumNotCopied As Integer = 0

        ' Resets the bar for this folder; each recursive call starts its own bar at 0 with this
        ' folder's file count.
        InitializeProgress(FromDirPath, Directory.GetFiles(FromDirPath).Length)

        For Each file In files
            ' SwitchResult is ANDed through three checks, so one failing check makes the file
            ' skip; it starts True and is set back to True after each skipped file.
            If (IsUpdateChanged(file, ToDirPath) And SwitchResult) Then
                SwitchResult = True
            Else
                SwitchResult = False
            End If
            ' And does not short-circuit, so IsCopyHidden runs even after the update check fails,
            ' and it still moves a hidden file from the not-copied count to the hidden count.
            If (IsCopyHidden(file) And SwitchResult) Then
                SwitchResult = True
            Else
                SwitchResult = False
            End If
            If (IsInToDirectory(file, ToDirPath) And SwitchResult) Then
                SwitchResult = True
            Else
                SwitchResult = False

            End If
            If SwitchResult Then
                ' Option 6 limits copying to the listed extensions; files that pass every check
                ' but have another extension count as not copied.
                If (SwitchOptions.SelectedIndices.Contains(6)) Then

                    Dim FileExt As String = Path.GetExtension(file).ToLower
                    ' Bound 22 gives 23 slots, 0 to 22, and all are filled. The lookup compares
                    ' the lower-cased extension, so "Photo.JPG" gives ".jpg" and matches slot 2.
                    Dim CanCopy(22) As String
                    CanCopy(0) = ".aspx"
                    CanCopy(1) = ".dll"
                    CanCopy(2) = ".jpg"
                    CanCopy(3) = ".jpeg"
                    CanCopy(22) = ".gif"
                    CanCopy(4) = ".bmp"
                    CanCopy(5) = ".config"
                    CanCopy(6) = ".html"
                    CanCopy(7) = ".htm"
                    CanCopy(8) = ".cfm"
                    CanCopy(9) = ".asp"
                    CanCopy(10) = ".inc"
                    CanCopy(11) = ".css"
                    CanCopy(12) = ".asa"
                    CanCopy(13) = ".asax"
                    CanCopy(14) = ".ascx"
                    CanCopy(15) = ".js"
                    CanCopy(16) = ".xml"
                    CanCopy(17) = ".xsd"
                    CanCopy(18) = ".doc"
                    CanCopy(19) = ".xls"
                    CanCopy(20) = ".pdf"
                    CanCopy(21) = ".png"

                    If Array.LastIndexOf(CanCopy, FileExt) > -1 Then
                        Dim newfile As String
                        Dim FileArray() As String = file.Split(Path.DirectorySeparatorChar)
                        Dim numArrayItems As Integer = FileArray.Length
                        ' The last segment after splitting on the separator is the bare file name,
                        ' so the file keeps its name in the destination folder.
                        newfile = ToDirPath & Path.DirectorySeparatorChar & FileArray.GetValue(numArrayItems - 1)
                        ' Setting the attributes to Archive alone replaces all of them, which
                        ' clears ReadOnly so File.Copy can overwrite the target instead of
                        ' throwing.
                        If System.IO.File.Exists(newfile) Then
                            If System.IO.File.GetAttributes(newfile) And FileAttributes.ReadOnly Then
                                System.IO.File.SetAttributes(newfile, FileAttributes.Archive)
                                System.IO.File.Copy(file, newfile, True)
                            Else
                                System.IO.File.Copy(file, newfile, True)
                            End If
                        Else
                            System.IO.File.Copy(file, newfile, True)
                        End If
                        NumCopied += 1
                    Else
                        NumNotCopied += 1
                    End If
                Else


                    ' Same copy as the option 6 path, without the extension filter.
                    Dim newfile As String
                    Dim FileArray() As String = file.Split(Path.DirectorySeparatorChar)
                    Dim numArrayItems As Integer = FileArray.Length
                    newfile = ToDirPath & Path.DirectorySeparatorChar & FileArray.GetValue(numArrayItems - 1)

                    If System.IO.File.Exists(newfile) Then
                        If System.IO.File.GetAttributes(newfile) And FileAttributes.ReadOnly Then
                            System.IO.File.SetAttributes(newfile, FileAttributes.Archive)
                            System.IO.File.Copy(file, newfile, True)
                        Else
                            System.IO.File.Copy(file, newfile, True)
                        End If
                    Else
                        System.IO.File.Copy(file, newfile, True)
                    End If
                    NumCopied += 1
                End If
            Else
                ' Reset so the next file starts its checks from True.
                NumNotCopied += 1
                SwitchResult = True
            End If

            'code for progress bar
            ProgressBar.Value += 1
            ' Percent of this folder's files handled, to two decimals; e.g. 3 of 8 files gives
            ' 37.50.
            Dim iProgress As Object = FormatNumber(ProgressBar.Value / ProgressBar.Maximum * 100, 2)
            ProgressLabel.Text = "Copying files from " & FromDirPath & "... " & iProgress & "% Complete"

        Next

        ' Added, not assigned, because recursive calls for subfolders all report into the same
        ' Results.
        Results.NumCopied = Results.NumCopied + NumCopied
        Results.NumNotCopied = Results.NumNotCopied + NumNotCopied
        Results.Message = Results.Message & ""

    End Sub

    ''' <summary>
    ''' Walks the destination tree and offers to delete each file whose name is not present in the
    ''' matching source folder, asking once per file. Note the argument order: destination first,
    ''' source second.
    ''' </summary>
    Private Sub RemoveOldFiles(ByVal ToDirPath As String, ByVal FromDirPath As String)
        'use recursion to make things easier 
        'check dir for dir, call removeoldfiles, check file, remove if not in corresponding directory
        Dim ToFiles As String() = Directory.GetFiles(ToDirPath)
        Dim NumFiles As Integer = Directory.GetFiles(ToDirPath).Length
        Dim ToFile As String
        Dim FileName As String
        Dim NewFile As String
        Dim SplitFiles() As String
        ' Bar maximum is this destination folder's file count; recursion resets it per folder.
        DeleteProgress(ToDirPath, NumFiles)

        For Each ToFile In ToFiles
            SplitFiles = ToFile.Split(Path.DirectorySeparatorChar)
            FileName = (SplitFiles.GetValue(SplitFiles.Length - 1))
            NewFile = FromDirPath & Path.DirectorySeparatorChar & FileName
            ' Only a file of the same name in the matching source folder counts as present;
            ' timestamps and contents are not compared.
            If Not File.Exists(NewFile) Then
                Dim Response As DialogResult
                Response = MessageBox.Show("Are you sure you want to delete: " & ToFile & "?", _
                                             "Confirm Deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If Response = DialogResult.Yes Then
                    ' ReadOnly is cleared first so File.Delete is not refused.
                    If File.GetAttributes(ToFile) And FileAttributes.ReadOnly Then
                        File.SetAttributes(ToFile, FileAttributes.Archive)
                    End If
                    File.Delete(ToFile)
                    Results.NumDeleted = Results.NumDeleted + 1
                End If
            End If
            'code for progress bar
            ProgressBar.Value += 1
            ' Same percentage as the copy loop, but the label has no percent sign or "Complete".
            Dim iProgress As Object = FormatNumber(ProgressBar.Value / ProgressBar.Maximum * 100, 2)
            ProgressLabel.Text = "Deleting files from " & ToDirPath & "..." & iProgress
        Next
        ' Descends only when subfolder copying was on. Each destination subfolder is paired with
        ' the same-named path under the source, whether or not that folder exists there.
        If (SwitchOptions.SelectedIndices.Contains(3) Or SwitchOptions.SelectedIndices.Contains(4)) And Not (Directory.GetDirectories(ToDirPath).Length = 0) Then
            Dim ToDirectories() As String = Directory.GetDirectories(ToDirPath)
            Dim ToDirectory As String
            Dim DirArray() As String
            Dim DirPath As Object
            For Each ToDirectory In ToDirectories
                DirArray = ToDirectory.Split(Path.DirectorySeparatorChar)
                ' E.g. destination subfolder "D:\out\img" with source "C:\src" recurses with
                ' source path "C:\src\img".
                DirPath = FromDirPath + Path.DirectorySeparatorChar + DirArray.GetValue(DirArray.Length - 1)
                RemoveOldFiles(ToDirectory, DirPath)



            Next
        End If

    End Sub

    ''' <summary>
    ''' With option 0, a file passes only if the destination copy is missing or has an older
    ''' last-write time; otherwise every file passes.
    ''' </summary>
    Private Function IsUpdateChanged(ByVal FromFilePath As String, ByVal ToDirPath As String) As Boolean

        If SwitchOptions.SelectedIndices.Contains(0) Then
            Dim FileArray() As String = FromFilePath.Split(Path.DirectorySeparatorChar)
            Dim numArrayItems As Integer = FileArray.Length
            Dim NewFile As String = ToDirPath & Path.DirectorySeparatorChar & FileArray.GetValue(numArrayItems - 1)

            If File.Exists(NewFile) Then
                ' Strictly older: equal timestamps return False, so an unchanged file is not
                ' recopied.
                If File.GetLastWriteTime(NewFile) < File.GetLastWriteTime(FromFilePath) Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return True

            End If
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' With option 1 every file passes. Otherwise hidden files are rejected and tallied in
    ''' Results.NumHidden.
    ''' </summary>
    Private Function IsCopyHidden(ByVal FromFilePath As String) As Boolean

        'check to see if option is checked, check file attrib if true if false

        If SwitchOptions.SelectedIndices.Contains(1) Then
            Return True
        Else
            If (File.GetAttributes(FromFilePath) And FileAttributes.Hidden) = FileAttributes.Hidden Then
                Results.NumHidden += 1
                ' CopyFiles will add 1 to its own not-copied count for this file when it merges
                ' its totals, so this pre-subtraction makes the hidden file appear only in
                ' NumHidden.
                Results.NumNotCopied = Results.NumNotCopied - 1
                Return False
            Else

                Return True
            End If
        End If


    End Function

    ''' <summary>
    ''' With option 2, only files that already exist in the destination pass, so nothing new is
    ''' added. Otherwise every file passes.
    ''' </summary>
    Private Function IsInToDirectory(ByVal FromFilePath As String, ByVal ToDirPath As String) As Boolean

        If SwitchOptions.SelectedIndices.Contains(2) Then
            Dim FileArray() As String = FromFilePath.Split(Path.DirectorySeparatorChar)
            Dim numArrayItems As Integer = FileArray.Length
            Dim NewFile As String = ToDirPath & Path.DirectorySeparatorChar & FileArray.GetValue(numArrayItems - 1)

            If File.Exists(NewFile) Then
                Return True
            Else
                Return False
            End If
        Else
            Return True
        End If


    End Function

    ''' <summary>
    ''' Recursively mirrors the subfolder tree depth-first, creating each destination folder and
    ''' calling CopyFiles for the folders that hold files. It returns at once when there are no
    ''' subfolders.
    ''' </summary>
    Private Sub CopySubDirContent(ByVal FromDirPath As String, ByVal ToDirPath As String)

        Dim FromSubDirs As String() = Directory.GetDirectories(FromDirPath)
        Dim FromDir As String

        If FromSubDirs.Length = 0 Then
            Exit Sub
        Else

            For Each FromDir In FromSubDirs
                ' Option 3 skips a subfolder only if it has neither files nor subfolders; a folder
                ' holding only empty subfolders is still created.
                If SwitchOptions.SelectedIndices.Contains(3) Then
                    If (Directory.GetFiles(FromDir).Length = 0) And _
                     (Directory.GetDirectories(FromDir).Length = 0) Then
                        Results.NumSubDirSkip = Results.NumSubDirSkip + 1
                    Else

                        Results.NumSubDirCopied = Results.NumSubDirCopied + 1
                        'added to try default bypass dir creation
                        Dim DirArray() As String = FromDir.Split(Path.DirectorySeparatorChar)
                        Dim DirName As String = DirArray(DirArray.Length - 1)
                        Dim NewDirPath As Object = ToDirPath & Path.DirectorySeparatorChar & DirName
                        If Not Directory.Exists(NewDirPath) Then
                            Directory.CreateDirectory(NewDirPath)
                        End If

                        ' CopyFiles is skipped for a folder with no files, so the progress bar is
                        ' not reset for it.
                        If (Directory.GetFiles(FromDir)).Length > 0 Then
                            CopyFiles(FromDir, NewDirPath)

                        End If

                        ' The recursion passes the new destination path so the nesting matches the
                        ' source.
                        CopySubDirContent(FromDir, NewDirPath)

                        '----------------------------------------------
                        'changed to create sub dir even if not files
                    End If
                Else


                    ' Option 4 path: every subfolder is created and counted as copied, empty or
                    ' not.
                    Dim DirArray() As String = FromDir.Split(Path.DirectorySeparatorChar)
                    Dim DirName As String = DirArray(DirArray.Length - 1)
                    Dim NewDirPath As Object = ToDirPath & Path.DirectorySeparatorChar & DirName
                    Results.NumSubDirCopied = Results.NumSubDirCopied + 1
                    If Not Directory.Exists(NewDirPath) Then
                        Directory.CreateDirectory(NewDirPath)
                    End If

                    If (Directory.GetFiles(FromDir)).Length > 0 Then
                        CopyFiles(FromDir, NewDirPath)

                    End If

                    CopySubDirContent(FromDir, NewDirPath)


                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Prepares the bar and label for one destination folder in RemoveOldFiles.
    ''' </summary>
    Private Sub DeleteProgress(ByVal DirPath As Object, ByVal MaxVal As Object)
        ' A count of 0 still sets Maximum to 1, so the bar's maximum is never zero.
        If MaxVal = 0 Then
            ProgressBar.Maximum = 1
        Else
            ProgressBar.Maximum = MaxVal
        End If

        ProgressBar.Value = 0
        ProgressBar.Minimum = 0
        ProgressBar.Visible = True
        ProgressLabel.Visible = True
        ProgressLabel.Text = "Deleting files from " & DirPath & "..."
    End Sub

    ''' <summary>
    ''' Same setup as DeleteProgress, but for a copy pass, with the copy label.
    ''' </summary>
    Private Sub InitializeProgress(ByVal FromDirPath As Object, ByVal MaxVal As Object)

        If MaxVal = 0 Then
            ProgressBar.Maximum = 1
        Else
            ProgressBar.Maximum = MaxVal
        End If

        ProgressBar.Value = 0
        ProgressBar.Minimum = 0
        ProgressBar.Visible = True
        ProgressLabel.Visible = True
        ProgressLabel.Text = "Copying files from " & FromDirPath & "..."

    End Sub

    ''' <summary>
    ''' The chosen folder becomes the combo text; it enters the history list only when Execute runs.
    ''' </summary>
    Private Sub FromBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FromBrowse.Click
        If FromFolder.ShowDialog = DialogResult.OK Then
            FromBox.Text = FromFolder.SelectedPath
        End If
    End Sub

    Private Sub ToBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToBrowse.Click
        If ToFolder.ShowDialog = DialogResult.OK Then
            ToBox.Text = ToFolder.SelectedPath
        End If
    End Sub

   
    ''' <summary>
    ''' Puts the typed path at the top of the combo's drop-down history when it is not already
    ''' listed, keeping at most 20 entries.
    ''' </summary>
    Private Sub CacheDirPath(ByVal BoxToCache As ComboBox)

        Dim NumBoxItems As Integer = BoxToCache.Items.Count
        Dim CurrentBoxText As String = BoxToCache.Text
        Dim BoxIndex As Integer = BoxToCache.FindStringExact(CurrentBoxText)
        If BoxToCache.FindStringExact(CurrentBoxText) = -1 Then
            ' This assigns the result of the comparison BoxIndex = NumBoxItems. BoxIndex is -1
            ' here and a count is never negative, so the result is False, which becomes 0, and the
            ' loop body runs once with index 0.
            Dim LastItem As Integer = BoxIndex = NumBoxItems
            Dim LastBoxText As String
            For BoxIndex = 0 To LastItem

                ' At 20 entries the last one is dropped first, so the insert below leaves 20.
                If NumBoxItems = 20 Then
                    BoxToCache.Items.RemoveAt(19)
                    NumBoxItems = 19
                End If
                LastBoxText = CurrentBoxText
                CurrentBoxText = BoxToCache.Items(BoxIndex)
                ' Insert at 0 shifts existing entries down, so the newest path is first.
                BoxToCache.Items.Insert(BoxIndex, LastBoxText)

            Next

        End If

    End Sub

    Private Sub About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles About.Click
        Dim AboutForm As New AboutWindow
        AboutForm.Show()
    End Sub

    ''' <summary>
    ''' Flips the tray icon and keeps the check marks of both tray menu items equal to its
    ''' visibility.
    ''' </summary>
    Private Sub ShowTrayIcon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        TrayIcon.Visible = Not TrayIcon.Visible
        If TrayIcon.Visible Then
            ShowTrayIcon.Checked = True
            ShowTrayIcon1.Checked = True
        Else
            ShowTrayIcon.Checked = False
            ShowTrayIcon1.Checked = False
        End If

    End Sub

    Private Sub RestoreWindow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestoreWindow.Click
        WindowState = FormWindowState.Normal

    End Sub

    ''' <summary>
    ''' Only the action that applies to the current window state is enabled in the tray menu.
    ''' </summary>
    Private Sub TrayOptions_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrayOptions.Popup
        If WindowState = FormWindowState.Normal Then
            RestoreWindow.Enabled = False
            MinimizeWindow.Enabled = True
        Else
            RestoreWindow.Enabled = True
            MinimizeWindow.Enabled = False
        End If
    End Sub


    Private Sub MinimizeWindow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MinimizeWindow.Click
        WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Either of the two taskbar menu items may be the sender; both are set to the inverse of the
    ''' sender's old check state.
    ''' </summary>
    Private Sub ShowInTaskbar_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Item As MenuItem = CType(sender, MenuItem)
        
        ShowTaskbar.Checked = Not (Item.Checked)
        ShowTaskbar1.Checked = ShowTaskbar.Checked

        ' Item is one of the two items just updated, so this applies the new state.
        ShowInTaskbar = Item.Checked

    End Sub

    ''' <summary>
    ''' Runs the three save handlers in order. Each one reloads and rewrites the file, so later
    ''' saves keep the earlier ones' changes.
    ''' </summary>
    Private Sub AllSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AllSettings.Click
        History_Click(sender, e)
        CopyOptions_Click(sender, e)
        OptionsSave_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Writes each combo history entry into the element named FromCache_n or ToCache_n under the
    ''' first child of the root, by index; the file must already have an element for each index
    ''' used.
    ''' </summary>
    Private Sub History_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles History.Click
        CreateXMLDoc()
        Dim XMLDoc As New XmlDocument
        ' With no resolver, Load does not fetch external resources such as DTDs referenced by the
        ' file.
        XMLDoc.XmlResolver = Nothing
        Dim NumFromItems As Integer = FromBox.Items.Count
        Dim NumToItems As Integer = ToBox.Items.Count
        Dim Counter As Integer = 0
        XMLDoc.Load("C:\Documents and Settings\All Users\Application Data\XCopy.Net\ConfigurationSettings.xml")
        Do Until Counter >= NumFromItems
            XMLDoc.DocumentElement.FirstChild("FromCache_" & Counter).InnerText = FromBox.Items(Counter)
            Counter += 1
        Loop
        Counter = 0
        Do Until Counter >= NumToItems
            XMLDoc.DocumentElement.FirstChild("ToCache_" & Counter).InnerText = ToBox.Items(Counter)
            Counter += 1
        Loop

        XMLDoc.Save("C:\Documents and Settings\All Users\Application Data\XCopy.Net\ConfigurationSettings.xml")
    End Sub

    ''' <summary>
    ''' Stores each option's selection state as the text "True" or "False", which LoadSettings
    ''' compares against.
    ''' </summary>
    Private Sub CopyOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopyOptions.Click
        CreateXMLDoc()
        Dim XMLDoc As New XmlDocument
        XMLDoc.XmlResolver = Nothing
        Dim NumOptions As Integer = SwitchOptions.Items.Count
        Dim Counter As Integer = 0
        XMLDoc.Load("C:\Documents and Settings\All Users\Application Data\XCopy.Net\ConfigurationSettings.xml")
        Do Until Counter >= NumOptions
            If SwitchOptions.SelectedIndices.Contains(Counter) Then
                XMLDoc.DocumentElement.FirstChild("OptionsSelected_" & Counter).InnerText = True
            Else
                XMLDoc.DocumentElement.FirstChild("OptionsSelected_" & Counter).InnerText = False
            End If
            Counter += 1
        Loop
        XMLDoc.Save("C:\Documents and Settings\All Users\Application Data\XCopy.Net\ConfigurationSettings.xml")
    End Sub

    ''' <summary>
    ''' Saves the tray and taskbar check states as Boolean text.
    ''' </summary>
    Private Sub OptionsSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptionsSave.Click
        CreateXMLDoc()
        Dim XMLDoc As New XmlDocument
        XMLDoc.XmlResolver = Nothing
        XMLDoc.Load("C:\Documents and Settings\All Users\Application Data\XCopy.Net\ConfigurationSettings.xml")
        XMLDoc.DocumentElement.FirstChild("ShowTrayIcon").InnerText = ShowTrayIcon.Checked
        XMLDoc.DocumentElement.FirstChild("ShowInTaskBar").InnerText = ShowTaskbar.Checked
        XMLDoc.Save("C:\Documents and Settings\All Users\Application Data\XCopy.Net\ConfigurationSettings.xml")
    End Sub

    ''' <summary>
    ''' Makes sure the settings folder and file exist. A new file is built from ConfigSettings.xsd
    ''' and Config.xml, read from the working directory, and an existing file is never overwritten.
    ''' </summary>
    Private Sub CreateXMLDoc()

        If Not Directory.Exists("C:\Documents and Settings\All Users\Application Data\XCopy.Net") Then
            Directory.CreateDirectory("C:\Documents and Settings\All Users\Application Data\XCopy.Net")
        End If

        If Not File.Exists("C:\Documents and Settings\All Users\Application Data\XCopy.Net\ConfigurationSettings.xml") Then
            ds.ReadXmlSchema("ConfigSettings.xsd")
            ds.ReadXml("Config.xml")
            ds.WriteXml("C:\Documents and Settings\All Users\Application Data\XCopy.Net\ConfigurationSettings.xml")

        End If

    End Sub

    ''' <summary>
    ''' Restores the window choices, option ticks and path histories from the settings file, or
    ''' warns when no file exists.
    ''' </summary>
    Private Sub LoadSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LoadSettings.Click

        If Directory.Exists("C:\Documents and Settings\All Users\Application Data\XCopy.Net") Then
            If File.Exists("C:\Documents and Settings\All Users\Application Data\XCopy.Net\ConfigurationSettings.xml") Then
                Dim XMLDoc As New XmlDocument
                XMLDoc.XmlResolver = Nothing
                Dim Counter As Integer = 0
                XMLDoc.Load("C:\Documents and Settings\All Users\Application Data\XCopy.Net\ConfigurationSettings.xml")
                ' The element text, such as "True", is converted to Boolean when assigned.
                ShowTrayIcon.Checked = XMLDoc.DocumentElement.FirstChild("ShowTrayIcon").InnerText
                ShowTrayIcon1.Checked = ShowTrayIcon.Checked
                ShowTaskbar.Checked = XMLDoc.DocumentElement.FirstChild("ShowInTaskBar").InnerText
                ShowTaskbar1.Checked = ShowTaskbar.Checked
                ShowInTaskbar = ShowTaskbar.Checked
                TrayIcon.Visible = ShowTrayIcon.Checked

                ' Cleared first so selections from before the load do not remain.
                SwitchOptions.ClearSelected()
                Do Until Counter >= SwitchOptions.Items.Count
                    If XMLDoc.DocumentElement.FirstChild("OptionsSelected_" & Counter).InnerText = "True" Then
                        SwitchOptions.SelectedIndex = Counter

                    End If
                    Counter += 1
                Loop
                Counter = 0

                FromBox.Items.Clear()
                ' Reads at most 20 history entries and stops at the first empty one, so a gap ends
                ' the list.
                Do Until Counter >= 20
                    If Not XMLDoc.DocumentElement.FirstChild("FromCache_" & Counter).InnerText = "" Then
                        FromBox.Items.Add(XMLDoc.DocumentElement.FirstChild("FromCache_" & Counter).InnerText)
                    Else
                        Exit Do
                    End If
                    Counter += 1
                Loop

                Counter = 0

                ToBox.Items.Clear()
                Do Until Counter >= 20
                    If Not XMLDoc.DocumentElement.FirstChild("ToCache_" & Counter).InnerText = "" Then
                        ToBox.Items.Add(XMLDoc.DocumentElement.FirstChild("ToCache_" & Counter).InnerText)
                    Else
                        Exit Do
                    End If
                    Counter += 1
                Loop
            Else
                MessageBox.Show("No presets saved.", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Else
            MessageBox.Show("No presets saved.", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub
End Class
