Imports System.Data.SqlClient
Imports Palladium.DataAccess.Repository
Imports Palladium.Entities

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmCustomers
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The number of the customer the New command saved last; empty when the add was cancelled
    ''' or failed (the customer picker reads it after pressing New on a hidden list).
    ''' </summary>
    Public CustomerNameAdded As String = ""

    ' Days of the card's enquiry page, in the order of its controls' suffixes.
    Private Shared ReadOnly EnquiryDays() As String = {"Mon", "Tue", "Wed", "Thu", "Fri", "Sat", "Sun"}
    Private Shared ReadOnly EnquiryDayNames() As String = {"Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday", "Sunday"}

    ''' <summary>The company options the save's e-invoicing (ESD) check reads, loaded as the card loads its own.</summary>
    Public DefaultOptions As CoOptEntity = New CoOptEntity()

    Private Sub frmCustomers_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DefaultOptions = New CommonAccessDB().GetDefaultNotesForVB
        iPageSize = 100
        RefreshForm(True)
    End Sub

    ''' <summary>
    ''' Lists the customers, a page of iPageSize at a time. IsPageSizeReset recounts them and
    ''' starts again at page 1 (after an add); False reloads the page shown (after an edit).
    ''' </summary>
    Public Sub RefreshForm(Optional ByVal IsPageSizeReset As Boolean = True)
        If iPageSize <= 0 Then iPageSize = 100
        If IsPageSizeReset Then
            If cn.State = ConnectionState.Closed Then cn.Open()
            Using cmdCount As New SqlCommand("SELECT COUNT(*) FROM tblCustomers", cn)
                RowCount = CInt(cmdCount.ExecuteScalar())
            End Using
            cn.Close()
            numPageNumber.Maximum = Math.Max(1, CInt(Math.Ceiling(RowCount / iPageSize)))
            iPageNum = 1
            If numPageNumber.Value <> 1 Then
                numPageNumber.Value = 1
                Exit Sub
            End If
        End If
        PageNavigation()
    End Sub

    ''' <summary>Fills the list with page iPageNum, in customer number order.</summary>
    Private Sub PageNavigation()
        If iPageNum < 1 Then iPageNum = 1
        Dim strSelected As String = If(lvwCustomers.SelectedItems.Count > 0, lvwCustomers.SelectedItems(0).Text, "")
        lvwCustomers.BeginUpdate()
        lvwCustomers.Items.Clear()
        If cn.State = ConnectionState.Closed Then cn.Open()
        Using cmdPage As New SqlCommand("SELECT strCustName, strCustDesc, strPhone, bitInactive FROM tblCustomers ORDER BY strCustName OFFSET @SQSkip ROWS FETCH NEXT @SQTake ROWS ONLY", cn)
            cmdPage.Parameters.AddWithValue("@SQSkip", (iPageNum - 1) * iPageSize)
            cmdPage.Parameters.AddWithValue("@SQTake", iPageSize)
            Using drPage As SqlDataReader = cmdPage.ExecuteReader()
                While drPage.Read()
                    Dim lvItem As ListViewItem = lvwCustomers.Items.Add(CStr(drPage("strCustName")))
                    lvItem.SubItems.Add(If(IsDBNull(drPage("strCustDesc")), "", CStr(drPage("strCustDesc"))))
                    lvItem.SubItems.Add(If(IsDBNull(drPage("strPhone")), "", CStr(drPage("strPhone"))))
                    If Not IsDBNull(drPage("bitInactive")) AndAlso CBool(drPage("bitInactive")) Then lvItem.ForeColor = Color.Gray
                    If lvItem.Text = strSelected Then lvItem.Selected = True
                End While
            End Using
        End Using
        cn.Close()
        lvwCustomers.EndUpdate()
        btnFirst.Enabled = iPageNum > 1
        btnBack.Enabled = iPageNum > 1
        btnNext.Enabled = iPageNum * iPageSize < RowCount
        btnLast.Enabled = btnNext.Enabled
    End Sub

    Private Sub lvwCustomers_DoubleClick(sender As Object, e As EventArgs) Handles lvwCustomers.DoubleClick
        btnEdit.PerformClick()
    End Sub

    ''' <summary>Ticks and fills the card's delivery and trading hours from the customer's saved days.</summary>
    Private Sub LoadCustomerEnquiryDayAndTimeInformation(ByVal strAcct As String, ByVal frmCust As frmCustomer)
        For Each oRow As CustomerTradingTimesEntity In New CustomerTradingTimesDB().FindCustomerTradingTimes(strAcct).GetAwaiter().GetResult()
            Dim i As Integer = Array.IndexOf(EnquiryDayNames, oRow.Day)
            If i < 0 Then Continue For
            Dim strPrefix As String = If(oRow.EnqType = "Delivery", "Del", "Trad")
            CType(frmCust.Controls.Find("chk" & strPrefix & EnquiryDays(i), True)(0), CheckBox).Checked = oRow.IsEnabled
            CType(frmCust.Controls.Find("dtp" & strPrefix & "From" & EnquiryDays(i), True)(0), DateTimePicker).Value = Today.Add(oRow.FromTime)
            CType(frmCust.Controls.Find("dtp" & strPrefix & "To" & EnquiryDays(i), True)(0), DateTimePicker).Value = Today.Add(oRow.ToTime)
        Next
    End Sub

    ''' <summary>Replaces the customer's delivery and trading hours with the days on the card.</summary>
    Private Sub SaveCustomerEnquiryDayAndTimeInformation(ByVal frmCust As frmCustomer)
        Dim strCust As String = If(frmCust.txtCustNumber.Text <> "", frmCust.txtCustNumber.Text, frmCust.mtbCustNumber.Text)
        Dim rows As New List(Of CustomerTradingTimesEntity)
        For Each strPrefix As String In {"Del", "Trad"}
            For i As Integer = 0 To EnquiryDays.Length - 1
                Dim chkDay = CType(frmCust.Controls.Find("chk" & strPrefix & EnquiryDays(i), True)(0), CheckBox)
                Dim dtpFrom = CType(frmCust.Controls.Find("dtp" & strPrefix & "From" & EnquiryDays(i), True)(0), DateTimePicker)
                Dim dtpTo = CType(frmCust.Controls.Find("dtp" & strPrefix & "To" & EnquiryDays(i), True)(0), DateTimePicker)
                rows.Add(New CustomerTradingTimesEntity With {.CustName = strCust, .Day = EnquiryDayNames(i), .EnqType = If(strPrefix = "Del", "Delivery", "Trading"),
                         .IsEnabled = chkDay.Checked, .FromTime = dtpFrom.Value.TimeOfDay, .ToTime = dtpTo.Value.TimeOfDay})
            Next
        Next
        Dim db As New CustomerTradingTimesDB()
        db.DeleteCustomerTradingTimes(strCust).GetAwaiter().GetResult()
        db.AddCustomerTradingTimes(rows).GetAwaiter().GetResult()
    End Sub

    Public Shared Function ConvertToDataTable(Of T)(list As IList(Of T)) As DataTable
        Dim table As New DataTable()
        Dim fields = GetType(T).GetProperties()
        For Each field In fields
            table.Columns.Add(field.Name, If(Nullable.GetUnderlyingType(field.PropertyType), field.PropertyType))
        Next
        For Each item As T In list
            Dim row As DataRow = table.NewRow()
            For Each field In fields
                row(field.Name) = If(field.GetValue(item, Nothing), DBNull.Value)
            Next
            table.Rows.Add(row)
        Next
        Return table
    End Function

End Class
End Namespace
