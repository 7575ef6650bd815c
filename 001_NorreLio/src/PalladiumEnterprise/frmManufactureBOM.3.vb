' Event handlers for the manufacturing bill-of-materials form: they handle opening, copying,
' stepping between and adjusting BOMs, attaching files and importing a pipe-delimited component
' list. Several handlers share the same form state. strTempGuid keys ordinary attachments and
' strGalderexImportGuid keys the import file. btnRecord.Enabled marks an unrecorded edit,
' blnAdjust marks adjust mode, and the connection cn is opened and closed around each query.
' Opening or copying sets the GUIDs, and the files and import handlers store files under them. On
' closing, a pending non-adjust edit has the files stored under both GUIDs deleted.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureBOM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closing runs in two phases: an optional discard prompt, then attachment cleanup. The whole
    ''' body sits in a Try with an empty Catch, so any failure, including one part-way through the
    ''' deletes, is ignored and the form still closes.
    ''' </summary>
    Private Sub frmManufactureBOM_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim intWorkCentre As Integer
        Try


            ' The prompt appears only while a record is pending and at most once: the first
            ' work-centre row from row 1 on with non-empty column 1 raises it. No cancels the
            ' close and Yes stops the scan.
            If btnRecord.Enabled = True Then
                For intWorkCentre = 1 To flxWorkCentres.Rows.Count - 1
                    If Len(CStr(flxWorkCentres.Item(intWorkCentre, 1))) > 0 Then


                        If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                            e.Cancel = True
                            Exit Sub
                        Else
                            Exit For
                        End If
                    End If
                Next
            End If

            ' Cleanup runs only for a pending record outside adjust mode. In adjust mode, files
            ' stored under the GUIDs are left in place. Otherwise files attached during an edit
            ' that was never recorded would stay in the store.
            If btnRecord.Enabled = True And blnAdjust = False Then


                ' Every document whose number equals the attachment GUID is found and deleted by
                ' ID. An exception here, such as a null lngDocumentID, ends the cleanup silently.
                Dim dalDocument As New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
                Dim RecDocument As New Global.Palladium.DAL.Document
                RecDocument.strDocumentNumber = strTempGuid
                Dim docs As List(Of Global.Palladium.DAL.Document) = dalDocument.Documents_Search(RecDocument)
                For Each doc In docs
                    dalDocument.Documents_Delete(doc.lngDocumentID.Value)
                Next

                ' The same search and delete runs for the import-file GUID, with its own DAL
                ' instance.
                Dim dalDocument1 As New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
                Dim RecDocument1 As New Global.Palladium.DAL.Document
                RecDocument1.strDocumentNumber = strGalderexImportGuid
                Dim docs1 As List(Of Global.Palladium.DAL.Document) = dalDocument1.Documents_Search(RecDocument1)
                For Each doc In docs1
                    dalDocument1.Documents_Delete(doc.lngDocumentID.Value)
                Next

            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The form is loaded before the DPI check, so the font change applies to the finished
    ''' controls.
    ''' </summary>
    Private Sub frmManufactureBOM_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.LoadTheForm()


        Dim dpiX As Integer
        Dim dpiY As Integer

        Using objGraphics As Graphics = Me.CreateGraphics()
            dpiX = CInt(objGraphics.DpiX)
            dpiY = CInt(objGraphics.DpiY)
        End Using

        ' Only a horizontal DPI strictly between 100 and 125 triggers the resize. For example, 120
        ' qualifies, while 96 and 144 do not.
        If dpiX > 100 And dpiX < 125 Then
            Dim objFont As New System.Collections.Generic.List(Of String)
            Dim objChangeFont As New FontResize
            objChangeFont.ChangeFontSize(Me, objFont)

        End If



    End Sub

    Private Sub mnuFileClose_Click(sender As Object, e As System.EventArgs) Handles mnuFileClose.Click
        Me.Close()
    End Sub

    Private Sub btnHome_Click(sender As Object, e As System.EventArgs) Handles btnHome.Click, mnuNavHome.Click
        clCommon.BackToHome(Me)
    End Sub

    Private Sub btnNew_Click(sender As Object, e As System.EventArgs) Handles btnNew.Click, mnuFileNew.Click
        ClearForm(False)
    End Sub

    ''' <summary>
    ''' Keeps the File menu's Record item in step with the toolbar button.
    ''' </summary>
    Private Sub btnRecord_EnabledChanged(sender As Object, e As System.EventArgs) Handles btnRecord.EnabledChanged
        mnuFileRecord.Enabled = btnRecord.Enabled

    End Sub


    ''' <summary>
    ''' Admins and users with the BOM-adjust approval right skip authorization. Other users must
    ''' have an approver enter a password. If authorization is cancelled or fails with an error, the
    ''' handler exits before any control is unlocked.
    ''' </summary>
    Private Sub btnAdjust_Click(sender As Object, e As System.EventArgs) Handles btnAdjust.Click, mnuAdjust.Click
        Dim frmNew1 As frmAuthorization
        Dim oUsers As clUsers
        Try
            ' Authorization is requested only when both the admin flag and the approval flag are
            ' False.
            If mSystemVariables.PL_oCurrentUser.IsAdmin = False And mSystemVariables.PL_oCurrentUser.MFBOMAdjustApproval = False Then
                frmNew1 = New frmAuthorization(frmAuthorization.AuthType.Manufacture)
                frmNew1.Text = "Adjustment " & frmNew1.Text
                Try
                    oUsers = New clUsers
                    Dim oUser As cUser


                    ' Only approvers who are admins or hold the adjust right, and who are not
                    ' locked out, are offered for selection.
                    For Each oUser In oUsers
                        If (oUser.IsAdmin Or oUser.MFBOMAdjustApproval) AndAlso Not oUser.IsLockedOut Then

                            frmNew1.lvwUsers.Items.Add(oUser.UserName, 0)


                        End If
                    Next

                    ' The loop shows the dialog again after each wrong password, clearing the
                    ' password box, until a password matches or the dialog is not confirmed with
                    ' OK. If no user is selected, SelectedItems(0) throws and the Catch below
                    ' aborts the adjust.
                    Do
200:                    If frmNew1.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                        If oUsers.Item(frmNew1.lvwUsers.SelectedItems(0).Text).TestPasswordMatches(frmNew1.txtPassword.Text) Then
                            Exit Do
                        Else
                            MessageBox.Show("Password Failure!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            frmNew1.txtPassword.Clear()
                        End If

                    Loop


                    ' Each successful authorization adds one tracking entry that records the
                    ' approver, the requesting user and the change type.
                    Dim AuthTrack As New clAuthTrack
                    AuthTrack.DocType = clAuthTrack.eDocType.MFBOM
                    AuthTrack.Adjust = True
                    AuthTrack.AuthUserName = frmNew1.lvwUsers.SelectedItems(0).Text
                    AuthTrack.UserName = mSystemVariables.PL_oCurrentUser.UserName
                    AuthTrack.ChangeType = clAuthTrack.eChangeType.Adjust
                    ' A reason code is stored only when one was entered.
                    If Len(frmNew1.cboAuthReason.Text) > 0 Then
                        AuthTrack.ReasonCode = frmNew1.cboAuthReason.Text
                    End If

                    oAuthorizeTracking.Add(AuthTrack)

                Catch ex As Exception
                    Dim objErrDialog As frmErrorDialog = mSystemVariables.ErrorDialog
                    objErrDialog.Show(ex, Me, False)
                    nudQty.Focus()
                    Exit Sub
                Finally
                    ' Finally disposes the dialog even on the early Exit Sub paths.
                    frmNew1.Dispose()
                End Try
            End If

            ' The record is unlocked for editing. Setting blnAdjust later means that closing
            ' without recording keeps the attached files.
            txtDesc.Enabled = True
            nudQty.Enabled = True
            dtpRevDate.Enabled = True
            cboLocation.Enabled = True
            chkInactive.Enabled = True
            gbPrint.Enabled = True
            tsOperation.Enabled = True
            btnCompAdd.Enabled = True
            btnCompDelete.Enabled = True
            tcComponent.SelectedTab = tpgInventory
            flxWorkCentres.AllowEditing = True
            flxWorkCentres.AllowDelete = True
            flxInventory.AllowEditing = True
            flxInventory.AllowDelete = True
            flxLabour.AllowEditing = True
            flxLabour.AllowDelete = True
            flxMachinery.AllowEditing = True
            flxMachinery.AllowDelete = True
            flxOverheads.AllowEditing = True
            flxOverheads.AllowDelete = True
            ' Enabling Record also enables its menu item and arms the discard prompt on close.
            btnAdjust.Enabled = False
            btnRemove.Enabled = False
            btnRecord.Enabled = True

            SetFocusOnGrids(flxWorkCentres, True)
            SetFocusOnGrids(flxInventory, True)
            blnAdjust = True

            cmdFindItem.Focus()

        Catch ex As Exception
            Dim objErrDialog As frmErrorDialog = mSystemVariables.ErrorDialog
            objErrDialog.Show(ex, Me, False)

        End Try

    End Sub

    Private Sub btnAdjust_EnabledChanged(sender As Object, e As System.EventArgs) Handles btnAdjust.EnabledChanged
        mnuAdjust.Enabled = btnAdjust.Enabled
    End Sub

    Private Sub btnViewImagesMain_Click(sender As Object, e As System.EventArgs) Handles mnuViewImages.Click
        ' An empty part number shows no images.
        If txtPartNumber.Text.Length = 0 Then Exit Sub
        Me.ImageDisplay(txtPartNumber.Text)
    End Sub

    Private Sub btnOpen_Click(sender As Object, e As System.EventArgs) Handles btnOpen.Click, mnuFileOpen.Click
        ' When ClearForm returns False, nothing is opened.
        If ClearForm(False) = False Then Exit Sub
        Using nFrmInvPick As frmManufactureInvPicker = New frmManufactureInvPicker(False)
            If nFrmInvPick.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' In copy mode the loaded BOM becomes a new entry. Header fields are cleared and
                ' editing is unlocked, but the grids are not cleared in this branch.
                LoadBOM(nFrmInvPick.lngManBOMID)
                If nFrmInvPick.blnCopyItem = True Then
                    txtPartNumber.Enabled = True
                    cmdFindItem.Enabled = True
                    txtDesc.Enabled = True
                    txtPartNumber.Text = ""
                    txtDesc.Text = ""
                    txtUnit.Text = ""
                    nudQty.Enabled = True
                    nudQty.Value = 1
                    btnGalderexImport.Tag = ""

                    lblBOMID.Text = ""
                    dtpRevDate.Enabled = True
                    dtpRevDate.Value = mSysVariables.dteSessionDate
                    cboLocation.Enabled = True
                    cboLocation.Items.Clear()
                    chkInactive.Checked = False
                    chkInactive.Enabled = True
                    gbPrint.Enabled = True
                    tsOperation.Enabled = True
                    btnCompAdd.Enabled = True
                    btnCompDelete.Enabled = True
                    tcComponent.SelectedTab = tpgInventory

                    flxWorkCentres.AllowEditing = True
                    flxWorkCentres.AllowDelete = True
                    flxWorkCentres.Redraw = True
                    flxInventory.AllowEditing = True
                    flxInventory.AllowDelete = True
                    flxInventory.Redraw = True
                    flxLabour.AllowEditing = True
                    flxLabour.AllowDelete = True
                    flxLabour.Redraw = True
                    flxMachinery.AllowEditing = True
                    flxMachinery.AllowDelete = True
                    flxMachinery.Redraw = True
                    flxOverheads.AllowEditing = True
                    flxOverheads.AllowDelete = True
                    flxOverheads.Redraw = True

                    btnAdjust.Enabled = False
                    btnRemove.Enabled = False
                    btnRecord.Enabled = True
                    blnLoadByProducts = True
                    blnLoadComponent = True

                    mnuViewImages.Enabled = ImageButtonEnabled(txtPartNumber.Text)
                    SetFocusOnGrids(flxWorkCentres, True)
                    SetFocusOnGrids(flxInventory, True)
                    ' A fresh tracking collection stops the copy from carrying over
                    ' authorizations.
                    oAuthorizeTracking = New clAuthorizeTracking
                    Try

                        ' The proposed ID is one more than the highest existing ID. For example, a
                        ' maximum of 57 gives 58, and an empty table gives 0 + 1 = 1.
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        Dim cmd As New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngManBOMID),0) + 1 FROM tblManBOM", cn)
                        lblBOMID.Text = cmd.ExecuteScalar
                    Catch ex As Exception
                        Dim objErrDialog As frmErrorDialog = mSystemVariables.ErrorDialog
                        objErrDialog.Show(ex, Me, False)
                        ' On failure, the new GUIDs and the attachment refresh are skipped, but
                        ' Finally still closes the connection.
                        Exit Sub
                    Finally
                        Try
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch

                        End Try
                    End Try
                    cmdFindItem.Focus()



                    ' New GUIDs mean the copy does not share attachments or import files with its
                    ' source. Files added under them are deleted if the form closes unrecorded.
                    strTempGuid = Guid.NewGuid().ToString()
                    strGalderexImportGuid = Guid.NewGuid().ToString()

                End If
                ' This runs for both a plain open and a copy, showing the paperclip state for
                ' files under the current GUIDs.
                Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles,
                                                My.Resources.Paperclip.ToBitmap(),
                                                My.Resources.PaperclipHot.ToBitmap())
                Global.Palladium.Controls.General.SetExistingFilesGalderexImport(strGalderexImportGuid, mSysVariables.PL_CurrentConnectionString, btnGalderexImport,
                                My.Resources.Paperclip.ToBitmap(),
                                My.Resources.PaperclipHot.ToBitmap())
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Moves to the highest active, non-revision ID below the current one. For example, from 40
    ''' with IDs 12, 35 and 41, it opens 35.
    ''' </summary>
    Private Sub btnPrev_Click(sender As System.Object, e As System.EventArgs) Handles btnPrev.Click, mnuNavPreviousNumber.Click
        Try

            Dim lngNextID As Long

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmd As New SqlClient.SqlCommand("SELECT MAX(lngManBOMID) FROM tblManBOM WHERE lngManBOMID < @SQManBOMID AND bitInactive = 0 AND bitRevision = 0", cn)
            cmd.Parameters.AddWithValue("@SQManBOMID", CLng(lblBOMID.Text))

            ' When no lower ID exists, MAX returns NULL and CStr of DBNull throws. An empty ID
            ' label also throws in CLng. Either way the Catch shows "No further" and the current
            ' BOM stays loaded, because the query runs before ClearForm.
            lngNextID = CLng(CStr(cmd.ExecuteScalar))

            If Not ClearForm(False) Then Exit Sub
            LoadBOM(CLng(lngNextID))
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles,
                                          My.Resources.Paperclip.ToBitmap(),
                                          My.Resources.PaperclipHot.ToBitmap())
            Global.Palladium.Controls.General.SetExistingFilesGalderexImport(strGalderexImportGuid, mSysVariables.PL_CurrentConnectionString, btnGalderexImport,
                                    My.Resources.Paperclip.ToBitmap(),
                                    My.Resources.PaperclipHot.ToBitmap())
        Catch
            ' The bare Catch also reports errors from ClearForm, LoadBOM or the attachment refresh
            ' as "No further".
            MessageBox.Show("No further " & Me.Text & " documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors btnPrev, taking the lowest active, non-revision ID above the current one. For
    ''' example, from 40 with IDs 12, 35 and 41, it opens 41.
    ''' </summary>
    Private Sub btnNext_Click(sender As System.Object, e As System.EventArgs) Handles btnNext.Click, mnuNavNextNumber.Click
        Try

            Dim lngNextID As Long

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmd As New SqlClient.SqlCommand("SELECT MIN(lngManBOMID) FROM tblManBOM WHERE lngManBOMID > @SQManBOMID AND bitInactive = 0 AND bitRevision = 0", cn)
            cmd.Parameters.AddWithValue("@SQManBOMID", CLng(lblBOMID.Text))

            ' No higher ID gives NULL, which throws here and leads to the "No further" message.
            lngNextID = CLng(CStr(cmd.ExecuteScalar))

            If Not Me.ClearForm(False) Then Exit Sub
            Me.LoadBOM(CLng(lngNextID))

            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles,
                                            My.Resources.Paperclip.ToBitmap(),
                                            My.Resources.PaperclipHot.ToBitmap())
            Global.Palladium.Controls.General.SetExistingFilesGalderexImport(strGalderexImportGuid, mSysVariables.PL_CurrentConnectionString, btnGalderexImport,
                                My.Resources.Paperclip.ToBitmap(),
                                My.Resources.PaperclipHot.ToBitmap())
        Catch
            MessageBox.Show("No further " & Me.Text & " documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try
    End Sub

    Private Sub btnFiles_Click(sender As Object, e As System.EventArgs) Handles btnFiles.Click
        Try
            ' Ordinary attachments use the same transaction type as the import but are keyed by
            ' strTempGuid, so the two sets of files stay apart.
            Dim objFileBrowser As New frmFileBrowser With {
                .TransactionType = frmFileBrowser.eTransactionTypes.MFBillOfMaterial,
                .TransactionID = strTempGuid
            }
            objFileBrowser.ShowDialog(Me)
        Catch ex As Exception
            Dim objErrDialog As frmErrorDialog = mSystemVariables.ErrorDialog
            objErrDialog.Show(ex, Me, False)
        End Try

    End Sub

    Private Sub Panel_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles pnlMain.DragDrop
        ' Dropped files are attached under strTempGuid, and btnFiles is passed along with them.
        clCommonFunctions.FileDragDrop(sender, e, strTempGuid, btnFiles)
    End Sub

    Private Sub Panel_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles pnlMain.DragEnter
        clCommonFunctions.FileDragEnter(sender, e)
    End Sub
    ''' <summary>
    ''' Imports a pipe-delimited component list. The chosen file is stored under
    ''' strGalderexImportGuid, apart from ordinary attachments.
    ''' </summary>
    Private Sub btnGalderexImport_Click(sender As Object, e As EventArgs) Handles btnGalderexImport.Click

        Try
            ' The browser is keyed by the import GUID, so the chosen file is stored apart from
            ' btnFiles attachments.
            Using objFileBrowser As New frmFileBrowser

                objFileBrowser.TransactionType = frmFileBrowser.eTransactionTypes.MFBillOfMaterial
                objFileBrowser.TransactionID = strGalderexImportGuid
                Dim sFile As String
                If objFileBrowser.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    sFile = objFileBrowser.OpenFileDialog1.FileName
                    Dim lines() As String = IO.File.ReadAllLines(sFile)

                    Dim lstGalderexImport As New List(Of GalderexImport)
                    ' The Tag holds the imported file name. Any failure clears it in the Catch
                    ' below.
                    btnGalderexImport.Tag = IO.Path.GetFileName(sFile)




                    ' Each line is split on "|" and kept only when field 1 is non-empty and equals
                    ' GrossFactor. A non-numeric field 1 makes CInt throw, which aborts the whole
                    ' import before anything is loaded.
                    For Each line As String In lines
                        Dim arr() As String = line.Split("|"c)
                        If Not String.IsNullOrEmpty(IsvalidIndex(arr, 1)) AndAlso CInt(arr(1)) = GalderexImportRecType.GrossFactor Then
                            ' Field 0 loses its leading zeros, so "000123" becomes "123". Because
                            ' the filter already requires field 1, LineNumber is always the
                            ' GrossFactor value here. An empty field 4 gives a quantity of 0.
                            Dim objGalderexImport As New GalderexImport With
                            {
                                .PartNumber = IsvalidIndex(arr, 0).TrimStart("0"c),
                                .LineNumber = If(Not String.IsNullOrEmpty(IsvalidIndex(arr, 1)), Convert.ToInt32(IsvalidIndex(arr, 1)), 0),
                                .ComponentPartNumber = IsvalidIndex(arr, 2),
                                .ComponentPartNumberDesc = IsvalidIndex(arr, 3),
                                .ComponentQty = If(Not String.IsNullOrEmpty(IsvalidIndex(arr, 4)), Convert.ToDecimal(IsvalidIndex(arr, 4)), 0D)
                            }
                            lstGalderexImport.Add(objGalderexImport)
                        End If
                    Next
                    ' The full list is passed once, after every line is parsed. It is empty when
                    ' no line matched.
                    LoadGalderexImportData(lstGalderexImport)

                End If
            End Using

        Catch ex As Exception
            btnGalderexImport.Tag = ""
            Dim objErrDialog As frmErrorDialog = mSystemVariables.ErrorDialog
            objErrDialog.Show(ex, Me, False)
        End Try

    End Sub



End Class
End Namespace
