Imports BBFlashBackVDisk
Imports Stubs

''' <summary>
''' Each test gets a fresh instance with its own folder and movie file. Tests drive the form only
''' through its menu items' PerformClick, then check the names in lbFiles and the entries read back
''' from the movie on disk.
''' </summary>
Public Class MainFormTests
    Implements IDisposable

    ''' <summary>
    ''' The GUID in "N" form (32 hex digits, no hyphens) gives each instance a separate folder,
    ''' which Dispose deletes recursively.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "fbvdisk" & Guid.NewGuid().ToString("N"))
    Private ReadOnly movie As String = Path.Combine(dir, "movie.fbr")
    Private form As MainForm

    Public Sub New()
        Directory.CreateDirectory(dir)
        ' The three entries are seeded in this order, and the list follows it: V2 expects
        ' movie.txt, frames.txt, notes.txt, and V7 expects only the first two after deleting
        ' notes.txt.
        MovieFile.WriteEntries(movie, {Entry("movie.txt", "width 8"), Entry("frames.txt", "frame 1 2"), Entry("notes.txt", "hello world")})
        ' Cleared so that Modal.Shown.Last() in a test refers only to that test's own dialogs.
        Modal.Shown.Clear()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Reset so that the next test starts with no granted licence, which V1 relies on to reach
        ' the refusal.
        FBVDiskClass.LicenceGrantedByTest = Nothing
        ' form is still Nothing in tests whose MainForm constructor throws.
        If form IsNot Nothing Then form.Dispose()
        ' The recursive delete also removes files tests write beside the movie, such as copy.txt
        ' and added.bin.
        Directory.Delete(dir, True)
    End Sub

    Private Shared Function Entry(name As String, text As String) As KeyValuePair(Of String, Byte())
        ' UTF-8 is used both here and in Stored, so accented text like "créé" round-trips
        ' unchanged.
        Return New KeyValuePair(Of String, Byte())(name, System.Text.Encoding.UTF8.GetBytes(text))
    End Function

    Private Function Stored(name As String) As String
        ' Reads the saved movie, not the form's list. First throws when the entry is absent, so a
        ' missing entry fails the test.
        Return System.Text.Encoding.UTF8.GetString(MovieFile.ReadEntries(movie).First(Function(e) e.Key = name).Value)
    End Function

    Private Function Listed() As String()
        Return form.lbFiles.Items.Cast(Of String)().ToArray()
    End Function

    ''' <summary>The form behind the licence check (the test grants Professional), with the movie open.</summary>
    Private Sub OpenMovie()
        ShowForm(1)
        ' The answer is set up before the click, because the Open handler shows the file dialog
        ' during PerformClick.
        Modal.ChooseFile(movie)
        form.miOpen.PerformClick()
    End Sub

    ''' <summary>The form shown behind a granted licence; its dialogs start in the test's folder (Mono's
    ''' dialog otherwise falls back to a Desktop folder that may not exist).</summary>
    Private Sub ShowForm(licence As Integer)
        ' Set before New MainForm because the constructor checks the licence and throws when it is
        ' refused.
        FBVDiskClass.LicenceGrantedByTest = licence
        form = New MainForm()
        form.Show()
        form.openFileDialog.InitialDirectory = dir
        form.saveFileDialog.InitialDirectory = dir
    End Sub

    Private Sub Choose(name As String)
        ' Selection is by item text, so the name must match a listed entry exactly.
        form.lbFiles.SelectedItem = name
    End Sub

    <Fact>
    Public Sub V1_StartWithoutLicenceShowsMessageAndFails()
        ' The licence message box is answered OK so the constructor can go on and throw. The test
        ' then checks both the exception and the shown text.
        Modal.Answer(DialogResult.OK)
        Dim ex = Assert.ThrowsAny(Of Exception)(Function() New MainForm())
        Assert.Equal("You should have valid licence to run this sample.", ex.Message)
        Assert.Contains("You should have valid licence to run this sample.", Modal.Shown.Last())
    End Sub

    <Theory>
    <InlineData(0, "Wrong license type")>
    <InlineData(7, "Unknown license type")>
    Public Sub LicenceTypesOtherThanProfessionalOrAdvantageAreRefused(type As Integer, message As String)
        ' StartsWith is used because the refusal message may continue past the expected words.
        FBVDiskClass.LicenceGrantedByTest = type
        Modal.Answer(DialogResult.OK)
        Assert.StartsWith(message, Assert.ThrowsAny(Of Exception)(Function() New MainForm()).Message)
    End Sub

    <Fact>
    Public Sub V2_OpenListsVirtualFilesAndMenusFollow()
        ShowForm(2)
        Assert.True(form.miOpen.Enabled)
        ' Or makes the assertion fail if any one of these items is enabled.
        Assert.False(form.miClose.Enabled Or form.miSave.Enabled Or form.miAdd.Enabled Or form.miCopy.Enabled)
        Modal.ChooseFile(movie)
        form.miOpen.PerformClick()
        Assert.Equal({"movie.txt", "frames.txt", "notes.txt"}, Listed())
        Assert.False(form.miOpen.Enabled)
        ' And requires every one of these items to be enabled.
        Assert.True(form.miClose.Enabled And form.miSave.Enabled And form.miAdd.Enabled And form.miCreate.Enabled)
        Assert.True(form.miCopy.Enabled And form.miEdit.Enabled And form.miDelete.Enabled)
    End Sub

    <Fact>
    Public Sub OpeningAnEmptyDiskLeavesCopyEditDeleteOff()
        ' With no entries the disk still opens, so Create is on. Copy, Edit and Delete stay off
        ' because nothing can be selected.
        MovieFile.WriteEntries(movie, {})
        OpenMovie()
        Assert.Empty(Listed())
        Assert.True(form.miCreate.Enabled)
        Assert.False(form.miCopy.Enabled Or form.miEdit.Enabled Or form.miDelete.Enabled)
    End Sub

    <Fact>
    Public Sub OpeningAFileThatIsNotAMovieLeavesTheDiskClosed()
        ' Plain text replaces the movie, so the open fails and the menus keep their state from
        ' before opening.
        File.WriteAllText(movie, "not a movie")
        OpenMovie()
        Assert.Empty(Listed())
        Assert.True(form.miOpen.Enabled)
        Assert.False(form.miClose.Enabled Or form.miSave.Enabled Or form.miCreate.Enabled)
    End Sub

    <Fact>
    Public Sub V3_CopyToComputerWritesTheSelectedFile()
        OpenMovie()
        Choose("notes.txt")
        Dim target = Path.Combine(dir, "copy.txt")
        Modal.ChooseFile(target)
        form.miCopy.PerformClick()
        Assert.Equal("hello world", File.ReadAllText(target))
    End Sub

    <Fact>
    Public Sub V4_AddFromComputerStoresTheFileUnderItsPath()
        OpenMovie()
        Dim source = Path.Combine(dir, "added.bin")
        File.WriteAllText(source, "abc")
        Modal.ChooseFile(source)
        form.miAdd.PerformClick()
        ' The added file is listed under its full source path, not just its file name.
        Assert.Contains(source, Listed())
        form.miSave.PerformClick()
        Assert.Equal("abc", Stored(source))
    End Sub

    <Theory>
    <InlineData("créé" & vbCrLf)>
    <InlineData("")>
    Public Sub V5_V8_CreateFileThenSaveCommitsIt(text As String)
        OpenMovie()
        ' The callback receives the next dialog shown. Clicking OK from inside it closes the
        ' dialog as a user would.
        Modal.OnNext(Sub(d)
                         Dim f = DirectCast(d, FileForm)
                         f.tbFilename.Text = "new.txt"
                         f.tbText.Text = text
                         f.btnOK.PerformClick()
                     End Sub)
        form.miCreate.PerformClick()
        Assert.StartsWith("Create File", Modal.Shown.Last())
        Assert.Contains("new.txt", Listed())
        ' Until miSave is clicked, the new file exists only in the form's list and not in the
        ' movie on disk.
        Assert.DoesNotContain(MovieFile.ReadEntries(movie), Function(e) e.Key = "new.txt")
        form.miSave.PerformClick()
        Assert.Equal(text, Stored("new.txt"))
        ' Checks that saving keeps the entries that were already in the movie.
        Assert.Equal("hello world", Stored("notes.txt"))
    End Sub

    <Fact>
    Public Sub CancelledCreateAddsNothing()
        OpenMovie()
        Modal.Answer(DialogResult.Cancel)
        form.miCreate.PerformClick()
        ' Three is the seeded entry count, so Cancel added nothing.
        Assert.Equal(3, Listed().Length)
    End Sub

    <Theory>
    <InlineData("HÉLLO WORLD, édité")>
    <InlineData("hi")>
    <InlineData("")>
    Public Sub V6_EditShowsTextWithNameLockedAndWritesItBack(edited As String)
        OpenMovie()
        Choose("notes.txt")
        ' Both values are captured inside the dialog callback and asserted after the click
        ' returns.
        Dim shownText As String = Nothing, nameLocked As Boolean
        Modal.OnNext(Sub(d)
                         Dim f = DirectCast(d, FileForm)
                         shownText = f.tbText.Text
                         nameLocked = Not f.tbFilename.Enabled
                         f.tbText.Text = edited
                         f.btnOK.PerformClick()
                     End Sub)
        form.miEdit.PerformClick()
        Assert.Equal("hello world", shownText)
        Assert.True(nameLocked)
        form.miSave.PerformClick()
        Assert.Equal(edited, Stored("notes.txt"))
    End Sub

    <Fact>
    Public Sub V7_DeleteRemovesTheSelectedFile()
        OpenMovie()
        Choose("notes.txt")
        form.miDelete.PerformClick()
        Assert.Equal({"movie.txt", "frames.txt"}, Listed())
        form.miSave.PerformClick()
        ' Only two entries remain after Save because the deletion was committed.
        Assert.Equal(2, MovieFile.ReadEntries(movie).Count)
    End Sub

    <Fact>
    Public Sub V9_CloseDiscardsUnsavedChangesAndResetsMenus()
        OpenMovie()
        Choose("notes.txt")
        form.miDelete.PerformClick()
        form.miClose.PerformClick()
        Assert.Empty(Listed())
        Assert.True(form.miOpen.Enabled)
        Assert.False(form.miClose.Enabled Or form.miSave.Enabled Or form.miCreate.Enabled Or form.miDelete.Enabled)
        Modal.ChooseFile(movie)
        form.miOpen.PerformClick()
        ' Reopening shows all three entries because Close dropped the unsaved delete.
        Assert.Equal(3, Listed().Length)
    End Sub

    <Fact>
    Public Sub V10_AboutShowsNameAndVersion()
        OpenMovie()
        Modal.Answer(DialogResult.OK)
        form.miAbout.PerformClick()
        Assert.Contains("FBVDisk version 1.0.0.0", Modal.Shown.Last())
    End Sub

    <Fact>
    Public Sub V11_ExitClosesTheDiskWithoutSavingAndEnds()
        OpenMovie()
        Choose("notes.txt")
        form.miDelete.PerformClick()
        form.miExit.PerformClick()
        ' DoEvents lets pending window messages run, so the form finishes closing before
        ' IsDisposed is checked.
        Application.DoEvents()
        Assert.True(form.IsDisposed)
        ' The movie still holds all three entries because Exit does not save the delete.
        Assert.Equal(3, MovieFile.ReadEntries(movie).Count)
    End Sub
End Class
