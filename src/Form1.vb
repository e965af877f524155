' Lets the user pick a source file and a destination folder, finds every file under that folder
' whose name contains the source's base name and shares its extension, and overwrites those files
' with the source. FindFiles walks the tree through GetFilesRecursive, drops matches in the
' source's own folder and, when the checkbox is on, matches that are byte-identical to the source,
' and keeps the rest in DestinationFileNames for ReplaceAllFiles to copy onto. A change to either
' path or to the checkbox clears that list and disables Replace, so Replace only acts on the
' latest search. Recent paths and the checkbox setting are restored on load and saved on close.
Imports System.IO

Public Class Form1
    ''' <summary>
    ''' FileNames holds every match from the last search, and DestinationFileNames holds the
    ''' filtered subset that Replace overwrites; both start as empty arrays rather than Nothing, so
    ''' their Length can be read before any search.
    ''' </summary>
    Dim FileNames() As String = {}
    Dim DestinationFileNames() As String = {}
    ''' <summary>
    ''' Depth counter shared across the recursive calls of GetFilesRecursive; FindFiles resets it to
    ''' zero before each search.
    ''' </summary>
    Dim RecursiveLevel As Integer
    ''' <summary>
    ''' Stays False until loading ends, so the checkbox value restored by Load_INI does not trigger
    ''' the CheckedChanged reset.
    ''' </summary>
    Dim EventsAreEnabled As Boolean

#Region " Load/Close/Exit "
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = AppTitleAndVersion("")
        Cmb_SourceFilePath.LoadRecentFiles("PridaNex_RecentFiles1.txt")
        Cmb_DestinationFolderPath.LoadRecentFiles("PridaNex_RecentFiles2.txt")
        Load_INI()

        Me.Show()
        Me.Refresh()   ' Updates form RenderMode
        ' Set last, after Load_INI has already changed the checkbox, so that change is ignored by
        ' the guarded handler.
        EventsAreEnabled = True
    End Sub

    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Save_INI()

        Cmb_SourceFilePath.SaveRecentFiles("PridaNex_RecentFiles1.txt")
        Cmb_DestinationFolderPath.SaveRecentFiles("PridaNex_RecentFiles2.txt")
    End Sub

    Private Function AppTitleAndVersion(ByVal text As String) As String
        Return My.Application.Info.Title & " " & My.Application.Info.Version.ToString(2) & text
    End Function
#End Region

#Region " INI "
    ' The settings file sits beside the recent lists and holds one name=value line per setting.
    Private Sub Load_INI()
        Dim path As String = Application.StartupPath + "\PridaNex.ini"
        If Not File.Exists(path) Then Exit Sub
        For Each line As String In File.ReadAllLines(path)
            ' 19 is the length of "DifferentFilesOnly=", so the rest is the value; anything other
            ' than exactly "True" unchecks the box, and unrecognised lines are skipped.
            If line.StartsWith("DifferentFilesOnly=") Then chk_DifferentFilesOnly.Checked = (line.Substring(19) = "True")
        Next
    End Sub

    Private Sub Save_INI()
        ' Rewrites the whole file with the single setting on every close.
        File.WriteAllText(Application.StartupPath + "\PridaNex.ini", "DifferentFilesOnly=" & chk_DifferentFilesOnly.Checked.ToString & vbCrLf)
    End Sub
#End Region

#Region " Path Length Checker "
    Private Sub Btn_PathLengthChecker_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_PathLengthChecker.Click
        ' Starts a separate helper program from a subfolder of the application folder; nothing
        ' checks that it is there.
        Process.Start(Application.StartupPath & "\PathLengthChecker\PathLengthCheckerGUI.exe")
    End Sub
#End Region

    Private Sub Cmb_SourceFilePath_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_SourceFilePath.DropDownClosed
        ' Moves focus off the drop-down once a choice is made.
        txt_FoundFiles.Select()
    End Sub
    Private Sub Cmb_DestinationFolderPath_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_DestinationFolderPath.DropDownClosed
        txt_FoundFiles.Select()
    End Sub

    ''' <summary>
    ''' Any path change makes the listed destinations stale, so Replace is disabled until the next
    ''' search. Under Mono a path picked or dropped into these drop-down lists raises
    ''' SelectedIndexChanged but not TextChanged, so both are handled.
    ''' </summary>
    Private Sub Cmb_SourceFilePath_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_SourceFilePath.TextChanged, Cmb_SourceFilePath.SelectedIndexChanged
        lbl_FoundDestinations.Text = "Found destinations"
        btn_Replace.Enabled = False
        txt_FoundFiles.Text = ""
        txt_FoundFiles.Select()
    End Sub
    Private Sub Cmb_DestinationFolderPath_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_DestinationFolderPath.TextChanged, Cmb_DestinationFolderPath.SelectedIndexChanged
        lbl_FoundDestinations.Text = "Found destinations"
        btn_Replace.Enabled = False
        txt_FoundFiles.Text = ""
        txt_FoundFiles.Select()
    End Sub
    Private Sub Btn_FindFiles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_FindFiles.Click
        FindFiles()
    End Sub
    Private Sub chk_DifferentFilesOnly_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_DifferentFilesOnly.CheckedChanged
        ' Ignores the change made while settings are being restored at startup.
        If Not EventsAreEnabled Then Return
        lbl_FoundDestinations.Text = "Found destinations"
        btn_Replace.Enabled = False
        txt_FoundFiles.Text = ""
        Me.Refresh()
    End Sub


    ' ======================================================================================
    '   REPLACE : Replace all files
    ' ======================================================================================
    Private Sub btn_Replace_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Replace.Click
        ReplaceAllFiles()
    End Sub


    ' ======================================================================================
    '   FIND FILES
    ' ======================================================================================
    Private Sub FindFiles()
        ' Writing the trimmed text back raises the TextChanged handlers, which only clear the list
        ' that this search is about to rebuild.
        Cmb_SourceFilePath.Text = Cmb_SourceFilePath.Text.Trim
        Cmb_DestinationFolderPath.Text = Cmb_DestinationFolderPath.Text.Trim
        If Cmb_SourceFilePath.Text = "" Then Exit Sub
        If Cmb_DestinationFolderPath.Text = "" Then Exit Sub

        If Not IO.File.Exists(Cmb_SourceFilePath.Text) Then
            MessageBox.Show("Source file not found ", "PridaNex report", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If Not IO.Directory.Exists(Cmb_DestinationFolderPath.Text) Then
            MessageBox.Show("Destination folder not found ", "PridaNex report", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' PREPARATIONS
        lbl_FoundDestinations.Text = " Working - Please wait "
        lbl_FoundDestinations.BackColor = Color.FromArgb(255, 220, 80)
        lbl_FoundDestinations.Refresh()
        txt_FoundFiles.Text = ""
        txt_FoundFiles.Refresh()

        ' Inputs are locked during the search because GetFilesRecursive calls
        ' Application.DoEvents, which would otherwise let clicks and edits run midway.
        Cmb_SourceFilePath.Enabled = False
        Cmb_DestinationFolderPath.Enabled = False
        chk_DifferentFilesOnly.Enabled = False
        Btn_FindFiles.Enabled = False
        btn_Replace.Enabled = False

        RecursiveLevel = 0
        ProgressBar1.Visible = True

        ' LOOP THROUGH FILES
        FileNames = GetFilesRecursive(Cmb_DestinationFolderPath.Text, "*" & System.IO.Path.GetFileNameWithoutExtension(Cmb_SourceFilePath.Text) & "*" & System.IO.Path.GetExtension(Cmb_SourceFilePath.Text))
        DestinationFileNames = {}
        Dim filename As String
        Dim n As Integer
        Dim percent As Integer
        If FileNames IsNot Nothing AndAlso FileNames.Length > 0 Then
            lbl_FoundDestinations.Text = " Found destinations ( " + FileNames.Length.ToString + " ) Please wait... "
            lbl_FoundDestinations.Refresh()
            For n = 0 To FileNames.Length - 1
                filename = FileNames(n)
                ' Skips every match in the source's own folder, the source itself included; the
                ' folder test is plain string equality, so paths that differ only in letter case
                ' count as different folders.
                If IO.Path.GetDirectoryName(Cmb_SourceFilePath.Text) = IO.Path.GetDirectoryName(filename) Then Continue For
                If chk_DifferentFilesOnly.Checked AndAlso IdenticalToSource(filename) Then Continue For

                ' The array grows by one slot for each file kept.
                ReDim Preserve DestinationFileNames(DestinationFileNames.Length)
                DestinationFileNames(DestinationFileNames.Length - 1) = filename
                txt_FoundFiles.Text &= filename & vbCrLf

                ' Integer division: at n = 2 of 8 files, 100 * 3 \ 8 = 37. The bar only moves on
                ' files that pass both filters.
                percent = 100 * (n + 1) \ FileNames.Length
                If percent > 100 Then percent = 100
                ProgressBar1.Value = percent
            Next
            lbl_FoundDestinations.Text = "Found destinations ( " + DestinationFileNames.Length.ToString + " )"
            ' Replace stays disabled when every match was filtered out.
            If DestinationFileNames.Length > 0 Then btn_Replace.Enabled = True

        Else
            lbl_FoundDestinations.Text = "No destinations found"
        End If

        ' END OF OPERATION
        ProgressBar1.Visible = False
        ProgressBar1.Value = 0
        lbl_FoundDestinations.BackColor = Color.Transparent

        Cmb_SourceFilePath.Enabled = True
        Cmb_DestinationFolderPath.Enabled = True
        chk_DifferentFilesOnly.Enabled = True
        Btn_FindFiles.Enabled = True
    End Sub


    ' ======================================================================================
    '   GET LIST OF FILES RECURSIVE
    ' ======================================================================================
    Function GetFilesRecursive(ByVal folder As String, ByVal wildcard As String) As String()
        Dim list As New List(Of String)
        ' If the folder cannot be listed, folders stays Nothing and becomes an empty array on the
        ' next line, so that branch is skipped instead of stopping the whole search.
        On Error Resume Next
        Dim folders() As String = Directory.GetDirectories(folder)
        On Error GoTo 0
        If folders Is Nothing Then folders = New String() {}
        Dim n As Integer
        For n = 0 To folders.Length - 1
            If RecursiveLevel = 0 Then                  ' Update progress bar only for recursive level zero
                ' At the top level the bar advances per subfolder, e.g. with 4 subfolders it shows
                ' 25, 50, 75 and 100.
                Dim percent As Integer = 100 * (n + 1) \ folders.Length
                If percent > 100 Then percent = 100
                ProgressBar1.Value = percent
            End If
            ' Keeps the window painting, including the progress bar, during a long walk.
            Application.DoEvents()
            ' Each child call ends by decrementing, so the counter is back at this level after the
            ' call returns; the outermost call leaves it at -1, which FindFiles resets before the
            ' next search.
            RecursiveLevel += 1
            list.AddRange(GetFilesRecursive(folders(n), wildcard))
        Next
        On Error Resume Next
        ' This folder's files are added after those of its subfolders, so deeper files come first
        ' in the result; if listing fails, this folder's files are simply left out.
        list.AddRange(Directory.GetFiles(folder, wildcard))
        On Error GoTo 0

        RecursiveLevel -= 1
        Return list.ToArray
    End Function


    ' ======================================================================================
    '   COMPARE IDENTICAL FILES
    ' ======================================================================================
    Private Function IdenticalToSource(ByVal f As String) As Boolean
        Return FileCompare(f, Cmb_SourceFilePath.Text)
    End Function

    Private Function FileCompare(ByVal file1 As String, ByVal file2 As String) As Boolean
        ' The same path string counts as identical without opening anything.
        If file1 = file2 Then Return True
        Dim file1byte As Integer
        Dim file2byte As Integer
        Dim fs1 As IO.FileStream = Nothing
        Dim fs2 As IO.FileStream = Nothing
        Try
            fs1 = New IO.FileStream(file1, IO.FileMode.Open, IO.FileAccess.Read)
            fs2 = New IO.FileStream(file2, IO.FileMode.Open, IO.FileAccess.Read)

            ' Files of different length are different without reading them; Finally still closes
            ' both streams.
            If fs1.Length <> fs2.Length Then
                Return False
            End If

            ' Reads both streams a byte at a time until a byte differs or the end (-1) is reached;
            ' equal lengths mean both ends come together, so the final return is True only when
            ' the loop ran to the end.
            Do
                file1byte = fs1.ReadByte()
                file2byte = fs2.ReadByte()
            Loop Until (file1byte <> file2byte) Or (file1byte = -1)
        Catch
            ' A file that can't be read counts as different, so it stays listed for replacement.
            txt_FoundFiles.Text &= "ERROR - Can not open file for compare: " + file1 + vbCrLf
            Return False
        Finally
            If fs1 IsNot Nothing Then fs1.Close()
            If fs2 IsNot Nothing Then fs2.Close()
        End Try
        Return file1byte = file2byte
    End Function

    ' ======================================================================================
    ' COPY ALL FILES
    ' ======================================================================================
    Private Sub ReplaceAllFiles()
        ' Uses the current combo text; since any edit disables Replace, this is the same source
        ' the list was built from.
        Dim sourcePath As String = Cmb_SourceFilePath.Text
        Dim newpath As String
        For Each newpath In DestinationFileNames
            Try
                ' The True argument overwrites the existing destination file.
                My.Computer.FileSystem.CopyFile(sourcePath, newpath, True)
            Catch ex As Exception
                ' Stops at the first failure: files earlier in the list have already been replaced
                ' and later ones are left unchanged.
                MessageBox.Show("ERROR: Can not write the file: " & newpath & vbCrLf & vbCrLf _
                              & "Please close all open files and retry.", _
                              "PridaNex report", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                lbl_FoundDestinations.Text = "Errors with some destinations."
                btn_Replace.Enabled = False
                txt_FoundFiles.Text = "Please, close all files and retry."
                Return
            End Try
        Next
        ' The count is the whole list length, reached only when every copy succeeded.
        MessageBox.Show("Updated " + DestinationFileNames.Length.ToString + " files.", _
                        "PridaNex report", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ' Clears the list so that another replace needs a fresh search.
        lbl_FoundDestinations.Text = "Found destinations"
        btn_Replace.Enabled = False
        txt_FoundFiles.Text = ""
    End Sub
End Class
