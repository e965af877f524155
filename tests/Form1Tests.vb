' Drives Form1 as the program joins it: the form is shown so that Form1_Load runs, paths arrive in
' the boxes by a drop, and the buttons are clicked. The README runs these tests from a copy of
' xunit.console.exe in a temporary folder, which is then Application.StartupPath, where the form
' keeps its recent lists and settings.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own GUID-named folder
    ''' under the temp path; the constructor creates it and Dispose deletes it.
    ''' </summary>
    Dim Root As String = Path.Combine(Path.GetTempPath(), "PridaNexTests", Guid.NewGuid().ToString())

    Public Sub New()
        Directory.CreateDirectory(Root)
        ' Each test starts with no saved settings or recent lists, so a form never loads paths or
        ' a checkbox state saved by an earlier test; File.Delete does nothing when the file is
        ' absent.
        For Each name As String In {"PridaNex.ini", "PridaNex_RecentFiles1.txt", "PridaNex_RecentFiles2.txt"}
            File.Delete(Path.Combine(Application.StartupPath, name))
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The recursive delete also removes the subfolders that MakeFile and the tests create.
        Directory.Delete(Root, True)
    End Sub

    ' ======================================================================================
    '   HELPERS
    ' ======================================================================================
    Private Function MakeFile(ByVal name As String, ByVal content As String) As String
        Dim full As String = Path.Combine(Root, name)
        ' Creates the folders in a relative name such as a/b/old_report_v2.txt, so a test can lay
        ' out a tree with one call per file.
        Directory.CreateDirectory(Path.GetDirectoryName(full))
        File.WriteAllText(full, content)
        Return full
    End Function

    Private Shared Function Start() As Form1
        Dim form As New Form1()
        ' Show raises Load, so Form1_Load runs before the test touches any control.
        form.Show()
        ' Lets queued messages run so the form is fully shown before the test reads its controls.
        Application.DoEvents()
        Return form
    End Function

    ' Raises the box's DragDrop with a file list, as a drop from a file manager does.
    Private Shared Sub Drop(ByVal form As Form, ByVal box As String, ByVal path As String)
        ' A FileDrop data object holding one path, with Copy as both the allowed and the chosen
        ' effect, as a file manager would send.
        Dim args As New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {path}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
        ' OnDragDrop is protected, so reflection calls it on the box found by Name among the
        ' form's controls; this raises the box's DragDrop event and runs Form1's handler without a
        ' real drag session.
        GetType(Control).GetMethod("OnDragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form.Controls(box), New Object() {args})
    End Sub

    ' Clicks the button, closes each message box that the click opens and returns their number.
    Private Shared Function Click(ByVal form As Form, ByVal button As String) As Integer
        Dim boxes As Integer
        ' The Windows Forms timer ticks on the UI thread, and those ticks still run while a modal
        ' message box pumps messages inside PerformClick.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each open As Form In Application.OpenForms
                                       ' Each tick closes at most one form other than Form1 and
                                       ' counts it; leaving the loop stops it from enumerating
                                       ' OpenForms after that collection changed.
                                       If Not TypeOf open Is Form1 Then boxes += 1 : open.Close() : Exit For
                                   Next
                               End Sub
        timer.Start()
        ' If the click opens no box, no message loop runs, so the timer never ticks and the count
        ' stays 0.
        CType(form.Controls(button), Button).PerformClick()
        ' Disposed once the click returns, so the timer cannot close forms opened later in the
        ' test.
        timer.Dispose()
        Return boxes
    End Function

    Private Shared Function Found(ByVal form As Form) As String()
        ' Sorting makes the assertions independent of the order Form1 writes the lines in.
        Return form.Controls("txt_FoundFiles").Text.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries).OrderBy(Function(f) f).ToArray()
    End Function

    Private Function FindFrom(ByVal source As String) As Form1
        Dim form As Form1 = Start()
        Drop(form, "Cmb_SourceFilePath", source)
        Drop(form, "Cmb_DestinationFolderPath", Root)
        ' A search that finds its paths must open no message box.
        Assert.Equal(0, Click(form, "Btn_FindFiles"))
        Return form
    End Function

    ' ======================================================================================
    '   FEATURES
    ' ======================================================================================
    <Fact>
    Public Sub StartSetsTheTitleAndVersion()
        Dim form As Form1 = Start()
        Assert.Equal("PridaNex " & GetType(Form1).Assembly.GetName().Version.ToString(2), form.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub FindListsMatchesInSubfoldersButNotBesideTheSource()
        Dim source As String = MakeFile("work/report.txt", "new")
        MakeFile("work/report_old.txt", "old")
        Dim nested As String = MakeFile("a/b/old_report_v2.txt", "old")
        Dim top As String = MakeFile("report.txt", "old")
        MakeFile("a/report.doc", "old")
        MakeFile("a/notes.txt", "old")
        Dim form As Form1 = FindFrom(source)
        ' Only old_report_v2.txt and the root report.txt match: report_old.txt sits beside the
        ' source, report.doc has another extension, and notes.txt lacks the name.
        Assert.Equal({nested, top}, Found(form))
        Assert.Equal("Found destinations ( 2 )", form.Controls("lbl_FoundDestinations").Text)
        Assert.True(form.Controls("btn_Replace").Enabled)

        ' A new path makes the list stale.
        Drop(form, "Cmb_SourceFilePath", Path.Combine(Root, "a/notes.txt"))
        ' Dropping a new source clears the results and disables Replace, so stale destinations
        ' cannot be overwritten.
        Assert.Empty(Found(form))
        Assert.False(form.Controls("btn_Replace").Enabled)

        Drop(form, "Cmb_DestinationFolderPath", Path.Combine(Root, "a/b"))
        Assert.Equal(0, Click(form, "Btn_FindFiles"))
        ' Nothing under a/b matches notes.txt, so the label says none were found rather than
        ' showing a count.
        Assert.Equal("No destinations found", form.Controls("lbl_FoundDestinations").Text)
        Assert.False(form.Controls("btn_Replace").Enabled)

        ' Matches that lie only beside the source are all skipped.
        Drop(form, "Cmb_SourceFilePath", source)
        Drop(form, "Cmb_DestinationFolderPath", Path.Combine(Root, "work"))
        Assert.Equal(0, Click(form, "Btn_FindFiles"))
        ' Here the only match is skipped, so the label shows a count of 0 rather than "No
        ' destinations found".
        Assert.Equal("Found destinations ( 0 )", form.Controls("lbl_FoundDestinations").Text)
        Assert.False(form.Controls("btn_Replace").Enabled)
        form.Close()
    End Sub

    <Fact>
    Public Sub DifferentFilesOnlyLeavesOutIdenticalCopies()
        Dim source As String = MakeFile("work/report.txt", "abc")
        MakeFile("a/report.txt", "abc")
        Dim sameLength As String = MakeFile("b/report.txt", "abd")
        Dim longer As String = MakeFile("c/report.txt", "abcd")
        Dim form As Form1 = FindFrom(source)
        ' With the option off, all three copies match, including a/report.txt, which is identical
        ' to the source.
        Assert.Equal(3, Found(form).Length)

        CType(form.Controls("chk_DifferentFilesOnly"), CheckBox).Checked = True
        ' Ticking the option makes the list stale, so it is cleared and the label reset, just as a
        ' new path does.
        Assert.Empty(Found(form))
        Assert.Equal("Found destinations", form.Controls("lbl_FoundDestinations").Text)
        Assert.False(form.Controls("btn_Replace").Enabled)
        Assert.Equal(0, Click(form, "Btn_FindFiles"))
        ' a/report.txt, with the same bytes, is left out, while b/report.txt is kept despite the
        ' same length ("abc" against "abd"), so the comparison goes past the file size.
        Assert.Equal({sameLength, longer}, Found(form))
        form.Close()
    End Sub

    <Fact>
    Public Sub ReplaceCopiesTheSourceOverEveryDestination()
        Dim source As String = MakeFile("work/report.txt", "new")
        Dim destinations As String() = {MakeFile("a/report.txt", "old"), MakeFile("b/c/my_report.txt", "older")}
        Dim form As Form1 = FindFrom(source)
        ' A successful replace reports once with a single message box.
        Assert.Equal(1, Click(form, "btn_Replace"))
        Assert.All(destinations, Sub(f) Assert.Equal("new", File.ReadAllText(f)))
        Assert.Equal("Found destinations", form.Controls("lbl_FoundDestinations").Text)
        Assert.False(form.Controls("btn_Replace").Enabled)
        form.Close()
    End Sub

    <Fact>
    Public Sub ReplaceStopsAtADestinationThatCannotBeWritten()
        Dim source As String = MakeFile("work/report.txt", "new")
        Dim destination As String = MakeFile("a/report.txt", "old")
        Dim form As Form1 = FindFrom(source)
        File.Delete(destination)
        ' A folder now holds the destination's name, so copying over it fails.
        Directory.CreateDirectory(destination)
        Assert.Equal(1, Click(form, "btn_Replace"))
        Assert.Equal("Errors with some destinations.", form.Controls("lbl_FoundDestinations").Text)
        Assert.Equal("Please, close all files and retry.", form.Controls("txt_FoundFiles").Text)
        Assert.False(form.Controls("btn_Replace").Enabled)
        form.Close()
    End Sub

    <Fact>
    Public Sub DroppedPathsAreKeptNewestFirstAndReloadedAtNextStart()
        ' paths(0) is never dropped, and none of these files exist; a drop needs only the path.
        Dim paths As String() = Enumerable.Range(0, 13).Select(Function(n) Path.Combine(Root, "file" & n & ".txt")).ToArray()
        Dim form As Form1 = Start()
        For n As Integer = 1 To 12
            Drop(form, "Cmb_SourceFilePath", paths(n))
        Next
        Drop(form, "Cmb_SourceFilePath", paths(5))
        Drop(form, "Cmb_DestinationFolderPath", Root)
        Assert.Equal(paths(5), form.Controls("Cmb_SourceFilePath").Text)
        ' After drops 1 to 12, the list holds 12 down to 3, with 1 and 2 pushed out at ten
        ' entries; dropping 5 again moves it to the front instead of adding a duplicate.
        Dim expected As String() = {paths(5), paths(12), paths(11), paths(10), paths(9), paths(8), paths(7), paths(6), paths(4), paths(3)}
        Assert.Equal(expected, CType(form.Controls("Cmb_SourceFilePath"), ComboBox).Items.Cast(Of String)())
        form.Close()

        form = Start()
        Dim sourceBox As ComboBox = CType(form.Controls("Cmb_SourceFilePath"), ComboBox)
        ' The second start reloads both lists from the files in Application.StartupPath, in the
        ' same order.
        Assert.Equal(expected, sourceBox.Items.Cast(Of String)())
        Assert.Equal({Root}, CType(form.Controls("Cmb_DestinationFolderPath"), ComboBox).Items.Cast(Of String)())
        ' Picking an item from the list puts that path in the box's text.
        sourceBox.SelectedIndex = 2
        Assert.Equal(paths(11), sourceBox.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub DifferentFilesOnlyIsRestoredAtNextStart()
        Dim form As Form1 = Start()
        CType(form.Controls("chk_DifferentFilesOnly"), CheckBox).Checked = True
        ' Closing the form saves the checkbox state, which the next start restores.
        form.Close()
        form = Start()
        Assert.True(CType(form.Controls("chk_DifferentFilesOnly"), CheckBox).Checked)
        form.Close()
    End Sub

    ' ======================================================================================
    '   ERROR PATHS
    ' ======================================================================================
    <Fact>
    Public Sub FindWarnsOfMissingPathsAndIgnoresEmptyBoxes()
        Dim form As Form1 = Start()
        Drop(form, "Cmb_DestinationFolderPath", Root)
        ' With the source box empty, Find does nothing and opens no box.
        Assert.Equal(0, Click(form, "Btn_FindFiles"))
        Drop(form, "Cmb_SourceFilePath", Path.Combine(Root, "missing.txt"))
        ' A source file that does not exist gives one warning.
        Assert.Equal(1, Click(form, "Btn_FindFiles"))
        Drop(form, "Cmb_SourceFilePath", MakeFile("report.txt", "new"))
        Drop(form, "Cmb_DestinationFolderPath", Path.Combine(Root, "missing"))
        ' A destination folder that does not exist gives one warning, and the label keeps its
        ' plain text.
        Assert.Equal(1, Click(form, "Btn_FindFiles"))
        Assert.Equal("Found destinations", form.Controls("lbl_FoundDestinations").Text)
        form.Close()
    End Sub
End Class
