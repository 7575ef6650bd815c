' Builds or edits an approval group: the user ticks approvers in a list, sets a group name, a
' document-value range, a notification order and an inactive flag, and saves all of it to a group
' header table and a per-approver table. Ticking an item adds it to lstApprovers. btnAdd copies
' those selections into the flxApprovers grid, which is the working set that Up, Down and Delete
' reorder and that SetPriority renumbers. btnOk writes the grid to the database in one
' transaction. For "New" it inserts a header and its approver rows; for "Edit" it updates the
' header and replaces the approver rows. GoodToGo refreshes the inline error labels on each edit.
' ValidateControls gates btnAdd and also checks the database for duplicate group names. All
' database work shares mSystemVariables.cn, which is opened on demand and closed after each
' operation.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmPQApprover
    ''' <summary>
    ''' Holds "New" or "Edit" as passed to the constructor and is compared literally elsewhere; with
    ''' any other value btnOk does nothing and LoadControls skips loading a group.
    ''' </summary>
    Private action As String
    ''' <summary>
    ''' ID of the group being edited, 0 for a new group; grid rows are matched to it through their
    ''' intId cell compared as a string.
    ''' </summary>
    Private editGroupId As Integer
    ''' <summary>
    ''' True while txtSearch_TextChanged rebuilds the list view, so the ItemChecked events raised by
    ''' clearing and re-ticking items leave lstApprovers unchanged.
    ''' </summary>
    Private isSearching As Boolean = False
    ''' <summary>
    ''' Approvers currently ticked, in the order they were ticked; btnAdd uses this order for the
    ''' first priority of newly added grid rows.
    ''' </summary>
    Dim lstApprovers As New List(Of AvailableApprovers)
    ''' <summary>
    ''' Supplies the table of available approvers and the default upper document limit.
    ''' </summary>
    Dim oPOApproverSetup As New ClPOApprovers
    ''' <summary>
    ''' Document type of the group; it is written to the header and detail rows and used to scope
    ''' the delete when an edited group is saved.
    ''' </summary>
    Private ApproverType As mEntEnums.PL_ApproverType

    ''' <summary>
    ''' recordType is "New" or "Edit" and recordId is the group ID when editing. The approver type
    ''' decides the caption and whether the document-limit controls and grid columns are usable.
    ''' </summary>
    Public Sub New(recordType As String, Optional recordId As Integer = 0, Optional approverTypeDoc As mEntEnums.PL_ApproverType = mEntEnums.PL_ApproverType.PQ)
        InitializeComponent()
        Me.ApproverType = approverTypeDoc
        If Me.ApproverType = mEntEnums.PL_ApproverType.PQ Or Me.ApproverType = mEntEnums.PL_ApproverType.PO Or mEntEnums.PL_ApproverType.JE Then
            Me.grpDocumentLimit.Enabled = True
            Me.flxApprovers.Cols("decDocLimitFrom").Visible = True
            Me.flxApprovers.Cols("decDocLimitTo").Visible = True
        Else
            Me.grpDocumentLimit.Enabled = False
            Me.numDocLimitFrom.Value = 0
            Me.numDocLimitTo.Value = 0
            Me.flxApprovers.Cols("decDocLimitFrom").Visible = False
            Me.flxApprovers.Cols("decDocLimitTo").Visible = False
        End If
        ' Only these three types set a caption; any other type keeps the caption set in the
        ' designer.
        If Me.ApproverType = mEntEnums.PL_ApproverType.PQ Then
            Me.Text = "New Purchase Quote Approver"
        ElseIf Me.ApproverType = mEntEnums.PL_ApproverType.PO Then
            Me.Text = "New Credit Request Approver"
        ElseIf Me.ApproverType = mEntEnums.PL_ApproverType.JE Then
            Me.Text = "New Journal Entry Approver"
        End If

        ' Stored here because Load, which runs after the constructor, needs both values to decide
        ' whether to read an existing group.
        Me.action = recordType
        Me.editGroupId = recordId
    End Sub

    ''' <summary>
    ''' Any exception while filling the controls closes the form without showing a message.
    ''' </summary>
    Private Sub frmPQApprover_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            LoadControls()
            ' Runs once after loading so the error labels match the initial values, including a
            ' group loaded for editing.
            GoodToGo()
        Catch ex As Exception
            Me.Close()
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Merges the ticked approvers into the grid, then drops this group's grid rows whose approver
    ''' is no longer ticked, and renumbers priorities. Row 0 is the header, which is why each search
    ''' requires Index &gt; 0.
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        If ValidateControls() Then

            ' Each ticked approver is matched to the grid by display name; in Edit mode the row
            ' must also belong to the edited group.
            For intCount = 0 To lstApprovers.Count - 1
                Dim builderId = New List(Of C1.Win.C1FlexGrid.Row)

                If Me.action = "New" Then
                    builderId = (From row As C1.Win.C1FlexGrid.Row In flxApprovers.Rows
                                 Where row("strApprover") = lstApprovers(intCount).SelectedText And row.Index > 0
                                 Select row).ToList
                Else
                    builderId = (From row As C1.Win.C1FlexGrid.Row In flxApprovers.Rows
                                 Where row("intId") = Me.editGroupId.ToString And row("strApprover") = lstApprovers(intCount).SelectedText And row.Index > 0
                                 Select row).ToList
                End If
                'Kept adding rows which was altering the index
                If builderId.Count = 0 Then
                    ' Fields for a new row are written to Rows.Count - 1, the row just appended.
                    flxApprovers.Rows.Add()
                    If Me.action = "New" Then
                        flxApprovers.Item(flxApprovers.Rows.Count - 1, "intId") = 0
                    Else
                        flxApprovers.Item(flxApprovers.Rows.Count - 1, "intId") = Me.editGroupId
                    End If
                    flxApprovers.Item(flxApprovers.Rows.Count - 1, "strGroup") = txtGroupName.Text.Trim
                    flxApprovers.Item(flxApprovers.Rows.Count - 1, "strApprover") = lstApprovers(intCount).SelectedText
                    flxApprovers.Item(flxApprovers.Rows.Count - 1, "userName") = lstApprovers(intCount).SelectedValue
                    flxApprovers.Item(flxApprovers.Rows.Count - 1, "decDocLimitFrom") = numDocLimitFrom.Value
                    flxApprovers.Item(flxApprovers.Rows.Count - 1, "decDocLimitTo") = numDocLimitTo.Value
                    flxApprovers.Item(flxApprovers.Rows.Count - 1, "strNotification") = "None"
                    ' The starting priority is the approver's position in lstApprovers; for
                    ' example, the third ticked approver gets 3. SetPriority then renumbers by
                    ' grid order.
                    flxApprovers.Item(flxApprovers.Rows.Count - 1, "intPriority") = intCount + 1
                Else
                    ' An existing row only has its group name and limits refreshed, so its
                    ' notification and priority are kept.
                    flxApprovers.Item(builderId(0).Index, "strGroup") = txtGroupName.Text.Trim
                    flxApprovers.Item(builderId(0).Index, "decDocLimitFrom") = numDocLimitFrom.Value
                    flxApprovers.Item(builderId(0).Index, "decDocLimitTo") = numDocLimitTo.Value
                End If
            Next

            ' Selects the data rows, skipping the header, whose column at index 2 equals the group
            ' name text.
            Dim ddd = (From row In flxApprovers.Rows.Cast(Of C1.Win.C1FlexGrid.Row).Skip(1)
                       Where row(2) = Me.txtGroupName.Text
                       Select row).ToList
            ' Both name lists are joined with commas and split back into arrays so that Except can
            ' compare them. For example, grid names A,B,C and ticked names A,C leave B as the only
            ' difference.
            Dim str = String.Join(",", ddd.Select(Function(x) x.Item("strApprover")))
            Dim strbuilder As String = String.Join(",", Me.lstApprovers.Select(Function(x) x.SelectedText))

            Dim arr1 As String() = str.Split(","c)
            Dim arr2 As String() = strbuilder.Split(","c)

            Dim differences = arr1.Except(arr2)

            If differences.ToList.Count <> 0 = True Then

                For g = 0 To differences.ToList.Count - 1
                    ' For each difference, FindRow searches column 3 from row 1 for a full,
                    ' case-insensitive match, wrapping around, and that row is removed.
                    flxApprovers.Rows.Remove(Me.flxApprovers.FindRow(differences.ElementAtOrDefault(g), 1, 3, False, False, True))
                Next
            End If
            ' Renumbers after rows were added or removed so that each group's priorities run 1..n
            ' in grid order.
            Me.SetPriority()
        End If
        ' Runs even when validation failed, so the OK button always reflects whether the grid has
        ' any data row.
        Me.SetOKButton()
    End Sub

    ''' <summary>
    ''' Keeps lstApprovers in step with the tick boxes, keyed on the item Tag, which holds the user
    ''' name.
    ''' </summary>
    Private Sub lvwAvailableApprovers_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lvwAvailableApprovers.ItemChecked
        If Not isSearching Then
            ' The Exists check stops an approver from being added twice when an already listed
            ' item is ticked again.
            If lstApprovers.Exists(Function(x) x.SelectedValue = e.Item.Tag) Then
                If Not e.Item.Checked Then
                    lstApprovers.Remove(lstApprovers.Find(Function(x) x.SelectedValue = e.Item.Tag))
                End If
            Else
                If e.Item.Checked Then
                    Dim app As New AvailableApprovers
                    app.SelectedValue = e.Item.Tag
                    app.SelectedText = e.Item.Text
                    lstApprovers.Add(app)
                End If
            End If
        End If
        ' Refreshes the error labels even during a search rebuild, because the approver count may
        ' have changed.
        Me.GoodToGo()
    End Sub

    ''' <summary>
    ''' Row 1 is the first data row, so a row can only move up when it is below it; this keeps data
    ''' rows out of the header row 0.
    ''' </summary>
    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        If flxApprovers.Row > 1 Then

            Try
                ' Moves the current row one place up and renumbers the group; any exception from
                ' the move is ignored.
                flxApprovers.Rows.Move(flxApprovers.Row, flxApprovers.Row - 1)
                Me.SetPriority()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' The last row cannot move down, so the check compares the current row with the final index.
    ''' </summary>
    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        If flxApprovers.Row <> flxApprovers.Rows.Count - 1 Then
            Try
                flxApprovers.Rows.Move(flxApprovers.Row, flxApprovers.Row + 1)
                Me.SetPriority()
            Catch ex As Exception

            End Try

        End If
    End Sub

    ''' <summary>
    ''' Also wired to ToolStripButton1. It requires a data row to be current, never the header.
    ''' </summary>
    Private Sub btnDeleteRow_Click(sender As Object, e As EventArgs) Handles btnDeleteRow.Click, ToolStripButton1.Click
        If flxApprovers.Row >= 1 Then
            ' The display name is read before the row is removed, because the row is gone
            ' afterwards.
            Dim checkboxvaluetoUntick As String = flxApprovers.Item(flxApprovers.Row, "strApprover")
            flxApprovers.Rows.Remove(flxApprovers.Row)
            Me.SetPriority()
            ' Unticking the matching list item raises ItemChecked, which takes the approver out of
            ' lstApprovers, so a later btnAdd does not bring the row back.
            Me.UpdateListView(checkboxvaluetoUntick)
            Me.SetOKButton()
        End If
    End Sub

    ''' <summary>
    ''' Saves the grid in one transaction. In New mode a header row is inserted and its detail rows
    ''' follow; in Edit mode the header is updated and the detail rows are replaced.
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        If Me.action = "New" Then

            ' Groups the data rows by strGroup in grid order. Each group takes the first row's
            ' limits and comma-joined lists of notifications, user names and priorities, so
            ' position k in every list comes from the same grid row.
            Dim qwe As Object = (From row In flxApprovers.Rows.Cast(Of C1.Win.C1FlexGrid.Row).Skip(1)
                                 Order By row.Index
                                 Group row By groupname = row("strGroup") Into groupedData = Group
                                 Select groupname,
                                     docLimitFrom = groupedData.Select(Function(x) x("decDocLimitFrom")).FirstOrDefault,
                                     docLimitTo = groupedData.Select(Function(x) x("decDocLimitTo")).FirstOrDefault,
                                     notification = String.Join(",", groupedData.Select(Function(x) x("strNotification"))),
                                     approvers = String.Join(",", groupedData.Select(Function(x) x("userName"))),
                                     priority = String.Join(",", groupedData.Select(Function(x) x("intPriority")))).ToList
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If
            ' The insert command and all detail inserts run on this transaction, so a failure
            ' undoes the header as well.
            Dim tran As SqlClient.SqlTransaction = mSystemVariables.cn.BeginTransaction("SampleTransaction")
            Dim command As New SqlClient.SqlCommand()

            command.Connection = mSystemVariables.cn
            command.Transaction = tran
            Try
                Dim groupId As Integer = 0
                ' The header is inserted only when the grid has at least one group. OUTPUT
                ' INSERTED.ID makes ExecuteScalar return the new ID, and every detail row inserted
                ' below uses that single groupId.
                If qwe.Count <> 0 Then
                    Dim prefncesignment As Integer = 0
                    ' Notification order is stored as 1 for simultaneous and 2 for consecutive,
                    ' with 1 as the fallback when neither option is checked.
                    If Me.optSimultaneously.Checked = True Then
                        prefncesignment = 1
                    ElseIf Me.optConsecutively.Checked = True Then
                        prefncesignment = 2
                    Else
                        prefncesignment = 1
                    End If
                    Dim query = "INSERT INTO dbo.tblPQApprovalsGroup( strGroupName , docLimitIncFrom , docLimitIncTo , intNotificationOrder, bitInactive, intApproverType) OUTPUT INSERTED.ID VALUES ( @SqlGroupName , @SqlDocLimitFrom , @SqlDocLimitTo , @SqlNotifiactionOrder, @sqlInactive,@sqlApproverType)"
                    command.CommandText = query
                    command.Parameters.AddWithValue("@SqlGroupName", txtGroupName.Text.Trim)
                    command.Parameters.AddWithValue("@SqlDocLimitFrom", Convert.ToDecimal(numDocLimitFrom.Value))
                    command.Parameters.AddWithValue("@SqlDocLimitTo", Convert.ToDecimal(numDocLimitTo.Value))
                    command.Parameters.AddWithValue("@SqlNotifiactionOrder", prefncesignment)
                    command.Parameters.AddWithValue("@sqlInactive", chkInactive.Checked)
                    command.Parameters.AddWithValue("@sqlApproverType", Me.ApproverType)
                    groupId = command.ExecuteScalar
                End If

                For i As Integer = 0 To qwe.Count - 1
                    ' Splits the joined lists back into parallel arrays. For example, approvers
                    ' "u1,u2" with priorities "1,2" yield two detail rows, u1 with priority 1 and
                    ' u2 with priority 2.
                    Dim approveriid As String() = qwe(i).approvers.ToString.Split(",")
                    Dim priorityid As String() = qwe(i).priority.ToString.Split(",")
                    Dim notificationoorderid As String() = qwe(i).notification.ToString.Split(",")
                    ' The group's upper limit comes from its first grid row and is stored as
                    ' DocLimitIncl on each approver row.
                    Dim docLimitToId As Decimal = qwe(i).docLimitTo.ToString
                    For g = 0 To approveriid.Length - 1
                        Dim commandd As New SqlClient.SqlCommand("INSERT INTO dbo.tblApprovalsDocLimit( strUserName , DocLimitIncl , PreferredNotification , intApproverType , intApproverGroupId , priorityLevel) VALUES ( @SqlUserName , @SqlDocLimitIncl , @SqlNotification , @sqlApproverType , @SqlGroupId , @SqlPriorityLevel )", mSystemVariables.cn, tran)
                        commandd.Parameters.AddWithValue("@SqlUserName", approveriid(g))
                        commandd.Parameters.AddWithValue("@SqlDocLimitIncl", docLimitToId)
                        commandd.Parameters.AddWithValue("@SqlNotification", notificationoorderid(g))
                        commandd.Parameters.AddWithValue("@SqlGroupId", groupId)
                        commandd.Parameters.AddWithValue("@SqlPriorityLevel", Convert.ToInt32(priorityid(g)))
                        commandd.Parameters.AddWithValue("@sqlApproverType", Me.ApproverType)
                        commandd.ExecuteNonQuery()
                    Next
                Next

                ' Commits only after every detail insert has succeeded.
                tran.Commit()
            Catch ex As Exception
                ' Rolls back the header and any detail rows already inserted, then reports the
                ' error.
                tran.Rollback()
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Finally
                ' Closing in Finally returns the shared connection to closed whether the save
                ' succeeded or not.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            End Try
            ' The form closes after a failure too; FormClosed then refreshes the setup form.
            Me.Close()
        ElseIf Me.action = "Edit" Then
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If
            ' Header update, delete and re-inserts all share this transaction, so a failure leaves
            ' the stored group unchanged.
            Dim tran As SqlClient.SqlTransaction = mSystemVariables.cn.BeginTransaction("SampleTransaction")
            Try
                ' Same mapping as in New mode: 1 for simultaneous, 2 for consecutive, and 1 by
                ' default.
                Dim prefncesignment As Integer = 0
                If Me.optSimultaneously.Checked = True Then
                    prefncesignment = 1
                ElseIf Me.optConsecutively.Checked = True Then
                    prefncesignment = 2
                Else
                    prefncesignment = 1
                End If
                'Update Header  
                Dim cmdd As New SqlClient.SqlCommand("UPDATE dbo.tblPQApprovalsGroup SET strGroupName=@SqlGroupName, docLimitIncFrom=@SqlDocLimitFrom, docLimitIncTo=@SqlDocLimitTo, intNotificationOrder=@SqlNotifiactionOrder, bitInactive=@sqlInactive WHERE ID=@SqlGroupId", mSystemVariables.cn, tran)
                cmdd.Parameters.AddWithValue("@SqlGroupName", txtGroupName.Text.Trim)
                cmdd.Parameters.AddWithValue("@SqlDocLimitFrom", numDocLimitFrom.Value)
                cmdd.Parameters.AddWithValue("@SqlDocLimitTo", numDocLimitTo.Value)
                cmdd.Parameters.AddWithValue("@SqlGroupId", Me.editGroupId)
                cmdd.Parameters.AddWithValue("@SqlNotifiactionOrder", prefncesignment)
                cmdd.Parameters.AddWithValue("@sqlInactive", chkInactive.Checked)
                cmdd.ExecuteNonQuery()
                ' Removes every stored approver of this group and type; the grid rows below are
                ' then inserted as the complete new set.
                Dim docCmd As New SqlClient.SqlCommand("DELETE FROM dbo.tblApprovalsDocLimit WHERE intApproverGroupId = @SqlGroupId AND intApproverType = @sqlApproverType", mSystemVariables.cn, tran)
                docCmd.Parameters.AddWithValue("@SqlGroupId", Me.editGroupId)
                docCmd.Parameters.AddWithValue("@sqlApproverType", Me.ApproverType)
                docCmd.ExecuteNonQuery()

                ' Takes the grid rows whose intId equals the edited group's ID; btnAdd and
                ' LoadControls give every row they create that ID in Edit mode.
                Dim arraylst As List(Of C1.Win.C1FlexGrid.Row) = (From row As C1.Win.C1FlexGrid.Row In flxApprovers.Rows
                                                                 Where row("intId") = Me.editGroupId.ToString
                                                                 Select row).ToList
                ' Four parallel arrays built from the same row list, so index i in each describes
                ' the same grid row.
                Dim approvers = arraylst.Select(Function(x) x.Item("userName")).ToArray
                Dim priorityid = arraylst.Select(Function(x) x.Item("intPriority")).ToArray
                Dim notificationoorderid = arraylst.Select(Function(x) x.Item("strNotification")).ToArray
                Dim docLimitToId = arraylst.Select(Function(x) x.Item("decDocLimitTo")).ToArray

                For i = 0 To arraylst.Count - 1
                    Dim commandd As New SqlClient.SqlCommand("INSERT INTO dbo.tblApprovalsDocLimit( strUserName , DocLimitIncl , PreferredNotification , intApproverType , intApproverGroupId , priorityLevel) VALUES ( @SqlUserName , @SqlDocLimitIncl , @SqlNotification , @sqlApproverType , @SqlGroupId , @SqlPriorityLevel )", mSystemVariables.cn, tran)
                    commandd.Parameters.AddWithValue("@SqlUserName", approvers(i))
                    ' The grid cell is an Object, so it is converted to Decimal for the parameter.
                    commandd.Parameters.AddWithValue("@SqlDocLimitIncl", CDec(docLimitToId(i)))
                    commandd.Parameters.AddWithValue("@SqlNotification", notificationoorderid(i))
                    commandd.Parameters.AddWithValue("@SqlGroupId", Me.editGroupId)
                    commandd.Parameters.AddWithValue("@SqlPriorityLevel", Convert.ToInt32(priorityid(i)))
                    commandd.Parameters.AddWithValue("@sqlApproverType", Me.ApproverType)
                    commandd.ExecuteNonQuery()
                Next
                tran.Commit()
            Catch ex As Exception
                tran.Rollback()
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Finally
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            End Try
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Runs however the form closes, saved or cancelled, so the setup form always refreshes its
    ''' list.
    ''' </summary>
    Private Sub frmPQApprover_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.frmPOAppSetup.rebindandcheckUsers()
    End Sub

    ''' <summary>
    ''' Fills the list view with every available approver: Tag holds the user name and Text holds
    ''' the display name. In Edit mode it also loads the group header into the controls and its
    ''' approvers into the grid.
    ''' </summary>
    Private Sub LoadControls()
        For Each row As DataRow In oPOApproverSetup.DsGetAllPQApprovers.Rows
            Dim newApprover As New ListViewItem

            newApprover.Tag = row.Field(Of String)("strUserName")
            newApprover.Text = row.Field(Of String)("strName")

            lvwAvailableApprovers.Items.Add(newApprover)
        Next

        ' Setting the value raises numDocLimitTo_ValueChanged, which refreshes the labels and
        ' writes the value into any existing grid rows.
        Me.numDocLimitTo.Value = oPOApproverSetup.GetDefaultDocLimit()
        ' Appends the home currency symbol to the document-limit caption.
        Me.grpDocumentLimit.Text += " (" & PL_HomeCurrencySymbol & ")"

        If Me.action = "Edit" Then
            'load group info and bind to UI
            Dim params(0) As SqlClient.SqlParameter
            params(0) = New SqlClient.SqlParameter("@SqlGroupId", editGroupId)
            Dim qryData As DataTable = Me.FetchData("Select * From dbo.tblPQApprovalsGroup Where ID = @SqlGroupId", params)

            If qryData.Rows.Count > 0 Then
                For Each row As DataRow In qryData.Rows
                    txtGroupName.Text = row.Field(Of String)("strGroupName")
                    numDocLimitFrom.Value = row.Field(Of Decimal)("docLimitIncFrom")
                    numDocLimitTo.Value = row.Field(Of Decimal)("docLimitIncTo")

                    ' Reverses the mapping used when saving: 2 selects consecutive, and 1 or any
                    ' other value selects simultaneous.
                    If row.Field(Of Integer)("intNotificationOrder") = 1 Then
                        optSimultaneously.Checked = True
                    ElseIf row.Field(Of Integer)("intNotificationOrder") = 2 Then
                        optConsecutively.Checked = True
                    Else
                        optSimultaneously.Checked = True
                    End If
                    chkInactive.Checked = row.Field(Of Boolean)("bitInactive")
                Next
            End If

            'populate approvers
            Dim detailParam(0) As SqlClient.SqlParameter
            detailParam(0) = New SqlClient.SqlParameter("@SqlGroupId", editGroupId)
            ' Each stored approver is matched to a list item by user name. Approvers not in the
            ' available list are skipped.
            qryData = Me.FetchData("Select * From dbo.tblApprovalsDocLimit Where intApproverGroupId =@SqlGroupId", detailParam)
            If qryData.Rows.Count > 0 Then
                For Each row1 As DataRow In qryData.Rows
                    For i = 0 To lvwAvailableApprovers.Items.Count - 1
                        If row1.Field(Of String)("strUserName") = lvwAvailableApprovers.Items(i).Tag Then
                            ' Ticking the item raises ItemChecked, which adds the approver to
                            ' lstApprovers, so a later btnAdd treats it as already selected.
                            lvwAvailableApprovers.Items(i).Checked = True

                            'bind to grid
                            flxApprovers.Rows.Add()
                            flxApprovers.Item(flxApprovers.Rows.Count - 1, "intId") = Me.editGroupId
                            flxApprovers.Item(flxApprovers.Rows.Count - 1, "strGroup") = txtGroupName.Text.Trim
                            flxApprovers.Item(flxApprovers.Rows.Count - 1, "strApprover") = lvwAvailableApprovers.Items(i).Text
                            flxApprovers.Item(flxApprovers.Rows.Count - 1, "userName") = row1.Field(Of String)("strUserName")
                            ' Limits come from the header just loaded into the controls;
                            ' notification and priority come from the stored detail row.
                            flxApprovers.Item(flxApprovers.Rows.Count - 1, "decDocLimitFrom") = numDocLimitFrom.Value
                            flxApprovers.Item(flxApprovers.Rows.Count - 1, "decDocLimitTo") = numDocLimitTo.Value
                            flxApprovers.Item(flxApprovers.Rows.Count - 1, "strNotification") = row1.Field(Of String)("PreferredNotification")
                            flxApprovers.Item(flxApprovers.Rows.Count - 1, "intPriority") = row1.Field(Of Integer)("priorityLevel")
                            Exit For
                        End If
                    Next
                Next
            End If
            ' Enables OK only if at least one approver row was loaded into the grid.
            SetOKButton()
        End If
    End Sub

    ''' <summary>
    ''' Runs before btnAdd merges rows. It returns False if any check fails. Required-field checks
    ''' stop at the first failure and show it in lblErrorMsg; the range and duplicate-name checks
    ''' can each show their own message box.
    ''' </summary>
    Private Function ValidateControls() As Boolean
        Dim blnReturnValue As Boolean = True
        ' All markers are cleared first, so only markers from this run stay visible.
        lblErrorMsg.Text = ""
        lblGroupNameRequired.Visible = False
        lblLimitToRequired.Visible = False
        lblLimitFromRequired.Visible = False
        lblAvailableApproversRequired.Visible = False

        'default
        If String.IsNullOrEmpty(txtGroupName.Text.Trim) Then
            lblErrorMsg.Visible = True
            lblErrorMsg.Text = "* Group Name Required."
            blnReturnValue = False
            lblGroupNameRequired.Visible = True
        ElseIf String.IsNullOrEmpty(numDocLimitFrom.Value) Then
            lblErrorMsg.Visible = True
            lblErrorMsg.Text = "* Value From Required."
            blnReturnValue = False
            lblLimitFromRequired.Visible = True
        ElseIf String.IsNullOrEmpty(numDocLimitTo.Value) Then
            lblErrorMsg.Visible = True
            lblErrorMsg.Text = "* Value To Required."
            blnReturnValue = False
            lblLimitToRequired.Visible = True
        ElseIf lstApprovers.Count = 0 Then 'approvers required
            lblErrorMsg.Visible = True
            lblErrorMsg.Text = "* Approver Required."
            blnReturnValue = False
            lblAvailableApproversRequired.Visible = True
        End If

        ' The range rule applies to PQ groups only: From must be strictly below To. For example,
        ' 100 to 100 and 200 to 100 are both rejected.
        If Not String.IsNullOrEmpty(numDocLimitFrom.Value) And Not String.IsNullOrEmpty(numDocLimitTo.Value) And Me.ApproverType = mEntEnums.PL_ApproverType.PQ Then
            'compare document limit value
            If numDocLimitFrom.Value > numDocLimitTo.Value Then
                blnReturnValue = False
                MessageBox.Show("Value From cannot be Greater than Value To.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            If numDocLimitFrom.Value = numDocLimitTo.Value Then
                blnReturnValue = False
                MessageBox.Show("Value From and Value To cannot be equal.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If

        'Validate group exists
        Dim strQuery As String = ""


        Dim params(0) As SqlClient.SqlParameter
        params(0) = New SqlClient.SqlParameter("@SQLGroupName", txtGroupName.Text.Trim)

        ' New mode rejects any existing name. Edit mode excludes the group's own ID so that
        ' keeping the current name is allowed.
        If Me.action = "New" Then
            strQuery = "SELECT * FROM dbo.tblPQApprovalsGroup WHERE UPPER(strGroupName) = @SQLGroupName"
        Else
            strQuery = "SELECT * FROM dbo.tblPQApprovalsGroup WHERE UPPER(strGroupName) = @SQLGroupName AND ID!=@SqlGroupId"
            ' ReDim Preserve grows the array to two slots and keeps the name parameter in slot 0.
            ReDim Preserve params(1)
            params(1) = New SqlClient.SqlParameter("@SqlGroupId", editGroupId)
        End If

        Dim qryData As DataTable = Me.FetchData(strQuery, params)
        If qryData.Rows.Count > 0 Then
            For Each row As DataRow In qryData.Rows
                Dim ID As Integer = row.Field(Of Integer)("ID")
            Next
            ' Any row returned means the name is already used by another group.
            blnReturnValue = False
            MessageBox.Show("Group Name exists.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        Return blnReturnValue
    End Function

    ''' <summary>
    ''' Renumbers priorities so that each group's rows run 1, 2, 3… in their current grid order.
    ''' </summary>
    Private Sub SetPriority()

        ' Groups the data rows by strGroup in grid order and records each group's row indexes as a
        ' comma-joined string.
        Dim qwe As Object = (From row In flxApprovers.Rows.Cast(Of C1.Win.C1FlexGrid.Row).Skip(1)
                             Order By row.Index
                             Group row By groupname = row("strGroup") Into groupedData = Group
                             Select groupname,
                                 users = String.Join(",", groupedData.Select(Function(x) x("strApprover"))),
                                 index = String.Join(",", groupedData.Select(Function(x) x.Index))).ToList

        For i As Integer = 0 To qwe.Count - 1
            Dim strgroup As String = qwe(i).groupname
            ' For example, if group A occupies rows 1, 2 and 3, those rows get priorities 1, 2 and
            ' 3. After the row 3 approver moves up, it sits at row 2 and gets 2.
            Dim strIndex As String() = qwe(i).index.ToString.Split(",")
            Dim priority As Integer = 0
            For c = 0 To strIndex.Length - 1
                priority += 1
                flxApprovers.Item(CInt(strIndex(c)), "intPriority") = priority
            Next
        Next
    End Sub

    ''' <summary>
    ''' Unticks every list item whose display text equals the given name; ItemChecked then updates
    ''' lstApprovers.
    ''' </summary>
    Private Sub UpdateListView(ByVal checkboxValueToUnTick As String)
        For i = 0 To lvwAvailableApprovers.Items.Count - 1
            If lvwAvailableApprovers.Items.Item(i).Text = checkboxValueToUnTick Then
                lvwAvailableApprovers.Items(i).Checked = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rows.Count includes header row 0, so a count above 1 means at least one approver row exists.
    ''' </summary>
    Private Sub SetOKButton()
        btnOk.Enabled = IIf(flxApprovers.Rows.Count > 1, True, False)
    End Sub

    ''' <summary>
    ''' Opens the shared connection if needed, runs the text query with any parameters, fills a
    ''' table and closes the connection again. On an error it reports the error and returns the
    ''' table as filled so far, often empty, so callers see zero rows.
    ''' </summary>
    Private Function FetchData(ByVal strQuery As String, Optional ByVal params() As SqlClient.SqlParameter = Nothing) As DataTable
        Dim dtResult As New DataTable
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If
            Using cmd As New SqlClient.SqlCommand(strQuery, mSystemVariables.cn)
                cmd.CommandType = CommandType.Text
                If params IsNot Nothing AndAlso params.Length > 0 Then
                    cmd.Parameters.AddRange(params)
                End If
                Using da As New SqlClient.SqlDataAdapter(cmd)
                    da.Fill(dtResult)
                End Using
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, New frmPQApprover(action), False)
        Finally
            If mSystemVariables.cn.State <> ConnectionState.Closed Then
                mSystemVariables.cn.Close()
            End If
        End Try
        Return dtResult
    End Function

    Private Sub InsertApprovers()
    End Sub

    ''' <summary>
    ''' Live validation that only updates labels and returns nothing. Checks run in the order name,
    ''' From, To, approvers. The first failure sets the message and its marker, later failures only
    ''' hide nothing, and markers for checks that pass are hidden.
    ''' </summary>
    Private Sub GoodToGo()

        Dim blnReturnValue As Boolean = True
        Dim blnErrorMsgDisplayed As Boolean = False
        If Len(Trim(txtGroupName.Text)) = 0 Then
            lblErrorMsg.Visible = True
            If blnErrorMsgDisplayed = False Then
                lblErrorMsg.Text = "* Group Name Required."
                blnErrorMsgDisplayed = True
                lblGroupNameRequired.Visible = True
            End If
            blnReturnValue = False
        Else
            lblGroupNameRequired.Visible = False
        End If

        If String.IsNullOrWhiteSpace(numDocLimitFrom.Value) And Me.ApproverType = mEntEnums.PL_ApproverType.PQ Then
            lblErrorMsg.Visible = True
            If blnErrorMsgDisplayed = False Then
                lblErrorMsg.Text = "* Value From Required."
                blnErrorMsgDisplayed = True
                lblLimitFromRequired.Visible = True
            End If
            blnReturnValue = False
        Else
            lblLimitFromRequired.Visible = False
        End If

        ' For PQ groups an upper limit of zero or less counts as missing; for example, To = 0
        ' shows "Value To Required."
        If numDocLimitTo.Value <= 0 And Me.ApproverType = mEntEnums.PL_ApproverType.PQ Then
            lblErrorMsg.Visible = True
            If blnErrorMsgDisplayed = False Then
                lblErrorMsg.Text = "* Value To Required."
                blnErrorMsgDisplayed = True
                lblLimitToRequired.Visible = True
            End If
            blnReturnValue = False
        Else
            lblLimitToRequired.Visible = False
        End If

        If lstApprovers.Count = 0 Then
            lblErrorMsg.Visible = True
            If blnErrorMsgDisplayed = False Then
                lblErrorMsg.Text = "* Approver Required."
                blnErrorMsgDisplayed = True
                lblAvailableApproversRequired.Visible = True
            End If
            blnReturnValue = False
        Else
            lblAvailableApproversRequired.Visible = False
        End If

        ' The message is cleared only when every check passed; the label's visibility is left as
        ' it was.
        If blnReturnValue = True Then
            lblErrorMsg.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Each input change re-runs the live validation so the labels follow the user's edits.
    ''' </summary>
    Private Sub txtGroupName_TextChanged(sender As Object, e As EventArgs) Handles txtGroupName.TextChanged
        Me.GoodToGo()
    End Sub

    Private Sub lvwAvailableApprovers_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwAvailableApprovers.SelectedIndexChanged
        Me.GoodToGo()
    End Sub

    Private Sub numDocLimitFrom_ValueChanged(sender As Object, e As EventArgs) Handles numDocLimitFrom.ValueChanged
        Me.GoodToGo()
    End Sub

    ''' <summary>
    ''' Besides validating, this copies the new upper limit into every data row from row 1, so all
    ''' grid rows share the current To value.
    ''' </summary>
    Private Sub numDocLimitTo_ValueChanged(sender As Object, e As EventArgs) Handles numDocLimitTo.ValueChanged
        Try
            Me.GoodToGo()
            For i = 1 To flxApprovers.Rows.Count - 1
                flxApprovers.Item(i, "decDocLimitTo") = numDocLimitTo.Value
            Next
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the list view from the full approver table. When search text is present, only names
    ''' containing it, ignoring case, are listed. Items for approvers in lstApprovers are then
    ''' re-ticked.
    ''' </summary>
    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        Try
            ' Set before Clear so that the ItemChecked events from removing and re-ticking items
            ' do not change lstApprovers.
            isSearching = True
            lvwAvailableApprovers.Items.Clear()
            If Not String.IsNullOrWhiteSpace(Me.txtSearch.Text) Then
                For Each row As DataRow In (From x As DataRow In oPOApproverSetup.DsGetAllPQApprovers.Rows
                                            Where x.Field(Of String)("strName").ToUpper.Contains(Me.txtSearch.Text.ToUpper))

                    Dim newApprover As New ListViewItem

                    newApprover.Tag = row.Field(Of String)("strUserName")
                    newApprover.Text = row.Field(Of String)("strName")

                    lvwAvailableApprovers.Items.Add(newApprover)
                Next
            Else
                For Each row As DataRow In oPOApproverSetup.DsGetAllPQApprovers.Rows
                    Dim newApprover As New ListViewItem

                    newApprover.Tag = row.Field(Of String)("strUserName")
                    newApprover.Text = row.Field(Of String)("strName")

                    lvwAvailableApprovers.Items.Add(newApprover)
                Next
            End If

            ' Restores the ticks of selected approvers that are still listed; selected approvers
            ' hidden by the filter stay in lstApprovers.
            For Each item In lstApprovers
                For i = 0 To lvwAvailableApprovers.Items.Count - 1
                    If item.SelectedValue = lvwAvailableApprovers.Items(i).Tag Then
                        lvwAvailableApprovers.Items.Item(i).Checked = True
                    End If
                Next
            Next
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' Reset in Finally so that a failed rebuild does not leave ItemChecked permanently
            ' ignored.
            isSearching = False
        End Try
    End Sub
End Class
End Namespace
