' Lets a picker form filter the rows of flxSalesDoc by free text, check lay-by status of sales
' orders against the customer transaction tables, and load the lines of orders ticked in flxPicker
' into flxSalesDoc as a grouped tree. LoadGrid reads the ticks in flxPicker, passes the joined
' document IDs to dal and rebuilds flxSalesDoc from what it returns. DoSearchDetail and
' ClearSearch then only toggle row visibility on that grid and never remove rows. The two lay-by
' queries share the form's cn connection, open it on demand and leave it open. Option Compare Text
' makes the InStr matching in DoSearchDetail case-insensitive.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports Palladium.Entities
Imports Palladium.ViewModels
Imports Palladium.Common

Imports NorreLio.Palladium.Common
Imports Palladium.DAL.Models.Tables
Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmSalesDocPicker
    Inherits System.Windows.Forms.Form

#Region "Public Enums"
    ''' <summary>
    ''' Column indexes of the picker grid. LoadGrid reads the raw indexes 0 and 4, which match Col0
    ''' (the tick box) and DocNumber, and DoSearchDetail uses these names to read cells of
    ''' flxSalesDoc.
    ''' </summary>
    Public Enum PickerGridCols As Integer
        Col0 = 0 ' Checkbox
        CustName = 1 ' Customer Name
        CustDesc = 2 ' Customer Description
        DocDate = 3 ' Document Date
        DocNumber = 4 ' Document Number For MovBatch
        SODocNumber = 5 ' Document Number
        Reference = 6 ' Doc Reference
        Location = 7 ' Location
        Department = 8 ' Department
        Terms = 9 ' Terms
        SalesPerson = 10 ' Salesperson
        DiscPerc = 11 '  Discount %
        DelMethod = 12
        DelCost = 13
        Amount = 14 ' Amount
        ApprovedBy = 15
        ApprovedDate = 16
        Employee = 17
        Comment = 18
    End Enum
    ''' <summary>
    ''' Kinds of sales document numbered 1 to 16. Nothing shown in this file reads them.
    ''' </summary>
    Friend Enum TypeToFind As Integer

        Quotes = 1
        SalesOrders = 2
        Invoices = 3
        QuotesAndSalesOrders = 4
        QuoteSystem = 5 ' for pt 179 
        PickTicketsNew = 6
        PickTicketsPicked = 7
        Shipments = 8
        Containers = 9
        CreditRequests = 10 ' for creditrequest
        CreditNotes = 11
        CreditRequestsConvert = 12
        DeliveryAdvice = 13 'task#20251224175424
        ContractBillInvoice = 14 'task#20251231150853
        ApplyToCreditNote = 15
        InternalIssues = 16 ' tasks#20261912169413

    End Enum

#End Region
    '4OCT2018
    Private Sub ClearSearch()

        ' Row 0 is the fixed header, so only rows 1 and up are made visible again. This undoes
        ' every row that DoSearchDetail hid.
        With flxSalesDoc
            Dim RowCount As Integer = .Rows.Count - 1

            For I As Integer = RowCount To 1 Step -1

                .Rows(I).Visible = True
            Next

        End With

    End Sub
    Private Sub DoSearchDetail(Optional ByVal SearchText As String = "")

        Dim rowIndexes As New List(Of Integer)

        ' When both the box and the argument are empty, the search is treated as cleared. All rows
        ' are shown and no selection is moved.
        If Len(txtSearch.Text) = 0 And Len(SearchText) = 0 Then
            ClearSearch()
            Exit Sub
        End If

        ' If we have SearchText THEN FIND Again 
        Dim FindText As String = ""
        ' A passed SearchText takes priority over the text box, so a caller can repeat a search
        ' without changing txtSearch.
        If Len(SearchText) > 0 Then
            FindText = SearchText
        Else
            FindText = txtSearch.Text
        End If

        ' FIRST SHOW ALL ROW
        ClearSearch()

        ' The row scan below runs bottom-up and stops at row 1. Because of that, the last match it
        ' handles is the topmost matching row, and Row and TopRow end up on that row.
        Dim colCount As Integer = flxSalesDoc.Cols.Count

        With flxSalesDoc
            .SelectionMode = SelectionModeEnum.Row
            For I As Integer = .Rows.Count - 1 To 1 Step -1
                ' Columns CustName through Terms are tried in order, and the first hit keeps the
                ' row visible. Under Option Compare Text, "smith" matches "SMITH & Co". DocDate is
                ' matched against the date's string form.
                If InStr(CStr(.Item(I, PickerGridCols.CustName)), FindText) > 0 Then
                    .Row = I
                    .TopRow = I
                    .ColSel = .Cols.Count - 1
                    .SelectionMode = SelectionModeEnum.Default

                ElseIf InStr(CStr(.Item(I, PickerGridCols.CustDesc)), FindText) > 0 Then
                    .Row = I
                    .TopRow = I
                    .ColSel = .Cols.Count - 1
                    .SelectionMode = SelectionModeEnum.Default


                ElseIf InStr(CStr(.Item(I, PickerGridCols.DocDate)), FindText) > 0 Then
                    .Row = I
                    .TopRow = I
                    .ColSel = .Cols.Count - 1
                    .SelectionMode = SelectionModeEnum.Default


                ElseIf InStr(CStr(.Item(I, PickerGridCols.DocNumber)), FindText) > 0 Then
                    .Row = I
                    .TopRow = I
                    .ColSel = .Cols.Count - 1
                    .SelectionMode = SelectionModeEnum.Default


                ElseIf InStr(CStr(.Item(I, PickerGridCols.SODocNumber)), FindText) > 0 Then
                    .Row = I
                    .TopRow = I
                    .ColSel = .Cols.Count - 1
                    .SelectionMode = SelectionModeEnum.Default


                ElseIf InStr(CStr(.Item(I, PickerGridCols.Reference)), FindText) > 0 Then
                    .Row = I
                    .TopRow = I
                    .ColSel = .Cols.Count - 1
                    .SelectionMode = SelectionModeEnum.Default

                ElseIf InStr(CStr(.Item(I, PickerGridCols.Location)), FindText) > 0 Then
                    .Row = I
                    .TopRow = I
                    .ColSel = .Cols.Count - 1
                    .SelectionMode = SelectionModeEnum.Default

                ElseIf InStr(CStr(.Item(I, PickerGridCols.Department)), FindText) > 0 Then
                    .Row = I
                    .TopRow = I
                    .ColSel = .Cols.Count - 1
                    .SelectionMode = SelectionModeEnum.Default

                ElseIf InStr(CStr(.Item(I, PickerGridCols.Terms)), FindText) > 0 Then
                    .Row = I
                    .TopRow = I
                    .ColSel = .Cols.Count - 1
                    .SelectionMode = SelectionModeEnum.Default

                ElseIf CStr(.Item(I, PickerGridCols.DocDate)) Is Nothing And CStr(.Item(I, PickerGridCols.CustDesc)) Is Nothing And CStr(.Item(I, PickerGridCols.DocNumber)) Is Nothing And CStr(.Item(I, PickerGridCols.SODocNumber)) Is Nothing And CStr(.Item(I, PickerGridCols.Reference)) Is Nothing And CStr(.Item(I, PickerGridCols.Location)) Is Nothing And CStr(.Item(I, PickerGridCols.Department)) Is Nothing And CStr(.Item(I, PickerGridCols.Terms)) Is Nothing Then
                    .Row = I
                    .TopRow = I
                    .ColSel = .Cols.Count - 1
                    .SelectionMode = SelectionModeEnum.Default

                Else
                    ' Hiding is deferred until the scan ends. Only the indexes of non-matching
                    ' rows are collected here.
                    rowIndexes.Add(I)
                End If

            Next
        End With
        For I As Integer = 0 To rowIndexes.Count - 1
            flxSalesDoc.Rows(rowIndexes(I)).Visible = False
        Next
    End Sub
    ''' <summary>
    ''' Returns True when the order has customer transactions with no invoice document and at least
    ''' one detail line linked to a payment, meaning the count is above zero. Any error is shown in
    ''' the error dialog and gives False.
    ''' </summary>
    Private Function IsSalesOrderAsLayBy(ByVal docId As String) As Boolean
        Dim result As Boolean = False
        Dim cmd As SqlClient.SqlCommand

        Try

            ' The form-level connection is reused and opened only if it is not already open. It is
            ' not closed here.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            cmd = New SqlClient.SqlCommand("SELECT COUNT(*) FROM tblCustTrans " _
             & "INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " _
             & "LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID " _
             & "WHERE (tblCustTrans.strOrdDocID IS NOT NULL) AND (tblCustTrans.strInvDocID IS NULL) " _
             & "AND tblCustTransDT.lngCustPayID IS NOT NULL AND strOrdDocID = @strOrdDocID", cn)

            cmd.Parameters.AddWithValue("@strOrdDocID", docId)

            If CInt(cmd.ExecuteScalar()) > 0 Then
                result = True
            Else
                result = False
            End If

            Return result
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns bitSettled from the first tblCustTrans row for the order, converted implicitly to
    ''' Boolean. If no row exists, ExecuteScalar gives Nothing, which converts to False. A NULL
    ''' value fails the conversion and ends in the Catch, which also returns False.
    ''' </summary>
    Private Function IsLayBySalesOrderSettledOrNot(ByVal docId As String) As Boolean

        Dim cmd As SqlClient.SqlCommand

        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            cmd = New SqlClient.SqlCommand("SELECT bitSettled FROM tblCustTrans WHERE strOrdDocID = @SQstrOrdDocID", cn)

            cmd.Parameters.AddWithValue("@SQstrOrdDocID", docId)


            Return cmd.ExecuteScalar()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Rebuilds flxSalesDoc from the lines of every order ticked in flxPicker, then groups those
    ''' lines under one header row per order.
    ''' </summary>
    Private Sub LoadGrid()
        Dim OrderNos As String = ""
        ' dal is created lazily from the current connection string and kept for later calls.
        If dal Is Nothing Then
            dal = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
        End If


        Dim TotalSelectedRows As Long = 0
        Dim SelectedOrdersDocIDs As String = ""


        ' list of orderstringdetails
        Dim SelectedSalesOrderDTDetails As New List(Of String)

        ' Builds a comma-separated list from column 4 of each ticked row. For example, ticks on
        ' orders SO1 and SO3 give "SO1,SO3". With no ticks, OrderNos stays "".
        For I As Integer = 1 To flxPicker.Rows.Count - 1
            If CBool(flxPicker.Item(I, 0)) Then
                If TotalSelectedRows = 0 Then
                    SelectedOrdersDocIDs = CStr(flxPicker.Item(I, 4))
                Else
                    SelectedOrdersDocIDs = SelectedOrdersDocIDs & "," & CStr(flxPicker.Item(I, 4))
                End If

                TotalSelectedRows = TotalSelectedRows + 1
            End If
        Next

        If TotalSelectedRows = 1 Then
            OrderNos = SelectedOrdersDocIDs
        ElseIf TotalSelectedRows > 1 Then
            OrderNos = SelectedOrdersDocIDs
        End If
        ' Setting Rows.Count to 1 drops all data rows but keeps the header row before the reload.
        flxSalesDoc.Rows.Count = 1

        Dim SelectedSalesOrderDTDetailsList As New List(Of Global.Palladium.DAL.Models.Tables.ConvertSalesOrderDTDetails)
        SelectedSalesOrderDTDetailsList = dal.ucGetSalesOrderConvertDetails(OrderNos)

        Dim salesOrderDTDetails As New Global.Palladium.DAL.Models.Tables.ConvertSalesOrderDTDetails

        If SelectedSalesOrderDTDetailsList.Count > 0 Then

            For Each salesOrderDTDetails In SelectedSalesOrderDTDetailsList
                ' Column 1 receives the order document ID, which the grouping below uses. Columns
                ' 10 and 12 both receive decInvoiceQty.
                With flxSalesDoc.Rows.Add
                    .Item(1) = salesOrderDTDetails.strOrdDocID
                    .Item(2) = salesOrderDTDetails.dteJournalDate
                    .Item(3) = salesOrderDTDetails.blnSelected
                    .Item(4) = salesOrderDTDetails.strPartNumber
                    .Item(5) = salesOrderDTDetails.strPartDesc
                    .Item(6) = salesOrderDTDetails.strLocation
                    .Item(7) = salesOrderDTDetails.strUnit
                    .Item(8) = salesOrderDTDetails.decQty
                    .Item(9) = salesOrderDTDetails.decQtyRemaining
                    .Item(10) = salesOrderDTDetails.decInvoiceQty
                    .Item(11) = salesOrderDTDetails.intLineNo
                    .Item(12) = salesOrderDTDetails.decInvoiceQty

                End With
            Next
        End If
        With flxSalesDoc
            ' Old subtotal rows are cleared first, so repeated loads don't stack group headers.
            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Clear)
            .SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.AboveData
            .Tree.Column = 1
            .Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.CompleteLeaf
            Dim cs As CellStyle = .Styles.Item(C1.Win.C1FlexGrid.CellStyleEnum.Subtotal0)
            cs.BackColor = Color.LightSkyBlue
            cs.ForeColor = Color.Black
            cs.Font = New Font(Me.Font, FontStyle.Bold)

            'add a subtotal description
            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.None, 0, 1, .Cols(1).SafeIndex, "{0}")
            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.None, 0, 1, .Cols(2).SafeIndex, "{0}")

            ' Freezing three columns keeps the tick, order ID and date columns in view while the
            ' user scrolls sideways.
            .Cols.Fixed = 3
            ' Show(1) expands the tree to level 1, so each order header displays with its lines
            ' visible under it.
            .Tree.Show(1)
            .Redraw = True

        End With
    End Sub

End Class
End Namespace
