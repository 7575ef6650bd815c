Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmProject

    ''' <summary>
    ''' The other-field entries (group, grid row, field, field type, value) that the callers fill
    ''' and save start as an empty table.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        dtFO = New DataTable
        dtFO.Columns.Add("OtherType", GetType(String))
        dtFO.Columns.Add("Row", GetType(Integer))
        dtFO.Columns.Add("FieldName", GetType(String))
        dtFO.Columns.Add("FieldType", GetType(String))
        dtFO.Columns.Add("Value", GetType(String))
    End Sub

    ''' <summary>
    ''' Once the caller has filled the dialog, the stage grids get their blank entry row and their
    ''' edit handlers (wired here so the caller's filling does not run them).
    ''' </summary>
    Private Sub frmProject_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ValidateGridAddNewIfNeededParentStages()
        ValidateGridAddNewIfNeededStages()
        RemoveHandler flxParentStages.AfterEdit, AddressOf flxParentStages_AfterEdit
        RemoveHandler flxParentStages.AfterDeleteRow, AddressOf flxParentStages_AfterDeleteRow
        RemoveHandler flxStages.AfterEdit, AddressOf flxStages_AfterEdit
        RemoveHandler flxStages.AfterDeleteRow, AddressOf flxStages_AfterDeleteRow
        AddHandler flxParentStages.AfterEdit, AddressOf flxParentStages_AfterEdit
        AddHandler flxParentStages.AfterDeleteRow, AddressOf flxParentStages_AfterDeleteRow
        AddHandler flxStages.AfterEdit, AddressOf flxStages_AfterEdit
        AddHandler flxStages.AfterDeleteRow, AddressOf flxStages_AfterDeleteRow
    End Sub

    ''' <summary>
    ''' OK closes the dialog for frmProjects to save. The project number is the key every saved
    ''' part of the project hangs on, and every project is listed with its customer, so both are
    ''' required.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOk.Click
        flxBudget.FinishEditing()
        flxStages.FinishEditing()
        If Len(Trim(txtNumber.Text)) = 0 Then
            MessageBox.Show("Please enter a project number.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtNumber.Focus()
            Exit Sub
        End If
        If Len(Trim(txtCustNumber.Text)) = 0 Then
            MessageBox.Show("Please select the project's customer.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub flxBudget_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxBudget.AfterEdit
        Call FlxAfterEditBudget(e.Col, e.Row)
    End Sub

    ''' <summary>
    ''' A budget line's stage must be one of the project's stages (the column's list); its part
    ''' number brings the part's description; the amounts are never blank. The totals follow.
    ''' </summary>
    Friend Function FlxAfterEditBudget(ByVal Col As Integer, ByVal Row As Integer) As Boolean
        Try
            Select Case Col
                Case BCol.Stage
                    Dim strStage As String = CStr(flxBudget.Item(Row, BCol.Stage))
                    If strStage <> "" AndAlso Array.IndexOf(Split(CStr(flxBudget.Cols(BCol.Stage).ComboList), "|"), strStage) < 0 Then
                        flxBudget.Item(Row, BCol.Stage) = ""
                    End If
                Case BCol.Number
                    flxBudget.Item(Row, BCol.Description) = ""
                    If CStr(flxBudget.Item(Row, BCol.Number)) <> "" Then
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        Dim cmd As New SqlClient.SqlCommand("SELECT strDesc FROM tblInv WHERE strPartNumber = @SQstrPartNumber", cn)
                        cmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxBudget.Item(Row, BCol.Number)))
                        Dim Desc As Object = cmd.ExecuteScalar()
                        If Desc Is Nothing OrElse IsDBNull(Desc) Then
                            flxBudget.Item(Row, BCol.Number) = ""
                        Else
                            flxBudget.Item(Row, BCol.Description) = CStr(Desc)
                        End If
                    End If
            End Select
            For c As Integer = BCol.Qty To BCol.Revenue
                If flxBudget.Item(Row, c) Is Nothing OrElse Not IsNumeric(flxBudget.Item(Row, c)) Then
                    flxBudget.Item(Row, c) = 0D
                End If
            Next
            CalcTotals()
            Return True
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Return False
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Function

    ''' <summary>The budget's total cost and revenue: the sums of the lines' cost and revenue.</summary>
    Friend Sub CalcTotals()
        Dim decCost As Decimal = 0
        Dim decRevenue As Decimal = 0
        For R As Integer = 1 To flxBudget.Rows.Count - 1
            If IsNumeric(flxBudget.Item(R, BCol.Cost)) Then decCost += CDec(flxBudget.Item(R, BCol.Cost))
            If IsNumeric(flxBudget.Item(R, BCol.Revenue)) Then decRevenue += CDec(flxBudget.Item(R, BCol.Revenue))
        Next
        nudTotalBudgetCost.Value = decCost
        nudTotalBudgetRevenue.Value = decRevenue
    End Sub

End Class
End Namespace
