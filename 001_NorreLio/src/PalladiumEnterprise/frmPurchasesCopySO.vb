' Lists candidate lines in a grid for the caller to tick and copy. The constructor fixes the mode,
' the date range, the vendor filter and the flags, and sets the title. Load seeds the date pickers
' and runs DoSearch, which rebuilds flxCopySO from the invoice query or from the filtered
' sales-order query; in invoice mode it then has LoadInvoiceSerials attach each line's serials
' while the shared connection cn is still open. Refresh reruns the search after checking the
' dates, and Select All toggles the tick column. OK and Cancel only set DialogResult, and the
' caller then reads the ticked rows.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Picks lines to copy for its callers: the lines of the sales orders in a date range
''' (CopySO; the purchase form copies them onto an order for the vendor, whose items the list
''' keeps to those the vendor supplies, tblInvVend; the manufacturing job copies them as
''' by-products) or of one invoice (CopyINV, strDocNumber; the sales form copies them negated with
''' their serial numbers). The callers read the ticked rows of flxCopySO by position: 0 document,
''' 2 customer, 4 tick, 5 item, 6 description, 9 quantity, 11 line discount %, 12 tax code,
''' 15 line number, 17 serial count (the serials in the row's UserData), 18 ship-to, 19 unit price
''' excluding tax, 21 location, 22 extended description.
''' </summary>
Public Class frmPurchasesCopySO

    ''' <summary>
    ''' The mode picks the query DoSearch runs, whether the date panel shows and whether serials are
    ''' loaded.
    ''' </summary>
    Public Enum TranType
        CopySO
        CopyINV
    End Enum

    ''' <summary>
    ''' Not set by the constructor, so in CopyINV mode the caller must assign it before the form
    ''' loads, because Load runs the search at once.
    ''' </summary>
    Friend strDocNumber As String = ""
    Private ReadOnly intTranType As TranType
    ''' <summary>
    ''' Date.MinValue marks an unset date; Load replaces it with the first of the current month
    ''' (start) or today (end).
    ''' </summary>
    Private ReadOnly dtePickerStartDate As Date
    Private ReadOnly dtePickerEndDate As Date
    ''' <summary>
    ''' When this is empty or Nothing, Len returns 0 and DoSearch adds no tblInvVend filter.
    ''' </summary>
    Private ReadOnly strVendNumber As String
    ''' <summary>Cleared (completed) sales orders are listed too; every caller passes False.</summary>
    Private ReadOnly blnIncludeCleared As Boolean
    ''' <summary>The manufacturing job copies the lines as by-products to make.</summary>
    Private ReadOnly blnManufacture As Boolean

    ''' <summary>
    ''' For a plain sales-order copy the title is left as the designer set it.
    ''' </summary>
    Friend Sub New(ByVal Type As TranType, ByVal dteStartDate As Date, ByVal dteEndDate As Date, ByVal VendNumber As String,
                   ByVal IncludeCleared As Boolean, ByVal Manufacture As Boolean)
        InitializeComponent()
        intTranType = Type
        dtePickerStartDate = dteStartDate
        dtePickerEndDate = dteEndDate
        strVendNumber = VendNumber
        blnIncludeCleared = IncludeCleared
        blnManufacture = Manufacture
        If Type = TranType.CopyINV Then
            Me.Text = "Select Invoice Lines to Copy"
        ElseIf Manufacture Then
            Me.Text = "Select Sales Order Lines to Manufacture"
        End If
    End Sub

    Private Sub frmPurchasesCopySO_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' An unset date (the callers' first use) starts at today's month.
        dtpStart.Value = If(dtePickerStartDate = Date.MinValue, New Date(Today.Year, Today.Month, 1), dtePickerStartDate)
        dtpEnd.Value = If(dtePickerEndDate = Date.MinValue, Today, dtePickerEndDate)
        ' Invoice mode reads one document by number, so the date range plays no part there and its
        ' panel is hidden.
        pnlDates.Visible = intTranType = TranType.CopySO
        ' The first search runs with the dates just chosen, before the user can change anything.
        DoSearch()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdSelectAllItems_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSelectAllItems.Click
        ' The caption holds the state: "Select All" ticks every data row (row 0 is the header) and
        ' switches to "Remove All", and the next click clears the ticks.
        Dim blnSelect As Boolean = cmdSelectAllItems.Text = "Select All"
        For i As Integer = 1 To flxCopySO.Rows.Count - 1
            flxCopySO(i, 4) = blnSelect
        Next
        cmdSelectAllItems.Text = If(blnSelect, "Remove All", "Select All")
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdRefresh.Click
        ' Only a manual refresh is checked; the dates from the caller go to the first search as
        ' they are.
        If dtpStart.Value > dtpEnd.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        DoSearch()
    End Sub

    Private Sub DoSearch()
        Try
            ' cn is a shared connection; it is opened here only if needed, but Finally closes it
            ' whoever opened it.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Keeping only the header row drops the previous results, so each search replaces the
            ' list rather than adding to it.
            flxCopySO.Rows.Count = 1
            Dim cmd As New SqlCommand With {.Connection = cn}
            If intTranType = TranType.CopyINV Then
                ' The discount % is derived from the amounts: a total of 90 after a discount of 10
                ' gives 10 * 100 / 100 = 10. A zero base yields 0 instead of a division by zero.
                ' Column order matches the reader indexes below.
                cmd.CommandText = "SELECT HDR.strInvDocID, HDR.dteJournalDate, HDR.strCustName, ISNULL(CUS.strCustDesc, ''), DTL.strPartNumber, DTL.strPartDesc, DTL.strUnit, DTL.intType, DTL.decQty, " &
                                  "CASE WHEN DTL.decLineTotExc + DTL.decLineDiscAmt = 0 THEN 0 ELSE DTL.decLineDiscAmt * 100 / (DTL.decLineTotExc + DTL.decLineDiscAmt) END, DTL.strTaxCode, DTL.decLineTotExc, DTL.decLineTaxAmt, DTL.intLineNo, " &
                                  "ISNULL(HDR.strShipTo, ''), DTL.decPriceEaExc, DTL.strLocation, ISNULL(DTL.strPartExtendedDesc, '') " &
                                  "FROM tblInvoiceDoc HDR INNER JOIN tblInvoiceDocDT DTL ON HDR.strInvDocID = DTL.strInvDocID LEFT JOIN tblCustomers CUS ON HDR.strCustName = CUS.strCustName " &
                                  "WHERE HDR.strInvDocID = @SQDocNumber ORDER BY DTL.intLineNo"
                cmd.Parameters.AddWithValue("@SQDocNumber", strDocNumber)
            Else
                ' 'SO%' keeps headers whose numbers start with SO. The date test is half-open; see
                ' the end-date parameter.
                cmd.CommandText = "SELECT HDR.strOrdDocID, HDR.dteJournalDate, HDR.strCustName, ISNULL(CUS.strCustDesc, ''), DTL.strPartNumber, DTL.strPartDesc, DTL.strUnit, DTL.intType, DTL.decQty, " &
                                  "ISNULL(DTL.decLineDiscPerc, 0), DTL.strTaxCode, DTL.decLineTotExc, DTL.decLineTaxAmt, DTL.intLineNo, " &
                                  "ISNULL(HDR.strShipTo, ''), DTL.decPriceEaExc, DTL.strLocation, ISNULL(DTL.strPartExtendedDesc, '') " &
                                  "FROM tblOrderDoc HDR INNER JOIN tblOrderDocDT DTL ON HDR.strOrdDocID = DTL.strOrdDocID LEFT JOIN tblCustomers CUS ON HDR.strCustName = CUS.strCustName " &
                                  "WHERE HDR.strOrdDocID LIKE 'SO%' AND HDR.dteJournalDate >= @SQStart AND HDR.dteJournalDate < @SQEnd"
                ' A null bitCleared counts as not cleared.
                If Not blnIncludeCleared Then cmd.CommandText &= " AND ISNULL(HDR.bitCleared, 0) = 0"
                If Len(strVendNumber) > 0 Then
                    ' EXISTS keeps a line when the vendor has any tblInvVend row for its item,
                    ' without repeating the line when several match.
                    cmd.CommandText &= " AND EXISTS (SELECT 1 FROM tblInvVend WHERE tblInvVend.strPartNumber = DTL.strPartNumber AND tblInvVend.strVendName = @SQVendNumber)"
                    cmd.Parameters.AddWithValue("@SQVendNumber", strVendNumber)
                End If
                If Len(txtSearch.Text) > 0 Then
                    ' One parameter serves all three tests. The text is wrapped in % so it matches
                    ' anywhere. A null customer description fails its test, but the line can still
                    ' match on document or customer name.
                    cmd.CommandText &= " AND (HDR.strOrdDocID LIKE @SQSearch OR HDR.strCustName LIKE @SQSearch OR CUS.strCustDesc LIKE @SQSearch)"
                    cmd.Parameters.AddWithValue("@SQSearch", "%" & txtSearch.Text & "%")
                End If
                cmd.CommandText &= " ORDER BY HDR.dteJournalDate DESC, HDR.strOrdDocID DESC, DTL.intLineNo"
                cmd.Parameters.AddWithValue("@SQStart", dtpStart.Value.Date)
                ' The end bound is the day after the picked date, used with <, so the whole end
                ' day counts: an end of 31 March gives < 1 April.
                cmd.Parameters.AddWithValue("@SQEnd", dtpEnd.Value.Date.AddDays(1))
            End If

            Using dr As SqlDataReader = cmd.ExecuteReader()
                While dr.Read()
                    Dim r As C1.Win.C1FlexGrid.Row = flxCopySO.Rows.Add()
                    ' Grid columns follow the reader order with gaps at 10, 16 and 20. Column 4 is
                    ' the tick and starts unticked.
                    r(0) = CStr(dr(0)) : r(1) = CDate(dr(1)) : r(2) = CStr(dr(2)) : r(3) = CStr(dr(3))
                    r(4) = False
                    ' Unit, type and tax code may be null and become "", 0 and "". The other casts
                    ' take the value as read.
                    r(5) = CStr(dr(4)) : r(6) = CStr(dr(5)) : r(7) = If(IsDBNull(dr(6)), "", CStr(dr(6))) : r(8) = If(IsDBNull(dr(7)), 0, CInt(dr(7)))
                    r(9) = CDec(dr(8)) : r(11) = CDec(dr(9)) : r(12) = If(IsDBNull(dr(10)), "", CStr(dr(10)))
                    r(13) = CDec(dr(11)) : r(14) = CDec(dr(12)) : r(15) = CInt(dr(13))
                    ' The serial count starts at 0 and is overwritten by LoadInvoiceSerials in
                    ' invoice mode.
                    r(17) = 0
                    r(18) = CStr(dr(14)) : r(19) = CDec(dr(15)) : r(21) = CStr(dr(16)) : r(22) = CStr(dr(17))
                End While
            End Using

            ' This runs inside the Try, before Finally closes cn, because it queries on the same
            ' connection; the line reader is already disposed at this point.
            If intTranType = TranType.CopyINV Then LoadInvoiceSerials()
        Catch ex As Exception
            ' On an error the grid keeps the rows already added.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>The serial and lot numbers an invoice line issued (tblInvoiceDocDTSerial), on its row.</summary>
    Private Sub LoadInvoiceSerials()
        For i As Integer = 1 To flxCopySO.Rows.Count - 1
            ' One query runs per grid row, keyed by the row's document (column 0) and line number
            ' (column 15).
            Dim cmd As New SqlCommand("SELECT strSerialNumber, ISNULL(decQty, 1), dteExpiryDate, ISNULL(intSerialLotType, 0), ISNULL(lngBinId, 0) FROM tblInvoiceDocDTSerial WHERE strInvDocID = @SQDocNumber AND intLineNo = @SQLineNo", cn)
            cmd.Parameters.AddWithValue("@SQDocNumber", CStr(flxCopySO(i, 0)))
            cmd.Parameters.AddWithValue("@SQLineNo", CInt(flxCopySO(i, 15)))
            Dim oSerialNumbers As New clSerialNumbers
            Using dr As SqlDataReader = cmd.ExecuteReader()
                While dr.Read()
                    Dim oSerial As New clSerialNumber
                    oSerial.LineNumber = CInt(flxCopySO(i, 15))
                    oSerial.SerialNumber = CStr(dr(0))
                    ' The location comes from the grid row, not from the serial table.
                    oSerial.Location = CStr(flxCopySO(i, 21))
                    oSerial.Quantity = CDec(dr(1))
                    ' ExpiryDate is set only when the column is not null, and ExpiryDateExists
                    ' records which case applied.
                    oSerial.ExpiryDateExists = Not IsDBNull(dr(2))
                    If Not IsDBNull(dr(2)) Then oSerial.ExpiryDate = CDate(dr(2))
                    oSerial.SerialLotType = CInt(dr(3))
                    oSerial.BinID = CLng(dr(4))
                    oSerialNumbers.Add(oSerial)
                End While
            End Using
            ' The count always goes to column 17, but the collection is attached to UserData only
            ' when the line issued at least one serial.
            flxCopySO(i, 17) = oSerialNumbers.Count
            If oSerialNumbers.Count > 0 Then flxCopySO.Rows(i).UserData = oSerialNumbers
        Next
    End Sub
End Class
End Namespace
