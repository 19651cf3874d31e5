''' <summary>
''' Runs folder copies through the form's Execute button and checks both the files on disk and the
''' counts in the final results dialog. Each test seeds a source folder, picks switch options by
''' list index and reads the last dialog text that Execute returns. Indices 0 to 6 are exercised:
''' update changed, copy hidden, only existing, folders without and with empty ones, removal, and
''' web types.
''' </summary>
Public Class CopyTests

    <Fact>
    Public Sub ExecuteCopiesTheFilesAndReportsTheCounts()
        Using Form As XCopyForm = NewForm()
            ' A name ending in a slash makes only an empty directory, so the source holds two
            ' files and one subdirectory.
            Dim FromPath As String = NewFolder("a.txt", "b.html", "sub/")
            Dim ToPath As String = NewFolder()
            Dim Report As String = Execute(Form, FromPath, ToPath)
            ' Seeded files hold their own name as text, so matching content shows the file really
            ' came from the source.
            Assert.Equal("b.html", File.ReadAllText(Path.Combine(ToPath, "b.html")))
            Assert.Equal({"a.txt", "b.html"}, Directory.GetFiles(ToPath).Select(AddressOf Path.GetFileName).OrderBy(Function(Name) Name))
            Assert.False(Directory.Exists(Path.Combine(ToPath, "sub")))
            Assert.Contains("2 files were successfully copied.", Report)
            Assert.Contains("1 subdirectories were skipped.", Report)
        End Using
    End Sub

    <Fact>
    Public Sub UpdateChangedCopiesOnlyMissingOrOlderFiles()
        Using Form As XCopyForm = NewForm()
            Dim FromPath As String = NewFolder("missing.txt", "older.txt", "newer.txt")
            Dim ToPath As String = NewFolder("older.txt")
            File.WriteAllText(Path.Combine(ToPath, "newer.txt"), "kept")
            ' Source files were just written, so backdating the older copy and forward-dating the
            ' newer one makes only older.txt stale; missing.txt and older.txt give the 2 copied,
            ' and newer.txt gives the 1 not copied.
            File.SetLastWriteTime(Path.Combine(ToPath, "older.txt"), Date.Now.AddDays(-1))
            File.SetLastWriteTime(Path.Combine(ToPath, "newer.txt"), Date.Now.AddDays(1))
            Dim Report As String = Execute(Form, FromPath, ToPath, 0)
            Assert.Contains("2 files were successfully copied.", Report)
            Assert.Contains("1 files were not copied.", Report)
            Assert.Equal("kept", File.ReadAllText(Path.Combine(ToPath, "newer.txt")))
            Assert.True(File.Exists(Path.Combine(ToPath, "missing.txt")))
        End Using
    End Sub

    <Fact>
    Public Sub HiddenFilesAreSkippedUnlessCopyHiddenIsChosen()
        Using Form As XCopyForm = NewForm()
            Dim FromPath As String = NewFolder(".hidden", "shown.txt")
            Dim ToPath As String = NewFolder()
            ' With no options, the dot-named file is reported as skipped rather than not copied.
            Dim Report As String = Execute(Form, FromPath, ToPath)
            Assert.Contains("1 files were successfully copied.", Report)
            Assert.Contains("1 files were skipped.", Report)
            Assert.Contains("0 files were not copied.", Report)
            Assert.False(File.Exists(Path.Combine(ToPath, ".hidden")))
            ' Execute only selects options and never clears them, so the same form is reused with
            ' index 1 added; shown.txt is copied again alongside .hidden for a count of 2.
            Report = Execute(Form, FromPath, ToPath, 1)
            Assert.Contains("2 files were successfully copied.", Report)
            Assert.True(File.Exists(Path.Combine(ToPath, ".hidden")))
        End Using
    End Sub

    <Fact>
    Public Sub OnlyExistingCopiesOnlyFilesAlreadyInTheDestination()
        Using Form As XCopyForm = NewForm()
            Dim FromPath As String = NewFolder("there.txt", "absent.txt")
            Dim ToPath As String = NewFolder()
            File.WriteAllText(Path.Combine(ToPath, "there.txt"), "old")
            ' there.txt is overwritten with the source's content, while absent.txt has no
            ' counterpart in the destination and is left out.
            Dim Report As String = Execute(Form, FromPath, ToPath, 2)
            Assert.Contains("1 files were successfully copied.", Report)
            Assert.Equal("there.txt", File.ReadAllText(Path.Combine(ToPath, "there.txt")))
            Assert.False(File.Exists(Path.Combine(ToPath, "absent.txt")))
        End Using
    End Sub

    <Fact>
    Public Sub DeployWebsiteCopiesOnlyTheListedWebTypes()
        Using Form As XCopyForm = NewForm()
            ' The upper-case page.HTML still counts, so the extension check is expected to ignore
            ' case; page.HTML and logo.gif make the 2 copied and notes.txt the 1 not copied.
            Dim FromPath As String = NewFolder("page.HTML", "logo.gif", "notes.txt")
            Dim ToPath As String = NewFolder()
            Dim Report As String = Execute(Form, FromPath, ToPath, 6)
            Assert.Contains("2 files were successfully copied.", Report)
            Assert.Contains("1 files were not copied.", Report)
            Assert.True(File.Exists(Path.Combine(ToPath, "page.HTML")))
            Assert.False(File.Exists(Path.Combine(ToPath, "notes.txt")))
        End Using
    End Sub

    <Fact>
    Public Sub RemoveDeletesExtraFilesOnlyWhenConfirmed()
        Using Form As XCopyForm = NewForm()
            Dim FromPath As String = NewFolder("a.txt")
            Dim ToPath As String = NewFolder("extra.txt")
            Form.FromBox.Text = FromPath
            Form.ToBox.Text = ToPath
            Form.SwitchOptions.SetSelected(5, True)
            ' Answering replies No to every dialog; the first text collected is the deletion
            ' prompt and the second the results.
            Dim Shown As List(Of String) = Answering(AddressOf Form.ExecuteButton.PerformClick, DialogResult.No)
            Assert.Equal("Are you sure you want to delete: " & Path.Combine(ToPath, "extra.txt") & "?", Shown(0))
            Assert.Contains("0 files were deleted.", Shown(1))
            Assert.True(File.Exists(Path.Combine(ToPath, "extra.txt")))
            ' Index 5 stays selected from the first click, so this run differs only in answering
            ' Yes.
            Shown = Answering(AddressOf Form.ExecuteButton.PerformClick, DialogResult.Yes)
            Assert.Contains("1 files were deleted.", Shown(1))
            Assert.False(File.Exists(Path.Combine(ToPath, "extra.txt")))
            Assert.True(File.Exists(Path.Combine(ToPath, "a.txt")))
        End Using
    End Sub

    <Fact>
    Public Sub FolderOptionsCopyTheTreeOnceAndCountTheFolders()
        Dim Tree() As String = {"a.txt", "b.html", "sub/c.txt", "sub/deep/d.txt", "empty/"}
        Dim Arrived() As String = {"a.txt", "b.html", "sub/c.txt", "sub/deep/d.txt"}
        ' Each folder option gets its own form, since selections made by Execute would otherwise
        ' accumulate.
        Using Form As XCopyForm = NewForm()
            Dim ToPath As String = NewFolder()
            Dim Report As String = Execute(Form, NewFolder(Tree), ToPath, 3)
            Assert.All(Arrived, Sub(Name) Assert.True(File.Exists(Path.Combine(ToPath, Name)), Name))
            Assert.False(Directory.Exists(Path.Combine(ToPath, "empty")))
            Assert.Contains("4 files were successfully copied.", Report)
            ' sub and sub/deep make the 2 folders copied; empty/ holds no files and is counted as
            ' skipped.
            Assert.Contains("2 sub directories were copied.", Report)
            Assert.Contains("1 subdirectories were skipped.", Report)
        End Using
        Using Form As XCopyForm = NewForm()
            Dim ToPath As String = NewFolder()
            Dim Report As String = Execute(Form, NewFolder(Tree), ToPath, 4)
            Assert.All(Arrived, Sub(Name) Assert.True(File.Exists(Path.Combine(ToPath, Name)), Name))
            Assert.True(Directory.Exists(Path.Combine(ToPath, "empty")))
            Assert.Contains("4 files were successfully copied.", Report)
            ' With index 4 the empty folder is created too, raising the folder count to 3.
            Assert.Contains("3 sub directories were copied.", Report)
        End Using
    End Sub

End Class
