' Sets up and tears down one stock form that serves several document kinds chosen by
' AdjustmentType: adjustments with revaluation, internal requisitions, their issue, and branch
' transfer orders. SetAdjustmentType must run before the form loads, because the Load handler and
' LoadTheForm branch on that value. They read option bits from tblCoOpts, show or hide toolbar
' items, grid columns and header fields, and fill the location, department, delivery method,
' status type, requisition reason and employee lists. LoadTheForm works on the shared connection
' in mSystemVariables and closes it when done. On failure it closes the form, which the Load
' handler detects through the "Closing" tag. Attached files are keyed by strTempGuid: Activated
' refreshes the attachment button from them, and FormClosing deletes them when an unrecorded
' transaction is discarded.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Security.Permissions
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mGeneralFunctions
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAdjustments
    Inherits Form

#Region " Form Event procedures "

    ''' <summary>
    ''' Runs on every activation, so the attachment button reflects the documents stored under
    ''' strTempGuid at that moment.
    ''' </summary>
    Private Sub frmInvAdjustments_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            Global.Palladium.Controls.General.SetExistingFiles(Me.strTempGuid, NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString, Me.btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap())
        Catch ex As Exception
            ' Failures are only logged, without a dialog, so a lookup error does not interrupt the
            ' user each time the form is activated.
            Global.Palladium.Controls.InteropHelper.LogError(ex)
        End Try
    End Sub

    Private Sub frmInventoryAdjustments_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' The tag marks a close in progress; the Load handler checks it after LoadTheForm,
            ' which closes the form when loading fails.
            Me.Tag = "Closing"
            With Me
                Dim i As Integer
                ' The discard prompt and the attachment clean-up below both apply only while
                ' btnRecord is enabled.
                If btnRecord.Enabled Then
                    ' Row 0 is the header, so scanning starts at 1; the first row with text in
                    ' column 1 triggers one prompt at most: Yes leaves the loop, No cancels the
                    ' close.
                    For i = 1 To flxAdjustment.Rows.Count - 1
                        If Len(CStr(flxAdjustment.Item(i, 1))) > 0 Then
                            If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                                ' The form stays open, so the closing mark is removed again.
                                Me.Tag = ""
                                e.Cancel = True
                                Exit Sub
                            Else
                                Exit For
                            End If
                        End If
                    Next
                End If

                ' Reached after Yes, or when no grid row has text in column 1; every document
                ' stored under the temporary number is deleted so the discarded transaction leaves
                ' no attachments.
                If btnRecord.Enabled Then
                    Dim dal As New DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
                    Dim document As New Document()
                    document.strDocumentNumber = Me.strTempGuid
                    Dim files As List(Of Document) = dal.Documents_Search(document)
                    For Each file As Document In files
                        dal.Documents_Delete(file.lngDocumentID.Value)
                    Next
                End If
            End With

        Catch ex As Exception
            ' e.Cancel is not set here, so the form still closes after the error is shown.
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Unless the close was cancelled, the fingerprint process is stopped whether or not
            ' the transaction was recorded, and after a failed clean-up as well. Kill throws when
            ' the process is not running, which is ignored.
            If Not e.Cancel AndAlso prosFingerPrint IsNot Nothing Then
                Try
                    prosFingerPrint.Kill()
                Catch
                End Try
            End If
        End Try
    End Sub

    Private Sub frmInventoryAdjustments_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form-level dal is created before LoadTheForm and LoadDocument run.
        dal = New DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
        'Check if using IR approvals
        If checkifUsingApprovals.IRApprovalsSettings("blnUseApprovals") Then
            ' This must be set before LoadTheForm, which reads it to disable btnConvert and enable
            ' cboApprovers.
            blnUsingIRApprovals = True
        Else
            blnUsingIRApprovals = False
        End If
        Me.LoadTheForm()
        ' LoadTheForm closes the form when it fails; this stops the rest of Load from working on a
        ' closed or disposed form.
        If Me.IsDisposed OrElse CStr(Me.Tag) = "Closing" Then Exit Sub
        ' Branch transfers have no write-off account, so its label, fields and finder button are
        ' hidden.
        If Me.AdjustmentType = mEnums.PL_AdjustmentDocType.InventoryTransferFrom Then
            Me.ToolStripLabel1.Visible = False
            Me.txtAcctNumber.Visible = False
            Me.txtAcctDesc.Visible = False
            Me.cmdFindAcct.Visible = False
        ElseIf Me.AdjustmentType = mEnums.PL_AdjustmentDocType.InternalRequisition Then
            ' For both requisition kinds the grid starts read-only when PL_IREmpMandatory is set,
            ' and editable otherwise.
            If mSystemVariables.PL_IREmpMandatory = True Then
                flxAdjustment.AllowEditing = False
            Else
                flxAdjustment.AllowEditing = True
            End If
        ElseIf Me.AdjustmentType = mEnums.PL_AdjustmentDocType.IssueInternalRequisition Then
            If mSystemVariables.PL_IREmpMandatory = True Then
                flxAdjustment.AllowEditing = False
            Else
                flxAdjustment.AllowEditing = True
            End If
        End If

        ' Approver mode: every toolstrip item and the menu are hidden, leaving Approve, Decline
        ' and the files button moved to the right, then the document named by strApproverDocNumber
        ' is loaded.
        If blnLoadApproverDoc Then
            Dim i As Integer = 0
            For i = 0 To ToolStrip1.Items.Count - 1
                ToolStrip1.Items(i).Visible = False
            Next
            MenuStrip1.Visible = False
            Me.btnApprove.Visible = True
            Me.btnDecline.Visible = True
            btnFiles.Alignment = ToolStripItemAlignment.Right
            btnFiles.Visible = True
            Me.LoadDocument(Me.strApproverDocNumber)
        End If
        Dim iAppScale As Integer
        Dim iDpiY As Integer
        Using gr As Graphics = Me.CreateGraphics()
            iAppScale = gr.DpiX
            iDpiY = gr.DpiY
        End Using

        ' Fonts are resized only for horizontal DPI from 101 to 124: 120 (125% scaling) triggers
        ' it, while 96 and 144 do not.
        If 100 < iAppScale And iAppScale < 125 Then
            Dim er As New List(Of String)
            Dim fre As FontResize = New FontResize
            FontResize.ChangeFontSize(Me, er)
        End If

    End Sub

    ''' <summary>
    ''' Must be called before the form is shown, since Load and LoadTheForm branch on
    ''' AdjustmentType; a type not listed here keeps the designer caption.
    ''' </summary>
    Sub SetAdjustmentType(ByVal _adjustmentType As mEnums.PL_AdjustmentDocType)
        Me.AdjustmentType = _adjustmentType
        If AdjustmentType = mEnums.PL_AdjustmentDocType.IssueInternalRequisition Then
            Me.Text = "Issue Internal Requisition"
        ElseIf AdjustmentType = mEnums.PL_AdjustmentDocType.InternalRequisition Then
            Me.Text = "Create Internal Requisition"
        ElseIf AdjustmentType = mEnums.PL_AdjustmentDocType.InventoryAdjust Then
            Me.Text = "Inventory Adjustments & Revaluation"

        ElseIf AdjustmentType = mEnums.PL_AdjustmentDocType.InventoryTransferFrom Then
            Me.Text = "Branch Transfer Order"
            Me.Icon = My.Resources.Delivery_Truck_General_Add
        End If
    End Sub

    Private Sub cboApprovers_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Keeps the chosen approver as text.
        strLastApprover = CStr(Me.cboApprovers.SelectedItem)
    End Sub

    ''' <summary>
    ''' Order matters: option flags first, then the per-type layout, lists and defaults, and only
    ''' after the connection is closed the date limits and ClearForm(True, False, True).
    ''' </summary>
    Private Sub LoadTheForm()
        Try
            Dim dsApprovers As DataTable
            Me.pbEmpPhoto.Visible = False
            If blnUsingIRApprovals Then
                Me.btnConvert.Enabled = False
                Me.cboApprovers.Enabled = True
            End If
            ' Outside a conversion, strDocToConvert is reset so an earlier conversion's document
            ' number does not carry over.
            If blnIsConversion = False Then
                strDocToConvert = ""
            End If

            'load with a valid connection
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' Flags are read in a loop, so with several option rows the last one wins, and with
            ' none they keep their earlier values; the other tblCoOpts reads below behave the same
            ' way.
            Dim sqlComm As New SqlCommand("SELECT bitNegInv, bitNegInvMovingAvg FROM tblCoOpts", mSystemVariables.cn)
            Using drNI As SqlClient.SqlDataReader = sqlComm.ExecuteReader
                While drNI.Read
                    blnAllowNegInv = drNI(0)
                    blnNegInvMovingAvg = drNI(1)
                End While
                drNI.Close()
            End Using
            ' Default search range runs from one month before the session date to the current year
            ' end; DateAdd clips a day like the 31st to the end of the shorter month.
            Me.dtePickerStartDate = DateAdd(DateInterval.Month, -1, mSysVariables.dteSessionDate)
            Me.dtePickerEndDate = mSysVariables.dteCurrentYearEnds


            'set the company name and record button text
            Me.tslCoName.Text = mSysVariables.PL_CurrentCompanyName
            ' The "#Rec#" placeholder in the menu caption is replaced by PL_NameRecord; a name
            ' starting with "R" gets "&" in front, so "Record" becomes "&Record" with R as the
            ' access key.
            Me.btnRecord.Text = mSystemVariables.PL_NameRecord
            Me.mnuFileRecord.Text = Me.mnuFileRecord.Text.Replace("#Rec#", CStr(IIf(mSystemVariables.PL_NameRecord.StartsWith("R"), "&" & mSystemVariables.PL_NameRecord, mSystemVariables.PL_NameRecord)))
            Me.pbEmpPhoto.Image = Nothing
            Me.pbEmpPhoto.Visible = False

            'Standard inventory function
            Select Case AdjustmentType
                Case mEnums.PL_AdjustmentDocType.InternalRequisition, mEnums.PL_AdjustmentDocType.InventoryTransferFrom 'Internal Requisitions OR inventory transfer (different sort of IR !!!)
                    If AdjustmentType = mEnums.PL_AdjustmentDocType.InternalRequisition Then
                        Me.mnuFileImport.Visible = False
                        Me.ToolStripSeparator7.Visible = False
                    End If

                    ' Requisitions and transfers lose journal, convert, centers and revaluation;
                    ' transfers also lose the project button.
                    Me.btnJournal.Visible = False
                    Me.btnConvert.Visible = False
                    Me.btnCenters.Visible = False
                    Me.gbxRevaluation.Visible = False
                    If AdjustmentType = mEnums.PL_AdjustmentDocType.InventoryTransferFrom Then Me.btnProject.Visible = False

                    'get projects flag
                    Dim sqlCommProj As New SqlClient.SqlCommand("SELECT bitProjInvIntReq FROM tblCoOpts", mSystemVariables.cn)
                    ' For these two types blnAutoProjects comes from bitProjInvIntReq; the issue
                    ' and adjustment branches read it from other columns.
                    Using drProi As SqlClient.SqlDataReader = sqlCommProj.ExecuteReader
                        While drProi.Read
                            blnAutoProjects = drProi(0)
                        End While
                        drProi.Close()
                    End Using

                    ' Column 6 is hidden for requisitions and transfers and shown for every other
                    ' type.
                    Me.flxAdjustment.Cols(6).Visible = False

                    Me.btnImportXMLFile.Visible = False
                    ' The requisition header uses the taller 104 panel like the issue branch;
                    ' transfers and adjustments use 72 and also shrink the form to 594.
                    If AdjustmentType = PL_AdjustmentDocType.InternalRequisition Then
                        Me.Panel3.Height = 104
                        Me.Panel3.Width = 1035
                    Else
                        Me.Panel3.Height = 72
                        Me.Panel3.Width = 953
                        Me.Height = 594
                    End If

                Case mEnums.PL_AdjustmentDocType.IssueInternalRequisition
                    'shouldn't have adjust button
                    Me.btnAdjust.Visible = False
                    Me.mnuFileImport.Visible = False
                    Me.ToolStripSeparator7.Visible = False
                    Me.gbxRevaluation.Visible = False
                    'get center alloc bits
                    Dim sqlCommA As New SqlClient.SqlCommand("SELECT bitPCInvIssReq, bitPCAllocPerc, bitProjInvIssReq FROM tblCoOpts", mSystemVariables.cn)
                    Using drPca As SqlClient.SqlDataReader = sqlCommA.ExecuteReader
                        While drPca.Read
                            blnAutoCenters = drPca(0)
                            blnCenterAllocPerc = drPca(1)
                            blnAutoProjects = drPca(2)
                        End While
                        drPca.Close()
                    End Using

                    Me.flxAdjustment.Cols(6).Visible = True


                    Me.btnImportXMLFile.Visible = False
                    Me.Panel3.Height = 104
                    Me.Panel3.Width = 1035
                ' Covers InventoryAdjust and any other value: flags come from the adjustment
                ' columns and every requisition header field is hidden.
                Case Else
                    'shouldn't have adjust or convert buttons
                    Me.btnAdjust.Visible = False
                    Me.btnConvert.Visible = False
                    'get center alloc bits
                    Dim sqlCommA As New SqlClient.SqlCommand("SELECT bitPCInvAdj, bitPCAllocPerc, bitProjInvAdj FROM tblCoOpts", mSystemVariables.cn)
                    Using drPca As SqlClient.SqlDataReader = sqlCommA.ExecuteReader
                        While drPca.Read
                            blnAutoCenters = drPca(0)
                            blnCenterAllocPerc = drPca(1)
                            blnAutoProjects = drPca(2)
                        End While
                        drPca.Close()
                    End Using

                    Me.flxAdjustment.Cols(6).Visible = True
                    'Check if promtec is enabled
                    Dim sqlComm1 As New SqlClient.SqlCommand("SELECT bitManPromtekRead FROM tblCoOpts", mSystemVariables.cn)
                    Dim blnPro As Boolean
                    blnPro = sqlComm1.ExecuteScalar
                    ' The XML import button shows only when bitManPromtekRead is set.
                    Me.btnImportXMLFile.Visible = blnPro


                    Me.lblApprovers.Visible = False
                    Me.cboApprovers.Visible = False
                    Me.lblIssueType.Visible = False
                    Me.cmdStatusTypes.Visible = False
                    Me.lblRequisitionReason.Visible = False
                    Me.cboRequisitionReason.Visible = False
                    Me.lblEmployee.Visible = False
                    Me.txtEmpNumber.Visible = False
                    Me.txtEmpName.Visible = False
                    Me.cmdFindEmp.Visible = False
                    Me.pbEmpPhoto.Visible = False
                    Me.Panel3.Height = 72
                    Me.Panel3.Width = 953
                    Me.Height = 594
            End Select

            'transfer cost editable only if the option is set
            If AdjustmentType = mEnums.PL_AdjustmentDocType.InventoryTransferFrom Then
                Dim sqlCommT As New SqlClient.SqlCommand("SELECT bitInvAdjustWHTransferCost FROM tblCoOpts", mSystemVariables.cn)
                Me.flxAdjustment.Cols(7).AllowEditing = CBool(sqlCommT.ExecuteScalar)

            End If
            ' Column 5 shows only for a transfer whose record button is already disabled.
            Me.flxAdjustment.Cols(5).Visible = (AdjustmentType = mEnums.PL_AdjustmentDocType.InventoryTransferFrom And Me.btnRecord.Enabled = False)

            'load combo boxes off db - locations
            Dim sqlCommB As New SqlClient.SqlCommand("SELECT tblInvLoc.strLocName, " & _
            "ISNULL((SELECT COUNT(tblInvLocSec.strLocName) FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName),0), ISNULL(tblInvLocSec.strUserName,''), tblInvLoc.strDesc " & _
            "FROM tblInvLoc LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName AND tblInvLocSec.strUserName = @SQUserName " & _
            "WHERE tblInvLoc.intType = 0 " & _
            "ORDER BY tblInvLoc.strLocName", mSystemVariables.cn)
            ' The user name limits the LEFT JOIN to this user's security row, while the subquery
            ' counts the location's security rows for all users.
            sqlCommB.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
            Using drLoc As SqlClient.SqlDataReader = sqlCommB.ExecuteReader
                While drLoc.Read
                    ' A location is listed when it has no security rows or when this user has one;
                    ' one with two rows, neither for this user, gives count 2 and name '' and is
                    ' skipped.
                    If CInt(drLoc(1)) = 0 Or (CInt(drLoc(1)) > 0 And CStr(drLoc(2)) <> "") Then
                        cboLocation.Items.Add(CStr(drLoc(0)))
                        ' Both lists are filled in the same order, so an index in cboLocation
                        ' matches the same index in cboLocationDesc.
                        cboLocationDesc.Items.Add(CStr(drLoc(3)))
                        Me.cboToLoc.Items.Add(CStr(drLoc(0)))
                    End If
                End While
                drLoc.Close()
            End Using
            ' FindStringExact returns -1 when the user's default location is not listed, leaving
            ' no selection.
            Me.cboLocation.SelectedIndex = cboLocation.FindStringExact(mSystemVariables.PL_oCurrentUser.DefaultInvLocation)
            Me.cboToLoc.SelectedIndex = cboToLoc.FindStringExact(mSystemVariables.PL_oCurrentUser.DefaultInvLocation)

            'load combo boxes off db - departments
            Dim sqlCommC As New SqlClient.SqlCommand("SELECT bitARDefDept FROM tblCoOpts", mSystemVariables.cn)
            Using drArDD As SqlClient.SqlDataReader = sqlCommC.ExecuteReader
                While drArDD.Read
                    blnARDefDept = drArDD(0)
                End While
                drArDD.Close()
            End Using

            ' "- None -" is always index 0 and selected below; each department entry is its
            ' number, a space, then its description.
            cboDepartment.Items.Add("- None -")
            If mSystemVariables.PL_DepartmentsEnabled Then
                Dim sqlCommD As New SqlClient.SqlCommand("SELECT intDept, strDesc FROM tblDepartments", mSystemVariables.cn)
                Using drDept As SqlClient.SqlDataReader = sqlCommD.ExecuteReader
                    While drDept.Read
                        'add to combo
                        cboDepartment.Items.Add(CStr(drDept(0)) & " " & CStr(drDept(1)))
                    End While
                    drDept.Close()
                End Using
            Else
                Me.cboDepartment.Visible = False
                Me.lblDepartment.Visible = False
            End If
            cboDepartment.SelectedIndex = 0

            'check that the selected approvers are still allowed to approve this document - and update if necessary
            Me.CheckTheApprovers()

            'set up the write off acct
            Try
                ' The write-off account is filled in only when the user has access to the linked
                ' account; an error here is shown but loading continues.
                Dim sa As New clAcctSecurity
                Dim la As New clLinkedAccounts(mSysVariables.dteSessionDate, Nothing)
                If sa.GLAccountAccess(la.AdjustmentWriteoff, mSystemVariables.PL_oCurrentUser.UserName) Then
                    Me.txtAcctNumber.Text = la.AdjustmentWriteoff
                    Me.txtAcctDesc.Text = la.AdjustmentWriteoffDESC
                Else
                    Me.txtAcctNumber.Text = ""
                    Me.txtAcctDesc.Text = ""
                End If
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            End Try

            Dim blnSerialEnabled As Boolean
            Dim sqlComm2 As New SqlClient.SqlCommand("SELECT COUNT(strInvSerialType) FROM tblInvSerialTypes", mSystemVariables.cn)
            ' Any nonzero count of serial types converts to True, zero to False.
            blnSerialEnabled = sqlComm2.ExecuteScalar
            'hide serial length column if not using serials
            If blnSerialEnabled = False Or AdjustmentType = mEnums.PL_AdjustmentDocType.InternalRequisition Then
                Me.flxAdjustment.Cols(14).Visible = False
                Me.flxAdjustment.Cols(1).Width = 105
                Me.flxAdjustment.Cols(4).Width = 105
                Me.flxAdjustment.Cols(2).Width = 320
                Me.flxAdjustment.Cols(7).Width = 105
                Me.flxAdjustment.Cols(13).Width = 105
                blnSerialTypes = False
                Me.cboRequisitionReason.Location = New Point(527, 17)
            End If
            'Change the INV TRANS OUT window so that it does not display serials
            If AdjustmentType = mEnums.PL_AdjustmentDocType.InventoryTransferFrom Then
                Me.flxAdjustment.Cols(14).Visible = False
                blnSerialTypes = False
                dtpBuildDate.Location = New Point(100, 13)
                cboLocation.Location = New Point(353, 13)
                lblLoc.Text = "From Location:"
                lblLoc.Location = New Point(265, 14)
                cboLocationDesc.Location = New Point(476, 13)
                Me.lblApprovers.Visible = False
                Me.cboApprovers.Visible = False
                Me.lblIssueType.Visible = False
                Me.cmdStatusTypes.Visible = False
                Me.lblEmployee.Visible = False
                Me.txtEmpNumber.Visible = False
                Me.txtEmpName.Visible = False
                Me.cmdFindEmp.Visible = False
                Me.lblRequisitionReason.Visible = False
                Me.cboRequisitionReason.Visible = False
                lblDeliveryMethod.Location = lblApprovers.Location
                cboDelMethods.Location = New Point(108, 18)
                cboDelMethods.Size = New System.Drawing.Size(140, 21)
                Me.cboDepartment.Location = New Point(108, 45)
                cboDelMethods.Visible = True
                Me.lblToLoc.Visible = True
                Me.cboToLoc.Visible = True
                Me.lblToLoc.Location = New Point(265, 42)
                Me.cboToLoc.Location = New Point(353, 39)
                Me.lblDeliveryMethod.Visible = True
                lblRequiredDate.Visible = True
                dtpRequiredDate.Visible = True
                Me.lblRequiredDate.Location = New Point(10, 42)
                Me.dtpRequiredDate.Location = New Point(100, 39)
                Me.txtComment.Width = 300
                Me.Label4.Location = New Point(516, 42)
                Me.txtComment.Location = New Point(580, 39)
                Me.flxAdjustment.Cols(2).Width = 100
                Me.flxAdjustment.Cols(4).Width = 60
                Me.flxAdjustment.Cols(3).Visible = False
                Me.flxAdjustment.Cols(24).Visible = True
                Me.flxAdjustment.Cols(25).Visible = True
                Me.flxAdjustment.Cols(26).Visible = True
                Me.flxAdjustment.Cols(27).Visible = True
            End If
            ' Runs after the per-type column layout above is settled.
            SetReqQtyColumn()

            'get employee line level bit
            Dim sqlCommE As New SqlClient.SqlCommand("SELECT bitInvEmpLevel FROM tblCoOpts", mSystemVariables.cn)
            Using drEmpL As SqlClient.SqlDataReader = sqlCommE.ExecuteReader
                While drEmpL.Read
                    blnEmpLineLevel = drEmpL(0)
                End While
                drEmpL.Close()
            End Using

            'load combo boxes off db - approval details
            dsApprovers = ClPOApprovers.GetDBRecordsasDataset("SELECT strEmpNumber,strEmpName FROM tblEmployees WHERE bitInactive = 0 ORDER BY strEmpName")

            'load delivery method combo
            If Me.cboDelMethods.Visible Then
                ' The UNION adds a "- None -" row, so the table is never empty and the DataSource
                ' is always set.
                Dim dtDelMeth As DataTable = ClPOApprovers.GetDBRecordsasDataset("SELECT '- None -' AS strDelMethodCode UNION SELECT strDelMethodCode FROM tblDeliveryMethods WHERE bitInactive = 0 ORDER BY strDelMethodCode")
                Me.cboDelMethods.Items.Clear()
                If dtDelMeth.Rows.Count > 0 Then
                    cboDelMethods.DataSource = dtDelMeth
                    cboDelMethods.DisplayMember = "strDelMethodCode"
                    cboDelMethods.ValueMember = "strDelMethodCode"
                    cboDelMethods.SelectedIndex = 0
                End If
            End If
            '----------------
            'load status type combo
            Dim dtST As DataTable = ClPOApprovers.GetDBRecordsasDataset("SELECT strStatusTypeCode,strStatusTypeDesc FROM tblStatusTypes WHERE bitInactive = 0 ORDER BY strStatusTypeCode")
            ' A blank-code "- None -" row is inserted at index 0 as the first choice, so the row
            ' count is at least 1 and binding always happens.
            Dim drST As DataRow = dtST.NewRow
            drST.Item("strStatusTypeCode") = ""
            drST.Item("strStatusTypeDesc") = "- None -"
            dtST.Rows.InsertAt(drST, 0)
            Me.cmdStatusTypes.Items.Clear()
            If dtST.Rows.Count > 0 Then
                Me.cmdStatusTypes.DataSource = dtST
                Me.cmdStatusTypes.DisplayMember = "strStatusTypeDesc"
                Me.cmdStatusTypes.ValueMember = "strStatusTypeCode"
            End If
            '----------------
            'load requisition reason combo
            Dim dtRR As DataTable = ClPOApprovers.GetDBRecordsasDataset("SELECT strIRReasonCode,strIRReasonDesc FROM tblRequisitionReasons WHERE bitInactive = 0 ORDER BY strIRReasonCode")
            ' Same pattern as status types: a blank-code "- None -" row heads the list.
            Dim drRR As DataRow = dtRR.NewRow
            drRR.Item("strIRReasonCode") = ""
            drRR.Item("strIRReasonDesc") = "- None -"
            dtRR.Rows.InsertAt(drRR, 0)
            Me.cboRequisitionReason.Items.Clear()
            If dtRR.Rows.Count > 0 Then
                Me.cboRequisitionReason.DataSource = dtRR
                Me.cboRequisitionReason.DisplayMember = "strIRReasonDesc"
                Me.cboRequisitionReason.ValueMember = "strIRReasonCode"
            End If

            Dim strEmpType As String
            Dim intnr As Integer
            ' ComboList takes pipe-separated choices; with employees A and B this builds "-- None
            ' --|A|B|".
            strEmpType = "-- None --|"
            intnr = 0
            For intnr = 0 To dsApprovers.Rows.Count - 1
                strEmpType = strEmpType + CStr(dsApprovers.Rows(intnr)("strEmpName")) + "|"
            Next
            ' For both requisition kinds the header employee fields always show; column 23 is
            ' visible only when bitInvEmpLevel is set, though its list is filled either way.
            If AdjustmentType = mEnums.PL_AdjustmentDocType.InternalRequisition Or AdjustmentType = mEnums.PL_AdjustmentDocType.IssueInternalRequisition Then
                If blnEmpLineLevel = True Then
                    Me.flxAdjustment.Cols(23).Visible = True
                    Me.flxAdjustment.Cols(23).ComboList = strEmpType
                    Me.txtEmpNumber.Visible = True
                    Me.txtEmpName.Visible = True
                    Me.cmdFindEmp.Visible = True
                    Me.lblEmployee.Visible = True
                Else
                    Me.flxAdjustment.Cols(23).Visible = False
                    Me.flxAdjustment.Cols(23).ComboList = strEmpType
                    Me.txtEmpNumber.Visible = True
                    Me.txtEmpName.Visible = True
                    Me.cmdFindEmp.Visible = True
                    Me.lblEmployee.Visible = True
                End If
            End If

            Me.txtEmpName.Text = ""
            Me.txtEmpNumber.Text = ""


        Catch ex As Exception
            ' Closing here fires FormClosing, which sets the "Closing" tag; Exit Sub skips the
            ' date limits and ClearForm, while the Finally below still runs.
            ErrorDialog.Show(ex, Me, False)
            Me.Close()
            Exit Sub
        Finally
            Try
                ' The connection is closed whether loading succeeded or not; any state other than
                ' Closed converts to True, and errors while closing are ignored.
                If mSystemVariables.cn.State Then
                    mSystemVariables.cn.Close()
                End If
            Catch ex As Exception
            End Try
        End Try

        ' The date picker is limited to the allowed range before ClearForm resets the fields.
        Me.dtpBuildDate.MinDate = mSysVariables.dteEarliestAllowed
        Me.dtpBuildDate.MaxDate = mSysVariables.dteMaximumAllowed
        Me.ClearForm(True, False, True)

    End Sub

#End Region

End Class
End Namespace
