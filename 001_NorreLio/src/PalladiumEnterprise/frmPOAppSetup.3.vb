' Builds and refreshes the approver setup screen: it queries approval groups and their approvers
' into a related two-table DataSet, binds that to the purchase order, credit note and general
' ledger tree grids, and enables each tab's New, Edit, Delete and Inactive buttons from the
' approval settings and row counts. The selected tab decides, through the shared PL_Setuptype
' value, which branch of rebindandcheckUsers or rebindandcheckVendors runs. Focus-change handlers
' store the chosen row's key in shared mSystemVariables fields, and the edit, delete and dialog
' handlers read those fields, so they act on the most recently focused row. Column layout comes
' from a ShowColumns extended property that GetRecordByApprover attaches to each table and
' SetupColumns applies when the tree builds its columns.
Imports System.Security.Cryptography.X509Certificates
Imports C1.Win.C1FlexGrid
Imports MimeKit
Imports NorreLio.Palladium.Common.Settings.mEntEnums
Imports DevComponents.DotNetBar
Imports DevExpress
Imports DevExpress.XtraEditors

Namespace NorreLio.PalladiumEnterprise

Partial Public Class frmPOAppSetup
    Inherits System.Windows.Forms.Form

#Region "Function"

    ''' <summary>
    ''' This function allows the user to use multiple dataset for groups and approvers
    ''' </summary>
    ''' <param name="showInactive"></param>
    ''' <returns></returns>
    Function GetRecordByApprover(ByVal approverType As PL_ApproverType, ByVal showInactive As Boolean) As DataSet
        ' Records whether this call opened the shared connection, so the end of the function
        ' closes it only in that case and leaves a connection the caller opened as it was.
        Dim blnWasClosed As Boolean = False
        If Not mSystemVariables.cn.State = ConnectionState.Open Then
            mSystemVariables.cn.Open()
            blnWasClosed = True
        End If

        Dim returnDs As New DataSet
        Dim strQ As String
        Dim Qcmd As New SqlClient.SqlCommand
        Dim Qdat As SqlClient.SqlDataAdapter

        ' One row per approver in each group, joined to the group for its limits and to tblUsers
        ' for the display name. The filter bitInactive in (0,@SQInactive) becomes in (0,0) when
        ' showInactive is False, so only active groups, and in (0,1) when True, so active and
        ' inactive groups together.
        strQ = New String("SELECT dbo.tblUsers.strName, dbo.tblApprovalsDocLimit.PreferredNotification, dbo.tblApprovalsDocLimit.priorityLevel, dbo.tblApprovalsDocLimit.intApproverGroupId" _
                             & ", dbo.tblPQApprovalsGroup.strGroupName" _
                             & ", dbo.tblPQApprovalsGroup.docLimitIncFrom" _
                             & ", dbo.tblPQApprovalsGroup.docLimitIncTo,tblPQApprovalsGroup.bitInactive" _
                             & " FROM dbo.tblApprovalsDocLimit" _
                             & " INNER JOIN dbo.tblPQApprovalsGroup ON dbo.tblPQApprovalsGroup.ID = dbo.tblApprovalsDocLimit.intApproverGroupId" _
                             & " INNER JOIN dbo.tblUsers on dbo.tblUsers.strUserName = dbo.tblApprovalsDocLimit.strUserName WHERE tblPQApprovalsGroup.bitInactive in (0,@SQInactive) AND tblPQApprovalsGroup.intApproverType = @SQApproverType")
        Qcmd.CommandText = strQ
        Qcmd.Connection = mSystemVariables.cn
        ' Both queries take the same two values, so the Approvers and Groups tables cover the same
        ' set of groups, which the relation added further down depends on.
        Qcmd.Parameters.AddWithValue("@SQInactive", showInactive)
        Qcmd.Parameters.AddWithValue("@SQApproverType", approverType)
        Qdat = New SqlClient.SqlDataAdapter(Qcmd)

        ' Filled first under the table name "Approvers"; the adapter is kept and pointed at the
        ' second query rather than building a new one.
        Qdat.Fill(returnDs, "Approvers")

        ' One row per group. Because of the INNER JOIN, a group with no approver rows is left out,
        ' and Count is its number of approver rows. intNotificationOrder 2 shows as Consecutively;
        ' 1 and every other value, NULL included, show as Simultaneously.
        strQ = "SELECT dbo.tblPQApprovalsGroup.ID" _
                            & " ,dbo.tblPQApprovalsGroup.strGroupName" _
                            & " ,dbo.tblPQApprovalsGroup.docLimitIncFrom" _
                            & " ,dbo.tblPQApprovalsGroup.docLimitIncTo" _
                            & " ,( CASE WHEN dbo.tblPQApprovalsGroup.intNotificationOrder = 1 THEN 'Simultaneously' WHEN dbo.tblPQApprovalsGroup.intNotificationOrder = 2 THEN 'Consecutively' ELSE 'Simultaneously' END) AS NotificationOrder" _
                            & " ,COUNT(*) AS Count,tblPQApprovalsGroup.bitInactive  " _
                            & " FROM dbo.tblPQApprovalsGroup" _
                            & " INNER JOIN dbo.tblApprovalsDocLimit ON dbo.tblApprovalsDocLimit.intApproverGroupId = dbo.tblPQApprovalsGroup.ID" _
                            & " WHERE tblPQApprovalsGroup.bitInactive in (0,@SQInactive) AND tblPQApprovalsGroup.intApproverType = @SQApproverType" _
                            & " GROUP BY dbo.tblPQApprovalsGroup.ID" _
                            & " ,dbo.tblPQApprovalsGroup.strGroupName" _
                            & " ,dbo.tblPQApprovalsGroup.docLimitIncFrom" _
                            & " ,dbo.tblPQApprovalsGroup.intNotificationOrder" _
                            & " ,dbo.tblPQApprovalsGroup.docLimitIncTo,tblPQApprovalsGroup.bitInactive"
        ' A fresh command is used because the first one already holds both parameters, and adding
        ' them again to it would repeat the same names.
        Qcmd = New SqlClient.SqlCommand
        Qcmd.CommandText = strQ
        Qcmd.Connection = mSystemVariables.cn
        Qcmd.Parameters.AddWithValue("@SQInactive", showInactive)
        Qcmd.Parameters.AddWithValue("@SQApproverType", approverType)


        Qdat.SelectCommand = Qcmd
        Qdat.Fill(returnDs, "Groups")

        Qdat.Dispose()

        ' Groups.ID is the parent and Approvers.intApproverGroupId the child, which lets the tree
        ' grid show each group's approvers beneath it. The relation can only be added once both
        ' tables are filled, and by default it adds constraints, so each approver row's group ID
        ' must be present in Groups, which the matching WHERE clauses provide.
        returnDs.Relations.Add("Approvers_Group", returnDs.Tables("Groups").Columns("ID"), returnDs.Tables("Approvers").Columns("intApproverGroupId"))

        'Adding new column in strip and changing header in approver
        With returnDs.Tables("Groups")
            'Use (*, N) to automatically format the data according to the user's locale setting.

            If (approverType = PL_ApproverType.PO Or approverType = PL_ApproverType.CreditNote Or approverType = PL_ApproverType.GeneralLedger) Then
                ' Each entry is "column, caption" or "column, caption, format"; SetupColumns
                ' splits them on commas, so a caption cannot contain one. Columns left out of the
                ' list, such as Count and NotificationOrder, end up hidden.
                .ExtendedProperties.Add("ShowColumns", New String() {"ID, ID", "strGroupName, Group Name",
                                                                 "docLimitIncFrom, Document Value From, N",
                                                                "docLimitIncTo, Document Value To, N", "bitInactive, Inactive"})

                With returnDs.Tables("Approvers")
                    .ExtendedProperties.Add("ShowColumns", New String() {"strName, Approver", "PreferredNotification, Notification, N",
                                                                     "priorityLevel, Order"})
                End With
            Else
                ' Approver types other than PO, CreditNote and GeneralLedger show no document
                ' value range, only the ID, group name and inactive flag.
                .ExtendedProperties.Add("ShowColumns", New String() {"ID, ID", "strGroupName, Group Name",
                                                               "bitInactive, Inactive"})

                With returnDs.Tables("Approvers")
                    .ExtendedProperties.Add("ShowColumns", New String() {"strName, Approver", "PreferredNotification, Notification, N",
                                                                     "priorityLevel, Order"})
                End With

            End If
        End With
        ' Closes only when this call opened the connection, and the state check skips Close if it
        ' is already closed.
        If blnWasClosed Then
            If Not mSystemVariables.cn.State = ConnectionState.Closed Then
                mSystemVariables.cn.Close()
            End If
        End If

        Return returnDs

    End Function


#End Region

#Region "Public Functions"

    ''' <summary>
    ''' Set up controls when a tab is clicked
    ''' </summary>
    Public Sub rebindandcheckUsers()

        ' Column sizing runs on whatever data the three trees hold at this moment, before they are
        ' rebound below.
        dataTreeApprovers.AutoSizeCols()
        dataTreeApproversCR.AutoSizeCols()
        dataTreeApproversGL.AutoSizeCols()

        Dim dt As DataTable
        dt = Nothing

        ' PL_Setuptype is set by the tab handler; "Approver" refreshes all three approval trees in
        ' one pass, "IRApprover" refreshes only the IR grid, and any other value leaves everything
        ' untouched.
        If mSystemVariables.PL_Setuptype = "Approver" Then

            dt = oPOapprovers.DsGetAllApproversGroups(PL_ApproverType.PO)

            ' With PO approvals switched on, New is enabled only if there are approvers to pick
            ' from, and Edit and Delete only if at least one PO group exists. With approvals off
            ' all three stay disabled whatever the data.
            If oPOapprovers.GetPOApprovalsSettings.Item("blnUseApprovals") Then
                If oPOapprovers.DsGetAllPQApprovers().Rows.Count > 0 Then
                    btnNewUsers.Enabled = True
                Else
                    btnNewUsers.Enabled = False
                End If

                If dt.Rows.Count = 0 Then
                    btnDeleteUsers.Enabled = False
                Else
                    btnDeleteUsers.Enabled = True
                End If

                If dt.Rows.Count = 0 Then
                    btnEditUsers.Enabled = False
                Else
                    btnEditUsers.Enabled = True
                End If
            Else
                btnNewUsers.Enabled = False
                btnEditUsers.Enabled = False
                btnDeleteUsers.Enabled = False
            End If

            'Getting values according to inactive flag
            dataTreeApprovers.SetDataBinding(GetRecordByApprover(PL_ApproverType.PO, blnShowInactive), "Groups")
            tabUsers.Focus()

            ' Same rules as the PO block, driven by the credit note setting, with an extra
            ' Inactive button that follows the group count; the tree is bound with its own
            ' blnShowCRInactive flag.
            dt = oPOapprovers.DsGetAllApproversGroups(PL_ApproverType.CreditNote)

            If oPOapprovers.GetPOApprovalsSettings.Item("bitIsCreditNoteApprovalsActivated") Then
                ' Credit note and general ledger both use the same DsGetAllCRGLApprovers list to
                ' decide whether New has approvers to offer.
                If oPOapprovers.DsGetAllCRGLApprovers().Rows.Count > 0 Then
                    btnNewCR.Enabled = True
                Else
                    btnNewCR.Enabled = False
                End If

                If dt.Rows.Count = 0 Then
                    btnDeleteCR.Enabled = False
                Else
                    btnDeleteCR.Enabled = True
                End If

                If dt.Rows.Count = 0 Then
                    btnEditCR.Enabled = False
                Else
                    btnEditCR.Enabled = True
                End If

                If dt.Rows.Count = 0 Then
                    btnInactiveCR.Enabled = False
                Else
                    btnInactiveCR.Enabled = True
                End If
            Else
                btnNewCR.Enabled = False
                btnEditCR.Enabled = False
                btnDeleteCR.Enabled = False
                btnInactiveCR.Enabled = False
            End If

            'Getting values according to inactive flag
            dataTreeApproversCR.SetDataBinding(GetRecordByApprover(PL_ApproverType.CreditNote, blnShowCRInactive), "Groups")

            '----------------------------------------------------------------------------
            dt = oPOapprovers.DsGetAllApproversGroups(PL_ApproverType.GeneralLedger)

            ' General ledger uses its own activation setting and its own blnShowGLInactive flag,
            ' so showing inactive rows on one tree leaves the other two as they were.
            If oPOapprovers.GetPOApprovalsSettings.Item("bitIsGeneralLedgerJournalApprovalsActivated") Then
                If oPOapprovers.DsGetAllCRGLApprovers().Rows.Count > 0 Then
                    btnNewGL.Enabled = True
                Else
                    btnNewGL.Enabled = False
                End If

                If dt.Rows.Count = 0 Then
                    btnDeleteGL.Enabled = False
                Else
                    btnDeleteGL.Enabled = True
                End If

                If dt.Rows.Count = 0 Then
                    btnEditGL.Enabled = False
                Else
                    btnEditGL.Enabled = True
                End If

                If dt.Rows.Count = 0 Then
                    btnInactiveGL.Enabled = False
                Else
                    btnInactiveGL.Enabled = True
                End If
            Else
                btnNewGL.Enabled = False
                btnEditGL.Enabled = False
                btnDeleteGL.Enabled = False
                btnInactiveGL.Enabled = False

            End If

            'Getting values according to inactive flag
            dataTreeApproversGL.SetDataBinding(GetRecordByApprover(PL_ApproverType.GeneralLedger, blnShowGLInactive), "Groups")

        ElseIf mSystemVariables.PL_Setuptype = "IRApprover" Then

            dt = oPOapprovers.DsGetAllIRApproversforGridBind()
            grdIRApprover.DataSource = dt
            ' changes for inbox for IR

            If (dt.Rows.Count > 0) Then
                ' Preselects the first row's user and notification method into the shared fields,
                ' so Edit and Delete act on the first row until the user focuses another.
                mSystemVariables.PL_ApproverEdit = dt.Rows(0).Item("strUserName").ToString()
                mSystemVariables.PL_NotificationMethod = dt.Rows(0).Item("PreferredNotification").ToString()
            End If
            ' IR buttons follow the same pattern, driven by the IR approval settings and the IR
            ' user list instead of the PO ones.
            If oPOapprovers.GetIRApprovalsSettings.Item("blnUseApprovals") Then
                If oPOapprovers.DSGetUserNamesForIR().Rows.Count > 0 Then
                    btnNewIRUsers.Enabled = True
                Else
                    btnNewIRUsers.Enabled = False
                End If

                If dt.Rows.Count = 0 Then
                    btnDeleteIRUsers.Enabled = False
                Else
                    btnDeleteIRUsers.Enabled = True
                End If

                If dt.Rows.Count = 0 Then
                    btnEditIRUsers.Enabled = False
                Else
                    btnEditIRUsers.Enabled = True
                End If
            Else
                btnNewIRUsers.Enabled = False
                btnEditIRUsers.Enabled = False
                btnDeleteIRUsers.Enabled = False
            End If
            tabApprovers.Focus()
        End If

    End Sub


    ''' <summary>
    ''' Set up controls when a tab is clicked
    ''' </summary>
    Public Sub rebindandcheckVendors()

        Dim dt As DataTable
        dt = Nothing

        If mSystemVariables.PL_Setuptype = "Vendor" Then
            ' New depends on the DsGetAllVendors count, while Edit and Delete depend on the rows
            ' shown in the grid; with vendors available but none set up yet, only New is enabled.
            dt = oPOapprovers.DsGetAllVendorsView()
            grdVendors.DataSource = dt
            If oPOapprovers.DsGetAllVendors().Rows.Count > 0 Then
                btnNewVendors.Enabled = True
            Else
                btnNewVendors.Enabled = False
            End If

            If dt.Rows.Count = 0 Then
                btnDeleteVendors.Enabled = False
            Else
                btnDeleteVendors.Enabled = True
            End If

            If dt.Rows.Count = 0 Then
                btneditVendors.Enabled = False
            Else
                btneditVendors.Enabled = True
            End If
            tabUsers.Focus()
            tabVendors.Focus()
        ElseIf mSystemVariables.PL_Setuptype = "Employee" Then
            ' Mirrors the vendor branch for employees, using the employee view for the grid and
            ' the employee list for New.
            dt = oPOapprovers.DsGetAllEmployeesView()
            grdEmployees.DataSource = dt
            If oPOapprovers.DsGetAllEmployees().Rows.Count > 0 Then
                btnNewEmployees.Enabled = True
            Else
                btnNewEmployees.Enabled = False
            End If

            If dt.Rows.Count = 0 Then
                btnDeleteEmployee.Enabled = False
            Else
                btnDeleteEmployee.Enabled = True
            End If

            If dt.Rows.Count = 0 Then
                btneditEmployee.Enabled = False
            Else
                btneditEmployee.Enabled = True
            End If

            tabIRUsers.Focus()
            tabEmployee.Focus()
        End If

    End Sub


    ''' <summary>
    ''' Converts the screen mouse position into the grid control's client coordinates before passing
    ''' it on with the view.
    ''' </summary>
    Private Sub UserView_DoubleClick(sender As Object, e As EventArgs)
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = DirectCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim pt As Point = DirectCast(view.GridControl, Control).PointToClient(Control.MousePosition)
        DoRowClickUserGrid(view, pt)
    End Sub

    Private Sub UserView_FocusedRowChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs)
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = DirectCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        ' The focused row handle and its user name and notification method go into shared fields,
        ' where the edit and delete handlers pick them up.
        mSystemVariables.lastclicked = view.FocusedRowHandle
        mSystemVariables.PL_ApproverEdit = view.GetRowCellValue(mSystemVariables.lastclicked, "strUserName")
        mSystemVariables.PL_NotificationMethod = view.GetRowCellValue(mSystemVariables.lastclicked, "PreferredNotification")
    End Sub

    Private Sub VendorView_DoubleClick(sender As Object, e As EventArgs) Handles VendorView.DoubleClick
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = DirectCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim pt As Point = DirectCast(view.GridControl, Control).PointToClient(Control.MousePosition)
        DoRowClickVendorGrid(view, pt)
    End Sub

    Private Sub VendorView_FocusedRowChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles VendorView.FocusedRowChanged
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = DirectCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        mSystemVariables.lastclicked = view.FocusedRowHandle
        ' The selection is stored as "name | description". The edit form splits on " | " and
        ' keeps only the first part, so a name containing " | " would be cut short.
        mSystemVariables.PL_ApproverEdit = view.GetRowCellValue(mSystemVariables.lastclicked, "strVendorEmpName") & " | " & view.GetRowCellValue(mSystemVariables.lastclicked, "strVendDesc")
    End Sub


    Private Sub GridView2_DoubleClick(sender As Object, e As EventArgs) Handles GridView2.DoubleClick
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = DirectCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim pt As Point = DirectCast(view.GridControl, Control).PointToClient(Control.MousePosition)
        DoRowClickEmployeeGrid(view, pt)
    End Sub

    Private Sub GridView2_FocusedRowChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView2.FocusedRowChanged
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = DirectCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        mSystemVariables.lastclicked = view.FocusedRowHandle
        ' Stored as "number | name" like the vendor key, although the employee delete handler
        ' reads strEmpNumber straight from the focused row instead.
        mSystemVariables.PL_ApproverEdit = view.GetRowCellValue(mSystemVariables.lastclicked, "strEmpNumber") & " | " & view.GetRowCellValue(mSystemVariables.lastclicked, "strEmpName")
    End Sub
#End Region

#Region "Handled Events"

    ''' <summary>
    ''' Cancels and closes the form
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnNewIRUsers_Click(sender As Object, e As EventArgs) Handles btnNewIRUsers.Click
        ' Setup type and mode are set before the modal dialog opens, so they hold "IRApprover" and
        ' "New" for as long as it is shown.
        mSystemVariables.PL_Setuptype = "IRApprover"
        mSystemVariables.PL_NeworEdit = "New"
        frmPOAppoversEditNew.ShowDialog(Me)
    End Sub

    Private Sub btnEditIRUsers_Click(sender As Object, e As EventArgs) Handles btnEditIRUsers.Click
        BtnEditClickEventForIR()
    End Sub

    Private Sub btnDeleteIRUsers_Click(sender As Object, e As EventArgs) Handles btnDeleteIRUsers.Click
        ' Removes every doc limit row for the stored user name with intApproverType 1. Single
        ' quotes are doubled inside the literal, so a stored name ab'c is written as 'ab''c'.
        oPOapprovers.ExecuteNonQuery("delete from tblApprovalsDocLimit where strusername = '" & Replace(mSystemVariables.PL_ApproverEdit, "'", "''") & "' and intApproverType=1")
        ' Removes the selected grid rows, then the rebind reloads from the database and recomputes
        ' which buttons are enabled.
        GridView1.DeleteSelectedRows()
        rebindandcheckUsers()
    End Sub

    Private Sub tabApprovers_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabApprovers.SelectedIndexChanged
        ' The branch is chosen by the selected page's TabIndex property rather than its position:
        ' 0 Approver, 1 Vendor, 3 IR approver, 4 Employee; any other value changes nothing. Each
        ' branch clears the stored key and row handle so an edit or delete on the new tab cannot
        ' act on a row picked on the previous one.
        If tabApprovers.SelectedTab.TabIndex = 3 Then
            mSystemVariables.PL_Setuptype = "IRApprover"
            mSystemVariables.PL_ApproverEdit = ""
            mSystemVariables.lastclicked = 0
            rebindandcheckUsers()
        ElseIf tabApprovers.SelectedTab.TabIndex = 0 Then
            ' changes for inbox for IR
            mSystemVariables.PL_Setuptype = "Approver"
            mSystemVariables.PL_ApproverEdit = ""
            mSystemVariables.lastclicked = 0
            rebindandcheckUsers()
        ElseIf tabApprovers.SelectedTab.TabIndex = 1 Then
            mSystemVariables.PL_Setuptype = "Vendor"
            mSystemVariables.PL_ApproverEdit = ""
            mSystemVariables.lastclicked = 0
            rebindandcheckVendors()
        ElseIf tabApprovers.SelectedTab.TabIndex = 4 Then
            mSystemVariables.PL_Setuptype = "Employee"
            mSystemVariables.PL_ApproverEdit = ""
            mSystemVariables.lastclicked = 0
            rebindandcheckVendors()
        End If
    End Sub


    Private Sub btnNewEmployees_Click(sender As Object, e As EventArgs) Handles btnNewEmployees.Click
        mSystemVariables.PL_Setuptype = "Employee"
        mSystemVariables.PL_NeworEdit = "New"
        frmPOAppoversEditNew.ShowDialog(Me)
    End Sub

    Private Sub btneditEmployee_Click(sender As Object, e As EventArgs) Handles btneditEmployee.Click
        BtnEditClickEventEmployees()
    End Sub

    Private Sub btnDeleteEmployee_Click(sender As Object, e As EventArgs) Handles btnDeleteEmployee.Click
        Dim strArray() As String
        ' The number to delete comes from the focused employee row, the same row the grid removes.
        strArray = New String() {CStr(GridView2.GetRowCellValue(GridView2.FocusedRowHandle, "strEmpNumber"))}
        ' For employee number 12'3 the statement reads strVendorEmpName = '12''3'and
        ' intApproverType = 1, matching the stored value exactly.
        oPOapprovers.ExecuteNonQuery("delete from tblApproversVendEmpLimits where strVendorEmpName = '" & Replace(strArray(0), "'", "''") & "'" & "and intApproverType = 1")
        GridView2.DeleteSelectedRows()
        ' Set before rebinding so rebindandcheckVendors takes the Employee branch.
        mSystemVariables.PL_Setuptype = "Employee"
        rebindandcheckVendors()
    End Sub

    Private Sub GridView1_DoubleClick(sender As Object, e As EventArgs) Handles GridView1.DoubleClick
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = DirectCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim pt As Point = DirectCast(view.GridControl, Control).PointToClient(Control.MousePosition)
        DoRowClickUserGridForIR(view, pt)
    End Sub

    Private Sub GridView1_FocusedRowChanged(sender As System.Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = DirectCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        mSystemVariables.lastclicked = view.FocusedRowHandle
        mSystemVariables.PL_ApproverEdit = view.GetRowCellValue(mSystemVariables.lastclicked, "strUserName")
        mSystemVariables.PL_NotificationMethod = view.GetRowCellValue(mSystemVariables.lastclicked, "PreferredNotification")
    End Sub

    Private Sub dataTreeApprovers_SetupColumns(sender As Object, e As EventArgs) Handles dataTreeApprovers.SetupColumns
        ' TryCast leaves the handler doing nothing when the sender is not a data tree or has no
        ' data source yet.
        Dim tree As C1FlexDataTree = TryCast(sender, C1FlexDataTree)
        If tree IsNot Nothing AndAlso tree.DataSource IsNot Nothing Then
            ' The bound table is reached through the form's CurrencyManager for the tree's data
            ' source and member, whose list is a DataView; for the top level this is the Groups
            ' table with its ShowColumns property.
            Dim dt As DataTable = CType(CType(Me.BindingContext(tree.DataSource, tree.DataMember), CurrencyManager).List, DataView).Table
            Dim columns() As String = TryCast(dt.ExtendedProperties("ShowColumns"), String())
            If columns IsNot Nothing Then
                SetupColumns(tree, columns)
            End If

            For Each column As C1.Win.C1FlexGrid.Column In tree.Cols
                Dim dc As DataColumn = dt.Columns(column.Name)
                If dc IsNot Nothing Then
                    ' A DataMap in a data column's extended properties maps stored values to
                    ' display text, and mapped columns are left-aligned; Decimal columns get
                    ' right-aligned headers.
                    CType(column, RowCol).DataMap = TryCast(dc.ExtendedProperties("DataMap"), IDictionary)
                    If CType(column, RowCol).DataMap IsNot Nothing Then
                        CType(column, RowCol).TextAlign = TextAlignEnum.LeftCenter
                    End If
                    If CType(column, RowCol).DataType Is System.Type.GetType("System.Decimal") Then
                        CType(column, RowCol).TextAlignFixed = TextAlignEnum.RightCenter
                    End If
                End If
            Next column
            Dim length As Integer
            length = 0


            ' Filling column width of group as max among all columns
            For Each column As C1.Win.C1FlexGrid.Column In dataTreeApprovers.Cols
                ' The running maximum starts again at zero for each column.
                length = 0
                ' Only strGroupName is measured: for "" and ID the inner loop exits at once, and
                ' other columns scan the rows without effect. The width is 8 pixels per character
                ' of the longest name, so a 15-character group name gives 120. This pass sizes
                ' dataTreeApprovers whichever tree raised the event.
                For i As Integer = 0 To dataTreeApprovers.Rows.Count - 1
                    If column.Name = "" Or column.Name = "ID" Then
                        Exit For
                    End If
                    If column.Name = "strGroupName" Then
                        If Not IsNothing(dataTreeApprovers.Item(i, column.Index)) Then
                            Dim tempLength As Integer
                            tempLength = dataTreeApprovers.Item(i, column.Index).ToString().Length * 8
                            If tempLength > length Then
                                length = tempLength
                            End If
                        End If
                    End If
                Next
                If column.Name = "strGroupName" Then
                    column.Width = length
                End If
            Next column
        End If
    End Sub

    Private Sub SetupColumns(ByVal grid As C1FlexDataTree, ByVal columns() As String)
        ' Listed columns are moved in order to the positions just after the fixed columns. i
        ' advances only for names that are found, so a spec naming a column the grid lacks is
        ' skipped and shifts nothing.
        Dim i As Integer = grid.Cols.Fixed
        For Each col As String In columns
            ' "docLimitIncFrom, Document Value From, N" splits into the name, the caption
            ' "Document Value From" and the format "N" once trimmed.
            Dim specs() As String = col.Split(","c)
            Dim column As Column = grid.Cols(specs(0).Trim())
            If column IsNot Nothing Then
                column.Move(i)
                i += 1
                If specs.Length > 1 Then
                    column.Name = specs(0).Trim()
                    column.Caption = specs(1).Trim()
                End If
                If specs.Length > 2 Then
                    CType(column, RowCol).Format = specs(2).Trim()
                End If
                ' Every listed column is made read-only in the tree.
                CType(column, RowCol).AllowEditing = False

                ' These overrides run after the spec, so docLimitIncFrom and docLimitIncTo end up
                ' with "#,0.00##" rather than N, showing 1234.5 as 1,234.50, and ID keeps its
                ' position but is hidden.
                Select Case column.Name
                    Case "docLimitIncFrom"
                        column.Width() = 130
                        CType(column, RowCol).Format = "#,0.00##"
                    Case "docLimitIncTo"
                        column.Width() = 120
                        CType(column, RowCol).Format = "#,0.00##"
                    Case "ID"
                        CType(column, RowCol).Visible = False
                    Case "priorityLevel"
                        CType(column, RowCol).TextAlign = TextAlignEnum.RightCenter
                        CType(column, RowCol).TextAlignFixed = TextAlignEnum.RightCenter
                    Case "bitInactive"
                        CType(column, RowCol).TextAlign = TextAlignEnum.CenterCenter
                        CType(column, RowCol).TextAlignFixed = TextAlignEnum.CenterCenter
                    Case Else
                        ' Width -1 returns the column to the grid's default width.
                        column.Width = -1
                End Select

            End If
        Next col
        ' hide other columns
        For i2 As Integer = i To grid.Cols.Count - 1
            ' Everything from position i onward, meaning each column not named in the list, is
            ' hidden; for PO groups that covers Count and NotificationOrder.
            CType(grid.Cols(i2), RowCol).Visible = False
        Next
    End Sub

    ' a method that shows one level of grouping in the grid 'gridTree'
    Private Sub GroupBy(ByVal columnName As String, ByVal level As Integer, ByRef gridTree As C1FlexDataTree)
        ' Expects rows sorted by columnName, since a node is added at every change of value:
        ' values A, A, B give one node before the first A and one before B.
        Dim lastValue As Object = Nothing

        Dim r As Integer = 0
        Do While r < gridTree.Rows.Count
            ' do not group on grouping rows
            If Not gridTree.Rows(r).IsNode Then

                ' get column value
                Dim value As Object = gridTree(r, columnName)

                ' add grouping row if value changed
                If Not Object.Equals(value, lastValue) Then

                    ' The node takes position r and pushes the data row to r+1; the next pass
                    ' reaches that data row, finds it equal to lastValue and adds nothing.
                    ' Rows.Count is read again on each pass, so the loop covers the inserted
                    ' nodes.
                    gridTree.Rows.InsertNode(r, level)

                    ' assign value to be used as group label
                    gridTree(r, gridTree.Cols.Fixed) = value

                    lastValue = value

                End If
            End If
            r += 1
        Loop
    End Sub

    Private Sub dataTreeApprovers_DoubleClick(sender As Object, e As EventArgs) Handles dataTreeApprovers.DoubleClick
        ' A double-click on the PO tree runs the Edit button's click, so both follow the same
        ' path.
        btnEditUsers.PerformClick()
    End Sub


    Private Sub btnInactive_Click(sender As Object, e As EventArgs) Handles btnInactive.Click
        'Hiding inactive rows in Approver Setup tab
        If blnShowInactive Then
            ' Toggles only the PO tree's flag; the rebind queries again, and the flag decides
            ' whether inactive groups are included.
            blnShowInactive = False
        Else
            blnShowInactive = True
        End If
        rebindandcheckUsers()
    End Sub


    Private Sub btnNewGL_Click(sender As Object, e As EventArgs) Handles btnNewGL.Click
        mSystemVariables.PL_Setuptype = "Approver"
        mSystemVariables.PL_NeworEdit = "New"

        ' Passes mode "New", group ID 0 and the general ledger type to the group dialog.
        Dim obj As New frmPQApprover(mSystemVariables.PL_NeworEdit, 0, PL_ApproverType.GeneralLedger)

        obj.txtGroupName.Focus()

        obj.ShowDialog(Me)
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here once
        ' the modal dialog returns.
        obj.Dispose()
    End Sub

    Private Sub btnEditGL_Click(sender As Object, e As EventArgs) Handles btnEditGL.Click
        ' Edit acts only while the Approver tab is active, and the ID column of the GL tree's
        ' current row picks the group to open.
        If mSystemVariables.PL_Setuptype = "Approver" Then
            Dim obj As New frmPQApprover("Edit", dataTreeApproversGL.Item(dataTreeApproversGL.Row, "ID"), PL_ApproverType.GeneralLedger)
            obj.txtGroupName.Focus()
            obj.ShowDialog(Me)
            obj.Dispose()
        End If

    End Sub

#End Region

End Class
End Namespace
