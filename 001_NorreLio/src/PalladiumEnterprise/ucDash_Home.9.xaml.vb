' Supplies helpers for the home dashboard control. A grid display-text handler merges each count
' column with its matching value column into one cell. A selection helper marks the widget list
' entries already recorded in the tag collection. Two loaders return customer or vendor category
' tables from the data layer with a "<< All >>" row added at the top.
Imports DevExpress.Xpf.Grid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_Home
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' Changes only the text shown in the cell. For each of the nine count fields, the underlying
    ''' count stays as it is, so sorting and filtering still use the count.
    ''' </summary>
    Private Sub gcUserPerformance_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs)
        Dim view As DataRowView = CType(CType(sender, GridControl).GetRow(e.RowHandle), DataRowView)

        ' When no DataRowView is found for the handle, nothing is overwritten and the default text
        ' shows.
        If view IsNot Nothing Then
            ' With count 1234 and value 5678.9, the cell reads "(1,234) <symbol> 5,678.90".
            ' Separators follow the current culture. Columns not listed here keep their default
            ' text.
            If e.Column.FieldName = "SalesQuotesQty" Then
                e.DisplayText = "(" & String.Format("{0:#,##0}", view("SalesQuotesQty")) & ") " & PL_HomeCurrencySymbol & " " & String.Format("{0:#,##0.00}", view("SalesQuotesValue"))
            ElseIf e.Column.FieldName = "SalesOrdersQty" Then
                e.DisplayText = "(" & String.Format("{0:#,##0}", view("SalesOrdersQty")) & ") " & PL_HomeCurrencySymbol & " " & String.Format("{0:#,##0.00}", view("SalesOrdersValue"))
            ElseIf e.Column.FieldName = "CreditRequestQty" Then
                e.DisplayText = "(" & String.Format("{0:#,##0}", view("CreditRequestQty")) & ") " & PL_HomeCurrencySymbol & " " & String.Format("{0:#,##0.00}", view("CreditRequestValue"))
            ElseIf e.Column.FieldName = "SalesInvoicesQty" Then
                e.DisplayText = "(" & String.Format("{0:#,##0}", view("SalesInvoicesQty")) & ") " & PL_HomeCurrencySymbol & " " & String.Format("{0:#,##0.00}", view("SalesInvoicesValue"))
            ElseIf e.Column.FieldName = "CreditNoteQty" Then
                e.DisplayText = "(" & String.Format("{0:#,##0}", view("CreditNoteQty")) & ") " & PL_HomeCurrencySymbol & " " & String.Format("{0:#,##0.00}", view("CreditNoteValue"))
            ElseIf e.Column.FieldName = "PurchaseQuoteQty" Then
                e.DisplayText = "(" & String.Format("{0:#,##0}", view("PurchaseQuoteQty")) & ") " & PL_HomeCurrencySymbol & " " & String.Format("{0:#,##0.00}", view("PurchaseQuoteValue"))
            ElseIf e.Column.FieldName = "PurchaseOrderQty" Then
                e.DisplayText = "(" & String.Format("{0:#,##0}", view("PurchaseOrderQty")) & ") " & PL_HomeCurrencySymbol & " " & String.Format("{0:#,##0.00}", view("PurchaseOrderValue"))
            ElseIf e.Column.FieldName = "PurchaseInvoiceQty" Then
                e.DisplayText = "(" & String.Format("{0:#,##0}", view("PurchaseInvoiceQty")) & ") " & PL_HomeCurrencySymbol & " " & String.Format("{0:#,##0.00}", view("PurchaseInvoiceValue"))
            ElseIf e.Column.FieldName = "DebitNoteQty" Then
                e.DisplayText = "(" & String.Format("{0:#,##0}", view("DebitNoteQty")) & ") " & PL_HomeCurrencySymbol & " " & String.Format("{0:#,##0.00}", view("DebitNoteValue"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only adds to the selection; items selected earlier and not in the collection stay selected.
    ''' </summary>
    Private Sub SetSelectedItemsInWidgetListBox()
        For Each item As DevExpress.Xpf.Editors.ListBoxEditItem In lstBoxAddWidgets.Items
            If lstWidgetsTagsCollection.Contains(item.Tag.ToString) Then lstBoxAddWidgets.SelectedItems.Add(item)
        Next
    End Sub

    ''' <summary>
    ''' The table needs at least two columns that accept strings. The "&lt;&lt; All &gt;&gt;" row
    ''' goes in at index 0, so it comes first, ahead of every data row.
    ''' </summary>
    Private Function GetCustomerCategoryData() As DataTable
        Dim dt As New DataTable
        dt = dal.GetCustomerCategoryData
        Dim dr As DataRow = dt.NewRow
        dr(0) = "<< All >>"
        dr(1) = "<< All >>"
        dt.Rows.InsertAt(dr, 0)

        Return dt
    End Function

    ''' <summary>
    ''' Follows the same pattern as the customer loader, on the vendor category table.
    ''' </summary>
    Private Function GetVendorCategoryData() As DataTable
        Dim dt As New DataTable
        dt = dal.GetVendorCategoryData
        Dim dr As DataRow = dt.NewRow
        dr(0) = "<< All >>"
        dr(1) = "<< All >>"
        dt.Rows.InsertAt(dr, 0)

        Return dt
    End Function
End Class
End Namespace
