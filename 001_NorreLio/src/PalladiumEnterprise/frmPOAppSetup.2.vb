' The form loads and saves default email and SMS notification settings for PO, CR and GL approvals
' and a separate IR set, and it removes tabs the current user lacks rights for. It routes grid row
' clicks and buttons to editor forms, which it configures through globals in mSystemVariables:
' PL_Setuptype, PL_NeworEdit, PL_ApproverEdit and lastclicked must be set before
' frmPOAppoversEditNew or frmPQApprover opens. Saving happens only on OK, and Load reads the same
' settings back into the same text boxes. Deleting an approver group first checks that no PO
' approval uses it, then removes its limits and the group in one transaction.
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports DevExpress.XtraGrid.Views.Base

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmPOAppSetup
    Inherits System.Windows.Forms.Form

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim oApprovers As New ClPOApprovers

        ' Each approver type stores two rows, notification type 1 and type 2. Load maps them back
        ' to these same text boxes, so the pairing of text box, type number and approver type must
        ' match in both methods.
        oPOapprovers.UpdateDefPONotifications(Trim(txtDefEmail.Text), Trim(txtDefSMS.Text), 1, mEntEnums.PL_ApproverType.PO)
        oPOapprovers.UpdateDefPONotifications(Trim(txtDefEmailForAction.Text), Trim(txtDefSMSForAction.Text), 2, mEntEnums.PL_ApproverType.PO)
        oPOapprovers.UpdateDefPONotifications(Trim(txtDefEmailCR.Text), Trim(txtDefSMSCR.Text), 1, mEntEnums.PL_ApproverType.CR)
        oPOapprovers.UpdateDefPONotifications(Trim(txtDefEmailResponseCR.Text), Trim(txtDefSMSResponseCR.Text), 2, mEntEnums.PL_ApproverType.CR)
        oPOapprovers.UpdateDefPONotifications(Trim(txtDefEmailGL.Text), Trim(txtDefSMSGL.Text), 1, mEntEnums.PL_ApproverType.GL)
        oPOapprovers.UpdateDefPONotifications(Trim(txtDefEmailResponseGL.Text), Trim(txtDefSMSResponseGL.Text), 2, mEntEnums.PL_ApproverType.GL)

        ' IR defaults are a single pair with no type number, and Load reads back only the first
        ' row returned.
        oPOapprovers.UpdateDefIRNotifications(Trim(txtIRDefEmail.Text), Trim(txtIRDefSMS.Text))

        Me.Close()
    End Sub
    ''' <summary>
    ''' While frmPOAppoversEditNew is visible it is kept above this form; otherwise this form stays
    ''' on top. The edit routines below repeat this toggle after each Show.
    ''' </summary>
    Private Sub frmPOAppSetup_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        If frmPOAppoversEditNew.Visible Then
            frmPOAppoversEditNew.TopMost = True
            Me.TopMost = False
        Else
            Me.TopMost = True
        End If

    End Sub

    Private Sub frmPOAppSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Tabs are removed by key, not hidden. The PO right and the IR right are checked
        ' separately, so a user may keep either set of tabs, both, or neither.
        If Not mSystemVariables.PL_oCurrentUser.POApprovalsSetup Then
            tabApprovers.TabPages.RemoveByKey("tabUsers")
            tabApprovers.TabPages.RemoveByKey("tabVendors")
            tabApprovers.TabPages.RemoveByKey("tabNotifications")
            tabApprovers.TabPages.RemoveByKey("tblPQNotification")
        End If

        If Not mSystemVariables.PL_oCurrentUser.IRApprovalsSetup Then
            tabApprovers.TabPages.RemoveByKey("tabIRUsers")
            tabApprovers.TabPages.RemoveByKey("tabEmployee")
            tabApprovers.TabPages.RemoveByKey("tabIRNotifications")
        End If

        ' DsGetDefPONotifications returns every row for one approver type; the two queries below
        ' split them by intNotificationType.
        Dim oDs As DataTable = oPOapprovers.DsGetDefPONotifications(mEntEnums.PL_ApproverType.PO)
        If oDs.Rows.Count > 0 Then

            Dim query As DataTable
            ' CopyToDataTable throws when no rows match. The empty Catch then leaves query as
            ' Nothing, which the check below treats as no saved value.
            Try
                query = (From order In oDs
                         Where order.Field(Of Integer)("intNotificationType") = 1).CopyToDataTable()
            Catch
            End Try
            ' The boxes are filled only when exactly one row matches; with zero or two type-1 rows
            ' they stay blank.
            If Not IsNothing(query) AndAlso query.Rows.Count = 1 Then
                txtDefEmail.Text = query.Rows.Item(0).Item("NotificationEMAIL")
                txtDefSMS.Text = query.Rows.Item(0).Item("NotificationSMS")
            End If

            ' Resetting to an empty table means a failed second query cannot leave the type-1 row
            ' behind, because an empty table fails the Rows.Count = 1 test.
            query = New DataTable

            Try
                query = (From order In oDs
                         Where order.Field(Of Integer)("intNotificationType") = 2).CopyToDataTable()
            Catch
            End Try
            If Not IsNothing(query) AndAlso query.Rows.Count = 1 Then
                txtDefEmailForAction.Text = query.Rows.Item(0).Item("NotificationEMAIL")
                txtDefSMSForAction.Text = query.Rows.Item(0).Item("NotificationSMS")
            End If

            query = New DataTable

        End If

        ' CR follows the same pattern, and its type-2 row fills the "Response" boxes.
        Dim oDs1 As DataTable = oPOapprovers.DsGetDefPONotifications(mEntEnums.PL_ApproverType.CR)
        If oDs1.Rows.Count > 0 Then

            Dim query As DataTable
            Try
                query = (From order In oDs1
                         Where order.Field(Of Integer)("intNotificationType") = 1).CopyToDataTable()
            Catch
            End Try
            If Not IsNothing(query) AndAlso query.Rows.Count = 1 Then
                txtDefEmailCR.Text = query.Rows.Item(0).Item("NotificationEMAIL")
                txtDefSMSCR.Text = query.Rows.Item(0).Item("NotificationSMS")
            End If

            query = New DataTable

            Try
                query = (From order In oDs1
                         Where order.Field(Of Integer)("intNotificationType") = 2).CopyToDataTable()
            Catch
            End Try
            If Not IsNothing(query) AndAlso query.Rows.Count = 1 Then
                txtDefEmailResponseCR.Text = query.Rows.Item(0).Item("NotificationEMAIL")
                txtDefSMSResponseCR.Text = query.Rows.Item(0).Item("NotificationSMS")
            End If

            query = New DataTable

        End If
        ' GL uses the same two-query pattern and the same type numbers as PO and CR.
        Dim oDs2 As DataTable = oPOapprovers.DsGetDefPONotifications(mEntEnums.PL_ApproverType.GL)
        If oDs2.Rows.Count > 0 Then

            Dim query As DataTable
            Try
                query = (From order In oDs2
                         Where order.Field(Of Integer)("intNotificationType") = 1).CopyToDataTable()
            Catch
            End Try
            If Not IsNothing(query) AndAlso query.Rows.Count = 1 Then
                txtDefEmailGL.Text = query.Rows.Item(0).Item("NotificationEMAIL")
                txtDefSMSGL.Text = query.Rows.Item(0).Item("NotificationSMS")
            End If

            query = New DataTable

            Try
                query = (From order In oDs2
                         Where order.Field(Of Integer)("intNotificationType") = 2).CopyToDataTable()
            Catch
            End Try
            If Not IsNothing(query) AndAlso query.Rows.Count = 1 Then
                txtDefEmailResponseGL.Text = query.Rows.Item(0).Item("NotificationEMAIL")
                txtDefSMSResponseGL.Text = query.Rows.Item(0).Item("NotificationSMS")
            End If

            query = New DataTable

        End If


        ' Only the first IR row is used, however many rows come back.
        Dim oDs3 As DataTable = oPOapprovers.DsGetDefIRNotifications
        If oDs3.Rows.Count > 0 Then
            txtIRDefEmail.Text = oDs3.Rows.Item(0).Item("NotificationEMAIL")
            txtIRDefSMS.Text = oDs3.Rows.Item(0).Item("NotificationSMS")
        End If

        ' With this format 1234567.5 displays as 1,234,567.50, and the stored value is unchanged.
        VendorView.Columns("MonthlyDeptLimitIncl").DisplayFormat.FormatString = "###,###,###.00"

        ' These globals are reset so editors opened from this form start in approver mode, with no
        ' edit key and no remembered grid row.
        mSystemVariables.PL_Setuptype = "Approver"
        mSystemVariables.PL_ApproverEdit = ""
        mSystemVariables.lastclicked = Nothing

        rebindandcheckUsers()
        rebindandcheckVendors()

    End Sub

    Private Sub btnNewUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewUsers.Click
        mSystemVariables.PL_Setuptype = "Approver"
        mSystemVariables.PL_NeworEdit = "New"

        ' A new group is opened with ID 0. The dialog is modal, so it is disposed only after it
        ' closes.
        Dim Dlg As New frmPQApprover(mSystemVariables.PL_NeworEdit, 0, 0)
        Dlg.txtGroupName.Focus()
        Dlg.ShowDialog(Me)
        Dlg.Dispose()

    End Sub

    Private Sub btnNewVendors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewVendors.Click

        mSystemVariables.PL_Setuptype = "Vendor"
        mSystemVariables.PL_NeworEdit = "New"

        ' The default instance of frmPOAppoversEditNew reads PL_Setuptype and PL_NeworEdit, which
        ' are set just above.
        frmPOAppoversEditNew.ShowDialog(Me)
        frmPOAppoversEditNew.Dispose()
    End Sub

    Private Sub btnEditUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditUsers.Click
        ' The group ID comes from the current row of dataTreeApprovers. The condition holds
        ' whenever PL_Setuptype is "Approver", whatever tab is selected.
        If mSystemVariables.PL_Setuptype = "Approver" Or Me.tabApprovers.SelectedTab.TabIndex = 0 Then
            Dim Dlg As New frmPQApprover("Edit", dataTreeApprovers.Item(dataTreeApprovers.Row, "ID"), 0)
            Dlg.txtGroupName.Focus()
            Dlg.ShowDialog(Me)
            Dlg.Dispose()
        End If
    End Sub

    Private Sub btneditVendors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btneditVendors.Click

        BtnEditClickEventVendors()

    End Sub
    ''' <summary>
    ''' The vendor row at lastclicked supplies the edit key, and the editor opens non-modally with
    ''' Show, so this form stays usable. Errors are reported through ErrorDialog.
    ''' </summary>
    Private Sub BtnEditClickEventVendors()

        Try
            If mSystemVariables.lastclicked = Nothing Then
                mSystemVariables.lastclicked = Nothing
            End If

            ' PL_ApproverEdit is stored as "name | description". The edit form splits it on " | "
            ' and uses the first part, so this format must stay in step with that split.
            mSystemVariables.PL_ApproverEdit = VendorView.GetRowCellValue(mSystemVariables.lastclicked, "strVendorEmpName") & " | " & VendorView.GetRowCellValue(mSystemVariables.lastclicked, "strVendDesc")
            mSystemVariables.PL_Setuptype = "Vendor"
            mSystemVariables.PL_NeworEdit = "Edit"
            frmPOAppoversEditNew.Show()

            If frmPOAppoversEditNew.Visible Then
                frmPOAppoversEditNew.TopMost = True
                Me.TopMost = False

            Else
                Me.TopMost = True

            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    ''' <summary>
    ''' This is the employee form of the vendor routine: the key is "employee number | employee
    ''' name" and the setup type is "Employee".
    ''' </summary>
    Private Sub BtnEditClickEventEmployees()

        Try
            If mSystemVariables.lastclicked = Nothing Then
                mSystemVariables.lastclicked = Nothing
            End If

            mSystemVariables.PL_ApproverEdit = GridView2.GetRowCellValue(mSystemVariables.lastclicked, "strEmpNumber") & " | " & GridView2.GetRowCellValue(mSystemVariables.lastclicked, "strEmpName")
            mSystemVariables.PL_Setuptype = "Employee"
            mSystemVariables.PL_NeworEdit = "Edit"
            frmPOAppoversEditNew.Show()

            If frmPOAppoversEditNew.Visible Then
                frmPOAppoversEditNew.TopMost = True
                Me.TopMost = False

            Else
                Me.TopMost = True

            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    ''' <summary>
    ''' Approver groups are edited in the modal frmPQApprover, addressed by the ID in the current
    ''' tree row. Any exception here is caught and not reported.
    ''' </summary>
    Private Sub BtnEditClickEvent()

        Try
            If mSystemVariables.lastclicked = Nothing Then
                mSystemVariables.lastclicked = Nothing
            End If

            mSystemVariables.PL_Setuptype = "Approver"
            mSystemVariables.PL_NeworEdit = "Edit"
            If mSystemVariables.PL_Setuptype = "Approver" Or tabApprovers.SelectedTab.TabIndex = 0 Then
                Dim Dlg As New frmPQApprover("Edit", dataTreeApprovers.Item(dataTreeApprovers.Row, "ID"), 0)

                Dlg.ShowDialog(Me)
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The IR key is the user name alone, with no " | " suffix. The preferred notification method
    ''' is also passed through a global for the editor to read.
    ''' </summary>
    Private Sub BtnEditClickEventForIR()

        Try
            If mSystemVariables.lastclicked = Nothing Then
                mSystemVariables.lastclicked = Nothing
            End If

            mSystemVariables.PL_ApproverEdit = GridView1.GetRowCellValue(mSystemVariables.lastclicked, "strUserName")
            mSystemVariables.PL_NotificationMethod = GridView1.GetRowCellValue(mSystemVariables.lastclicked, "PreferredNotification")
            mSystemVariables.PL_Setuptype = "IRApprover"
            mSystemVariables.PL_NeworEdit = "Edit"
            frmPOAppoversEditNew.Show()

            If frmPOAppoversEditNew.Visible Then
                frmPOAppoversEditNew.TopMost = True
                Me.TopMost = False

            Else
                Me.TopMost = True

            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub
    ''' <summary>
    ''' CalcHitInfo maps the click point to a grid element, and only hits on a row or row cell go
    ''' on. The row handle is stored in lastclicked because the edit routines read the row from
    ''' there.
    ''' </summary>
    Private Sub DoRowClickUserGrid(ByVal view As DevExpress.XtraGrid.Views.Grid.GridView, ByVal pt As Point)
        Dim info As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo
        info = view.CalcHitInfo(pt)
        If info.InRow OrElse info.InRowCell Then
            Dim colCaption As String = If(info.Column Is Nothing, "N/A", info.Column.GetCaption())

            mSystemVariables.lastclicked = info.RowHandle
            view.SelectRow(mSystemVariables.lastclicked)
            BtnEditClickEvent()
        End If
    End Sub

    ''' <summary>
    ''' The IR user grid goes through the same hit test and leads to the IR edit routine.
    ''' </summary>
    Private Sub DoRowClickUserGridForIR(ByVal view As DevExpress.XtraGrid.Views.Grid.GridView, ByVal pt As Point)
        Dim info As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo
        info = view.CalcHitInfo(pt)
        If info.InRow OrElse info.InRowCell Then
            Dim colCaption As String = If(info.Column Is Nothing, "N/A", info.Column.GetCaption())

            mSystemVariables.lastclicked = info.RowHandle
            view.SelectRow(mSystemVariables.lastclicked)
            BtnEditClickEventForIR()
        End If
    End Sub

    ''' <summary>
    ''' Vendor grid clicks go through the same hit test and reuse the vendor edit routine that
    ''' btneditVendors also calls.
    ''' </summary>
    Private Sub DoRowClickVendorGrid(ByVal view As DevExpress.XtraGrid.Views.Grid.GridView, ByVal pt As Point)
        Dim info As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo
        info = view.CalcHitInfo(pt)
        If info.InRow OrElse info.InRowCell Then
            Dim colCaption As String = If(info.Column Is Nothing, "N/A", info.Column.GetCaption())

            mSystemVariables.lastclicked = info.RowHandle
            view.SelectRow(mSystemVariables.lastclicked)
            BtnEditClickEventVendors()
        End If
    End Sub

    ''' <summary>
    ''' Employee grid clicks store the row handle and then open the employee editor.
    ''' </summary>
    Private Sub DoRowClickEmployeeGrid(ByVal view As DevExpress.XtraGrid.Views.Grid.GridView, ByVal pt As Point)
        Dim info As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo
        info = view.CalcHitInfo(pt)
        If info.InRow OrElse info.InRowCell Then
            Dim colCaption As String = If(info.Column Is Nothing, "N/A", info.Column.GetCaption())

            mSystemVariables.lastclicked = info.RowHandle
            view.SelectRow(mSystemVariables.lastclicked)
            BtnEditClickEventEmployees()
        End If
    End Sub

    ''' <summary>
    ''' The shared connection is opened if needed, and PO approvals that reference the group are
    ''' counted. Only at zero are the group's type-0 limits and then the group row deleted, in one
    ''' transaction, so both deletes commit or neither does.
    ''' </summary>
    Public Sub DeleteApprovalData(ByVal groupId As Integer, ByVal groupName As String)

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim isGroupUsed As Boolean = True

            Dim command1 As SqlCommand = New SqlCommand("SELECT COUNT(1) as GroupUsed from dbo.tblOrdersDocP_POApprovals WHERE intGroupId = @SqlGroupId", mSystemVariables.cn)
            command1.Parameters.AddWithValue("@SqlGroupId", groupId)
            Using adapter As SqlDataAdapter = New SqlDataAdapter(command1)
                Using dTable As DataTable = New DataTable()
                    adapter.Fill(dTable)
                    ' COUNT(1) always yields one row. A count of 3 sets isGroupUsed to True, which
                    ' shows the message below, and nothing is deleted.
                    isGroupUsed = IIf(dTable.Rows(0)("GroupUsed") > 0, True, False)
                End Using
            End Using
            If isGroupUsed = False Then
                Dim transaction As SqlTransaction
                transaction = mSystemVariables.cn.BeginTransaction("SampleTransaction")
                Try
                    Dim command As SqlCommand = New SqlCommand("DELETE FROM dbo.tblApprovalsDocLimit WHERE intApproverGroupId = @SqlGroupId AND intApproverType = 0",
                        mSystemVariables.cn,
                        transaction)
                    command.Parameters.AddWithValue("@SqlGroupId", groupId)
                    command.ExecuteNonQuery()

                    Dim command2 As SqlCommand = New SqlCommand("DELETE from dbo.tblPQApprovalsGroup WHERE ID=@SqlGroupId",
                        mSystemVariables.cn,
                        transaction)
                    command2.Parameters.AddWithValue("@SqlGroupId", groupId)
                    command2.ExecuteNonQuery()

                    transaction.Commit()

                    ' The approver grid is rebound only after the commit succeeds.
                    rebindandcheckUsers()

                Catch ex As Exception
                    ' The rollback undoes whichever delete ran, and the rethrow lets the outer
                    ' Catch show the error dialog.
                    transaction.Rollback()
                    Throw
                Finally
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                End Try
            Else
                MessageBox.Show("Can not remove " + groupName + ", because it has already been selected for Purchase Requisition Approval.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' Both Finally blocks close the shared connection, so it ends closed on every path,
            ' including the in-use message.
            If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
        End Try
    End Sub

    Private Sub btnDeleteUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteUsers.Click
        Try

            ' The ID and name are read from the current tree row; the name is used only in the
            ' in-use message.
            Dim groupId As Integer = dataTreeApprovers.Item(dataTreeApprovers.Row, "ID")
            Dim groupName As String = dataTreeApprovers.Item(dataTreeApprovers.Row, "strGroupName")
            DeleteApprovalData(groupId, groupName)

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    Private Sub btnDeleteVendors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteVendors.Click

        Dim mstrStringArray() As String
        ' The name to delete comes from the focused vendor row, the same row the grid removes.
        mstrStringArray = New String() {CStr(VendorView.GetRowCellValue(VendorView.FocusedRowHandle, "strVendorEmpName"))}
        If mstrStringArray.Length > 0 Then
            ' Doubling single quotes keeps a name such as Smith's Supplies intact inside the SQL
            ' literal as Smith''s Supplies. Only rows with intApproverType 0 are removed.
            oPOapprovers.ExecuteNonQuery("delete from tblApproversVendEmpLimits where strVendorEmpName = '" & Replace(mstrStringArray(0), "'", "''") & "' and intApproverType = 0")
            ' Removing the selected rows updates the grid at once, and the rebind after it reloads
            ' the vendor list from the database.
            VendorView.DeleteSelectedRows()
        End If
        rebindandcheckVendors()

    End Sub


End Class
End Namespace
