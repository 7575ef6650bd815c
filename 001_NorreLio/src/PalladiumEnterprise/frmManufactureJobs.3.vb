' Runs the manufacture job form's lifecycle and toolbar events. It adjusts fonts on load,
' refreshes the attached-files icon, guards closing while a job is unrecorded, unlocks a job for
' adjustment after optional authorisation, steps to the previous or next job number and starts
' recording. Shared state links these handlers: strTempGuid keys the attached files, an enabled
' btnRecord marks a job being edited, blnAdjust marks an adjustment of an existing job, and
' blnRecordInProgress with btnRecord.Tag blocks a second recording. Opening and stepping call
' ClearForm, which can refuse, then LoadJob, then refresh the files icon.
Option Explicit On
Option Strict Off

Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports Palladium.Controls.InteropHelper
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings
Imports System.Drawing

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every activation, so the Files button icon is refreshed when the user returns from
    ''' another window such as the file browser. Errors are only logged, so activation itself never
    ''' fails.
    ''' </summary>
    Private Sub frmManufactureJobs_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        'Files
        Try
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Resources.Paperclip.ToBitmap, My.Resources.Resources.PaperclipHot.ToBitmap)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Two phases. First, if there is unrecorded work, the user may cancel the close. Second, a new
    ''' job that is never recorded has the documents stored under strTempGuid deleted. Any exception
    ''' is ignored, so a failure here never blocks the close.
    ''' </summary>
    Private Sub frmManufactureJobs_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try

            If btnRecord.Enabled = True Then

                ' Row 0 is the header row, so the scan starts at 1. Only the first work-centre row
                ' with text in column 1 prompts; after Yes, Exit For stops any further prompts.
                For X As Integer = 1 To Me.flxWorkCentres.Rows.Count - 1

                    ' Empty or Nothing cells give a length of 0, so a grid with no work-centre
                    ' codes closes without asking.
                    If Len(CStr(Me.flxWorkCentres.Item(X, 1))) > 0 Then

                        If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                            e.Cancel = True
                            Exit Sub
                        Else
                            Exit For
                        End If
                    End If
                Next

            End If

            ' Skipped while adjusting, so files under strTempGuid stay in place for an existing
            ' job. For a new unrecorded job, every document found under that key is deleted in
            ' turn.
            If btnRecord.Enabled = True And Not blnAdjust Then

                Dim oDal As New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
                Dim oSearchObject As New Global.Palladium.DAL.Document
                oSearchObject.strDocumentNumber = strTempGuid
                Dim colDocuments As List(Of Document) = oDal.Documents_Search(oSearchObject)

                For Each oDocument As Document In colDocuments
                    oDal.Documents_Delete(oDocument.lngDocumentID.Value)
                Next

            End If
        Catch ex As Exception
            'Just ignore any exceptions
        End Try
    End Sub

    ''' <summary>
    ''' LoadTheForm runs before the DPI check, so any font change applies to the controls it has set
    ''' up.
    ''' </summary>
    Private Sub frmManufactureJobs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        LoadTheForm()

        Dim dblDPIX As Integer  'Resize the form to the Natural DPI of the monitor
        Dim dblDPIY As Integer
        Using g As Graphics = Me.CreateGraphics
            dblDPIX = CInt(g.DpiX)
            dblDPIY = CInt(g.DpiY)
        End Using

        'This resizes the form fonts for scaled screen DPI settings
        If 100 < dblDPIX And 125 > dblDPIX Then
            Dim objList As New List(Of String)

            Dim objFontResize As New FontResize
            objFontResize.ChangeFontSize(Me, objList)

            objFontResize = Nothing
        End If

    End Sub

    Private Sub mnuFileClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileClose.Click

        Me.Close()

    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click, mnuNavHome.Click

        BackToHome(Me)

    End Sub

    ''' <summary>
    ''' The Boolean result of ClearForm is not used here.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click, mnuFileNew.Click

        ClearForm(False)

    End Sub

#Region "Edit Record"

    Private Sub btnAdjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdjust.Click, mnuAdjust.Click

        Try
            ' Authorisation is needed only when the current user is not an admin, lacks
            ' MFJobAdjustApproval and blnReversal is False. Everyone else goes straight to
            ' unlocking the controls below.
            If mSystemVariables.PL_oCurrentUser.IsAdmin = False And mSystemVariables.PL_oCurrentUser.MFJobAdjustApproval = False And blnReversal = False Then

                Dim frmAuthorization As New frmAuthorization(frmAuthorization.AuthType.Manufacture)

                frmAuthorization.Text = "Adjustment " & frmAuthorization.Text

                Try
                    Dim oUsers As New clUsers

                    ' Only users who are admins or hold MFJobAdjustApproval, and who are not
                    ' locked out, are offered. The item text is the user name, which is later used
                    ' as the key into oUsers.
                    For Each oUser As cUser In oUsers

                        If oUser.IsAdmin = True Or oUser.MFJobAdjustApproval = True Then
                            If oUser.IsLockedOut = False Then
                                frmAuthorization.lvwUsers.Items.Add(oUser.UserName, 0)
                            End If
                        End If

                    Next

200:                If frmAuthorization.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return

                    ' If no user is selected, SelectedItems(0) throws. The Catch below then shows
                    ' the error and exits without unlocking anything.
                    If oUsers.Item(frmAuthorization.lvwUsers.SelectedItems(0).Text).TestPasswordMatches(frmAuthorization.txtPassword.Text) = False Then
                        MessageBox.Show("Password Failure!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        frmAuthorization.txtPassword.Clear()
                        ' Jumps back inside the same Try to show the same dialog again with the
                        ' password cleared. Retries are unlimited until a match or a cancel. A
                        ' cancel returns through Finally, which disposes the dialog.
                        GoTo 200
                    End If

                    'Log Codes
                    Dim oAuthTrack As New clAuthTrack
                    ' Each successful authorisation appends one tracking record holding the
                    ' approver, the current user and the optional reason.
                    oAuthTrack.DocType = PL_AuthDocType.MF_Jobs
                    oAuthTrack.Adjust = True
                    oAuthTrack.AuthUserName = frmAuthorization.lvwUsers.SelectedItems(0).Text
                    oAuthTrack.UserName = mSystemVariables.PL_oCurrentUser.UserName
                    oAuthTrack.ChangeType = PL_TransType.MJ_Adjust
                    If Len(frmAuthorization.cboAuthReason.Text) > 0 Then oAuthTrack.ReasonCode = frmAuthorization.cboAuthReason.Text

                    oAuthorizeTracking.Add(oAuthTrack)

                Catch ex As Exception
                    mSystemVariables.ErrorDialog.Show(ex, Me, False)
                    flxByProducts.Focus()
                    Exit Sub
                Finally
                    frmAuthorization.Dispose()
                End Try

                frmAuthorization = Nothing

            End If

            'Set all permissions
            cmdCustLookup.Enabled = True
            txtReference.Enabled = True
            cboWorkCentre.Enabled = True
            dtpDocDate.Enabled = True
            dtpReqDate.Enabled = True

            tcJobs.SelectedTab = tpgBOM

            btnByProductAdd.Enabled = True
            btnByProductDelete.Enabled = True
            btnBOMAdd.Enabled = True
            btnCopySO.Enabled = True

            tsOperation.Enabled = True

            btnCompAdd.Enabled = True
            btnCompDelete.Enabled = True
            btnCompUp.Enabled = True
            btnCompDown.Enabled = True

            tcComponent.SelectedTab = tpgInventory

            flxByProducts.AllowEditing = True
            flxByProducts.AllowDelete = True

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

            ' While the job is being edited, Adjust and Remove are off and Record is on. The
            ' EnabledChanged handlers mirror Adjust and Record into their menu items.
            btnAdjust.Enabled = False
            btnRemove.Enabled = False
            btnRecord.Enabled = True

            btnProject.Enabled = False

            SetFocusOnGrids(flxByProducts, True)
            SetFocusOnGrids(flxWorkCentres, True)
            SetFocusOnGrids(flxInventory, True)

            ' Tells FormClosing not to delete the files under strTempGuid, since an existing job
            ' is being adjusted.
            blnAdjust = True

            txtCustName.Focus()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    Private Sub btnAdjust_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdjust.EnabledChanged

        mnuAdjust.Enabled = btnAdjust.Enabled

    End Sub

#End Region

#Region "Search Record"

    ''' <summary>
    ''' If ClearForm refuses, nothing happens. The picker's date range is saved whether it returns
    ''' OK or is cancelled, so the next open reuses it.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click, mnuFileOpen.Click

        If ClearForm(False) Then

            Dim frmOpen As New frmManufactureJobPicker(frmManufactureJobPicker.ManufactureType.Jobs, dtePickerStartDate, dtePickerEndDate, False)

            If frmOpen.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                dtePickerStartDate = frmOpen.dtpStart.Value
                dtePickerEndDate = frmOpen.dtpEnd.Value
                Exit Sub
            Else
                dtePickerStartDate = frmOpen.dtpStart.Value
                dtePickerEndDate = frmOpen.dtpEnd.Value
            End If

            ' The files icon is refreshed after LoadJob, using whatever strTempGuid holds once the
            ' job is loaded.
            LoadJob(frmOpen.strPickedDocNumber)

            'Files
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Resources.Paperclip.ToBitmap, My.Resources.Resources.PaperclipHot.ToBitmap)

        End If

    End Sub

    ''' <summary>
    ''' strJBDocID values are compared as strings. The previous job is therefore the greatest ID
    ''' that sorts below the text in txtDocNumber, skipping jobs of the three excluded close types.
    ''' An empty txtDocNumber matches nothing and shows the no-documents message.
    ''' </summary>
    Private Sub mnuNavPreviousNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click, mnuNavPreviousNumber.Click

        Dim strDocumentNumber As String

        Try
            ' The shared connection is opened only if needed and is always closed in Finally.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            Dim oPreviousCMD As New SqlCommand("SELECT MAX(strJBDocID) FROM tblManJob WHERE strJBDocID < @SQDocNumber AND (intType <> @SQType1 AND intType <> @SQType2 AND intType <> @SQType3)", mSystemVariables.cn)

            oPreviousCMD.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            oPreviousCMD.Parameters.AddWithValue("@SQType1", PL_JobCloseType.JC_CompletedNoProduction)
            oPreviousCMD.Parameters.AddWithValue("@SQType2", PL_JobCloseType.JC_Cancelled)
            oPreviousCMD.Parameters.AddWithValue("@SQType3", PL_JobCloseType.JC_ClosedProdDontUseDontEven)
            ' When no job qualifies, MAX returns NULL, and converting DBNull to String throws. The
            ' Catch then reports "No further documents found." Any other error is shown in the
            ' error dialog.
            strDocumentNumber = CType(oPreviousCMD.ExecuteScalar(), String)

            'ClearForm
            If ClearForm(False) = False Then Exit Sub

            ' ClearForm runs only after a target ID is found. An empty result or a refusal
            ' therefore leaves the current job on screen.
            LoadJob(strDocumentNumber)

            'Files
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Resources.Paperclip.ToBitmap, My.Resources.Resources.PaperclipHot.ToBitmap)

        Catch ex As InvalidCastException When strDocumentNumber Is Nothing
            ' The When filter limits this message to the cast of a NULL result. Any other
            ' InvalidCastException falls through to the error dialog.
            MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' The nested Try keeps a failure while closing from escaping the Finally block.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Mirrors the Previous handler with MIN and greater-than. An empty txtDocNumber returns the
    ''' lowest qualifying ID, because every non-empty ID sorts after an empty string. A NULL result,
    ''' when no later job exists, is handled the same way as in the Previous handler.
    ''' </summary>
    Private Sub mnuNavNextNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click, mnuNavNextNumber.Click

        Dim strDocumentNumber As String

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            Dim oNextCMD As New SqlCommand("SELECT MIN(strJBDocID) FROM tblManJob WHERE strJBDocID > @SQDocNumber AND (intType <> @SQType1 AND intType <> @SQType2 AND intType <> @SQType3)", mSystemVariables.cn)

            oNextCMD.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            oNextCMD.Parameters.AddWithValue("@SQType1", PL_JobCloseType.JC_CompletedNoProduction)
            oNextCMD.Parameters.AddWithValue("@SQType2", PL_JobCloseType.JC_Cancelled)
            oNextCMD.Parameters.AddWithValue("@SQType3", PL_JobCloseType.JC_ClosedProdDontUseDontEven)
            strDocumentNumber = CType(oNextCMD.ExecuteScalar, String)

            'ClearForm
            If ClearForm(False) = False Then Exit Sub

            LoadJob(strDocumentNumber)

            'Files
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Resources.Paperclip.ToBitmap, My.Resources.Resources.PaperclipHot.ToBitmap)

        Catch ex As InvalidCastException When strDocumentNumber Is Nothing
            MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

    End Sub

#End Region

    Private Sub btnProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProject.Click, mnuProjects.Click

        ' Allocation is allowed only when Record is disabled, that is, when no unrecorded edit is
        ' open. This ensures txtDocNumber refers to a recorded job.
        If btnRecord.Enabled = True Then Exit Sub

        Try
            Dim frmProjectsAllocations As New frmProjectsAllocations(txtDocNumber.Text, frmProjectsAllocations.ProjAllocationType.ProcessJob)
            frmProjectsAllocations.ShowDialog(Me)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

#Region "Files"

    ''' <summary>
    ''' The browser is keyed by strTempGuid, so files can be attached before the job is recorded.
    ''' For a new job, FormClosing deletes them if it is never recorded.
    ''' </summary>
    Private Sub btnFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFiles.Click
        Try

            Dim frmFiles As New frmFileBrowser
            frmFiles.TransactionType = frmFileBrowser.eTransactionTypes.MFJob
            frmFiles.TransactionID = strTempGuid
            frmFiles.ShowDialog(Me)

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Files dropped on Panel3 are attached under the same key, and btnFiles is updated to match.
    ''' </summary>
    Private Sub Panel_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Panel3.DragDrop
        'Files
        clCommonFunctions.FileDragDrop(sender, e, strTempGuid, btnFiles)
    End Sub

    Private Sub Panel_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Panel3.DragEnter
        'Files
        clCommonFunctions.FileDragEnter(sender, e)
    End Sub

#End Region

    Private Sub btnRecord_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecord.EnabledChanged

        mnuFileRecord.Enabled = btnRecord.Enabled

    End Sub

    ''' <summary>
    ''' Two guards, the flag and the Tag, stop a second FileRecord from starting, for example after
    ''' a double click or a menu click during a save. The bare Catch swallows any error, and Finally
    ''' always resets the cursor and both guards.
    ''' </summary>
    Private Sub btnRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecord.Click, mnuFileRecord.Click

        If blnRecordInProgress = True Or btnRecord.Tag = "Record" Then Exit Sub

        Try

            blnRecordInProgress = True
            btnRecord.Tag = "Record"
            Cursor = Cursors.WaitCursor

            FileRecord()

        Catch
        Finally
            Cursor = Cursors.Default
            blnRecordInProgress = False
            btnRecord.Tag = ""
        End Try

    End Sub

End Class
End Namespace
