' Handles the company-reroute (CR) and GL approver grids on the approval setup form. Delete
' buttons pass the selected row's ID and strGroupName to DeleteApprovalData. Inactive buttons flip
' a form-level show-inactive flag and call rebindandcheckUsers. The CR new and edit buttons open
' frmPQApprover as a modal dialog, and edit only does so once PL_Setuptype is "Approver", which
' btnNewCR_Click sets. Double-clicking a grid runs its edit button, and each grid's SetupColumns
' handler applies column lists and data maps from its DataTable, then sizes strGroupName to its
' longest text.
#Region "Imports"
Imports NorreLio.Palladium.Services.POServices
Imports SD = NorreLio.Palladium.Services.SharedServices
Imports POE = NorreLio.Palladium.Entities.POEntities
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Controls
Imports SysWF = System.Windows.Forms

#End Region

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmPOAppSetup
    Inherits System.Windows.Forms.Form

#Region "Class Declarations"
#End Region

#Region "Delete Level Buttons"

    Private Sub btnDeleteGL_Click(sender As Object, e As EventArgs) Handles btnDeleteGL.Click
        Try
            ' CInt and CStr throw if the current row lacks a usable ID or group name, and the
            ' Catch shows that error through ErrorDialog instead of passing it on.
            Dim intID As Integer = CInt(dataTreeApproversGL(dataTreeApproversGL.Row, "ID"))
            Dim strGroupName As String = CStr(dataTreeApproversGL(dataTreeApproversGL.Row, "strGroupName"))

            DeleteApprovalData(intID, strGroupName)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub btnInactiveGL_Click(sender As Object, e As EventArgs) Handles btnInactiveGL.Click
        ' Each click reverses blnShowGLInactive, so alternate clicks show and hide inactive GL
        ' approvers once rebindandcheckUsers rebinds.
        If blnShowGLInactive = True Then
            blnShowGLInactive = False
        Else
            blnShowGLInactive = True
        End If

        rebindandcheckUsers()
    End Sub

    Private Sub btnNewCR_Click(sender As Object, e As EventArgs) Handles btnNewCR.Click

        PL_Setuptype = "Approver"
        PL_NeworEdit = "New"

        ' Passes ID 0 because no record exists yet, and fixes the approver type to
        ' CTR_Company_Reroute so the dialog works on reroute approvers.
        Dim newapprover As New frmPQApprover(PL_NeworEdit, 0, mEntEnums.PL_ApproverType.CTR_Company_Reroute)
        newapprover.txtGroupName.Focus()
        ' ShowDialog blocks until the dialog closes, and a form shown that way is not disposed on
        ' close, so Dispose follows.
        newapprover.ShowDialog(Me)
        newapprover.Dispose()

    End Sub

    Private Sub btnEditCR_Click(sender As Object, e As EventArgs) Handles btnEditCR.Click
        ' Does nothing until PL_Setuptype holds "Approver", which btnNewCR_Click assigns.
        If PL_Setuptype = "Approver" Then
            ' The ID comes from the current CR row; a missing or null value makes CInt throw here,
            ' with no handler in this method.
            Dim newapprover As New frmPQApprover("Edit", CInt(dataTreeApproversCR.Item(dataTreeApproversCR.Row, "ID")), mEntEnums.PL_ApproverType.CTR_Company_Reroute)
            newapprover.txtGroupName.Focus()
            newapprover.ShowDialog(Me)
            newapprover.Dispose()
        End If
    End Sub

    Private Sub btnDeleteCR_Click(sender As Object, e As EventArgs) Handles btnDeleteCR.Click
        Try
            Dim intID As Integer = CInt(dataTreeApproversCR(dataTreeApproversCR.Row, "ID"))
            Dim strGroupName As String = CStr(dataTreeApproversCR(dataTreeApproversCR.Row, "strGroupName"))

            DeleteApprovalData(intID, strGroupName)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub btnInactiveCR_Click(sender As Object, e As EventArgs) Handles btnInactiveCR.Click
        ' Works like the GL toggle, but flips blnShowCRInactive.
        If blnShowCRInactive = True Then
            blnShowCRInactive = False
        Else
            blnShowCRInactive = True
        End If

        rebindandcheckUsers()
    End Sub

#End Region

    Private Sub dataTreeApproversCR_DoubleClick(sender As Object, e As EventArgs) Handles dataTreeApproversCR.DoubleClick
        ' PerformClick runs btnEditCR_Click, so a double-click obeys the same PL_Setuptype check
        ' as the button.
        Me.btnEditCR.PerformClick()
    End Sub

    Private Sub dataTreeApproversCR_SetupColumns(sender As Object, e As EventArgs) Handles dataTreeApproversCR.SetupColumns

        Dim dataTree As C1FlexDataTree = TryCast(sender, C1FlexDataTree)
        If (dataTree IsNot Nothing) Then
            If (dataTree.DataSource IsNot Nothing) Then
                ' Goes from the grid's binding to its CurrencyManager, whose List is cast to
                ' DataView to reach the DataTable holding the extended properties; a list of
                ' another type makes the cast throw.
                Dim dt As DataTable = CType(CType(Me.BindingContext(dataTree.DataSource, dataTree.DataMember), CurrencyManager).List, DataView).Table
                ' SAMPLE: Override from dataset extended properties
                Dim columnNames As String() = TryCast(dt.ExtendedProperties("ShowColumns"), String())
                ' Without a string array under "ShowColumns", the columns stay as bound.
                If (columnNames IsNot Nothing) Then
                    SetupColumns(dataTree, columnNames)
                End If
                ' END SAMPLE
                ' Apply DataMap's defined on the datatable
                For Each col As C1.Win.C1FlexGrid.Column In dataTree.Cols
                    ' A grid column with no DataColumn of the same name returns Nothing and is
                    ' skipped.
                    Dim column As DataColumn = dt.Columns(col.Name)
                    If (column IsNot Nothing) Then
                        ' Mapped columns are left-aligned because they show lookup text, and
                        ' Decimal columns right-align their fixed header cells.
                        col.DataMap = TryCast(column.ExtendedProperties("DataMap"), IDictionary)
                        If (col.DataMap IsNot Nothing) Then
                            col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter ' Default Data Map to left center text
                        End If
                        If col.DataType = GetType([Decimal]) Then
                            col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                        End If
                    End If
                Next col

                ' Width is estimated at 8 pixels per character, so a longest group name of 16
                ' characters gives a width of 128.
                Dim dblMaxLength As Integer = 0
                For Each col As C1.Win.C1FlexGrid.Column In dataTreeApproversCR.Cols
                    ' Reset for each column so one column's maximum never carries into the next.
                    dblMaxLength = 0
                    ' Starts at row 0, so every row in Rows.Count, fixed rows included, is
                    ' measured.
                    For i As Integer = 0 To dataTreeApproversCR.Rows.Count - 1
                        ' Unnamed and ID columns leave the row loop at once, since only
                        ' strGroupName is resized.
                        If col.Name = "" Or col.Name = "ID" Then
                            Exit For
                        End If
                        If col.Name = "strGroupName" Then
                            ' Null cells are skipped; if every cell is null the width stays 0.
                            If Not IsNothing(dataTreeApproversCR(i, col.Index)) Then
                                Dim dblThisFieldsSize = (dataTreeApproversCR(i, col.Index).ToString.Length) * 8
                                If dblThisFieldsSize > dblMaxLength Then
                                    dblMaxLength = dblThisFieldsSize
                                End If
                            End If
                        End If
                    Next

                    If col.Name = "strGroupName" Then
                        ' Only strGroupName gets the computed width, and other columns keep
                        ' theirs.
                        col.Width = dblMaxLength
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub dataTreeApproversGL_DoubleClick(sender As Object, e As EventArgs) Handles dataTreeApproversGL.DoubleClick
        ' PerformClick runs btnEditGL_Click, so a double-click behaves like pressing the button.
        Me.btnEditGL.PerformClick()
    End Sub

    ''' <summary>
    ''' Same steps as the CR handler, but the sizing loop reads dataTreeApproversGL by name rather
    ''' than through sender.
    ''' </summary>
    Private Sub dataTreeApproversGL_SetupColumns(sender As Object, e As EventArgs) Handles dataTreeApproversGL.SetupColumns

        Dim dataTree As C1FlexDataTree = TryCast(sender, C1FlexDataTree)
        If (dataTree IsNot Nothing) Then
            If (dataTree.DataSource IsNot Nothing) Then
                Dim dt As DataTable = CType(CType(Me.BindingContext(dataTree.DataSource, dataTree.DataMember), CurrencyManager).List, DataView).Table
                ' SAMPLE: Override from dataset extended properties
                Dim columnNames As String() = TryCast(dt.ExtendedProperties("ShowColumns"), String())
                If (columnNames IsNot Nothing) Then
                    SetupColumns(dataTree, columnNames)
                End If
                ' END SAMPLE
                ' Apply DataMap's defined on the datatable
                For Each col As C1.Win.C1FlexGrid.Column In dataTree.Cols
                    Dim column As DataColumn = dt.Columns(col.Name)
                    If (column IsNot Nothing) Then
                        col.DataMap = TryCast(column.ExtendedProperties("DataMap"), IDictionary)
                        If (col.DataMap IsNot Nothing) Then
                            col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter ' Default Data Map to left center text
                        End If
                        If col.DataType = GetType([Decimal]) Then
                            col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                        End If
                    End If
                Next col

                Dim dblMaxLength As Integer = 0
                For Each col As C1.Win.C1FlexGrid.Column In dataTreeApproversGL.Cols
                    dblMaxLength = 0
                    For i As Integer = 0 To dataTreeApproversGL.Rows.Count - 1
                        If col.Name = "" Or col.Name = "ID" Then
                            Exit For
                        End If
                        If col.Name = "strGroupName" Then
                            If Not IsNothing(dataTreeApproversGL(i, col.Index)) Then
                                ' Same 8-pixels-per-character estimate as the CR grid, taken over
                                ' every GL row.
                                Dim dblThisFieldsSize = (dataTreeApproversGL(i, col.Index).ToString.Length) * 8
                                If dblThisFieldsSize > dblMaxLength Then
                                    dblMaxLength = dblThisFieldsSize
                                End If
                            End If
                        End If
                    Next

                    If col.Name = "strGroupName" Then
                        col.Width = dblMaxLength
                    End If
                Next
            End If
        End If
    End Sub


End Class
End Namespace
