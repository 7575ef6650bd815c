' Builds the per-user activity grid for the dashboard home screen from the user-performance table
' and the document types picked in the display selector. A user-name column is always shown, and
' nine read-only count columns start hidden until their caption is found among the selector's
' selected items. Nine money totals are summed first. Their results are then written into the
' display text of nine count totals, so each visible count column's footer shows a count followed
' by an amount. The method depends on the class fields tableUserPerformanceView,
' dtUserPerformances, cboUserPerformanceDisplay and PL_HomeCurrencySymbol, which must be set up
' before it is called.
Imports DevExpress.Xpf.Grid

Namespace NorreLio.PalladiumEnterprise

    Partial Public Class ucDash_Home
        Inherits System.Windows.Controls.UserControl

#Region " Methods "

        ''' <summary>
        ''' Creates a new grid on every call, but its view is the class field
        ''' tableUserPerformanceView rather than one made here, so every grid this method returns is
        ''' given that same view instance.
        ''' </summary>
        Private Function GenerateFilteredUserPerformanceGridControl() As DevExpress.Xpf.Grid.GridControl
            ' The grid is returned unparented; placing it on screen is left to the caller.
            Dim lNewGridControl As New DevExpress.Xpf.Grid.GridControl

            ' Top margin of 5 and fixed height of 190 separate the grid from whatever sits above
            ' it and cap its height.
            lNewGridControl.Margin = New System.Windows.Thickness(0, 5, 0, 0)
            lNewGridControl.Height = 190

            'Grid View Section
            tableUserPerformanceView.ShowTotalSummary = True

            ' AutoWidth is assigned twice in this block; the later True is the value the view
            ' keeps.
            tableUserPerformanceView.AutoWidth = False
            tableUserPerformanceView.ShowGroupPanel = False

            ' Row navigation and no indicator column suit a read-only summary list where single
            ' cells are never edited.
            tableUserPerformanceView.NavigationStyle = GridViewNavigationStyle.Row
            tableUserPerformanceView.ShowIndicator = False
            tableUserPerformanceView.AutoWidth = True

            ' With AutoWidth on, columns are fitted to the grid width, so the horizontal scrollbar
            ' appears only when they cannot shrink enough.
            tableUserPerformanceView.HorizontalScrollbarVisibility = System.Windows.Controls.ScrollBarVisibility.Auto

            ' The view must be configured before being attached here, because the same view object
            ' carries the total-summary panel that the later footer items rely on.
            lNewGridControl.View = tableUserPerformanceView

            'Add a Grid Column
            Dim gcColumn As New DevExpress.Xpf.Grid.GridColumn
            ' The column is added before its properties are set, which is fine because the same
            ' object is then configured in place.
            lNewGridControl.Columns.Add(gcColumn)

            ' The user-name column is the only column never hidden, so each row always keeps an
            ' identifying label whatever the selector holds.
            gcColumn.FieldName = "UserName"
            gcColumn.AllowEditing = DevExpress.Utils.DefaultBoolean.False

            gcColumn.Header = "User Name"

            'Add a Grid Column
            Dim gcSalesQuotesQty As New DevExpress.Xpf.Grid.GridColumn
            lNewGridControl.Columns.Add(gcSalesQuotesQty)

            ' Name is only an identifier for the column object, while FieldName is what binds it
            ' to the data table column of the same text.
            gcSalesQuotesQty.Name = "gvcSalesQuotesQty"
            gcSalesQuotesQty.FieldName = "SalesQuotesQty"

            gcSalesQuotesQty.AllowEditing = DevExpress.Utils.DefaultBoolean.False

            gcSalesQuotesQty.Header = "Sales Quotes"
            ' Every count column starts hidden; the selector loop below is the only place that can
            ' make it visible.
            gcSalesQuotesQty.Visible = False

            gcSalesQuotesQty.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right

            ' A separate TextEditSettings is created per column to right-align the cell values,
            ' matching the right-aligned header set just above.
            Dim gcSalesQuotesQtyState As New DevExpress.Xpf.Editors.Settings.TextEditSettings
            gcSalesQuotesQtyState.HorizontalContentAlignment = DevExpress.Xpf.Editors.Settings.EditSettingsHorizontalAlignment.Right
            gcSalesQuotesQty.EditSettings = gcSalesQuotesQtyState

            'Add a Grid Column
            Dim gcSalesOrdersQty As New DevExpress.Xpf.Grid.GridColumn
            lNewGridControl.Columns.Add(gcSalesOrdersQty)

            ' The Name here uses the singular "Order" while FieldName uses "SalesOrdersQty"; only
            ' FieldName has to match the data column.
            gcSalesOrdersQty.Name = "gvcSalesOrderQty"
            gcSalesOrdersQty.FieldName = "SalesOrdersQty"
            gcSalesOrdersQty.AllowEditing = DevExpress.Utils.DefaultBoolean.False

            gcSalesOrdersQty.Header = "Sales Orders"
            gcSalesOrdersQty.Visible = False

            gcSalesOrdersQty.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right

            Dim gcSalesOrdersQtyState As New DevExpress.Xpf.Editors.Settings.TextEditSettings
            gcSalesOrdersQtyState.HorizontalContentAlignment = DevExpress.Xpf.Editors.Settings.EditSettingsHorizontalAlignment.Right
            gcSalesOrdersQty.EditSettings = gcSalesOrdersQtyState

            'Add a Grid Column
            Dim gcCreditRequestQty As New DevExpress.Xpf.Grid.GridColumn
            lNewGridControl.Columns.Add(gcCreditRequestQty)

            gcCreditRequestQty.Name = "gvcCreditRequestQty"
            gcCreditRequestQty.FieldName = "CreditRequestQty"
            gcCreditRequestQty.AllowEditing = DevExpress.Utils.DefaultBoolean.False

            gcCreditRequestQty.Header = "Credit Requests"
            gcCreditRequestQty.Visible = False

            gcCreditRequestQty.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right

            Dim gcCreditRequestQtyState As New DevExpress.Xpf.Editors.Settings.TextEditSettings
            gcCreditRequestQtyState.HorizontalContentAlignment = DevExpress.Xpf.Editors.Settings.EditSettingsHorizontalAlignment.Right
            gcCreditRequestQty.EditSettings = gcCreditRequestQtyState

            'Add a Grid Column
            Dim gcSalesInvoiceQty As New DevExpress.Xpf.Grid.GridColumn
            lNewGridControl.Columns.Add(gcSalesInvoiceQty)

            gcSalesInvoiceQty.Name = "gvcSalesInvoiceQty"
            ' FieldName "SalesInvoicesQty" has to match the table column exactly, and the count
            ' total further down uses the same text.
            gcSalesInvoiceQty.FieldName = "SalesInvoicesQty"
            gcSalesInvoiceQty.AllowEditing = DevExpress.Utils.DefaultBoolean.False

            gcSalesInvoiceQty.Header = "Sales Invoices"
            gcSalesInvoiceQty.Visible = False

            gcSalesInvoiceQty.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right

            Dim gcSalesInvoiceQtyState As New DevExpress.Xpf.Editors.Settings.TextEditSettings
            gcSalesInvoiceQtyState.HorizontalContentAlignment = DevExpress.Xpf.Editors.Settings.EditSettingsHorizontalAlignment.Right
            gcSalesInvoiceQty.EditSettings = gcSalesInvoiceQtyState

            'Add a Grid Column
            Dim gcCreditNoteQty As New DevExpress.Xpf.Grid.GridColumn
            lNewGridControl.Columns.Add(gcCreditNoteQty)

            gcCreditNoteQty.Name = "gvcCreditNoteQty"
            gcCreditNoteQty.FieldName = "CreditNoteQty"
            gcCreditNoteQty.AllowEditing = DevExpress.Utils.DefaultBoolean.False

            gcCreditNoteQty.Header = "Credit Notes"
            gcCreditNoteQty.Visible = False

            gcCreditNoteQty.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right

            Dim gcCreditNoteQtyState As New DevExpress.Xpf.Editors.Settings.TextEditSettings
            gcCreditNoteQtyState.HorizontalContentAlignment = DevExpress.Xpf.Editors.Settings.EditSettingsHorizontalAlignment.Right
            gcCreditNoteQty.EditSettings = gcCreditNoteQtyState

            'Add a Grid Column
            Dim gcPurchaseQuoteQty As New DevExpress.Xpf.Grid.GridColumn
            lNewGridControl.Columns.Add(gcPurchaseQuoteQty)

            ' Each remaining column follows the same pattern: read-only, hidden by default,
            ' right-aligned header and cells, bound by FieldName to one count field.
            gcPurchaseQuoteQty.Name = "gvcPurchaseQuoteQty"
            gcPurchaseQuoteQty.FieldName = "PurchaseQuoteQty"
            gcPurchaseQuoteQty.AllowEditing = DevExpress.Utils.DefaultBoolean.False

            gcPurchaseQuoteQty.Header = "Purchase Quotes"
            gcPurchaseQuoteQty.Visible = False

            gcPurchaseQuoteQty.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right

            Dim gcPurchaseQuoteQtyState As New DevExpress.Xpf.Editors.Settings.TextEditSettings
            gcPurchaseQuoteQtyState.HorizontalContentAlignment = DevExpress.Xpf.Editors.Settings.EditSettingsHorizontalAlignment.Right
            gcPurchaseQuoteQty.EditSettings = gcPurchaseQuoteQtyState

            'Add a Grid Column
            Dim gcPurchaseOrderQty As New DevExpress.Xpf.Grid.GridColumn
            lNewGridControl.Columns.Add(gcPurchaseOrderQty)

            gcPurchaseOrderQty.Name = "gvcPurchaseOrderQty"
            gcPurchaseOrderQty.FieldName = "PurchaseOrderQty"
            gcPurchaseOrderQty.AllowEditing = DevExpress.Utils.DefaultBoolean.False

            gcPurchaseOrderQty.Header = "Purchase Orders"
            gcPurchaseOrderQty.Visible = False

            gcPurchaseOrderQty.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right

            Dim gcPurchaseOrderQtyState As New DevExpress.Xpf.Editors.Settings.TextEditSettings
            gcPurchaseOrderQtyState.HorizontalContentAlignment = DevExpress.Xpf.Editors.Settings.EditSettingsHorizontalAlignment.Right
            gcPurchaseOrderQty.EditSettings = gcPurchaseOrderQtyState

            'Add a Grid Column
            Dim gcPurchaseInvoiceQty As New DevExpress.Xpf.Grid.GridColumn
            lNewGridControl.Columns.Add(gcPurchaseInvoiceQty)

            gcPurchaseInvoiceQty.Name = "gvcPurchaseInvoiceQty"
            gcPurchaseInvoiceQty.FieldName = "PurchaseInvoiceQty"
            gcPurchaseInvoiceQty.AllowEditing = DevExpress.Utils.DefaultBoolean.False

            gcPurchaseInvoiceQty.Header = "Purchase Invoices"
            gcPurchaseInvoiceQty.Visible = False

            gcPurchaseInvoiceQty.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right

            Dim gcPurchaseInvoiceQtyState As New DevExpress.Xpf.Editors.Settings.TextEditSettings
            gcPurchaseInvoiceQtyState.HorizontalContentAlignment = DevExpress.Xpf.Editors.Settings.EditSettingsHorizontalAlignment.Right
            gcPurchaseInvoiceQty.EditSettings = gcPurchaseInvoiceQtyState

            'Add a Grid Column
            Dim gcDebitNoteQty As New DevExpress.Xpf.Grid.GridColumn
            lNewGridControl.Columns.Add(gcDebitNoteQty)

            ' The debit-note column is the last column added; its visibility also comes from the
            ' selector loop.
            gcDebitNoteQty.Name = "gvcDebitNoteQty"
            gcDebitNoteQty.FieldName = "DebitNoteQty"
            gcDebitNoteQty.AllowEditing = DevExpress.Utils.DefaultBoolean.False

            gcDebitNoteQty.Header = "Debit Notes"
            gcDebitNoteQty.Visible = False

            gcDebitNoteQty.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right

            Dim gcDebitNoteQtyState As New DevExpress.Xpf.Editors.Settings.TextEditSettings
            gcDebitNoteQtyState.HorizontalContentAlignment = DevExpress.Xpf.Editors.Settings.EditSettingsHorizontalAlignment.Right
            gcDebitNoteQty.EditSettings = gcDebitNoteQtyState

            'Add Event Handlers
            AddHandler lNewGridControl.CustomColumnDisplayText, AddressOf gcUserPerformance_CustomColumnDisplayText

            ' Rows come from the DefaultView of dtUserPerformances, so any RowFilter or Sort
            ' already set on that DataView also applies to what this grid shows and totals.
            lNewGridControl.ItemsSource = dtUserPerformances.DefaultView

            ' Each selected item in the display selector is read as a String and compared with the
            ' column captions; selecting none leaves only the user-name column visible.
            For Each LStatus As String In cboUserPerformanceDisplay.SelectedItems
                ' Matching is exact and case-sensitive on the text, so an item that matches none
                ' of these nine captions is ignored without error.
                Select Case LStatus
                    Case "Sales Quotes"
                        gcSalesQuotesQty.Visible = True

                    Case "Sales Orders"
                        gcSalesOrdersQty.Visible = True

                    Case "Credit Requests"
                        gcCreditRequestQty.Visible = True

                    Case "Sales Invoices"
                        gcSalesInvoiceQty.Visible = True

                    Case "Credit Notes"
                        gcCreditNoteQty.Visible = True

                    Case "Purchase Quotes"
                        gcPurchaseQuoteQty.Visible = True

                    Case "Purchase Orders"
                        gcPurchaseOrderQty.Visible = True

                    Case "Purchase Invoices"
                        gcPurchaseInvoiceQty.Visible = True

                    Case "Debit Notes"
                        gcDebitNoteQty.Visible = True

                End Select
            Next

            'Add Total Columns
            'Values First
            Dim gsSalesQuoteis As New DevExpress.Xpf.Grid.GridSummaryItem

            ' The nine money totals are added first and in this exact order, because they are read
            ' back below by position 0 to 8 in TotalSummary.
            gsSalesQuoteis.FieldName = "SalesQuotesValue"
            gsSalesQuoteis.SummaryType = DevExpress.Data.SummaryItemType.Sum
            gsSalesQuoteis.Alignment = GridSummaryItemAlignment.Right
            ' The money totals use two decimals with thousands separators, e.g. 1234.5 is shown as
            ' 1,234.50.
            gsSalesQuoteis.DisplayFormat = "{0:#,##0.00}"
            lNewGridControl.TotalSummary.Add(gsSalesQuoteis)


            Dim gsSalesOrder As New DevExpress.Xpf.Grid.GridSummaryItem

            gsSalesOrder.FieldName = "SalesOrdersValue"
            gsSalesOrder.SummaryType = DevExpress.Data.SummaryItemType.Sum
            gsSalesOrder.Alignment = GridSummaryItemAlignment.Right
            gsSalesOrder.DisplayFormat = "{0:#,##0.00}"
            ' Each money total is bound to a "...Value" field that has no column in this grid; the
            ' sum is taken from the data source field of that name.
            lNewGridControl.TotalSummary.Add(gsSalesOrder)


            Dim gsCreditRequest As New DevExpress.Xpf.Grid.GridSummaryItem

            gsCreditRequest.FieldName = "CreditRequestValue"
            gsCreditRequest.SummaryType = DevExpress.Data.SummaryItemType.Sum
            gsCreditRequest.Alignment = GridSummaryItemAlignment.Right
            gsCreditRequest.DisplayFormat = "{0:#,##0.00}"
            lNewGridControl.TotalSummary.Add(gsCreditRequest)

            Dim gsSalesInvoice As New DevExpress.Xpf.Grid.GridSummaryItem

            gsSalesInvoice.FieldName = "SalesInvoicesValue"
            gsSalesInvoice.SummaryType = DevExpress.Data.SummaryItemType.Sum
            gsSalesInvoice.Alignment = GridSummaryItemAlignment.Right
            gsSalesInvoice.DisplayFormat = "{0:#,##0.00}"
            lNewGridControl.TotalSummary.Add(gsSalesInvoice)

            Dim gsCreditNote As New DevExpress.Xpf.Grid.GridSummaryItem

            gsCreditNote.FieldName = "CreditNoteValue"
            gsCreditNote.SummaryType = DevExpress.Data.SummaryItemType.Sum
            gsCreditNote.Alignment = GridSummaryItemAlignment.Right
            gsCreditNote.DisplayFormat = "{0:#,##0.00}"
            ' Credit-note money total, position 4 in TotalSummary, which is later paired with the
            ' credit-note count total.
            lNewGridControl.TotalSummary.Add(gsCreditNote)


            Dim gsPurchaseQuote As New DevExpress.Xpf.Grid.GridSummaryItem

            gsPurchaseQuote.FieldName = "PurchaseQuoteValue"
            gsPurchaseQuote.SummaryType = DevExpress.Data.SummaryItemType.Sum
            gsPurchaseQuote.Alignment = GridSummaryItemAlignment.Right
            gsPurchaseQuote.DisplayFormat = "{0:#,##0.00}"
            lNewGridControl.TotalSummary.Add(gsPurchaseQuote)


            Dim gsPurchaseOrder As New DevExpress.Xpf.Grid.GridSummaryItem

            gsPurchaseOrder.FieldName = "PurchaseOrderValue"
            gsPurchaseOrder.SummaryType = DevExpress.Data.SummaryItemType.Sum
            gsPurchaseOrder.Alignment = GridSummaryItemAlignment.Right
            gsPurchaseOrder.DisplayFormat = "{0:#,##0.00}"
            ' Purchase-order money total, position 6, which is paired with the purchase-order
            ' count total below.
            lNewGridControl.TotalSummary.Add(gsPurchaseOrder)


            Dim gsPurchaseInvoice As New DevExpress.Xpf.Grid.GridSummaryItem

            gsPurchaseInvoice.FieldName = "PurchaseInvoiceValue"
            gsPurchaseInvoice.SummaryType = DevExpress.Data.SummaryItemType.Sum
            gsPurchaseInvoice.Alignment = GridSummaryItemAlignment.Right
            gsPurchaseInvoice.DisplayFormat = "{0:#,##0.00}"
            lNewGridControl.TotalSummary.Add(gsPurchaseInvoice)


            Dim gsPurchaseDebitNote As New DevExpress.Xpf.Grid.GridSummaryItem

            gsPurchaseDebitNote.FieldName = "DebitNoteValue"
            gsPurchaseDebitNote.SummaryType = DevExpress.Data.SummaryItemType.Sum
            gsPurchaseDebitNote.Alignment = GridSummaryItemAlignment.Right
            gsPurchaseDebitNote.DisplayFormat = "{0:#,##0.00}"
            ' This is position 8, the last of the money totals; the count totals added after it
            ' start at position 9.
            lNewGridControl.TotalSummary.Add(gsPurchaseDebitNote)


            'Store the Summary Values so that we can use these values to calculate the final summary values
            Dim lTotalSalesQoutes As Decimal
            ' Each local holds one money total so it can be written into the display text of the
            ' matching count total.
            Dim lTotalSalesOrders As Decimal
            Dim lTotalCreditRequest As Decimal
            Dim lTotalSalesInvoices As Decimal
            Dim lTotalCreditNotes As Decimal

            Dim lTotalPurchaseQuotes As Decimal
            Dim lTotalPurchaseOrders As Decimal
            Dim lTotalPurchaseInvoices As Decimal
            Dim lTotalDebitNotes As Decimal

            ' GetTotalSummaryValue returns an Object that is converted to Decimal here. The
            ' positional indexes only stay correct while the money totals keep their order;
            ' inserting a summary before them would shift every pairing.
            lTotalSalesQoutes = lNewGridControl.GetTotalSummaryValue(lNewGridControl.TotalSummary(0))
            lTotalSalesOrders = lNewGridControl.GetTotalSummaryValue(lNewGridControl.TotalSummary(1))
            lTotalCreditRequest = lNewGridControl.GetTotalSummaryValue(lNewGridControl.TotalSummary(2))
            lTotalSalesInvoices = lNewGridControl.GetTotalSummaryValue(lNewGridControl.TotalSummary(3))
            lTotalCreditNotes = lNewGridControl.GetTotalSummaryValue(lNewGridControl.TotalSummary(4))

            lTotalPurchaseQuotes = lNewGridControl.GetTotalSummaryValue(lNewGridControl.TotalSummary(5))
            lTotalPurchaseOrders = lNewGridControl.GetTotalSummaryValue(lNewGridControl.TotalSummary(6))
            lTotalPurchaseInvoices = lNewGridControl.GetTotalSummaryValue(lNewGridControl.TotalSummary(7))
            ' All nine amounts are captured at this point, after the item source was assigned, so
            ' they reflect the rows the grid holds now.
            lTotalDebitNotes = lNewGridControl.GetTotalSummaryValue(lNewGridControl.TotalSummary(8))

            'Qty
            Dim gsSalesQty As New DevExpress.Xpf.Grid.GridSummaryItem

            gsSalesQty.FieldName = "SalesQuotesQty"
            gsSalesQty.SummaryType = DevExpress.Data.SummaryItemType.Sum
            ' The amount is joined into the format text once, here, while {0} stays live for the
            ' count sum. For example, a count of 12, symbol R and an amount of 1234.5 give "(12) R
            ' 1,234.50". Later changes to the rows update only the count part.
            gsSalesQty.DisplayFormat = "({0:#,##0}) " & PL_HomeCurrencySymbol & " " & String.Format("{0:#,##0.00}", lTotalSalesQoutes)
            ' Count totals are added without an Alignment setting, unlike the money totals, so
            ' they keep the view's default footer placement.
            lNewGridControl.TotalSummary.Add(gsSalesQty)

            Dim gsOrderQty As New DevExpress.Xpf.Grid.GridSummaryItem

            gsOrderQty.FieldName = "SalesOrdersQty"
            gsOrderQty.SummaryType = DevExpress.Data.SummaryItemType.Sum
            ' The sales-order count total is paired with lTotalSalesOrders, the sum read from
            ' position 1.
            gsOrderQty.DisplayFormat = "({0:#,##0}) " & PL_HomeCurrencySymbol & " " & String.Format("{0:#,##0.00}", lTotalSalesOrders)
            lNewGridControl.TotalSummary.Add(gsOrderQty)


            Dim gsCreditRequestQty As New DevExpress.Xpf.Grid.GridSummaryItem

            gsCreditRequestQty.FieldName = "CreditRequestQty"
            gsCreditRequestQty.SummaryType = DevExpress.Data.SummaryItemType.Sum
            ' The credit-request count is paired with the credit-request amount read from position
            ' 2; the same pairing of count field with same-type amount holds for every count
            ' total.
            gsCreditRequestQty.DisplayFormat = "({0:#,##0}) " & PL_HomeCurrencySymbol & " " & String.Format("{0:#,##0.00}", lTotalCreditRequest)
            lNewGridControl.TotalSummary.Add(gsCreditRequestQty)

            Dim gsInvoiceQty As New DevExpress.Xpf.Grid.GridSummaryItem

            gsInvoiceQty.FieldName = "SalesInvoicesQty"
            gsInvoiceQty.SummaryType = DevExpress.Data.SummaryItemType.Sum
            gsInvoiceQty.DisplayFormat = "({0:#,##0}) " & PL_HomeCurrencySymbol & " " & String.Format("{0:#,##0.00}", lTotalSalesInvoices)
            lNewGridControl.TotalSummary.Add(gsInvoiceQty)

            Dim gsCreditNoteQty As New DevExpress.Xpf.Grid.GridSummaryItem

            gsCreditNoteQty.FieldName = "CreditNoteQty"
            gsCreditNoteQty.SummaryType = DevExpress.Data.SummaryItemType.Sum
            gsCreditNoteQty.DisplayFormat = "({0:#,##0}) " & PL_HomeCurrencySymbol & " " & String.Format("{0:#,##0.00}", lTotalCreditNotes)
            lNewGridControl.TotalSummary.Add(gsCreditNoteQty)


            Dim gsPurchaseQuoteQty As New DevExpress.Xpf.Grid.GridSummaryItem

            gsPurchaseQuoteQty.FieldName = "PurchaseQuoteQty"
            gsPurchaseQuoteQty.SummaryType = DevExpress.Data.SummaryItemType.Sum
            ' The purchase totals follow the same layout as the sales ones; each count field is
            ' paired with the amount read from positions 5 to 8 respectively.
            gsPurchaseQuoteQty.DisplayFormat = "({0:#,##0}) " & PL_HomeCurrencySymbol & " " & String.Format("{0:#,##0.00}", lTotalPurchaseQuotes)
            lNewGridControl.TotalSummary.Add(gsPurchaseQuoteQty)

            Dim gsPurchaseOrderQty As New DevExpress.Xpf.Grid.GridSummaryItem

            gsPurchaseOrderQty.FieldName = "PurchaseOrderQty"
            gsPurchaseOrderQty.SummaryType = DevExpress.Data.SummaryItemType.Sum
            gsPurchaseOrderQty.DisplayFormat = "({0:#,##0}) " & PL_HomeCurrencySymbol & " " & String.Format("{0:#,##0.00}", lTotalPurchaseOrders)
            lNewGridControl.TotalSummary.Add(gsPurchaseOrderQty)


            Dim gsPurchaseInvoiceQty As New DevExpress.Xpf.Grid.GridSummaryItem

            gsPurchaseInvoiceQty.FieldName = "PurchaseInvoiceQty"
            gsPurchaseInvoiceQty.SummaryType = DevExpress.Data.SummaryItemType.Sum
            gsPurchaseInvoiceQty.DisplayFormat = "({0:#,##0}) " & PL_HomeCurrencySymbol & " " & String.Format("{0:#,##0.00}", lTotalPurchaseInvoices)
            lNewGridControl.TotalSummary.Add(gsPurchaseInvoiceQty)

            Dim gsPurchaseDebitNoteQty As New DevExpress.Xpf.Grid.GridSummaryItem

            gsPurchaseDebitNoteQty.FieldName = "DebitNoteQty"
            gsPurchaseDebitNoteQty.SummaryType = DevExpress.Data.SummaryItemType.Sum
            ' The debit-note count total gets the amount from position 8, the last money total
            ' read above.
            gsPurchaseDebitNoteQty.DisplayFormat = "({0:#,##0}) " & PL_HomeCurrencySymbol & " " & String.Format("{0:#,##0.00}", lTotalDebitNotes)
            lNewGridControl.TotalSummary.Add(gsPurchaseDebitNoteQty)
            ' The caller receives a fully configured grid with its data source, totals and
            ' display-text handler already attached.
            Return lNewGridControl
        End Function

#End Region

    End Class

End Namespace
