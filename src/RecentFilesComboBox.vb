' Keeps up to ten distinct file paths, newest first, as the combo box's items. Paths come from
' file drops and from a text file in the startup folder, and every one passes through
' AddRecentFile, which moves a repeat to the front and rebuilds the items. Saving writes the list
' newest first, one path per line.
Imports System.IO

Public Class RecentFilesComboBox
  Inherits ComboBox

  Private Const MaxRecentFiles As Integer = 10
  Private recentFiles As New List(Of String)()

  Public Sub New()
    MyBase.New()
    Me.AllowDrop = True
    AddHandler Me.DragEnter, AddressOf ComboBox_DragEnter
    AddHandler Me.DragDrop, AddressOf ComboBox_DragDrop
  End Sub

  Private Sub ComboBox_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs)
    If e.Data.GetDataPresent(DataFormats.FileDrop) Then
      ' Without Copy the effect stays None, so drags that carry no files never reach DragDrop.
      e.Effect = DragDropEffects.Copy
    End If
  End Sub

  Private Sub ComboBox_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs)
    Dim files As String() = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())
    If files.Length > 0 Then
      ' Only the first of several dropped files is recorded.
      AddRecentFile(files(0))
      Me.Text = files(0)
      Me.Refresh()
    End If
  End Sub

  Friend Sub AddRecentFile(ByVal file As String)
    recentFiles.Remove(file)
    recentFiles.Insert(0, file)
    If recentFiles.Count > MaxRecentFiles Then
      ' Each call adds one path, so at most the single oldest entry, at index ten, overflows.
      recentFiles.RemoveAt(MaxRecentFiles)
    End If
    Me.Items.Clear()
    Me.Items.AddRange(recentFiles.ToArray())
  End Sub

  Public Sub SaveRecentFiles(ByVal fileName As String)
    Using writer As StreamWriter = New StreamWriter(System.Windows.Forms.Application.StartupPath + "\" + fileName)
      For Each line As String In recentFiles
        writer.WriteLine(line)
      Next line
    End Using
  End Sub

  Public Sub LoadRecentFiles(ByVal fileName As String)
    Dim path As String = System.Windows.Forms.Application.StartupPath + "\" + fileName
    If Not File.Exists(path) Then Exit Sub
    Dim lines As New List(Of String)()
    Using reader As StreamReader = New StreamReader(path)
      Do While Not reader.EndOfStream
        Dim line As String = reader.ReadLine().Trim()
        If line <> "" Then
          lines.Add(line)
        End If
      Loop
    End Using
    ' The file holds the newest entry first, so add from the oldest up
    For i As Integer = lines.Count - 1 To 0 Step -1
      AddRecentFile(lines(i))
    Next i
  End Sub
End Class
