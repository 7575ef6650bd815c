' Runs a file cabinet window that lists files stored as rows of tblFiles and lets the user add
' them by dialog or drag and drop, extract or eject them to a chosen folder, delete them, and jump
' to them by name. RefreshForm rebuilds the whole list from the table after each change, so the
' view follows the database rather than tracking edits itself. The SQL routines here open the
' connection only when it is not open and close it in their Finally blocks. When the encryption
' toggle is on, a password is required before adding, extracting or ejecting, and extraction
' decrypts the stored bytes with it.
Option Strict On
Option Explicit On
Option Infer Off
Imports System.IO
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Public Class frmFileCabinet


    Private Sub frmFileCabinet_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        'Home Button - brings the main window to front
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub frmFileCabinet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        RefreshForm()
    End Sub

    Public Sub RefreshForm()
        'populate Form
        Try
            ' BeginUpdate stops repainting while the list is cleared and refilled, and the
            ' matching EndUpdate sits in Finally so the list repaints even if the query fails.
            lvwFiles.BeginUpdate()
            lvwFiles.Items.Clear()
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The loop below reads columns by position, so this column order must match dr(0) to
            ' dr(5). Ordering by name also means DoSearch selects the first match alphabetically.
            Dim cmd As New SqlCommand("SELECT strFileName, dteModified, strType, intSize, strUserName, bitEnc FROM tblFiles ORDER BY strFileName", mSystemVariables.cn)
            Dim dr As SqlDataReader = cmd.ExecuteReader
            Using dr
                While dr.Read
                    'get data for items
                    Dim changeItem As ListViewItem = lvwFiles.Items.Add(CStr(dr(0))) ' populate row with Code
                    changeItem.SubItems.Add(Format(CDate(dr(1)), "GENERAL DATE"))
                    changeItem.SubItems.Add(CStr(dr(2)))
                    Dim Size As Long = CLng(dr(3))
                    Dim KB As Long
                    ' Converting the Double quotient to Long rounds to the nearest whole number,
                    ' with ties going to the even one: 1500 bytes gives 1.46, shown as 1 KB; 1536
                    ' gives 1.5, shown as 2 KB; 512 gives 0.5, shown as 0 KB.
                    KB = CType(Size / 1024, Long)
                    changeItem.SubItems.Add(Format(KB, "#,##0") & " KB")
                    changeItem.SubItems.Add(CStr(dr(4)))
                    ' Image 0 marks a plain row and image 1 marks a row whose bitEnc flag is set.
                    If CBool(dr(5)) = False Then
                        changeItem.ImageIndex = 0
                    Else
                        changeItem.ImageIndex = 1
                    End If

                End While
                dr.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            lvwFiles.EndUpdate()
            Try
                ' Errors while closing are swallowed so they cannot replace the error dialog
                ' already shown for the real failure.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        'Search
        Call DoSearch()
    End Sub
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        Call DoSearch()
    End Sub
    Private Sub DoSearch(Optional ByVal SearchText As String = "")
        ' With both the argument and the box empty, the search ends early, so clearing the box
        ' leaves the current selection alone.
        If Len(txtSearch.Text) = 0 And Len(SearchText) = 0 Then Exit Sub
        Dim SearchFor As String = ""
        If Len(SearchText) > 0 Then
            SearchFor = SearchText
        Else
            SearchFor = txtSearch.Text
        End If

        Try
            'select the first item starting with the search text
            Dim lvi As ListViewItem
            For i As Integer = 0 To lvwFiles.Items.Count - 1
                lvi = lvwFiles.Items(i)
                ' Case-insensitive prefix match: "rep" matches "Report.pdf". Mid returns the whole
                ' name when the search is longer than the name, so "Report.pdf.bak" never matches
                ' "Report.pdf".
                If StrComp(SearchFor, Mid(lvi.Text, 1, Len(SearchFor)), CompareMethod.Text) = 0 Then
                    lvi.Selected = True
                    ' Scrolling to the last item first and then back to the match leaves the match
                    ' near the top of the view instead of at the bottom edge.
                    lvwFiles.EnsureVisible(lvwFiles.Items.Count - 1)
                    lvi.EnsureVisible()
                    Exit For
                End If
            Next
        Catch
        End Try

    End Sub

    Private Sub btnFEncryption_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFEncryption.CheckedChanged
        If btnFEncryption.Checked = True Then
            lblFPassword.Visible = True
            txtFPassword.Visible = True
        Else
            lblFPassword.Visible = False
            txtFPassword.Visible = False
            ' Clearing the hidden password means that turning encryption back on requires typing a
            ' password again.
            txtFPassword.Clear()
        End If
    End Sub

    Private Sub lvwFiles_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvwFiles.DragEnter
        Try

            'check for data
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                ' Only file drops get the Copy effect; the DragDrop handler exits at once when the
                ' effect is None.
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub lvwFiles_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvwFiles.DragDrop
        If e.Effect = DragDropEffects.None Then Exit Sub
        Try
            ' The password check runs before any dropped file is looked at, so a missing password
            ' adds nothing.
            If btnFEncryption.Checked = True And Len(txtFPassword.Text) = 0 Then Throw New InvalidUserOperationException("Please Enter Password for Encryption.")

            Dim Files() As String 'Get the array.
            Files = CType(e.Data.GetData(DataFormats.FileDrop), String())
            ' Each path is checked just before it is added, so a folder or missing path throws
            ' partway through the loop. Files added before it stay, and the Finally refresh shows
            ' them.
            For i As Integer = 0 To Files.Length - 1
                'Check Folder or File - Dont allow folders in the cabinet
                If System.IO.File.Exists(Files(i)) = True Then
                ElseIf System.IO.Directory.Exists(Files(i)) = True Then
                    Throw New InvalidUserOperationException("Folders are not allowed to be stored in Palladium. Please use a zip program to compress the folder into a single file and try again.")
                Else
                    Throw New InvalidUserOperationException("Unable to operate on this file.")
                End If
                'here file is confirmed
                'check & Add file
                AddFile(Files(i))
                'add ALL files
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            RefreshForm()
        End Try
    End Sub

    Private Sub btnFAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFAdd.Click
        Dim strFileName As String
        Try
            If btnFEncryption.Checked = True And Len(txtFPassword.Text) = 0 Then Throw New InvalidUserOperationException("Please Enter Password for Encryption.")
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try

        ' FileNames is used so that a multi-file selection is added in one pass, followed by a
        ' single refresh.
        If OpenFileDialog1.ShowDialog(Me) = DialogResult.OK Then
            For Each strFileName In OpenFileDialog1.FileNames
                AddFile(strFileName)
            Next
            RefreshForm()
        End If
    End Sub

    Private Sub btnFExtract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFExtract.Click
        'Extract selected file
        If lvwFiles.SelectedItems.Count = 0 Then Exit Sub
        Dim PathAndName As String
        Try
            If btnFEncryption.Checked = True And Len(txtFPassword.Text) = 0 Then Throw New InvalidUserOperationException("Please Enter Password for Encryption.")
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try

        If fbdFolders.ShowDialog(Me) = DialogResult.OK Then
            PathAndName = ""
            For Each lvi As ListViewItem In lvwFiles.SelectedItems
                PathAndName = fbdFolders.SelectedPath & "\" & lvi.Text
                Call ExtractFile(lvi.Text, PathAndName)
            Next
            RefreshForm()
        End If
    End Sub

    Private Sub btnFEject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFEject.Click
        'Extract selected file and then delete it
        If lvwFiles.SelectedItems.Count = 0 Then Exit Sub
        Dim PathAndName As String = ""
        Try
            If btnFEncryption.Checked = True And Len(txtFPassword.Text) = 0 Then Throw New InvalidUserOperationException("Please Enter Password for Encryption.")
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try

        If fbdFolders.ShowDialog(Me) = DialogResult.OK Then
            PathAndName = ""
            For Each lvi As ListViewItem In lvwFiles.SelectedItems
                PathAndName = fbdFolders.SelectedPath & "\" & lvi.Text
                ' Passing True makes ExtractFile remove each row from the table once its file has
                ' been written.
                Call ExtractFile(lvi.Text, PathAndName, True)
            Next
            RefreshForm()
        End If
    End Sub

    Private Sub btnFDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFDelete.Click
        'Delete this file
        If lvwFiles.SelectedItems.Count = 0 Then Exit Sub
        For Each lvi As ListViewItem In lvwFiles.SelectedItems
            Call DeleteFile(lvi.Text)
        Next
        RefreshForm()
    End Sub

    Private Sub lvwFiles_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwFiles.KeyDown
        'delete
        If lvwFiles.SelectedItems.Count = 0 Then Exit Sub
        If e.KeyCode = Keys.Delete Then
            ' Only the Delete key asks for confirmation; the Delete button removes the selection
            ' without asking.
            If MessageBox.Show("Delete Selected Files?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
            For Each lvi As ListViewItem In lvwFiles.SelectedItems
                Call DeleteFile(lvi.Text)
            Next
            RefreshForm()
        End If
    End Sub

    '************ SQL Routines ****************
    Private Sub ExtractFile(ByVal FileName As String, ByVal PathAndName As String, Optional ByVal WithEject As Boolean = False)
        Try
            ' The target path is resolved before the database is touched, so a file name that
            ' escapes the chosen folder fails without reading the blob.
            Dim TargetPath As String = GetExtractPath(fbdFolders.SelectedPath, FileName)
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("SELECT imgFile FROM tblFiles WHERE strFileName = @SQFile", mSystemVariables.cn)
            cmd.Parameters.AddWithValue("@SQFile", FileName)
            ' ExecuteScalar returns the first column of the first row, so if several rows share
            ' this name, only one blob is written.
            Dim BlobBuffer As Byte() = CType(cmd.ExecuteScalar, Byte())
            'optionally Decrypt this file......
            If btnFEncryption.Checked = True And Len(txtFPassword.Text) > 0 Then
                Dim objCrypt As New clEncryption2
                BlobBuffer = objCrypt.EncryptOrDecrypt(BlobBuffer, txtFPassword.Text, clEncryption2.CryptoAction.ActionDecrypt)
            End If

            'now have the blob, save to file
            'determine file Size
            Dim FileSize As Long
            FileSize = BlobBuffer.Length
            ' FileMode.Create overwrites any existing file of the same name in the target folder.
            Using fsInStream As New FileStream(TargetPath, System.IO.FileMode.Create, FileAccess.Write)
                fsInStream.Write(BlobBuffer, 0, CInt(FileSize))
            End Using

            ' The row is deleted only after the write finishes. Any earlier exception jumps to
            ' Catch, so a failed extract keeps the stored copy.
            If WithEject = True Then
                Call DeleteFile(FileName)
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Joins the folder and the stored file name, normalizes the result, and refuses any result
    ''' outside the folder. For example, folder C:\Out with name "..\x.txt" resolves to C:\x.txt,
    ''' which does not start with "C:\Out\", so the method throws. The trailing separator added to
    ''' the base stops C:\Outside from passing as a child of C:\Out.
    ''' </summary>
    Private Function GetExtractPath(ByVal BaseFolder As String, ByVal FileName As String) As String
        Dim BasePath As String = Path.GetFullPath(BaseFolder)
        If Not BasePath.EndsWith(Path.DirectorySeparatorChar.ToString()) Then BasePath &= Path.DirectorySeparatorChar.ToString()
        Dim FullPath As String = Path.GetFullPath(BaseFolder & "\" & FileName)
        If Not FullPath.StartsWith(BasePath, StringComparison.OrdinalIgnoreCase) Then Throw New InvalidUserOperationException("Unable to operate on this file.")
        Return FullPath
    End Function

    ''' <summary>
    ''' Errors are shown to the user here rather than raised, so callers looping over a selection
    ''' carry on with the remaining items.
    ''' </summary>
    Private Sub DeleteFile(ByVal FileName As String)
        'delete byFileName
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("DELETE FROM tblFiles WHERE strFileName = @SQFile", mSystemVariables.cn)
            cmd.Parameters.AddWithValue("@SQFile", FileName)
            ' The WHERE clause matches by name, so every row with this strFileName is removed, not
            ' just the one shown in the list.
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

End Class
End Namespace
