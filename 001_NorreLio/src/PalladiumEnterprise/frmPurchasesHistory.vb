' Shows the ten most recent purchase invoice lines for one part number and opens the matching
' purchase invoice when a grid row is double-clicked. The constructor wires the double-click
' handler and then calls RefreshPurchaseInfo. That method queries through the shared connection
' cn, copies chosen fields into a display table and formats the numeric grid columns. The
' double-click handler depends on the Document column that RefreshPurchaseInfo creates.
Namespace NorreLio.PalladiumEnterprise
Public Class frmPurchasesHistory
    Friend Sub New(Optional ByVal PartNumber As String = "")
        InitializeComponent()
        AddHandler fgcPurchases.Grid.MouseDoubleClick, AddressOf fgcPurchases_Grid_MouseDoubleClick
        ' The data loads before the title is set. If loading fails, the error dialog appears and
        ' the grid stays unbound, but the title is still set.
        RefreshPurchaseInfo(PartNumber)
        Me.Text = PartNumber & " - Purchase History"
    End Sub

    Private Sub RefreshPurchaseInfo(ByVal PartNumber As String)
        Try
            ' cn is only opened when it is not already open, but the Finally block closes it no
            ' matter what state it was in on entry.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Returns the newest ten lines by journal date, with ties ordered by document ID
            ' descending. The inner joins drop lines that have no vendor or no inventory record at
            ' that line's location. PriceEaExcDisc carries the exclusive unit price only when a
            ' discount exists. For example, a discount of -5 gives ABS 5 > 0, so the price is
            ' shown, while a discount of 0 yields 0.
            Dim strSql As String = "SELECT top 10 tblInvoiceDocP.strInvPDocID, tblInvoiceDocP.dteJournalDate, tblInvoiceDocP.strVendName, tblVendors.strVendDesc, tblInvoiceDocP.strVendInvNo, tblInvoiceDocP.strReference, CASE WHEN (tblInv.intType = 1) THEN 'Stock Item' ELSE 'Service Item' END AS Type, tblInv.strCategory, tblInv.strAcctSet, tblInvoiceDocPDT.strLocation, tblInvoiceDocPDT.decBuyQty, tblInvoiceDocPDT.decEaIncTax, tblInvoiceDocPDT.decLineDiscAmt, CASE WHEN ABS(tblInvoiceDocPDT.decLineDiscAmt) >0 THEN tblInvoiceDocPDT.decPriceEaExc ELSE 0 END AS PriceEaExcDisc, tblInvoiceDocPDT.decLineTaxAmt, tblInvoiceDocPDT.decLineTotExc, tblInvoiceDocPDT.decTotIncTax FROM tblInvoiceDocPDT  INNER JOIN tblInvoiceDocP ON tblInvoiceDocPDT.strInvPDocID = tblInvoiceDocP.strInvPDocID INNER JOIN tblVendors ON tblInvoiceDocP.strVendName = tblVendors.strVendName INNER JOIN dbo.fnTblInvForLocJoin() tblInv ON tblInvoiceDocPDT.strPartNumber = tblInv.strPartNumber AND tblInvoiceDocPDT.strLocation = tblInv.strLocName WHERE tblInvoiceDocPDT.strPartNumber = @SQPartNumber ORDER BY dteJournalDate DESC,tblInvoiceDocP.strInvPDocID DESC"
            Dim cmSelect As New SqlClient.SqlCommand
            cmSelect.CommandText = strSql : cmSelect.Connection = cn
            ' The part number is passed as a parameter rather than concatenated into the SQL text.
            cmSelect.Parameters.AddWithValue("@SQPartNumber", PartNumber)
            Dim daSelect As New SqlClient.SqlDataAdapter(cmSelect)
            Dim dtTemp As New DataTable : daSelect.Fill(dtTemp) : daSelect.Dispose()
            ' Only some of the queried fields are copied. The vendor column captions come from
            ' PL_NameVendors and PL_NameVendInv. The columns added without a type hold strings,
            ' while the four Decimal columns can take numeric formats.
            Dim tblData As New DataTable
            tblData.Columns.Add("Document")
            tblData.Columns.Add("Date")
            tblData.Columns.Add(PL_NameVendors & " Number")
            tblData.Columns.Add(PL_NameVendors & " Name")
            tblData.Columns.Add(PL_NameVendInv)
            tblData.Columns.Add("Qty", Type.GetType("System.Decimal"))
            tblData.Columns.Add("Unit Price", Type.GetType("System.Decimal"))
            tblData.Columns.Add("Line Discount Amt", Type.GetType("System.Decimal"))
            tblData.Columns.Add("Unit Price (Discount)", Type.GetType("System.Decimal"))
            For i = 0 To dtTemp.Rows.Count - 1
                Dim row As DataRow = tblData.NewRow
                row(PL_NameVendors & " Number") = dtTemp.Rows(i)("strVendName").ToString
                row(PL_NameVendors & " Name") = dtTemp.Rows(i)("strVendDesc").ToString
                ' The date is stored as text in the system short-date format, not as a date value.
                row("Date") = Format(dtTemp.Rows(i)("dteJournalDate"), "SHORT DATE")
                row("Document") = dtTemp.Rows(i)("strInvPDocID").ToString
                row(PL_NameVendInv) = dtTemp.Rows(i)("strVendInvNo").ToString
                row("Qty") = dtTemp.Rows(i)("decBuyQty")
                row("Unit Price") = dtTemp.Rows(i)("decEaIncTax")
                row("Line Discount Amt") = dtTemp.Rows(i)("decLineDiscAmt")
                row("Unit Price (Discount)") = dtTemp.Rows(i)("PriceEaExcDisc")
                ' AcceptChanges marks each added row as unchanged.
                tblData.Rows.Add(row) : tblData.AcceptChanges()
            Next
            Me.fgcPurchases.Grid.DataSource = tblData

            ' These columns are looked up by their captions, so the captions must match the names
            ' used when the table's columns were added.
            Me.fgcPurchases.Grid.Cols("Qty").TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            Me.fgcPurchases.Grid.Cols("Qty").Format = "#,##0.00"
            Me.fgcPurchases.Grid.Cols("Qty").TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

            Me.fgcPurchases.Grid.Cols("Unit Price").TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            Me.fgcPurchases.Grid.Cols("Unit Price").Format = "#,##0.00"
            Me.fgcPurchases.Grid.Cols("Unit Price").TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

            Me.fgcPurchases.Grid.Cols("Line Discount Amt").TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            Me.fgcPurchases.Grid.Cols("Line Discount Amt").Format = "#,##0.00"
            Me.fgcPurchases.Grid.Cols("Line Discount Amt").TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

            Me.fgcPurchases.Grid.Cols("Unit Price (Discount)").TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            Me.fgcPurchases.Grid.Cols("Unit Price (Discount)").Format = "#,##0.00"
            Me.fgcPurchases.Grid.Cols("Unit Price (Discount)").TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        Catch ex As Exception
            ' Errors are shown to the user and not rethrown.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch : End Try
        End Try
    End Sub

    Private Sub fgcPurchases_Grid_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Takes the displayed Document text of the current row. An empty value skips opening the
        ' invoice.
        Dim PurchaseID As String = Me.fgcPurchases.Grid.GetDataDisplay(fgcPurchases.Grid.Row, fgcPurchases.Grid.Cols("Document").Index)
        If Len(PurchaseID) <> 0 Then
            ' Users without purchase-invoice rights can view the history, but double-clicking does
            ' nothing.
            If PL_oCurrentUser.APPurchaseInvoices Then
                Dim b As New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice, False)
                ' The form is shown first and then loads the invoice by its document ID.
                b.Show() : b.LoadPI(PurchaseID)
            End If
        End If
    End Sub

End Class
End Namespace
