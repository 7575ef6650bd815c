' Manages stock-bin assignment for the sales grid's lines, and also drives delivery-day
' highlighting and the CRM activity button. When a tracked line is edited, a bin picker dialog
' collects quantities per bin; these are written to hidden grid columns and to shared bin lists
' keyed by grid row number. Because those lists are keyed by row, deleting or inserting a grid row
' must go through the row-correction routine so records stay on the right line. When a line's
' assignments are dropped, the quantities are credited back to the available pool. The
' requested-date picker bolds the customer's delivery weekdays, and the CRM button shows and
' refreshes an activity count for the current customer and document.
Imports System.Runtime.ExceptionServices
Imports Palladium.ViewModels
Imports OpenPop
Imports System.Linq
Imports C1.Win.C1FlexGrid
Imports Palladium.BusinessService
Imports System.Globalization
Imports Palladium.Common.Enums
Imports Palladium.DAL
Imports Palladium.Views.CRM

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chooses the bin picker mode (issue for invoices, add for credit notes) and the CRM sales
    ''' type passed to the dashboard.
    ''' </summary>
    Friend TransactionType As SalesType
    ''' <summary>
    ''' Also suppresses delivery-day highlighting in HighlightDays while it is True.
    ''' </summary>
    Public blnLoadingInv As Boolean  'flag to know that invoice is loading or not.. so that edit event of assign loc button dont check for other checks that are used after loading of invoice
    ''' <summary>
    ''' Available quantity per warehouse bin, adjusted as rows take or return stock.
    ''' </summary>
    ''' <summary>
    ''' Bin assignments keyed by grid row through intRowId.
    ''' </summary>
    Dim listAllowDeliveryDays As List(Of String)
    ''' <summary>
    ''' HighlightDays bolds delivery days only while this is True.
    ''' </summary>
    Dim blnDeliveryAdvice As Boolean
    ''' <summary>
    ''' Activity count from the last CRM lookup, shown on the button and handed to the dashboard.
    ''' </summary>
    Dim _cRMCount As Integer
    ''' <summary>
    ''' BOM lines tied to grid rows through intMainLineNo; renumbered or purged together with the
    ''' grid rows.
    ''' </summary>
    Dim lstBOM As New List(Of InvBOM)

    Friend WithEvents txtDocNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtCustNumber As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Columns used here: 0 non-empty for an existing line, 1 warehouse, 3 item, 4 quantity, 5
    ''' visible bin text, 15 tracking, 42 status text, 43 a flag, 82 line number, 83 and 85 quantity
    ''' and item at the last bin assignment, 84 bin ids, 86 bin codes.
    ''' </summary>
    Friend WithEvents flxSales As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents dtpReqDate As Global.Palladium.Controls.ExtendedDateTimePicker
    Friend WithEvents btnCRM As ToolStripButton

    ''' <summary>
    ''' Does nothing for an existing line while a requisition is being converted, or when the line
    ''' has no warehouse; otherwise it opens the picker with this row's current assignments and the
    ''' available bins of its warehouse.
    ''' </summary>
    Private Sub openInvLocationBinPicker(ByVal row As Integer)
        Try
            If Len(CStr(flxSales(row, 0))) > 0 And blnConvertingReq Then Exit Sub
            If Len(CStr(flxSales(row, 1))) = 0 Then Exit Sub
            ' Only lines whose tracking column equals Trackings.YES get bins; other lines are left
            ' unchanged.
            If CInt(flxSales(row, 15)) = Trackings.YES Then
                Dim strItem As String = CStr(flxSales(row, 3))
                Dim strLoc As String = CStr(flxSales(row, 1))
                Dim dblRequiredQty As Decimal = CDec(flxSales(row, 4))
                ' Bin codes as they were before the dialog, compared afterwards to detect a
                ' changed assignment.
                Dim strAssignQty As String = CStr(flxSales(row, 86))
                Dim strInvQty As String = CStr(flxSales(row, 84))
                Dim strBinAssign As String = String.Empty
                Dim strBinAssignId As String = String.Empty
                Dim blnExistingRowInvoice As Boolean = False
                If Len(CStr(flxSales(row, 0))) > 0 Then blnExistingRowInvoice = True
                Dim objWinInvLocBinPicker As winInvLocBinPicker

                ' Invoices issue stock (MultipleIssueQty) and credit notes add it back
                ' (MultipleAddQty); the conversion flags are passed only for invoices.
                If TransactionType = SalesType.Invoice Then
                    objWinInvLocBinPicker = New winInvLocBinPicker(InvLocationBinPickerModuleType.MultipleIssueQty, strLoc, strItem, dblRequiredQty, listInvBinExtRowId.Where(Function(x) x.intRowId = row).ToList(), listInvBinExt.Where(Function(x) CheckIfLocationBinMatched(x, strLoc)).ToList(), False, "", "", False, False, blnConvertingReq Or blnConvertingDA, False, clCommonFunctions.CheckItemIsBOM(strLoc), blnExistingRowInvoice, CheckOldInvoiceQty(txtDocNumber.Text, row))
                ElseIf TransactionType = SalesType.CreditNote Then
                    objWinInvLocBinPicker = New winInvLocBinPicker(InvLocationBinPickerModuleType.MultipleAddQty, strLoc, strItem, dblRequiredQty, listInvBinExtRowId.Where(Function(x) x.intRowId = row).ToList(), listInvBinExt.Where(Function(x) CheckIfLocationBinMatched(x, strLoc)).ToList(), False, "", "", False, False, False, False, clCommonFunctions.CheckItemIsBOM(strLoc), blnExistingRowInvoice, CheckOldInvoiceQty(txtDocNumber.Text, row))
                End If


                If objWinInvLocBinPicker.ShowDialog() = True Then
                    ' If the line's item differs from the item of its last assignment, all of the
                    ' row's old bin records are discarded rather than merged with the new picks.
                    If strItem <> CStr(flxSales(row, 85)) Then
                        listInvBinExtRowId.RemoveAll(Function(x) x.intRowId = row)
                    End If

                    ' Every picker row is recorded; credit-note quantities are negated first, so
                    ' returning 2 is recorded as -2.
                    For i = 0 To objWinInvLocBinPicker.dtLocationBin.Rows.Count - 1
                        If TransactionType = SalesType.Invoice Then
                            UpdateBinQtyAssignList(row, strLoc, CStr(objWinInvLocBinPicker.dtLocationBin.Rows(i)("strBinCode")), CDec(objWinInvLocBinPicker.dtLocationBin.Rows(i)("decIssueQty")), CLng(objWinInvLocBinPicker.dtLocationBin.Rows(i)("lngBinId")), False)
                            ' Only bins given a positive quantity are listed on the line.
                            If CDec(objWinInvLocBinPicker.dtLocationBin.Rows(i)("decIssueQty")) > 0 Then
                                strBinAssign &= "," & CStr(objWinInvLocBinPicker.dtLocationBin.Rows(i)("strBinCode"))
                                strBinAssignId &= "," & CStr(objWinInvLocBinPicker.dtLocationBin.Rows(i)("lngBinId"))
                            Else
                                Dim index As Integer = listInvBinExtRowId.FindIndex(Function(x) x.intRowId = CInt(objWinInvLocBinPicker.dtLocationBin.Rows(i)("lngBinId")) <> x.lngBinNo And x.strWarehouseCode = strLoc)
                                If index > -1 Then
                                    listInvBinExtRowId.Remove(listInvBinExtRowId.Item(index))
                                End If
                            End If
                        ElseIf TransactionType = SalesType.CreditNote Then
                            UpdateBinQtyAssignList(row, strLoc, CStr(objWinInvLocBinPicker.dtLocationBin.Rows(i)("strBinCode")), CDec(objWinInvLocBinPicker.dtLocationBin.Rows(i)("decIssueQty")) * -1, CLng(objWinInvLocBinPicker.dtLocationBin.Rows(i)("lngBinId")), False)
                            ' Credit notes list any bin whose picked quantity is non-zero.
                            If CDec(objWinInvLocBinPicker.dtLocationBin.Rows(i)("decIssueQty")) <> 0 Then
                                strBinAssign &= "," & CStr(objWinInvLocBinPicker.dtLocationBin.Rows(i)("strBinCode"))
                                strBinAssignId &= "," & CStr(objWinInvLocBinPicker.dtLocationBin.Rows(i)("lngBinId"))
                            Else
                                Dim index As Integer = listInvBinExtRowId.FindIndex(Function(x) x.intRowId = CInt(objWinInvLocBinPicker.dtLocationBin.Rows(i)("lngBinId")) <> x.lngBinNo And x.strWarehouseCode = strLoc)
                                If index > -1 Then
                                    listInvBinExtRowId.Remove(listInvBinExtRowId.Item(index))
                                End If
                            End If
                        End If
                    Next

                    objWinInvLocBinPicker = Nothing
                    ' Each code was prefixed with a comma, so trimming turns ",A1,B2" into
                    ' "A1,B2"; with no bins picked, both strings end up empty.
                    strBinAssign = strBinAssign.Trim(","c)
                    strBinAssignId = strBinAssignId.Trim(","c)
                    flxSales(row, 86) = strBinAssign
                    ' A remaining comma means more than one bin, which is shown as "<Multiple>"; a
                    ' single code is shown as is.
                    If strBinAssign.Contains(",") Then
                        flxSales(row, 5) = "<Multiple>"
                    Else
                        flxSales(row, 5) = strBinAssign
                    End If
                    flxSales(row, 84) = strBinAssignId
                    ' The quantity and item at this assignment are stored so a later edit can tell
                    ' whether either has changed since.
                    flxSales(row, 83) = dblRequiredQty
                    flxSales(row, 85) = strItem

                    ' Records with zero quantity are dropped, so the list keeps only real
                    ' assignments.
                    listInvBinExtRowId.RemoveAll(Function(x) x.decIssueQty = 0)

                    ' Column 83 was just set from the quantity read at the start, so this compares
                    ' it with the quantity column's current value; otherwise a changed bin list
                    ' reruns the after-edit handling for column 86.
                    If CBool(flxSales(row, 43)) = True And CDec(flxSales(row, 4)) <> CDec(flxSales(row, 83)) Then 'force unassigned  issue if bin assign Qty too low
                        flxSales(row, 42) = "Unassigned"
                    ElseIf CBool(flxSales(row, 43)) = True And Not strAssignQty = strBinAssign Then  'reset so we get unassigned prompt again 
                        FlxAfterEdit(86, row, False, False, False, False, False, False, False, False, 1D, False, False, False)
                    End If

                End If
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Credits the available pool with every assignment in this row's warehouse whose bin entry
    ''' number equals column 85 (which the picker fills with the line's item), leaving the
    ''' assignment records in place; e.g. a bin with 5 available and a record issuing 3 ends at 8.
    ''' </summary>
    Private Sub AdjustPreviousLocationQty(ByVal row As Integer)

        Dim strPreviousBinLocation As String = CStr(flxSales(row, 85))
        Dim strWarehouse As String = CStr(flxSales(row, 1))

        Dim lstBinExt As List(Of InvBinExt) = listInvBinExtRowId.Where(Function(x) x.strBinEntryNumber = strPreviousBinLocation And x.strWarehouseCode = strWarehouse).ToList()
        If Not lstBinExt Is Nothing Then
            For Each binExt As InvBinExt In lstBinExt
                Dim index As Integer = listInvBinExt.FindIndex(Function(x) x.strBinEntryNumber = binExt.strBinEntryNumber And x.strWarehouseCode = binExt.strWarehouseCode)
                If index > -1 Then
                    listInvBinExt(index).decAvail += binExt.decIssueQty
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns a deleted line's issued quantities to the available pool and then drops its records;
    ''' the credit has to come first because the records carry the quantities (5 available plus 3
    ''' issued gives 8).
    ''' </summary>
    Private Sub AdjustQtyOnRowDelete(ByVal row As Integer)

        Dim lstBinExt As List(Of InvBinExt) = listInvBinExtRowId.Where(Function(x) x.intRowId = row).ToList()
        If Not lstBinExt Is Nothing Then
            For Each binExt As InvBinExt In lstBinExt
                Dim index As Integer = listInvBinExt.FindIndex(Function(x) x.strBinEntryNumber = binExt.strBinEntryNumber And x.strWarehouseCode = binExt.strWarehouseCode)
                If index > -1 Then
                    listInvBinExt(index).decAvail += binExt.decIssueQty
                End If
            Next
        End If
        listInvBinExtRowId.RemoveAll(Function(x) x.intRowId = row)
    End Sub

    ''' <summary>
    ''' Keeps the row-keyed bin and BOM lists aligned with grid positions after a line is deleted or
    ''' inserted.
    ''' </summary>
    Private Sub CorrectRowNumberForAddDeleteRow(ByVal row As Integer, ByVal isRowAdding As Boolean)
        Try
            ' Deletion first purges every record belonging to the removed row.
            If Not isRowAdding Then
                listInvBinExt.RemoveAll(Function(x) x.intRowId = row)
                listInvBinExtRowId.RemoveAll(Function(x) x.intRowId = row)
                listInvBinExtRowIdBOM.RemoveAll(Function(x) x.intMainRowId = row)
                lstBOM.RemoveAll(Function(x) x.intMainLineNo = row)

                'Fix line num issue
                For i As Integer = 1 To flxSales.Rows.Count - 1
                    ' For each row with a warehouse, records on row i+1 move to i. The ascending
                    ' walk matters: a moved record is not matched again, because the next pass
                    ' looks for i+2. For example, deleting row 3 moves 4 to 3, then 5 to 4.
                    If Not String.IsNullOrWhiteSpace(CStr(flxSales(i, 1))) Then
                        If Not listInvBinExt Is Nothing Then
                            For Each invBinRecord As InvBinExt In listInvBinExt.Where(Function(x) x.intRowId > row And x.intRowId = i + 1)
                                invBinRecord.intRowId = i
                            Next
                        End If

                        If Not listInvBinExtRowId Is Nothing Then
                            For Each invBinRecord As InvBinExt In listInvBinExtRowId.Where(Function(x) x.intRowId > row And x.intRowId = i + 1)
                                invBinRecord.intRowId = i
                            Next
                        End If

                        If Not listInvBinExtRowIdBOM Is Nothing Then
                            For Each invBinRecord As InvBinExt In listInvBinExtRowIdBOM.Where(Function(x) x.intMainRowId > row And x.intMainRowId = i + 1)
                                invBinRecord.intMainRowId = i
                            Next
                        End If

                        If Not lstBOM Is Nothing Then
                            For Each invBOM As InvBOM In lstBOM.Where(Function(x) x.intMainLineNo > row And x.intMainLineNo = i + 1)
                                invBOM.intMainLineNo = i
                            Next
                        End If

                        ' Column 82 always takes the row's grid position, whether or not the row
                        ' is filled.
                        flxSales(i, 82) = i
                    Else

                        flxSales(i, 82) = i

                        ' Rows without a warehouse lose any records still keyed to them.
                        listInvBinExt.RemoveAll(Function(x) x.intRowId = i)
                        listInvBinExtRowId.RemoveAll(Function(x) x.intRowId = i)
                        listInvBinExtRowIdBOM.RemoveAll(Function(x) x.intMainRowId = i)
                        lstBOM.RemoveAll(Function(y) y.intMainLineNo = i)

                    End If
                Next
            Else
                ' Insertion walks from the last row upward; the line-number column and the purge
                ' of empty rows follow the same rules as deletion.
                For i As Integer = flxSales.Rows.Count - 1 To 1 Step -1
                    If Not String.IsNullOrWhiteSpace(CStr(flxSales(i, 1))) Then
                        If Not listInvBinExt Is Nothing Then
                            For Each invBinRecord As InvBinExt In listInvBinExt.Where(Function(x) x.intRowId > row)
                                invBinRecord.intRowId = i
                            Next
                        End If

                        If Not listInvBinExtRowId Is Nothing Then
                            For Each invBinRecord As InvBinExt In listInvBinExtRowId.Where(Function(x) x.intRowId > row)
                                invBinRecord.intRowId = i
                            Next
                        End If

                        If Not listInvBinExtRowIdBOM Is Nothing Then
                            For Each invBinRecord As InvBinExt In listInvBinExtRowIdBOM.Where(Function(x) x.intMainRowId > row)
                                invBinRecord.intMainRowId = i
                            Next
                        End If

                        If Not lstBOM Is Nothing Then
                            For Each invBOM As InvBOM In lstBOM.Where(Function(x) x.intMainLineNo > row)
                                invBOM.intMainLineNo = i
                            Next
                        End If

                        flxSales(i, 82) = i
                    Else
                        flxSales(i, 82) = i

                        listInvBinExt.RemoveAll(Function(x) x.intRowId = i)
                        listInvBinExtRowId.RemoveAll(Function(x) x.intRowId = i)
                        listInvBinExtRowIdBOM.RemoveAll(Function(x) x.intMainRowId = i)
                        lstBOM.RemoveAll(Function(y) y.intMainLineNo = i)

                    End If

                Next
            End If
        Catch ex As Exception
            ErrorDialog.ShowDialog(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Any exception from highlighting is discarded, and the chosen date stays as it is.
    ''' </summary>
    Private Sub dtpReqDate_ValueChanged(sender As Object, e As EventArgs)
        Try
            HighlightDays(dtpReqDate.Value)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' On each call it re-reads the customer's delivery weekdays, then bolds every date of the
    ''' displayed month that falls on one of them. For example, with only Monday allowed in a 30-day
    ''' month starting on a Monday, dates 1, 8, 15, 22 and 29 are bolded.
    ''' </summary>
    Sub HighlightDays(dtCurrent As Date)
        If blnLoadingInv = False Then  'not loading inv trying to select day from calendar 

            If blnDeliveryAdvice = True Then
                Dim lstTradingDays As List(Of clCustomerTradingTimes) = clCustomerTradingTimes.GetCustomerEnabledDaysByEnquiryType(txtCustNumber.Text, EnquiryType.DELIVERY.ToString)
                If lstTradingDays IsNot Nothing Then
                    listAllowDeliveryDays = lstTradingDays.Select(Function(x) x.strDay.ToLower).ToList
                End If

                Dim dtFirstDayCurrentMonth As New DateTime(dtCurrent.Year, dtCurrent.Month, 1)
                Dim iDaysInMonth As Integer = DateTime.DaysInMonth(CInt(dtCurrent.Year), CInt(dtCurrent.Month))
                Dim dates As New List(Of DateTime)

                For i As Integer = 1 To iDaysInMonth
                    Dim x As New DateTime(dtCurrent.Year, dtCurrent.Month, i)
                    ' Both sides are lower-case, so a day matches only when strDay holds the
                    ' English name that DayOfWeek.ToString produces.
                    If listAllowDeliveryDays.Contains(x.DayOfWeek.ToString.ToLower) Then
                        dates.Add(x)
                    End If
                Next
                ' The bolded dates are set first; then old highlights are cleared before new ones
                ' are drawn.
                dtpReqDate.BoldedDates = dates.ToArray
                dtpReqDate.RemoveAllHighlightDates()

                dtpReqDate.HighlightDates()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the activity count through .Result, which blocks until the lookup finishes. The count
    ''' and text are reset first, so a failed lookup leaves 0 and plain "CRM". A zero count does not
    ''' change Enabled.
    ''' </summary>
    Private Sub GetCRMActivityDetails(ByVal custNumber As String, ByVal docNumber As String)
        Try
            btnCRM.Text = "CRM"
            _cRMCount = 0
            _cRMCount = crmWinDBCallViewModel.GetDocNumberdetailsCRMdetails(custNumber, docNumber).Result
            If _cRMCount > 0 Then
                btnCRM.Text = "CRM (" & _cRMCount.ToString & ")"
                btnCRM.Enabled = True
            Else
                btnCRM.Text = "CRM"
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' SalesOrder is parsed from the enum by name; any sales type not listed keeps the enum's
    ''' default value. The dashboard opens modally, and the count is read again after it closes.
    ''' </summary>
    Private Sub btnCRM_Click(sender As Object, e As EventArgs) Handles btnCRM.Click
        Try
            Dim intSaleType As ARSalesTypeCRM = Nothing
            Select Case TransactionType
                Case SalesType.Invoice
                    intSaleType = ARSalesTypeCRM.Invoice
                Case SalesType.SalesOrder
                    intSaleType = [Enum].Parse(GetType(ARSalesTypeCRM), "SalesOrder")
                Case SalesType.Quote
                    intSaleType = ARSalesTypeCRM.Quote
                Case SalesType.CreditRequest
                    intSaleType = ARSalesTypeCRM.CreditRequest
                Case SalesType.CreditNote
                    intSaleType = ARSalesTypeCRM.CreditNote
            End Select

            Dim win As New CRMDashboard(crmWinDBCallViewModel.GetCRMActivtiyViewModelForDashboard(txtCustNumber.Text, txtDocNumber.Text, _cRMCount, intSaleType))
            win.ShowDialog()
            GetCRMActivityDetails(txtCustNumber.Text, txtDocNumber.Text)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

End Class
End Namespace
