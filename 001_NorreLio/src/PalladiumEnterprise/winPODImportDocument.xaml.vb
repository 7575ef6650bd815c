' Lets a user pick a date range, load the invoice and delivery-advice rows that take a POD into a
' DevExpress grid along with the POD files already stored for them, attach new files from a folder
' or a file dialog, review them in a viewer, and save everything back through the DAL.
' Window_Loaded creates dal and listInvoiceDocuments, and btnLoadCurrentPODs_Click fills that list
' and binds it as the grid's ItemsSource, so the grid and the field share one list object. The
' folder import, attach and view handlers then change only each row's listDocument and
' documentCount in memory. Nothing is written until btnUpdate_Click flattens the attachments of
' rows with documentCount above 0 into a DataTable and passes it, with the date range, to
' InvoiceDoc_Save.
Imports System.Windows
Imports DevExpress.Xpf.Grid
Imports Microsoft.Win32
Namespace NorreLio.PalladiumEnterprise
Partial Public Class winPODImportDocument

    ''' <summary>
    ''' Owner window passed to mSystemVariables.ErrorDialog.Show whenever a handler in this class
    ''' catches an exception.
    ''' </summary>
    Private parentForm As System.Windows.Forms.Form
    ''' <summary>
    ''' Data-access object built from the current connection string in Window_Loaded. InvoicePODs,
    ''' Documents_Search and InvoiceDoc_Save all go through it, so the buttons rely on the window's
    ''' Loaded event having run first.
    ''' </summary>
    Private dal As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' Holds one Document per grid row, either an invoice or a delivery advice, each carrying its
    ''' POD attachments in listDocument and their number in documentCount. After a load the grid's
    ''' ItemsSource is this same list object, so changes made here appear in dgLoadPODs once
    ''' RefreshData is called.
    ''' </summary>
    Private listInvoiceDocuments As List(Of Global.Palladium.DAL.Document)
    Public aReport As arPODManagement
    Public myDataSet As New dsPODManagement
    Public strReportName As String
    Public IsRedo As Boolean = False
    ''' <summary>
    ''' Reset by both the load and the update buttons. btnUpdate_Click counts into it the
    ''' attachments whose lngDocumentID is 0 or Nothing, and that count is the number shown in the
    ''' Imported PODs message.
    ''' </summary>
    Private intCountExistingPODs As Integer = 0
    ''' <summary>
    ''' Flat list of the copies of stored PODs made in btnLoadCurrentPODs_Click and replaced on each
    ''' load; the same copies also sit in the rows' listDocument.
    ''' </summary>
    Private listInvoiceDoc1 As New List(Of Global.Palladium.DAL.Document)

    ''' <summary>
    ''' Imports a folder by matching file names to rows. A file matches a row when its name up to
    ''' the first dot contains the row's document number, or when its last dash is past index 2 and
    ''' the row's delivery advice contains the text before that dash. If the folder holds files with
    ''' the same name as attachments already on some row, the user gets a Yes/No prompt: Yes
    ''' overwrites those attachments, No adds only files whose full path is not listed yet. Each new
    ''' attachment gets type POD and ID 0, so btnUpdate_Click treats it as unsaved.
    ''' </summary>
    Private Sub LoadImageFile()
        Dim i As Integer
        Dim formProgress As New frmProgressDialog
        Try
            '----------------------------------------------
            If IsNothing(dgLoadPODs.ItemsSource) Then
                ' The grid has no rows until btnLoadCurrentPODs_Click has run, so there is nothing
                ' to attach files to.
                MessageBox.Show("There are no Invoices available in order to Import POD's.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                Exit Sub
            End If
            '---------------------
            ' If datagrid doesn't have any documents then exit from loading PODs button
            '----------------------------------------------
            If CType(dgLoadPODs.ItemsSource, List(Of Global.Palladium.DAL.Document)).Count > 0 Then
                '----------------------------------------------
                Dim openFolderDialogBrowser As New System.Windows.Forms.FolderBrowserDialog
                Dim selectedFolder As String
                '----------------------------------------------

                If (openFolderDialogBrowser.ShowDialog = Forms.DialogResult.OK) Then
                    '----------------------------------------------
                    selectedFolder = openFolderDialogBrowser.SelectedPath
                    ' If the folder dialog returns OK with an empty path, the import is skipped
                    ' and the rows stay untouched.
                    If String.IsNullOrWhiteSpace(selectedFolder) = False Then
                        '----------------------------------------------
                        formProgress.proStatusBar.Value = 0
                        '----------------------------------------------
                        ' Get the files in the selected directory
                        '----------------------------------------------
                        Dim info = New System.IO.DirectoryInfo(selectedFolder)
                        ' GetFiles is not recursive, so only files directly inside the chosen
                        ' folder are considered. The filter below compares the lowercased
                        ' extension, so .PDF and .pdf both pass, and every other type is dropped.
                        Dim files() = info.GetFiles()
                        '-----------------------------------------------
                        '----------------------------------------------
                        ' Select specific file from files
                        '----------------------------------------------
                        Dim FILES1 = From s In files
                                     Where s.Extension.ToLower = ".doc" OrElse s.Extension.ToLower = ".docx" OrElse s.Extension.ToLower = ".pdf" OrElse
                                   s.Extension.ToLower = ".jpg" OrElse s.Extension.ToLower = ".jpeg" OrElse s.Extension.ToLower = ".bmp" OrElse
                                   s.Extension.ToLower = ".png"
                                     Select s

                        '-----------------------------------------------
                        '----------------------------------------------
                        ' Get total count of selected file
                        '----------------------------------------------
                        formProgress.proStatusBar.Maximum = FILES1.Count
                        ' The progress form is shown modelessly so the loops below run while it is
                        ' visible; DoEvents in each file step lets it repaint.
                        formProgress.Show()
                        Dim listExistingPODs As New List(Of Global.Palladium.DAL.Document)
                        Dim strFileName As String = ""
                        ' First pass: for every candidate file, collects each attachment on any
                        ' row whose stored file name, with the path dropped and case ignored,
                        ' equals the file's name. These go into listExistingPODs, and their names
                        ' into strFileName for the prompt.
                        For Each sFile In FILES1
                            For Each inv In listInvoiceDocuments
                                If IsNothing(inv) = False Then
                                    If IsNothing(inv.listDocument) = False Then
                                        For Each doc In inv.listDocument
                                            Dim PODFileName As String = System.IO.Path.GetFileName(doc.strFileName)
                                            If IsNothing(PODFileName) = False Then

                                                If PODFileName.ToLower = sFile.Name.ToLower Then
                                                    listExistingPODs.Add(doc)
                                                    strFileName &= System.IO.Path.GetFileName(doc.strFileName) & ", "
                                                End If

                                            End If
                                        Next
                                    End If
                                End If
                            Next
                        Next
                        ' Branches on whether any candidate file clashes by name with an existing
                        ' attachment. The three branches use the same matching and differ only in
                        ' how they handle clashes.
                        If listExistingPODs.Count > 0 Then

                            ' Drops the trailing ", " left by the loop; matches a.pdf and b.pdf
                            ' give the text "a.pdf, b.pdf".
                            If Len(strFileName) > 0 Then strFileName = strFileName.Substring(0, strFileName.Length - 2)
                            Dim strMessage As String = "There are " & strFileName & " POD already exist. Do you want to overwrite that PODs?"

                            ' Yes overwrites matching attachments in place; No keeps them and only
                            ' adds files that are not already listed under the same full path.
                            If MessageBox.Show(strMessage, System.Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) = MessageBoxResult.Yes Then
                                For Each sFile In FILES1
                                    ' The same predicate is evaluated twice: once to decide
                                    ' whether the file counts as loaded, and once to enumerate the
                                    ' rows. A file may match several rows and is then attached to
                                    ' each of them. The operators are the non-short-circuit Or and
                                    ' And, and And binds tighter, so the test reads: number
                                    ' contained Or (last dash past index 2 And delivery-advice
                                    ' match).
                                    If (listInvoiceDocuments.Where(Function(x) sFile.Name.Split(".")(0).ToLower.Contains(x.strDocumentNumber.ToLower) Or sFile.Name.LastIndexOf("-") > 2 And x.strDeliveryAdvice.ToLower.Contains(sFile.Name.Split(".")(0).Substring(0, sFile.Name.LastIndexOf("-")).ToLower))).Count > 0 Then

                                        For Each listInv In listInvoiceDocuments.Where(Function(x) sFile.Name.Split(".")(0).ToLower.Contains(x.strDocumentNumber.ToLower) Or sFile.Name.LastIndexOf("-") > 2 And x.strDeliveryAdvice.ToLower.Contains(sFile.Name.Split(".")(0).Substring(0, sFile.Name.LastIndexOf("-")).ToLower))
                                            If IsNothing(listInv.listDocument) Then
                                                listInv.listDocument = New List(Of Global.Palladium.DAL.Document)
                                            End If
                                            ' The whole file is read into memory once for every
                                            ' row it matches.
                                            Dim VarFile1 As Byte() = System.IO.File.ReadAllBytes(sFile.FullName)

                                            ' If this row already holds any of the clashing
                                            ' attachments found above (tested with List.Contains,
                                            ' that is, the Document type's Equals), the file
                                            ' replaces the same-named attachments. Otherwise it is
                                            ' added as a new attachment.
                                            If listExistingPODs.Any(Function(c) listInv.listDocument.Contains(c)) = False Then
                                                Dim newDocument As New Global.Palladium.DAL.Document
                                                newDocument.lngDocumentID = 0
                                                newDocument.strDocumentNumber = listInv.strDocumentNumber
                                                newDocument.strDescription = listInv.strDescription
                                                newDocument.strFileName = sFile.FullName
                                                newDocument.strExtension = sFile.Extension
                                                Dim varFile As Byte() = VarFile1
                                                ' Only GIF, TIF, TIFF and PNG are candidates for
                                                ' recompression, and of those only PNG gets past the
                                                ' extension filter. Size uses floating division:
                                                ' 6,291,456 bytes gives 6 and is recompressed, while
                                                ' exactly 5,242,880 bytes gives 5, which is not over
                                                ' 5, so those bytes are kept as read.
                                                If sFile.Extension.ToUpper = ".GIF" Or sFile.Extension.ToUpper = ".TIF" Or sFile.Extension.ToUpper = ".TIFF" Or sFile.Extension.ToUpper = ".PNG" Then
                                                    If sFile.Length / 1024 / 1024 > 5 Then
                                                        Dim tempImage As Image = byteArrayToImage(varFile)
                                                        ' CompressImgByte re-encodes the decoded image with
                                                        ' quality 75 through the encoder picked for the
                                                        ' extension; intSize below still records the
                                                        ' original file length.
                                                        newDocument.varFile = CompressImgByte(tempImage, sFile.Extension.ToUpper())
                                                    Else
                                                        newDocument.varFile = VarFile1
                                                    End If
                                                Else
                                                    newDocument.varFile = VarFile1
                                                End If
                                                ' The attachment is stamped with the time of the
                                                ' import, not with the file's last-write time as in
                                                ' LoadImageFile1.
                                                newDocument.dteModified = Date.Now
                                                newDocument.strType = "POD"
                                                newDocument.intSize = sFile.Length
                                                newDocument.bitEnc = False
                                                ' documentCount is kept equal to listDocument.Count
                                                ' after every change because btnUpdate_Click only
                                                ' saves rows whose documentCount is above 0.
                                                listInv.listDocument.Add(newDocument)
                                                listInv.documentCount = listInv.listDocument.Count
                                            Else
                                                ' Overwrite path: each attachment whose stored name
                                                ' matches the file gets the new path and bytes. Its
                                                ' lngDocumentID, dteModified and intSize stay as
                                                ' they were, so it is sent again under its existing
                                                ' ID.
                                                For Each existingDoc In listInv.listDocument
                                                    If System.IO.Path.GetFileName(existingDoc.strFileName).ToLower = sFile.Name.ToLower Then
                                                        existingDoc.strFileName = sFile.FullName
                                                        existingDoc.varFile = VarFile1
                                                    End If
                                                Next
                                            End If
                                            listInv.documentCount = listInv.listDocument.Count
                                        Next
                                        '----------------------------------------------
                                        i = i + 1
                                        '----------------------------------------------
                                        formProgress.proStatusBar.Value += 1
                                        ' i and the bar advance once per file that matched at
                                        ' least one row, not once per attachment created; i is the
                                        ' count shown in the final Loaded PODs message.
                                        formProgress.lblStatus.Text = "Loading POD (" & formProgress.proStatusBar.Value & ") of (" & formProgress.proStatusBar.Maximum & ")"
                                        '----------------------------------------------
                                        System.Windows.Forms.Application.DoEvents()
                                    End If
                                Next
                            Else
                                ' No branch: the matching is the same, but a row gets the file
                                ' only if none of its attachments has the same full path (case
                                ' ignored). Importing again from the same folder therefore adds
                                ' nothing, while same-named files from another folder are still
                                ' added.
                                For Each sFile In FILES1
                                    If (listInvoiceDocuments.Where(Function(x) sFile.Name.Split(".")(0).ToLower.Contains(x.strDocumentNumber.ToLower) Or sFile.Name.LastIndexOf("-") > 2 And x.strDeliveryAdvice.ToLower.Contains(sFile.Name.Split(".")(0).Substring(0, sFile.Name.LastIndexOf("-")).ToLower))).Count > 0 Then

                                        For Each listInv In listInvoiceDocuments.Where(Function(x) sFile.Name.Split(".")(0).ToLower.Contains(x.strDocumentNumber.ToLower) Or sFile.Name.LastIndexOf("-") > 2 And x.strDeliveryAdvice.ToLower.Contains(sFile.Name.Split(".")(0).Substring(0, sFile.Name.LastIndexOf("-")).ToLower))
                                            If IsNothing(listInv.listDocument) Or listInv.listDocument.Any(Function(d) d.strFileName.ToLower = sFile.FullName.ToLower) = False Then
                                                If IsNothing(listInv.listDocument) Then
                                                    listInv.listDocument = New List(Of Global.Palladium.DAL.Document)
                                                End If
                                                Dim VarFile1 As Byte() = System.IO.File.ReadAllBytes(sFile.FullName)
                                                Dim newDocument As New Global.Palladium.DAL.Document
                                                newDocument.lngDocumentID = 0
                                                newDocument.strDocumentNumber = listInv.strDocumentNumber
                                                newDocument.strDescription = listInv.strDescription
                                                newDocument.strFileName = sFile.FullName
                                                newDocument.strExtension = sFile.Extension
                                                Dim varFile As Byte() = VarFile1
                                                If sFile.Extension.ToUpper = ".GIF" Or sFile.Extension.ToUpper = ".TIF" Or sFile.Extension.ToUpper = ".TIFF" Or sFile.Extension.ToUpper = ".PNG" Then
                                                    If sFile.Length / 1024 / 1024 > 5 Then
                                                        Dim tempImage As Image = byteArrayToImage(varFile)
                                                        newDocument.varFile = CompressImgByte(tempImage, sFile.Extension.ToUpper())
                                                    Else
                                                        newDocument.varFile = VarFile1
                                                    End If
                                                Else
                                                    newDocument.varFile = VarFile1
                                                End If
                                                newDocument.dteModified = Date.Now
                                                newDocument.strType = "POD"
                                                newDocument.intSize = sFile.Length
                                                newDocument.bitEnc = False
                                                listInv.listDocument.Add(newDocument)
                                                listInv.documentCount = listInv.listDocument.Count
                                            End If
                                        Next
                                        '----------------------------------------------
                                        i = i + 1
                                        '----------------------------------------------
                                        formProgress.proStatusBar.Value += 1
                                        formProgress.lblStatus.Text = "Loading POD (" & formProgress.proStatusBar.Value & ") of (" & formProgress.proStatusBar.Maximum & ")"
                                        '----------------------------------------------
                                        System.Windows.Forms.Application.DoEvents()
                                    End If
                                Next

                            End If
                        Else
                            '----------------------------------------------
                            For Each sFile In FILES1

                                ' No name clashes at all: every matched file is added to every
                                ' matching row without any further checks.
                                If (listInvoiceDocuments.Where(Function(x) sFile.Name.Split(".")(0).ToLower.Contains(x.strDocumentNumber.ToLower) Or sFile.Name.LastIndexOf("-") > 2 And x.strDeliveryAdvice.ToLower.Contains(sFile.Name.Split(".")(0).Substring(0, sFile.Name.LastIndexOf("-")).ToLower))).Count > 0 Then


                                    For Each listInv In listInvoiceDocuments.Where(Function(x) sFile.Name.Split(".")(0).ToLower.Contains(x.strDocumentNumber.ToLower) Or sFile.Name.LastIndexOf("-") > 2 And x.strDeliveryAdvice.ToLower.Contains(sFile.Name.Split(".")(0).Substring(0, sFile.Name.LastIndexOf("-")).ToLower))
                                        If IsNothing(listInv.listDocument) Then
                                            listInv.listDocument = New List(Of Global.Palladium.DAL.Document)
                                        End If
                                        Dim VarFile1 As Byte() = System.IO.File.ReadAllBytes(sFile.FullName)
                                        Dim newDocument As New Global.Palladium.DAL.Document
                                        newDocument.lngDocumentID = 0
                                        newDocument.strDocumentNumber = listInv.strDocumentNumber
                                        newDocument.strDescription = listInv.strDescription
                                        newDocument.strFileName = sFile.FullName
                                        newDocument.strExtension = sFile.Extension
                                        Dim varFile As Byte() = VarFile1
                                        If sFile.Extension.ToUpper = ".GIF" Or sFile.Extension.ToUpper = ".TIF" Or sFile.Extension.ToUpper = ".TIFF" Or sFile.Extension.ToUpper = ".PNG" Then
                                            If sFile.Length / 1024 / 1024 > 5 Then
                                                Dim tempImage As Image = byteArrayToImage(varFile)
                                                newDocument.varFile = CompressImgByte(tempImage, sFile.Extension.ToUpper())
                                            Else
                                                newDocument.varFile = VarFile1
                                            End If
                                        Else
                                            newDocument.varFile = VarFile1
                                        End If
                                        newDocument.dteModified = Date.Now
                                        newDocument.strType = "POD"
                                        newDocument.intSize = sFile.Length
                                        newDocument.bitEnc = False
                                        listInv.listDocument.Add(newDocument)
                                        listInv.documentCount = listInv.listDocument.Count
                                    Next
                                    '----------------------------------------------
                                    i = i + 1
                                    '----------------------------------------------
                                    formProgress.proStatusBar.Value += 1
                                    formProgress.lblStatus.Text = "Loading POD (" & formProgress.proStatusBar.Value & ") of (" & formProgress.proStatusBar.Maximum & ")"
                                    '----------------------------------------------
                                    System.Windows.Forms.Application.DoEvents()
                                End If
                            Next

                        End If

                        ' Assigning the same list again and calling RefreshData makes the
                        ' DevExpress grid redraw the changed documentCount values.
                        dgLoadPODs.ItemsSource = listInvoiceDocuments
                        dgLoadPODs.RefreshData()
                        formProgress.Close()
                        MessageBox.Show("Loaded PODs: " & i, System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk)
                    End If ' Valid Folder 
                End If '(Forms.DialogResult.OK)

            End If

        Catch ex As Exception
            ' Closing the progress form here too keeps it from staying open when reading or
            ' decoding a file throws partway through.
            formProgress.Close()
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        End Try

    End Sub

    ''' <summary>
    ''' Folder import run by btnLoadImportPODs. It takes only files whose name starts with IN- or
    ''' DA- and whose extension is accepted. An attachment already on a row with the same file name
    ''' and the same last-write time counts as existing, and it is updated in place only when its
    ''' bytes differ; all other files are added. New attachments carry the file's LastWriteTime,
    ''' which lets the existing-file test recognise the same unchanged file on a later import. No
    ''' prompt is shown.
    ''' </summary>
    Private Sub LoadImageFile1()
        Dim i As Integer
        Dim formProgress As New frmProgressDialog
        Try
            '----------------------------------------------
            If IsNothing(dgLoadPODs.ItemsSource) Then
                ' The grid is empty until btnLoadCurrentPODs_Click has loaded rows for a date
                ' range.
                MessageBox.Show("There are no Invoices available in order to Import POD's.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                Exit Sub
            End If

            '---------------------
            ' If datagrid doesn't have any documents then exit from loading PODs button
            '----------------------------------------------
            If CType(dgLoadPODs.ItemsSource, List(Of Global.Palladium.DAL.Document)).Count > 0 Then
                '----------------------------------------------
                Dim openFolderDialogBrowser As New System.Windows.Forms.FolderBrowserDialog
                Dim selectedFolder As String
                '----------------------------------------------

                If (openFolderDialogBrowser.ShowDialog = Forms.DialogResult.OK) Then
                    '----------------------------------------------
                    selectedFolder = openFolderDialogBrowser.SelectedPath
                    ' If the path is empty or whitespace, nothing happens and no message is shown.
                    If String.IsNullOrWhiteSpace(selectedFolder) = False Then
                        '----------------------------------------------
                        formProgress.proStatusBar.Value = 0
                        '----------------------------------------------
                        ' Get the files in the selected directory

                        Dim info = New System.IO.DirectoryInfo(selectedFolder)
                        ' In the filter below, StartsWith is case-sensitive, so in-123.pdf is
                        ' skipped, while the extension test ignores case.
                        Dim files() = info.GetFiles()
                        '-----------------------------------------------
                        '----------------------------------------------
                        ' Select specific file from files
                        '----------------------------------------------
                        Dim FILES1 = From s In files
                                      Where (s.Name.StartsWith("IN-") = True Or s.Name.StartsWith("DA-") = True) And (s.Extension.ToLower = ".doc" OrElse s.Extension.ToLower = ".docx" OrElse s.Extension.ToLower = ".pdf" OrElse
                                   s.Extension.ToLower = ".jpg" OrElse s.Extension.ToLower = ".jpeg" OrElse s.Extension.ToLower = ".bmp" OrElse
                                   s.Extension.ToLower = ".png")
                                      Select s

                        '-----------------------------------------------
                        '----------------------------------------------
                        ' Get total count of selected file
                        '----------------------------------------------
                        formProgress.proStatusBar.Maximum = FILES1.Count
                        formProgress.Show()
                        Dim listExistingPODs As New List(Of Global.Palladium.DAL.Document)
                        Dim strFileName As String = ""

                        ' Existing-file scan: an attachment counts only when its file name (case
                        ' ignored) equals the file's name and its dteModified, turned into text,
                        ' equals the file's LastWriteTime turned into text. The default DateTime
                        ' format stops at whole seconds, so two times within the same second
                        ' compare as equal.
                        For Each sFile In FILES1
                            For Each inv In listInvoiceDocuments
                                If IsNothing(inv) = False Then
                                    If IsNothing(inv.listDocument) = False Then
                                        For Each doc In inv.listDocument
                                            Dim PODFileName As String = System.IO.Path.GetFileName(doc.strFileName)
                                            If IsNothing(PODFileName) = False Then
                                                Dim isDocfound As Boolean = (PODFileName.ToLower = sFile.Name.ToLower)
                                                Dim isVartecModified As String = sFile.LastWriteTime.ToString()

                                                If isDocfound And isVartecModified.Equals(doc.dteModified.Value.ToString()) Then
                                                    ' An attachment can be added here once for each
                                                    ' candidate file it matches; repeated entries do not
                                                    ' change the Any test further down.
                                                    listExistingPODs.Add(doc)
                                                    If strFileName.Contains(doc.strFileName) = False Then
                                                        strFileName &= System.IO.Path.GetFileName(doc.strFileName) & ", "
                                                    End If

                                                End If
                                            End If

                                        Next
                                    End If
                                End If
                            Next
                        Next
                        ' If at least one unchanged existing file was found, every matched file
                        ' goes through the update-or-add path; if none was found, every matched
                        ' file is simply added.
                        If listExistingPODs.Count > 0 Then

                            If Len(strFileName) > 0 Then strFileName = strFileName.Substring(0, strFileName.Length - 2)

                            ' Each file is handled on its own: its rows are found, updated or
                            ' extended, and then the counter and bar advance.
                            For Each sFile In FILES1
                                ' Match rule, with And binding tighter than Or: (the name up to
                                ' the first dot contains a non-empty document number) Or ((last
                                ' dash past index 5 And the advice contains the text before that
                                ' dash, Or last dash at index 5 or less And the advice contains
                                ' the whole name up to the dot) And the advice is non-empty). For
                                ' DA-000123-2.pdf the last dash is at 9, so a row whose advice
                                ' contains da-000123 (case ignored) matches. For DA-12.pdf the
                                ' dash is at 2, so the advice must contain da-12.
                                If (listInvoiceDocuments.Where(Function(x) sFile.Name.Split(".")(0).ToLower.Contains(x.strDocumentNumber.ToLower) And x.strDocumentNumber <> "" Or (sFile.Name.LastIndexOf("-") > 2 And sFile.Name.LastIndexOf("-") > 5 And x.strDeliveryAdvice.ToLower.Contains(sFile.Name.Split(".")(0).Substring(0, sFile.Name.LastIndexOf("-")).ToLower) Or sFile.Name.LastIndexOf("-") <= 5 And x.strDeliveryAdvice.ToLower.Contains(sFile.Name.Split(".")(0).ToLower)) And x.strDeliveryAdvice <> "")).Count > 0 Then

                                    For Each listInv In listInvoiceDocuments.Where(Function(x) sFile.Name.Split(".")(0).ToLower.Contains(x.strDocumentNumber.ToLower) And x.strDocumentNumber <> "" Or (sFile.Name.LastIndexOf("-") > 2 And sFile.Name.LastIndexOf("-") > 5 And x.strDeliveryAdvice.ToLower.Contains(sFile.Name.Split(".")(0).Substring(0, sFile.Name.LastIndexOf("-")).ToLower) Or sFile.Name.LastIndexOf("-") <= 5 And x.strDeliveryAdvice.ToLower.Contains(sFile.Name.Split(".")(0).ToLower)) And x.strDeliveryAdvice <> "")
                                        If IsNothing(listInv.listDocument) Then
                                            listInv.listDocument = New List(Of Global.Palladium.DAL.Document)
                                        End If
                                        Dim VarFile1 As Byte() = System.IO.File.ReadAllBytes(sFile.FullName)
                                        ' strdoc is the name up to its first dot; the stored
                                        ' document number is derived from it.
                                        Dim strdoc As String = sFile.Name.Split(".")(0)
                                        ' If the row holds any attachment flagged as existing
                                        ' above, the file takes the update path; otherwise it is
                                        ' added as a new attachment.
                                        If listExistingPODs.Any(Function(c) listInv.listDocument.Contains(c)) = False Then
                                            Dim newDocument As New Global.Palladium.DAL.Document
                                            newDocument.lngDocumentID = 0
                                            ' Number for the new attachment, for a delivery-advice
                                            ' row: the name before its last dash, when that dash
                                            ' is past index 5 and the advice contains that text
                                            ' (case-sensitive here); otherwise the advice up to
                                            ' its last "(". With advice DA-000123(2) and file
                                            ' DA-000123-1.pdf, strdoc is DA-000123-1 and both
                                            ' routes give DA-000123. Invoice rows keep the row's
                                            ' own number.
                                            If listInv.strDeliveryAdvice <> "" Then
                                                If strdoc.LastIndexOf("-") > 5 And listInv.strDeliveryAdvice.Contains(strdoc.Substring(0, strdoc.LastIndexOf("-"))) Then
                                                    newDocument.strDocumentNumber = strdoc.Substring(0, strdoc.LastIndexOf("-"))
                                                Else
                                                    newDocument.strDocumentNumber = listInv.strDeliveryAdvice.Substring(0, listInv.strDeliveryAdvice.LastIndexOf("("))
                                                End If
                                            Else
                                                newDocument.strDocumentNumber = listInv.strDocumentNumber
                                            End If
                                            newDocument.strDescription = listInv.strDescription
                                            newDocument.strFileName = sFile.FullName
                                            newDocument.strExtension = sFile.Extension
                                            Dim varFile As Byte() = VarFile1
                                            If sFile.Extension.ToUpper = ".GIF" Or sFile.Extension.ToUpper = ".TIF" Or sFile.Extension.ToUpper = ".TIFF" Or sFile.Extension.ToUpper = ".PNG" Then
                                                If sFile.Length / 1024 / 1024 > 5 Then
                                                    Dim tempImage As Image = byteArrayToImage(varFile)
                                                    newDocument.varFile = CompressImgByte(tempImage, sFile.Extension.ToUpper())
                                                Else
                                                    newDocument.varFile = VarFile1
                                                End If
                                            Else
                                                newDocument.varFile = VarFile1
                                            End If
                                            ' Storing the file's write time is what the
                                            ' existing-file scan compares against on the next
                                            ' import.
                                            newDocument.dteModified = sFile.LastWriteTime
                                            newDocument.strType = "POD"
                                            newDocument.intSize = sFile.Length
                                            newDocument.bitEnc = False
                                            listInv.listDocument.Add(newDocument)
                                            listInv.documentCount = listInv.listDocument.Count
                                        Else
                                            '--Update Existing Document
                                            Dim doboj = listInv.listDocument.Where(Function(x) System.IO.Path.GetFileName(x.strFileName).ToLower = sFile.Name.ToLower)
                                            ' doboj is a deferred query, so it is never Nothing;
                                            ' the decision rests on the Count of attachments that
                                            ' have the same file name.
                                            If IsNothing(doboj) = False And listInv.listDocument.Where(Function(x) System.IO.Path.GetFileName(x.strFileName).ToLower = sFile.Name.ToLower).Count > 0 Then
                                                For Each existingDoc In listInv.listDocument
                                                    If System.IO.Path.GetFileName(existingDoc.strFileName).ToLower = sFile.Name.ToLower Then

                                                        ' The bytes are compared in full with SequenceEqual.
                                                        ' Path and bytes are replaced only when the content
                                                        ' has changed, and the stored dteModified is left
                                                        ' alone.
                                                        If Not Linq.Enumerable.SequenceEqual(existingDoc.varFile, VarFile1) Then
                                                            existingDoc.strFileName = sFile.FullName
                                                            existingDoc.varFile = VarFile1
                                                        End If

                                                    End If
                                                Next
                                            Else
                                                '--Insert New Document
                                                Dim newDocument As New Global.Palladium.DAL.Document
                                                ' The row holds some existing attachment, but none
                                                ' under this file's name, so the file is inserted
                                                ' exactly as in the new-attachment branch.
                                                newDocument.lngDocumentID = 0
                                                If listInv.strDeliveryAdvice <> "" Then
                                                    If strdoc.LastIndexOf("-") > 5 And listInv.strDeliveryAdvice.Contains(strdoc.Substring(0, strdoc.LastIndexOf("-"))) Then
                                                        newDocument.strDocumentNumber = strdoc.Substring(0, strdoc.LastIndexOf("-"))
                                                    Else
                                                        newDocument.strDocumentNumber = listInv.strDeliveryAdvice.Substring(0, listInv.strDeliveryAdvice.LastIndexOf("("))
                                                    End If
                                                Else
                                                    newDocument.strDocumentNumber = listInv.strDocumentNumber
                                                End If
                                                newDocument.strDescription = listInv.strDescription
                                                newDocument.strFileName = sFile.FullName
                                                newDocument.strExtension = sFile.Extension
                                                Dim varFile As Byte() = VarFile1
                                                If sFile.Extension.ToUpper = ".GIF" Or sFile.Extension.ToUpper = ".TIF" Or sFile.Extension.ToUpper = ".TIFF" Or sFile.Extension.ToUpper = ".PNG" Then
                                                    If sFile.Length / 1024 / 1024 > 5 Then
                                                        Dim tempImage As Image = byteArrayToImage(varFile)
                                                        newDocument.varFile = CompressImgByte(tempImage, sFile.Extension.ToUpper())
                                                    Else
                                                        newDocument.varFile = VarFile1
                                                    End If
                                                Else
                                                    newDocument.varFile = VarFile1
                                                End If
                                                newDocument.dteModified = sFile.LastWriteTime
                                                newDocument.strType = "POD"
                                                newDocument.intSize = sFile.Length
                                                newDocument.bitEnc = False
                                                listInv.listDocument.Add(newDocument)
                                                listInv.documentCount = listInv.listDocument.Count
                                            End If
                                        End If
                                        listInv.documentCount = listInv.listDocument.Count
                                    Next
                                    '----------------------------------------------
                                    i = i + 1
                                    '----------------------------------------------
                                    formProgress.proStatusBar.Value += 1
                                    ' i counts the files that matched a row, and the final Loaded
                                    ' PODs message reports it.
                                    formProgress.lblStatus.Text = "Loading POD (" & formProgress.proStatusBar.Value & ") of (" & formProgress.proStatusBar.Maximum & ")"
                                    '----------------------------------------------
                                    System.Windows.Forms.Application.DoEvents()
                                End If
                            Next


                        Else
                            '----------------------------------------------
                            For Each sFile In FILES1

                                ' No existing files anywhere: this is the same match as above
                                ' without the index-2 test, since a dash past index 5 is also past
                                ' index 2. Contains is a substring test, so a row numbered IN-1
                                ' also matches IN-12.pdf.
                                If (listInvoiceDocuments.Where(Function(x) sFile.Name.Split(".")(0).ToLower.Contains(x.strDocumentNumber.ToLower) And x.strDocumentNumber <> "" Or (sFile.Name.LastIndexOf("-") > 5 And x.strDeliveryAdvice.ToLower.Contains(sFile.Name.Split(".")(0).Substring(0, sFile.Name.LastIndexOf("-")).ToLower) Or sFile.Name.LastIndexOf("-") <= 5 And x.strDeliveryAdvice.ToLower.Contains(sFile.Name.Split(".")(0).ToLower)) And x.strDeliveryAdvice <> "")).Count > 0 Then


                                    For Each listInv In listInvoiceDocuments.Where(Function(x) sFile.Name.Split(".")(0).ToLower.Contains(x.strDocumentNumber.ToLower) And x.strDocumentNumber <> "" Or (sFile.Name.LastIndexOf("-") > 5 And x.strDeliveryAdvice.ToLower.Contains(sFile.Name.Split(".")(0).Substring(0, sFile.Name.LastIndexOf("-")).ToLower) Or sFile.Name.LastIndexOf("-") <= 5 And x.strDeliveryAdvice.ToLower.Contains(sFile.Name.Split(".")(0).ToLower)) And x.strDeliveryAdvice <> "")
                                        If IsNothing(listInv.listDocument) Then
                                            listInv.listDocument = New List(Of Global.Palladium.DAL.Document)
                                        End If
                                        ' The file is read again for each row it matches.
                                        Dim VarFile1 As Byte() = System.IO.File.ReadAllBytes(sFile.FullName)
                                        Dim newDocument As New Global.Palladium.DAL.Document
                                        newDocument.lngDocumentID = 0
                                        ' Here the number for a delivery-advice row always comes
                                        ' from the file name. It is the text before the last dash
                                        ' when that dash is past index 5, and otherwise the whole
                                        ' name up to the first dot, so DA-12.pdf gets DA-12
                                        ' whichever branch runs.
                                        If listInv.strDeliveryAdvice <> "" Then
                                            Dim strNewNo As String = sFile.Name.Split(".")(0)
                                            If strNewNo.LastIndexOf("-") > 5 And listInv.strDeliveryAdvice.Contains(strNewNo.Substring(0, strNewNo.LastIndexOf("-"))) Then
                                                newDocument.strDocumentNumber = strNewNo.Substring(0, strNewNo.LastIndexOf("-"))
                                            ElseIf listInv.strDeliveryAdvice.LastIndexOf("(") > 5 Then
                                                If strNewNo.LastIndexOf("-") > 5 Then
                                                    newDocument.strDocumentNumber = strNewNo.Substring(0, strNewNo.LastIndexOf("-"))
                                                Else
                                                    newDocument.strDocumentNumber = strNewNo
                                                End If
                                            Else
                                                If strNewNo.LastIndexOf("-") > 5 Then
                                                    newDocument.strDocumentNumber = strNewNo.Substring(0, strNewNo.LastIndexOf("-"))
                                                Else
                                                    newDocument.strDocumentNumber = strNewNo
                                                End If
                                            End If
                                        Else
                                            newDocument.strDocumentNumber = listInv.strDocumentNumber
                                        End If
                                        newDocument.strDescription = listInv.strDescription
                                        newDocument.strFileName = sFile.FullName
                                        newDocument.strExtension = sFile.Extension
                                        Dim varFile As Byte() = VarFile1
                                        ' This branch also recompresses JPG, JPEG, JPE and JFIF
                                        ' files over 5 MB, which the other branches store as read.
                                        If sFile.Extension.ToUpper = ".JPG" Or sFile.Extension.ToUpper = ".JPEG" Or sFile.Extension.ToUpper = ".JPE" Or sFile.Extension.ToUpper = ".JFIF" Or sFile.Extension.ToUpper = ".GIF" Or sFile.Extension.ToUpper = ".TIF" Or sFile.Extension.ToUpper = ".TIFF" Or sFile.Extension.ToUpper = ".PNG" Then
                                            If sFile.Length / 1024 / 1024 > 5 Then
                                                Dim tempImage As Image = byteArrayToImage(varFile)
                                                newDocument.varFile = CompressImgByte(tempImage, sFile.Extension.ToUpper())
                                            Else
                                                newDocument.varFile = VarFile1
                                            End If
                                        Else
                                            newDocument.varFile = VarFile1
                                        End If
                                        newDocument.dteModified = sFile.LastWriteTime
                                        newDocument.strType = "POD"
                                        newDocument.intSize = sFile.Length
                                        newDocument.bitEnc = False
                                        listInv.listDocument.Add(newDocument)
                                        listInv.documentCount = listInv.listDocument.Count
                                    Next
                                    '----------------------------------------------
                                    i = i + 1
                                    '----------------------------------------------
                                    formProgress.proStatusBar.Value += 1
                                    formProgress.lblStatus.Text = "Loading POD (" & formProgress.proStatusBar.Value & ") of (" & formProgress.proStatusBar.Maximum & ")"
                                    '----------------------------------------------
                                    System.Windows.Forms.Application.DoEvents()
                                End If
                            Next

                        End If

                        ' Rebinding the same list and refreshing shows the new documentCount
                        ' values.
                        dgLoadPODs.ItemsSource = listInvoiceDocuments
                        dgLoadPODs.RefreshData()
                        formProgress.Close()
                        MessageBox.Show("Loaded PODs: " & i, System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk)
                    End If ' Valid Folder 
                End If '(Forms.DialogResult.OK)

            End If

        Catch ex As Exception
            formProgress.Close()
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        End Try

    End Sub

    ''' <summary>
    ''' Flattens the attachments into a DataTable for InvoiceDoc_Save. Columns are added in a fixed
    ''' order and rows are filled by position, so a column inserted or moved must be matched in the
    ''' row(index) assignments. invImgdt is typed Object, so the Columns, NewRow and Rows calls are
    ''' late-bound. If anything throws, the error dialog is shown and the function returns Nothing.
    ''' </summary>
    Private Function GetInvImgTable(ByVal listInvPOD As List(Of Global.Palladium.DAL.Document)) As System.Data.DataTable
        Try
            Dim invImgdt As Object = New System.Data.DataTable


            invImgdt.Columns.Add("lngDocumentID", GetType(Long))
            invImgdt.Columns.Add("strDocumentNumber", GetType(String))
            invImgdt.Columns.Add("strFileName", GetType(String))
            invImgdt.Columns.Add("strDescription", GetType(String))
            invImgdt.Columns.Add("strExtension", GetType(String))
            invImgdt.Columns.Add("varFile", GetType(Byte()))
            invImgdt.Columns.Add("dteModified", GetType(DateTime))
            invImgdt.Columns.Add("strType", GetType(String))
            invImgdt.Columns.Add("intSize", GetType(Long))
            invImgdt.Columns.Add("strUserName", GetType(String))
            invImgdt.Columns.Add("bitEnc", GetType(Boolean))
            invImgdt.Columns.Add("intAttachOn", GetType(Integer))


            Dim row As System.Data.DataRow
            For Each var In listInvPOD

                row = invImgdt.NewRow

                row(0) = var.lngDocumentID
                row(1) = var.strDocumentNumber
                row(2) = var.strFileName
                row(3) = var.strDescription
                row(4) = var.strExtension
                row(5) = var.varFile
                row(6) = var.dteModified
                row(7) = var.strType
                row(8) = var.intSize
                row(9) = var.strUserName
                row(10) = var.bitEnc
                ' A missing intAttachOn is written back to the source document as 0 before it goes
                ' into the row, so the caller's object changes too.
                If IsNothing(var.intAttachOn) Then var.intAttachOn = 0
                row(11) = var.intAttachOn

                invImgdt.Rows.Add(row)
            Next

            Return invImgdt
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Function

    ''' <summary>
    ''' Re-encodes an image to bytes. One Quality parameter of 75 is built, then the encoder is
    ''' taken by its position in the array GetImageEncoders returns: index 1 for the JPEG family, 2
    ''' for GIF, 3 for TIFF and 4 for PNG. The result therefore depends on that array's order. Any
    ''' other extension returns Nothing, and the callers store that as the document's bytes.
    ''' </summary>
    Public Function CompressImgByte(ByVal img As Image, Optional ByVal Ext As String = ".PNG") As Byte()
        ' Set quality of Image
        Dim encodeParameterImage As New System.Drawing.Imaging.EncoderParameters()
        ' New Long(1) {} allocates two elements; only the first is set, and the second stays 0.
        Dim longEncoderParameterImage As Long() = New Long(1) {}
        longEncoderParameterImage(0) = 75
        Dim encoderParameterImage1 As New System.Drawing.Imaging.EncoderParameter(System.Drawing.Imaging.Encoder.Quality, longEncoderParameterImage)
        encodeParameterImage.Param(0) = encoderParameterImage1
        'Set Image codec
        Dim arrayImageEncoderInfo As System.Drawing.Imaging.ImageCodecInfo() = System.Drawing.Imaging.ImageCodecInfo.GetImageEncoders()
        ' The stream is disposed when the Using block ends, but ToArray copies its contents first,
        ' so the returned array outlives it.
        Using ms As New System.IO.MemoryStream()
            Ext = Ext.ToUpper
            If Ext = ".JPG" Or Ext = ".JPEG" Or Ext = ".JPE" Or Ext = ".JFIF" Then
                img.Save(ms, arrayImageEncoderInfo(1), encodeParameterImage)
            ElseIf Ext = ".GIF" Then
                img.Save(ms, arrayImageEncoderInfo(2), encodeParameterImage)
            ElseIf Ext = ".TIF" Or Ext = ".TIFF" Then
                img.Save(ms, arrayImageEncoderInfo(3), encodeParameterImage)
            ElseIf Ext = ".PNG" Then
                img.Save(ms, arrayImageEncoderInfo(4), encodeParameterImage)
            Else
                Return Nothing
            End If
            Return ms.ToArray()
        End Using
    End Function


    ''' <summary>
    ''' Decodes bytes into a GDI+ Image; the callers pass the result straight to CompressImgByte.
    ''' </summary>
    Public Function byteArrayToImage(ByVal byteArrayIn As Byte()) As Image
        ' The stream stays open for the image's lifetime; GDI+ reads it again when the image is saved.
        Dim ms As New System.IO.MemoryStream(byteArrayIn)
        Dim returnImage As Image = Image.FromStream(ms)
        Return returnImage
    End Function

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#Region "Form Events Expansion"

#Region "winExpansion"

    ''' <summary>
    ''' Creates dal and an empty listInvoiceDocuments, which every button handler uses. It also sets
    ''' the range to start one month before the session date and end on it, with both pickers capped
    ''' at dteMaximumAllowed.
    ''' </summary>
    Private Sub Window_Loaded(sender As Object, e As System.Windows.RoutedEventArgs)
        tslCoName.Text = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
        '----------------------------------------------
        dal = New Global.Palladium.DAL.DAL(Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
        '----------------------------------------------
        listInvoiceDocuments = New List(Of Global.Palladium.DAL.Document)
        '----------------------------------------------
        dtpStartDate.MaxValue = Palladium.Common.Settings.mSysVariables.dteMaximumAllowed
        dtpFinishDate.MaxValue = Palladium.Common.Settings.mSysVariables.dteMaximumAllowed
        dtpStartDate.EditValue = Palladium.Common.Settings.mSysVariables.dteSessionDate.AddMonths(-1)
        dtpFinishDate.EditValue = Palladium.Common.Settings.mSysVariables.dteSessionDate
    End Sub


    ''' <summary>
    ''' Rebuilds the grid for the chosen range. It fetches invoice rows from InvoicePODs, keeps the
    ''' relevant ones, looks up each row's stored PODs with Documents_Search, and wraps each row in
    ''' a Document whose listDocument holds copies of those PODs.
    ''' </summary>
    Private Sub btnLoadCurrentPODs_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles btnLoadCurrentPODs.Click
        intCountExistingPODs = 0
        Dim fProgress As New frmProgressDialog
        Dim invList As New List(Of Global.Palladium.DAL.InvoiceDoc)
        Try
            ' After an earlier load, ItemsSource is listInvoiceDocuments itself, so this Clear
            ' empties that list; without it, a second load would append a second set of rows.
            If IsNothing(dgLoadPODs.ItemsSource) = False Then
                CType(dgLoadPODs.ItemsSource, List(Of Global.Palladium.DAL.Document)).Clear()
            End If
            fProgress.proStatusBar.Value = 0
            fProgress.Show()
            '---------------------------------------------------------------------------------------------------------------
            If IsNothing(dtpStartDate.EditValue) Or IsNothing(dtpFinishDate.EditValue) Then
                ' Both pickers are checked with a non-short-circuit Or. A missing date closes the
                ' progress form, which is already shown, before the handler leaves.
                MessageBox.Show("Please select date.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                fProgress.Close()
                Exit Sub
            End If
            '---------------------------------------------------------------------------------------------------------------
            invList = dal.InvoicePODs(CDate(dtpStartDate.EditValue), CDate(dtpFinishDate.EditValue), mSystemVariables.PL_oCurrentUser.UserName, mSystemVariables.MainForm.blnBPToolsMode)
            ' Keeps, with And binding tighter than Or: (an IN- or blank ID And bitNoPODRequired
            ' False) Or any DA- ID. So IN-5 flagged as needing no POD is dropped, while DA-7 with
            ' the same flag is kept.
            invList = invList.Where(Function(x) (x.strInvDocID.StartsWith("IN-") Or x.strInvDocID = "") And x.bitNoPODRequired = False Or x.strInvDocID.StartsWith("DA-")).ToList

            ' The bar counts invoice rows, and each one advances it once, whether or not stored
            ' PODs are found.
            fProgress.proStatusBar.Maximum = invList.Count
            fProgress.lblStatus.Text = "Loading POD Documents..."
            ' listInvoiceDoc1 is replaced with a new list rather than cleared.
            listInvoiceDoc1 = New List(Of Global.Palladium.DAL.Document)
            For Each inv In invList
                Dim newDocument As New Global.Palladium.DAL.Document
                ' The invoice ID is the default key for the stored-document lookup below.
                newDocument.strDocumentNumber = inv.strInvDocID '---Invoice ID
                Dim findFilePath As New List(Of String)
                Dim filesAll As New List(Of String)
                ' Rows with a blank invoice ID but a delivery advice are searched by the advice up
                ' to its last "(": DA-000123(2) becomes DA-000123, and advice without "(" is used
                ' whole.
                If inv.strInvDocID.Trim = "" And IsNothing(inv.strDeliveryAdvice) = False And inv.strDeliveryAdvice.ToString.Trim <> "" Then
                    If inv.strDeliveryAdvice.Contains("(") Then '---Delivery Advice
                        newDocument.strDocumentNumber = inv.strDeliveryAdvice.Substring(0, inv.strDeliveryAdvice.LastIndexOf("("))
                    Else
                        newDocument.strDocumentNumber = inv.strDeliveryAdvice
                    End If
                End If
                newDocument.strType = "POD"

                Dim listDoc As New List(Of Global.Palladium.DAL.Document)

                ' newDocument carries only a number and the type POD here. It serves as the search
                ' key and is not added to any list.
                Dim listExistingDocuments As List(Of Global.Palladium.DAL.Document) = dal.Documents_Search(newDocument)
                If listExistingDocuments.Count > 0 Then
                    ' Each stored POD is copied field by field into a new Document. The same copy
                    ' goes into both the row's list and listInvoiceDoc1, so a change made through
                    ' either list shows in both.
                    For Each docPOD In listExistingDocuments
                        Dim newDocumentPODx As New Global.Palladium.DAL.Document
                        newDocumentPODx.lngDocumentID = docPOD.lngDocumentID
                        newDocumentPODx.strDocumentNumber = docPOD.strDocumentNumber
                        newDocumentPODx.strDescription = docPOD.strDescription
                        newDocumentPODx.strFileName = docPOD.strFileName
                        newDocumentPODx.strExtension = docPOD.strExtension
                        newDocumentPODx.varFile = docPOD.varFile
                        newDocumentPODx.dteModified = docPOD.dteModified
                        newDocumentPODx.strType = docPOD.strType
                        newDocumentPODx.intSize = docPOD.intSize
                        newDocumentPODx.strUserName = docPOD.strUserName
                        newDocumentPODx.bitEnc = docPOD.bitEnc
                        newDocumentPODx.intAttachOn = docPOD.intAttachOn
                        listDoc.Add(newDocumentPODx)
                        listInvoiceDoc1.Add(newDocumentPODx)
                    Next

                    ' blnWithDeliveryAdvice goes to the constructor as its last argument: False
                    ' when the row has a non-blank delivery advice, True otherwise.
                    Dim blnWithDeliveryAdvice As Boolean = True
                    If inv.strDeliveryAdvice.Trim <> "" Then
                        blnWithDeliveryAdvice = False
                    End If
                    ' The count argument is listExistingDocuments.Count, which equals
                    ' listDoc.Count because one copy is made per result.
                    listInvoiceDocuments.Add(New Global.Palladium.DAL.Document(inv.strInvDocID, inv.strCustName, listDoc, listExistingDocuments.Count,
                                                                inv.strCustDesc, inv.dteJournalDate, inv.strDeliveryAdvice, blnWithDeliveryAdvice))
                Else


                    ' Without stored PODs, the flag is False only for advice that spans several
                    ' lines (contains a line feed); blank or single-line advice gives True.
                    Dim blnWithDeliveryAdvice As Boolean = True
                    If inv.strDeliveryAdvice.Trim <> "" And inv.strDeliveryAdvice.Trim.Contains(vbLf) = True Then
                        blnWithDeliveryAdvice = False
                    ElseIf inv.strDeliveryAdvice.Trim <> "" And inv.strDeliveryAdvice.Trim.Contains(vbLf) = False Then
                        blnWithDeliveryAdvice = True
                    End If
                    listInvoiceDocuments.Add(New Global.Palladium.DAL.Document(inv.strInvDocID, inv.strCustName, New List(Of Global.Palladium.DAL.Document), 0, inv.strCustDesc, inv.dteJournalDate, inv.strDeliveryAdvice, blnWithDeliveryAdvice))
                End If

                ' DoEvents lets the progress form repaint while the loop runs on the UI thread.
                fProgress.proStatusBar.Value += 1

                System.Windows.Forms.Application.DoEvents()
            Next
            ' Binding the list itself rather than a copy is what ties later changes to
            ' listInvoiceDocuments to the grid.
            dgLoadPODs.ItemsSource = listInvoiceDocuments
            dgLoadPODs.RefreshData()
            fProgress.Close()


        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
            fProgress.Close()
        End Try


    End Sub

    ''' <summary>
    ''' The folder import button runs LoadImageFile1.
    ''' </summary>
    Private Sub btnLoadImportPODs_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles btnLoadImportPODs.Click
        LoadImageFile1()
    End Sub

    ''' <summary>
    ''' Saves every attachment of every row in one call. Rows with documentCount above 0 are
    ''' flattened into listImportDoc, turned into a DataTable by GetInvImgTable, and passed with the
    ''' date range to InvoiceDoc_Save. Attachments loaded from storage keep their IDs and are sent
    ''' again along with the new ones.
    ''' </summary>
    Private Sub btnUpdate_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles btnUpdate.Click
        intCountExistingPODs = 0
        Dim fProgress As New frmProgressDialog
        Try
            fProgress.proStatusBar.Value = 0
            ' Before any load there is no ItemsSource, so the handler leaves silently; the
            ' progress form has not been shown yet, so nothing needs closing.
            If IsNothing(dgLoadPODs.ItemsSource) = True Then
                Exit Sub
            Else
                '---------------------------------------------------------------------------------------------------------------
                If IsNothing(dtpStartDate.EditValue) Or IsNothing(dtpFinishDate.EditValue) Then
                    MessageBox.Show("Please select date.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                '---------------------------------------------------------------------------------------------------------------
                If CType(dgLoadPODs.ItemsSource, List(Of Global.Palladium.DAL.Document)).Count > 0 Then
                    ' Filtering on documentCount relies on every handler that changes listDocument
                    ' also updating documentCount; a row whose count is 0 is skipped.
                    Dim listDocumentType As List(Of Global.Palladium.DAL.Document) = CType(dgLoadPODs.ItemsSource, List(Of Global.Palladium.DAL.Document)).Where(Function(c) c.documentCount > 0).ToList
                    Dim listImportDoc As New List(Of Global.Palladium.DAL.Document)
                    fProgress.proStatusBar.Maximum = listDocumentType.Count
                    fProgress.Show()
                    For Each inv In listDocumentType
                        If inv.listDocument.Count > 0 Then
                            For Each docPOD In inv.listDocument
                                ' Every attachment of the row is sent, whatever its ID.
                                listImportDoc.Add(docPOD)
                                ' Attachments with ID 0 or Nothing are the ones created by the
                                ' import and attach handlers. Only these are counted for the
                                ' Imported PODs message, although all attachments are saved.
                                If IsNothing(docPOD.lngDocumentID) = True OrElse docPOD.lngDocumentID = 0 Then
                                    intCountExistingPODs += 1
                                End If
                            Next
                        End If
                        fProgress.proStatusBar.Value += 1
                        fProgress.lblStatus.Text = "Invoice POD Importing..."
                        System.Windows.Forms.Application.DoEvents()
                    Next

                    ' Maximum is reset to the attachment count, but Value is not advanced again;
                    ' during the save the form only shows its label.
                    fProgress.proStatusBar.Maximum = listImportDoc.Count
                    fProgress.Show()
                    ' If building the table fails, GetInvImgTable shows its own error dialog and
                    ' returns Nothing.
                    Dim datatableInv As System.Data.DataTable = GetInvImgTable(listImportDoc)
                    fProgress.lblStatus.Text = "Invoice POD Importing..."
                    System.Windows.Forms.Application.DoEvents()
                    ' InvoiceDoc_Save runs synchronously on the UI thread, so the window does not
                    ' respond until it returns.
                    dal.InvoiceDoc_Save(datatableInv, CDate(dtpStartDate.EditValue), CDate(dtpFinishDate.EditValue))
                    fProgress.Close()
                    MessageBox.Show("Imported PODs: " & intCountExistingPODs, System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk)
                    '-----------------------------------------------------------------------------------------------------------------------------------------------
                End If ' If ICVDocuments datagrid object doesn't have any documents
            End If ' If datagrid doesn't have any documents then exit from Update buttons

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
            fProgress.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Navigation is handed to clCommon.BackToHome with this window.
    ''' </summary>
    Private Sub btnHome_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles btnHome.Click
        clCommon.BackToHome(Me)
    End Sub

    ''' <summary>
    ''' Opens the report window modelessly; any exception from creating or showing it goes to the
    ''' error dialog.
    ''' </summary>
    Private Sub btnPrint_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles btnPrint.Click
        Try
            Dim fPODINVimagePrint As New winImportPODReport
            fPODINVimagePrint.Show()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' The attach command is always enabled, even when no grid row is selected.
    ''' </summary>
    Private Sub AddImagesCommand_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
        e.CanExecute = True
    End Sub

    ''' <summary>
    ''' Attaches files the user picks to the selected row. An attachment already on a matching row
    ''' with the same file name and the same last-write time (as text) counts as a duplicate. If any
    ''' exist, the duplicates are updated in place when their bytes differ and the other picked
    ''' files are added; if none exist, all picked files are added. Files are stored as read,
    ''' without the 5 MB recompression used by the folder import.
    ''' </summary>
    Private Sub AddImagesCommand_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
        Try
            Dim openfileDlg As New OpenFileDialog
            With openfileDlg
                .Title = "Please Select File(s) to Attach"
                .Filter = "All files(* .*)|*.*"
                .DereferenceLinks = False
                .ValidateNames = True
                .Multiselect = True
            End With
            Dim blnDialogResult As Nullable(Of Boolean) = openfileDlg.ShowDialog
            ' A cancelled dialog returns False and ends the command here.
            If blnDialogResult.Value = False Then Exit Sub

            If blnDialogResult.Value = True Then
                Dim intCount As Integer = openfileDlg.FileNames.Count
                Dim listOfDuplicate As New List(Of Global.Palladium.DAL.Document)
                Dim strDuplicateFileName As String = ""
                ' Rows are chosen by the selected row's document number, excluding blank numbers.
                ' The nested loops compare every picked file with every attachment of those rows.
                For Each doc In listInvoiceDocuments.Where(Function(a) a.strDocumentNumber = CType(dgLoadPODs.SelectedItem, Global.Palladium.DAL.Document).strDocumentNumber And a.strDocumentNumber <> "")
                    For incr As Integer = 0 To intCount - 1
                        If IsNothing(doc) = False Then
                            If IsNothing(doc.listDocument) = False Then
                                For Each docFileName In doc.listDocument
                                    Dim PODFileName As String = System.IO.Path.GetFileName(docFileName.strFileName)
                                    If IsNothing(PODFileName) = False Then
                                        Dim isDocfound As Boolean = (PODFileName.ToLower = System.IO.Path.GetFileName(openfileDlg.FileNames(incr)).ToLower)
                                        ' The comparison text uses the default DateTime format,
                                        ' which stops at whole seconds.
                                        Dim isVartecModified As String = System.IO.File.GetLastWriteTime(System.IO.Path.GetFullPath(openfileDlg.FileNames(incr))).ToString()

                                        If isDocfound And isVartecModified.Equals(docFileName.dteModified.Value.ToString()) Then
                                            listOfDuplicate.Add(docFileName)
                                            If strDuplicateFileName.Contains(docFileName.strFileName) = False Then
                                                strDuplicateFileName &= System.IO.Path.GetFileName(docFileName.strFileName) & ", "
                                            End If

                                        End If
                                    End If
                                Next
                            End If
                        End If
                    Next
                Next

                If Len(strDuplicateFileName) > 0 Then strDuplicateFileName = strDuplicateFileName.Substring(0, strDuplicateFileName.Length - 2)
                If listOfDuplicate.Count > 0 Then

                    For Each doc In listInvoiceDocuments.Where(Function(a) a.strDocumentNumber = CType(dgLoadPODs.SelectedItem, Global.Palladium.DAL.Document).strDocumentNumber And a.strDocumentNumber <> "")
                        For i As Integer = 0 To intCount - 1
                            If IsNothing(doc.listDocument) Then
                                doc.listDocument = New List(Of Global.Palladium.DAL.Document)
                            End If
                            Dim VarFile As Byte() = System.IO.File.ReadAllBytes(openfileDlg.FileNames(i))

                            ' A picked file whose name is among the duplicates takes the update
                            ' branch; any other picked file is added even in this branch.
                            If listOfDuplicate.Any(Function(c) System.IO.Path.GetFileName(c.strFileName).ToLower = System.IO.Path.GetFileName(openfileDlg.FileNames(i)).ToLower) = False Then
                                Dim newDocument As New Global.Palladium.DAL.Document
                                newDocument.lngDocumentID = 0
                                ' For a row with a single delivery advice (no line feed), the
                                ' number is the advice up to its last "(", so DA-000123(2) gives
                                ' DA-000123. Blank or multi-line advice falls back to the selected
                                ' row's document number.
                                If CType(dgLoadPODs.SelectedItem, Global.Palladium.DAL.Document).strDeliveryAdvice.ToString.Trim <> "" And CType(dgLoadPODs.SelectedItem, Global.Palladium.DAL.Document).strDeliveryAdvice.Trim.Contains(vbLf) = False Then
                                    Dim strDoc As String = CType(dgLoadPODs.SelectedItem, Global.Palladium.DAL.Document).strDeliveryAdvice.Substring(0, CType(dgLoadPODs.SelectedItem, Global.Palladium.DAL.Document).strDeliveryAdvice.LastIndexOf("("))
                                    newDocument.strDocumentNumber = strDoc
                                    newDocument.strDeliveryAdvice = CType(dgLoadPODs.SelectedItem, Global.Palladium.DAL.Document).strDeliveryAdvice
                                Else
                                    newDocument.strDocumentNumber = CType(dgLoadPODs.SelectedItem, Global.Palladium.DAL.Document).strDocumentNumber
                                    newDocument.strDeliveryAdvice = CType(dgLoadPODs.SelectedItem, Global.Palladium.DAL.Document).strDeliveryAdvice
                                End If
                                newDocument.strDescription = CType(dgLoadPODs.SelectedItem, Global.Palladium.DAL.Document).strDescription
                                newDocument.strFileName = openfileDlg.FileNames(i)
                                newDocument.strExtension = System.IO.Path.GetExtension(openfileDlg.FileNames(i))
                                newDocument.varFile = VarFile
                                ' dteModified holds the file's write time, so picking the same
                                ' unchanged file later is caught by the duplicate scan.
                                newDocument.dteModified = System.IO.File.GetLastWriteTime(System.IO.Path.GetFullPath(openfileDlg.FileNames(i)))
                                newDocument.strType = "POD"
                                newDocument.intSize = New System.IO.FileInfo(openfileDlg.FileNames(i)).Length
                                newDocument.bitEnc = False
                                doc.listDocument.Add(newDocument)
                            Else
                                For Each existingDoc In doc.listDocument
                                    If System.IO.Path.GetFileName(existingDoc.strFileName).ToLower = System.IO.Path.GetFileName(openfileDlg.FileNames(i)).ToLower Then
                                        ' A same-named attachment is replaced only when its bytes
                                        ' differ; its ID, dteModified and intSize stay as they
                                        ' were.
                                        If Not Linq.Enumerable.SequenceEqual(existingDoc.varFile, VarFile) Then
                                            existingDoc.strFileName = openfileDlg.FileNames(i)
                                            existingDoc.varFile = VarFile
                                        End If
                                    End If
                                Next
                            End If
                            doc.documentCount = doc.listDocument.Count
                        Next
                    Next

                Else

                    ' No duplicates: every picked file is added to each row that shares the
                    ' selected number.
                    For Each doc In listInvoiceDocuments.Where(Function(a) a.strDocumentNumber = CType(dgLoadPODs.SelectedItem, Global.Palladium.DAL.Document).strDocumentNumber)
                        For i As Integer = 0 To intCount - 1
                            If IsNothing(doc.listDocument) Then
                                doc.listDocument = New List(Of Global.Palladium.DAL.Document)
                            End If
                            Dim VarFile As Byte() = System.IO.File.ReadAllBytes(openfileDlg.FileNames(i))
                            Dim newDocument As New Global.Palladium.DAL.Document
                            ' Same number rule as above, but read from the matched row's own
                            ' delivery advice.
                            If doc.strDeliveryAdvice.ToString.Trim <> "" And doc.strDeliveryAdvice.Trim.Contains(vbLf) = False Then
                                Dim strDoc As String = doc.strDeliveryAdvice.Substring(0, doc.strDeliveryAdvice.LastIndexOf("("))
                                newDocument.strDocumentNumber = strDoc
                                newDocument.strDeliveryAdvice = doc.strDeliveryAdvice
                            Else
                                newDocument.strDocumentNumber = doc.strDocumentNumber
                                newDocument.strDeliveryAdvice = doc.strDeliveryAdvice
                            End If
                            newDocument.lngDocumentID = 0
                            newDocument.strDescription = doc.strDescription
                            newDocument.strFileName = openfileDlg.FileNames(i)
                            newDocument.strExtension = System.IO.Path.GetExtension(openfileDlg.FileNames(i))
                            newDocument.varFile = VarFile
                            newDocument.dteModified = System.IO.File.GetLastWriteTime(System.IO.Path.GetFullPath(openfileDlg.FileNames(i)))
                            newDocument.strType = "POD"
                            newDocument.intSize = New System.IO.FileInfo(openfileDlg.FileNames(i)).Length
                            newDocument.bitEnc = False
                            doc.listDocument.Add(newDocument)
                            doc.documentCount = doc.listDocument.Count
                        Next
                    Next


                End If

            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        End Try

    End Sub

    ''' <summary>
    ''' The view command is always enabled.
    ''' </summary>
    Private Sub ViewImagesCommand_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
        e.CanExecute = True
    End Sub

    ''' <summary>
    ''' Opens winPODViewer modally for each row that matches the selection. When the viewer returns
    ''' True, the row's attachments are replaced by copies of the viewer's ListFilesDocument. For
    ''' rows with a delivery advice, the advice text is also rebuilt from the numbers of those
    ''' attachments.
    ''' </summary>
    Private Sub ViewImagesCommand_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
        Try
            ' A row matches when it shares a non-empty document number with the selection, or, for
            ' advice-only rows with a blank number, when its whole delivery advice text equals the
            ' selection's.
            For Each doc In listInvoiceDocuments.Where(Function(x) x.strDocumentNumber <> "" And x.strDocumentNumber = CType(dgLoadPODs.SelectedItem, Global.Palladium.DAL.Document).strDocumentNumber Or x.strDeliveryAdvice <> "" And x.strDocumentNumber = "" And x.strDeliveryAdvice = CType(dgLoadPODs.SelectedItem, Global.Palladium.DAL.Document).strDeliveryAdvice)
                Dim formPODImgViewer As New winPODViewer
                ' The viewer receives the row's own list object as ListFilesDocument.
                formPODImgViewer.ListFilesDocument = doc.listDocument
                formPODImgViewer.TransactionType = winPODViewer.eTransactionTypes.POD
                formPODImgViewer.CustName = doc.strDescription
                ' Advice-only rows pass their advice to the viewer; invoice rows pass an empty
                ' advice together with their number.
                If doc.strDocumentNumber = "" Then
                    formPODImgViewer.strDeliveryAdvice = doc.strDeliveryAdvice
                    formPODImgViewer.strDocumentNumber = doc.strDocumentNumber
                Else
                    formPODImgViewer.strDeliveryAdvice = ""
                    formPODImgViewer.strDocumentNumber = doc.strDocumentNumber
                End If
                If formPODImgViewer.ShowDialog = True Then
                    ' A new list is assigned rather than the old one cleared, and it is filled
                    ' below from the viewer's list.
                    doc.listDocument = New List(Of Global.Palladium.DAL.Document)
                    Dim strSelectedDA As String = ""
                    If doc.strDeliveryAdvice <> "" Then
                        ' The advice text is rebuilt as one number(count) line per distinct
                        ' attachment number, joined by line feeds. Numbers DA-1, DA-1 and DA-2
                        ' give "DA-1(2)" & vbLf & "DA-2(1)", the format that the "(" and line-feed
                        ' tests in the other handlers read.
                        Dim listDistinctDeliveryAdvice = formPODImgViewer.ListFilesDocument.Select(Function(c) c.strDocumentNumber).Distinct.ToList
                        If IsNothing(listDistinctDeliveryAdvice) = False And listDistinctDeliveryAdvice.Count > 0 Then
                            For Each dbf In listDistinctDeliveryAdvice
                                Dim intNumberofInvoiceDocument As Integer = formPODImgViewer.ListFilesDocument.Where(Function(x) x.strDocumentNumber = dbf.ToString()).Count
                                strSelectedDA &= dbf.ToString & "(" & intNumberofInvoiceDocument.ToString & ")" & vbLf
                            Next
                            ' Removes the final line feed; the list is non-empty here, so the text
                            ' is at least one character long.
                            strSelectedDA = strSelectedDA.Substring(0, strSelectedDA.Length - 1)
                            doc.strDeliveryAdvice = strSelectedDA
                        End If

                    End If
                    ' Only the fields below are copied: strUserName and intAttachOn are not
                    ' carried over, and strDescription is taken from the row.
                    For Each selectedDoc In formPODImgViewer.ListFilesDocument
                        Dim newDocument As New Global.Palladium.DAL.Document
                        newDocument.lngDocumentID = selectedDoc.lngDocumentID
                        newDocument.strDocumentNumber = selectedDoc.strDocumentNumber

                        newDocument.strDescription = doc.strDescription
                        newDocument.strFileName = selectedDoc.strFileName
                        newDocument.strExtension = selectedDoc.strExtension
                        newDocument.varFile = selectedDoc.varFile
                        newDocument.dteModified = selectedDoc.dteModified
                        newDocument.strType = selectedDoc.strType
                        newDocument.intSize = selectedDoc.intSize
                        newDocument.bitEnc = selectedDoc.bitEnc
                        doc.listDocument.Add(newDocument)

                    Next
                    doc.documentCount = doc.listDocument.Count
                End If
            Next

            ' Rebinds and refreshes the grid so the changed counts and advice text are shown.
            dgLoadPODs.ItemsSource = listInvoiceDocuments
            dgLoadPODs.RefreshData()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub
End Class
End Namespace
