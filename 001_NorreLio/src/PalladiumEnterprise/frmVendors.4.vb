Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise

''' <summary>
''' The vendor list itself (RefreshForm), the toolbar and list handlers
''' that start cmdNew_Click/cmdEdit_Click, the description of the last vendor added (read by the
''' vendor picker) and the per-account vendor counts the saves use for the account link flags.
''' </summary>
Partial Public Class frmVendors

    ''' <summary>Description of the last vendor saved by cmdNew_Click; empty if none.</summary>
    Public VendorNameAdded As String = ""

    Private Sub frmVendors_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = PL_NameVendors
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Lists the vendors (number, description), active ones only unless Show Inactive is checked,
    ''' filtered by the search text, keeping the selected row's index. Every call reads
    ''' tblVendors again, so a redownload request needs nothing more.
    ''' </summary>
    Public Sub RefreshForm(Optional ByVal blnRedownload As Boolean = False)
        Dim SelectedItem As Integer = -1
        If lvwVendors.SelectedItems.Count > 0 Then SelectedItem = lvwVendors.SelectedItems(0).Index
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            lvwVendors.BeginUpdate()
            lvwVendors.Items.Clear()
            Dim cmd As New SqlCommand("SELECT strVendName, ISNULL(strVendDesc,''), ISNULL(bitInactive,0) FROM tblVendors WHERE (ISNULL(bitInactive,0) = 0 OR @SQAll = 1) AND (strVendName LIKE @SQSearch OR strVendDesc LIKE @SQSearch) ORDER BY strVendName", cn)
            cmd.Parameters.AddWithValue("@SQAll", If(btnInactive.Checked, 1, 0))
            cmd.Parameters.AddWithValue("@SQSearch", "%" & txtSearch.Text & "%")
            Using dr = cmd.ExecuteReader
                Do While dr.Read
                    Dim ListItem As ListViewItem = lvwVendors.Items.Add(CStr(dr.Item(0)))
                    ListItem.SubItems.Add(CStr(dr.Item(1)))
                    If CBool(dr.Item(2)) Then ListItem.ForeColor = Color.Gray
                Loop
                dr.Close()
            End Using
            If SelectedItem > -1 AndAlso lvwVendors.Items.Count > 0 Then
                If SelectedItem > lvwVendors.Items.Count - 1 Then SelectedItem = lvwVendors.Items.Count - 1
                lvwVendors.Items(SelectedItem).Selected = True
                lvwVendors.EnsureVisible(SelectedItem)
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwVendors.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        cmdNew_Click(sender, e)
    End Sub

    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        cmdEdit_Click(sender, e)
    End Sub

    Private Sub lvwVendors_ItemActivate(sender As Object, e As EventArgs) Handles lvwVendors.ItemActivate
        cmdEdit_Click(sender, e)
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click, btnInactive.Click
        RefreshForm()
    End Sub

    ''' <summary>
    ''' The result is (AP count, prepayment count): vendors whose AP, resp. prepayment account is
    ''' the given one, read on the caller's transaction. Only accounts whose link flag is 0 count.
    ''' </summary>
    Public Function GetCountOfVendorsByAccount(strAPAccNumber As String, strPrePayAccNumber As String, trans As SqlTransaction) As Tuple(Of Integer, Integer)
        Dim cmdAP As New SqlCommand("SELECT COUNT(strVendName) FROM tblVendors INNER JOIN tblAccounts ON tblVendors.intGLNumberAP = tblAccounts.intGLNumber WHERE tblAccounts.bitLinkAP = 0 AND tblVendors.intGLNumberAP = @SqlAccountNumber", cn, trans)
        cmdAP.Parameters.AddWithValue("@SqlAccountNumber", strAPAccNumber)
        Dim cmdPrePay As New SqlCommand("SELECT COUNT(strVendName) FROM tblVendors INNER JOIN tblAccounts ON tblVendors.intGLNumberPrePay = tblAccounts.intGLNumber WHERE tblAccounts.bitLinkPrePay = 0 AND tblVendors.intGLNumberPrePay = @SqlAccountNumber", cn, trans)
        cmdPrePay.Parameters.AddWithValue("@SqlAccountNumber", strPrePayAccNumber)
        Return New Tuple(Of Integer, Integer)(CType(cmdAP.ExecuteScalar(), Integer), CType(cmdPrePay.ExecuteScalar(), Integer))
    End Function

    ''' <summary>One column per public property of T, one row per item (the file list's bulk copy).</summary>
    Public Shared Function ConvertToDataTable(Of T)(list As IList(Of T)) As DataTable
        Dim table As New DataTable()
        Dim fields = GetType(T).GetProperties()
        For Each field In fields
            table.Columns.Add(field.Name, field.PropertyType)
        Next
        For Each item As T In list
            Dim row As DataRow = table.NewRow()
            For Each field In fields
                row(field.Name) = field.GetValue(item, Nothing)
            Next
            table.Rows.Add(row)
        Next
        Return table
    End Function

End Class

End Namespace
