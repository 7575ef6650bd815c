' Shows one customer's open documents in one of three modes: open and overdue invoices in the flat
' grid flxSalesDocs, or open sales orders or quotes in the grouped tree grid flxSalesDocsAdv. A
' caller picks the mode by calling one of the three public Load methods. Each of them first runs
' GetCustomerDescription to fill the customer fields that later steps read, then queries SQL
' Server over the connection cn and fills its grid. The mode is kept in type so that
' double-clicking a row opens the matching sales form. In invoice mode the email button saves the
' grid as a PDF statement, renders the chosen invoices through a Crystal report fed by
' uFillDataInvoice, can add POD files from CreatePODFiles, and mails everything to the customer's
' invoice address.
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Public Class frmSalesDocInfo

#Region "Privates"

    ''' <summary>
    ''' Records which loader ran last. Both double-click handlers branch on it to pick the form that
    ''' opens the clicked document. It starts as Invoices, so a form that no loader has touched
    ''' behaves as invoice mode.
    ''' </summary>
    Private type As DocType = DocType.Invoices
    ''' <summary>
    ''' Customer key stored only by LoadOutstandingOverdueInvoices and read by uFillDataInvoice for
    ''' its tblCustomers query. LoadOpenOrders and LoadQuotes take a parameter with the same name,
    ''' which shadows this field, so they leave it unchanged.
    ''' </summary>
    Private strCustName As String = String.Empty
    ''' <summary>
    ''' This field and the three below it are filled by GetCustomerDescription from tblCustomers:
    ''' the currency code used to format amounts and to parse them back, the invoice email address,
    ''' the customer VAT number, and the invoice form name. If the lookup finds no row, each keeps
    ''' the value it held before.
    ''' </summary>
    Private strCurrency As String = String.Empty
    Private strEmail As String = String.Empty
    Private strVATNo As String = String.Empty
    Private strINVFormDocName As String = String.Empty
    ''' <summary>
    ''' Created in the Load handler from the current connection string. CreatePODFiles searches
    ''' stored documents through it, so it stays Nothing until the form's Load event has run.
    ''' </summary>
    Private dal As Global.Palladium.DAL.DAL

#End Region

#Region "Enumerations"

    ''' <summary>
    ''' The three display modes; each public loader sets exactly one of them.
    ''' </summary>
    Private Enum DocType
        Invoices
        Orders
        Quotes
    End Enum

#End Region

#Region "Loads"

    ''' <summary>
    ''' Sets the customer label caption from configuration, builds the data access object, and
    ''' rescales fonts for mid-range screen DPI.
    ''' </summary>
    Private Sub frmSalesOverdueDocs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Change label names to display config settings
        lblCust.Text = mSystemVariables.PL_NameCustomer & ":"
        dal = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)

        ' DPI is read from a Graphics object created for this form and disposed straight after, by
        ' the Using block.
        Dim DpiX As Integer
        Dim DpiY As Integer
        'Check screen resolution and change form accordingly
        Using gfx As Graphics = Me.CreateGraphics
            DpiX = gfx.DpiX
            DpiY = gfx.DpiY
        End Using
        ' Only a horizontal DPI strictly between 100 and 125 triggers the font change. For
        ' example, 120 DPI (125% scaling) qualifies, while 96, 125 and 144 do not.
        If 100 < DpiX And 125 > DpiX Then
            ' ChangeFontSize is called on the FontResize type with this empty list as its second
            ' argument.
            Dim FontObject As New List(Of String)
            Dim FS As New FontResize
            FontResize.ChangeFontSize(Me, FontObject)
        End If
    End Sub

#End Region

#Region "Displays"

    ''' <summary>
    ''' Puts the customer key into txtCustNumber and fills txtCustName plus the currency, email, VAT
    ''' and form-name fields with one parameterised lookup. Every loader calls it before its own
    ''' query.
    ''' </summary>
    Private Sub GetCustomerDescription(ByVal strCustName As String)
        ' The textbox now holds the customer key. Every later query in this form binds its
        ' customer parameter to txtCustNumber.Text rather than to a method argument, so this line
        ' must run before them.
        txtCustNumber.Text = strCustName

        Try
            ' cn is opened only when it is not already open. It is closed again in the Finally
            ' block, so each method leaves the connection closed.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Get Customer Description
            Dim cmdHeader As New SqlClient.SqlCommand With {.Connection = cn}
            ' Reader ordinals 0 to 4 follow this column list, and the assignments below depend on
            ' that order.
            Dim SQL As String = "SELECT strCustDesc, strCurrency, strEmailInv, strVAT, strINVFormDocName FROM tblCustomers WHERE strCustName = @SQstrName"

            cmdHeader.CommandText = SQL
            cmdHeader.Parameters.AddWithValue("@SQstrName", txtCustNumber.Text)

            Using drHeader As SqlClient.SqlDataReader = cmdHeader.ExecuteReader
                ' If several rows match, the last one read wins. If none match, the textbox and
                ' the fields keep their earlier contents.
                Do While drHeader.Read
                    txtCustName.Text = Convert.ToString(drHeader.Item(0))
                    strCurrency = Convert.ToString(drHeader.Item(1))
                    strEmail = Convert.ToString(drHeader.Item(2))
                    strVATNo = Convert.ToString(drHeader.Item(3))
                    strINVFormDocName = Convert.ToString(drHeader.Item(4))
                Loop
                drHeader.Close()
            End Using

        Catch ex As Exception
            ' The error is shown and then swallowed, so the calling loader carries on with
            ' whatever the customer fields hold.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' The close has its own empty Try so that a failure while closing cannot escape the
            ' Finally block.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Invoice mode. It lists the customer's unsettled transactions with total, outstanding,
    ''' current and overdue amounts, plus a grand-total row, and enables the email controls.
    ''' </summary>
    Public Sub LoadOutstandingOverdueInvoices(ByVal CustName As String)
        strCustName = CustName
        type = DocType.Invoices
        ' Only the flat grid is used here. The tree grid and its collapse/expand toolbar are
        ' hidden.
        flxSalesDocsAdv.Visible = False
        ToolStrip1.Visible = False

        ' Passes the stored key, so txtCustNumber and the customer fields are set before the query
        ' below binds its parameter.
        GetCustomerDescription(strCustName)
        ' Index 0 is the default. btnEmail_Click treats index 0 as all invoices and index 1 as
        ' overdue invoices only.
        cboEmail.SelectedIndex = 0

        Try
            'Display totals appropriately
            Me.Text = "Open & Overdue Invoices"
            ' Only the width is changed; the current height is kept.
            Me.Size = New System.Drawing.Size(1060, Me.Height)
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Setting Rows.Count to 1 removes every data row and keeps header row 0, so a reload
            ' does not append to the old list. Redraw stays off while rows are added and totals
            ' are built.
            flxSalesDocs.Rows.Count = 1
            flxSalesDocs.Redraw = False
            ' The document number is the journal-entry ID if there is one, else the invoice
            ' document ID, else the deposit number. Reference shows the deposit number only when
            ' there is no journal-entry ID. Outstanding is the summed home or foreign detail
            ' amount, chosen by bitIsForeign, and is split by due date against @SQAsAt. With a due
            ' date of the 10th and an as-at date of the 15th, the full sum goes to OverdueTotal
            ' and CurrentDueTotal is 0. Only unsettled, non-zero, non-workshop rows for this
            ' customer are returned.
            Dim cmdHeader As New SqlClient.SqlCommand("SELECT ISNULL(tblCustTrans.strJEDocID, ISNULL(tblInvoiceDoc.strInvDocID, tblCustTrans.strInvDepNumber)) AS strDocID, CASE WHEN ISNULL(tblCustTrans.strJEDocID, '') <> '' THEN '' ELSE ISNULL(tblCustTrans.strInvDepNumber, '') END AS strReference, tblCustTrans.dteJournalDate, ISNULL(tblInvoiceDoc.dteRequired, tblCustTrans.dteDueDate), CASE tblCustTrans.bitIsForeign WHEN 0 THEN tblCustTrans.decInvAmount ELSE tblCustTrans.decInvAmountF END AS Total, CASE tblCustTrans.bitIsForeign WHEN 0 THEN SUM(tblCustTransDT.decAmount) ELSE SUM(tblCustTransDT.decAmountF) END AS AmountDue, CASE WHEN tblCustTrans.dteDueDate >= @SQAsAt THEN CASE tblCustTrans.bitIsForeign WHEN 0 THEN SUM(tblCustTransDT.decAmount) ELSE SUM(tblCustTransDT.decAmountF) END ELSE 0 END AS CurrentDueTotal, tblCustTrans.dteDueDate, CASE WHEN tblCustTrans.dteDueDate < @SQAsAt THEN CASE tblCustTrans.bitIsForeign WHEN 0 THEN SUM(tblCustTransDT.decAmount) ELSE SUM(tblCustTransDT.decAmountF) END ELSE 0 END AS OverdueTotal, ISNULL(tblInvoiceDoc.strTerm, '') AS Term FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTransDT.lngCustTrID = tblCustTrans.lngCustTrID LEFT JOIN tblInvoiceDoc ON tblInvoiceDoc.strInvDocID = tblCustTrans.strInvDocID WHERE tblCustTrans.decInvAmount <> 0 AND ISNULL(tblInvoiceDoc.bitIsFromWorkshop, 0) = 0 AND tblCustTrans.bitSettled = 0 AND tblCustTrans.strCustName = @SQstrCustName GROUP BY tblInvoiceDoc.strInvDocID, tblCustTrans.strJEDocID, tblCustTrans.strInvDepNumber, tblCustTrans.dteJournalDate, tblInvoiceDoc.dteRequired, tblCustTrans.dteDueDate, tblCustTrans.bitIsForeign, tblCustTrans.decInvAmount, tblCustTrans.decInvAmountF, tblInvoiceDoc.strTerm ORDER BY strDocID", cn)
            cmdHeader.Parameters.AddWithValue("@SQstrCustName", txtCustNumber.Text)
            ' The session date is the as-at date for the current/overdue split, so the same data
            ' can split differently under another session date.
            cmdHeader.Parameters.AddWithValue("@SQAsAt", NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate)

            Using drHeader As SqlClient.SqlDataReader = cmdHeader.ExecuteReader
                Do While drHeader.Read
                    ' Reader ordinals are not read in order. Ordinal 8 (OverdueTotal) goes to grid
                    ' column 8, and ordinal 7 (the raw due date) goes to hidden column 10. Column
                    ' 4 shows the invoice's required date when one exists and falls back to the
                    ' transaction due date. Column 0 is never written for data rows.
                    With flxSalesDocs.Rows.Add
                        .Item(1) = CStr(drHeader.Item(0)) 'Doc Number
                        .Item(2) = CStr(drHeader.Item(1)) 'Reference
                        .Item(3) = CDate(drHeader.Item(2)) 'Date
                        .Item(4) = CDate(drHeader.Item(3)) 'Due/Required
                        ' Amounts are written as plain two-decimal text first. They are converted
                        ' to the customer's currency format only after the totals are built, in
                        ' the loop below.
                        .Item(5) = Format(CDec(drHeader.Item(4)), "#,##0.00") 'Total
                        .Item(6) = Format(CDec(drHeader.Item(5)), "#,##0.00") 'Total Outstanding
                        .Item(7) = Format(CDec(drHeader.Item(6)), "#,##0.00") 'Current Outstanding
                        .Item(8) = Format(CDec(drHeader.Item(8)), "#,##0.00") 'Overdue Outstanding
                        .Item(9) = CStr(drHeader.Item(9)) 'Credit Period For Customer
                        .Item(10) = CDate(drHeader.Item(7)) 'DueDate Or EndOfMonthDate (hidden column)
                    End With
                Loop
                drHeader.Close()
            End Using

            ' Clears total rows from any earlier load before new ones are built, so repeated loads
            ' do not stack them.
            flxSalesDocs.Subtotal(AggregateEnum.Clear)
            ' AboveData places the total row directly under the header at row 1. btnEmail_Click
            ' relies on this when it starts reading data at row 2.
            flxSalesDocs.SubtotalPosition = SubtotalPositionEnum.AboveData
            ' Changes the shared Subtotal0 style, so every level-0 total row in this grid gets the
            ' light-blue bold look.
            Dim mystyle As CellStyle = flxSalesDocs.Styles(CellStyleEnum.Subtotal0)
            mystyle.BackColor = Color.LightSkyBlue
            mystyle.ForeColor = Color.Black
            mystyle.Font = New Font(Font, FontStyle.Bold)
            ' Group-on -1 means no grouping, giving one grand total over all rows. The four calls
            ' with the same level total columns 5 to 8 into that one row.
            flxSalesDocs.Subtotal(AggregateEnum.Sum, 0, -1, 5, "TOTAL")
            flxSalesDocs.Subtotal(AggregateEnum.Sum, 0, -1, 6, "TOTAL")
            flxSalesDocs.Subtotal(AggregateEnum.Sum, 0, -1, 7, "TOTAL")
            flxSalesDocs.Subtotal(AggregateEnum.Sum, 0, -1, 8, "TOTAL")
            ' Starts at row 1, so the grand-total row is formatted too. Each cell is passed
            ' through FormatNumberToCurrency with strCurrency, the same currency btnEmail_Click
            ' passes to FormatCurrencyToNumber when it reads column 8 back.
            For lngCount As Integer = 1 To flxSalesDocs.Rows.Count - 1
                flxSalesDocs(lngCount, 5) = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(flxSalesDocs(lngCount, 5), strCurrency)
                flxSalesDocs(lngCount, 6) = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(flxSalesDocs(lngCount, 6), strCurrency)
                flxSalesDocs(lngCount, 7) = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(flxSalesDocs(lngCount, 7), strCurrency)
                flxSalesDocs(lngCount, 8) = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(flxSalesDocs(lngCount, 8), strCurrency)
            Next

            flxSalesDocs.Redraw = True
            ' Row heights are fitted once redraw is back on, after all text, including the
            ' currency formatting, is final.
            flxSalesDocs.AutoSizeRows()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Order mode. It lists every line of the customer's uncleared sales orders that still has
    ''' quantity remaining, grouped in a tree under one total row per document.
    ''' </summary>
    Public Sub LoadOpenOrders(ByVal strCustName As String)
        type = DocType.Orders
        flxSalesDocs.Visible = False
        ' The toolbar holds the collapse/expand button used by the tree. The email controls are
        ' hidden below because btnEmail_Click only handles invoices.
        ToolStrip1.Visible = True

        GetCustomerDescription(strCustName)

        Try
            'Display totals appropriately
            Me.Text = "Open Orders"
            cboEmail.Visible = False
            chkAttachedPODs.Visible = False
            btnEmail.Visible = False
            Me.Size = New System.Drawing.Size(1290, Me.Height)
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Columns 2 and 11 are shared with quote mode, which gives them other captions and
            ' visibility. Each loader therefore sets them itself.
            flxSalesDocsAdv.Cols(2).Caption = "Required Date"
            flxSalesDocsAdv.Cols(11).Caption = "Outstanding"
            flxSalesDocsAdv.Cols(11).Visible = True

            flxSalesDocsAdv.Redraw = False
            ' Outstanding prorates the tax-inclusive line total by the remaining quantity, rounded
            ' to 2 places. A 115.00 line for 10 units with 4 remaining gives 115 / 10 * 4 = 46.00.
            ' Only uncleared intDocType 1 documents with a non-zero total and lines with quantity
            ' remaining are returned. The sort keeps each document's lines together, which the
            ' grouping below needs.
            Dim cmdHeader As New SqlClient.SqlCommand("SELECT HDR.strOrdDocID, HDR.dteJournalDate, HDR.dteRequired, ISNULL(HDR.strReference, '') AS [strReference], DTL.strPartNumber, DTL.strPartDesc, DTL.decQty, CASE HDR.bitIsForeign WHEN 0 THEN DTL.decPriceEaExc ELSE DTL.decPriceEaExcF END AS [decPriceEaExc], DTL.strTaxCode, CASE HDR.bitIsForeign WHEN 0 THEN DTL.decLineTaxAmt ELSE DTL.decLineTaxAmtF END AS [decLineTaxAmt], CASE HDR.bitIsForeign WHEN 0 THEN DTL.decLineTotExc + DTL.decLineTaxAmt ELSE DTL.decLineTotExcF + DTL.decLineTaxAmtF END AS [decLineTotInc], CASE HDR.bitIsForeign WHEN 0 THEN ROUND(((DTL.decLineTotExc + DTL.decLineTaxAmt) / decQty) * DTL.decQtyRemaining, 2) ELSE ROUND(((DTL.decLineTotExcF + DTL.decLineTaxAmtF) / decQty) * DTL.decQtyRemaining, 2) END AS [decOutstanding], DTL.intLineNo FROM tblOrderDoc HDR INNER JOIN tblOrderDocDT DTL ON HDR.strOrdDocID = DTL.strOrdDocID WHERE (HDR.decTotal <> 0) AND (bitCleared = 0) AND (intDocType = 1) AND (HDR.strCustName = @SQstrCustName) AND (DTL.decQtyRemaining <> 0) ORDER BY HDR.strOrdDocID, HDR.dteJournalDate, DTL.intLineNo", cn)
            cmdHeader.Parameters.AddWithValue("@SQstrCustName", txtCustNumber.Text)

            Using drHeader As SqlClient.SqlDataReader = cmdHeader.ExecuteReader
                Do While drHeader.Read
                    ' Unlike the invoice grid, reader ordinals 0 to 11 map one-to-one onto grid
                    ' columns 0 to 11. intLineNo is read for sorting only.
                    With flxSalesDocsAdv.Rows.Add
                        .Item(0) = CStr(drHeader.Item(0)) 'Doc Number
                        .Item(1) = CDate(drHeader.Item(1)) 'Date
                        .Item(2) = CDate(drHeader.Item(2)) 'Required
                        .Item(3) = CStr(drHeader.Item(3)) 'Reference
                        .Item(4) = CStr(drHeader.Item(4)) 'PartNumber
                        .Item(5) = CStr(drHeader.Item(5)) 'PartDesc
                        .Item(6) = CDec(drHeader.Item(6)) 'Quantity
                        .Item(7) = CDec(drHeader.Item(7)) 'UnitPriceExc
                        .Item(8) = CStr(drHeader.Item(8)) 'TaxCode
                        .Item(9) = CDec(drHeader.Item(9)) 'TotalTaxAmount
                        .Item(10) = CDec(drHeader.Item(10)) 'TotalLineAmount
                        .Item(11) = CDec(drHeader.Item(11)) 'Outstanding
                    End With
                Loop
                drHeader.Close()
            End Using
            ' Grouping on column 0 inserts a level-0 row above each run of equal document numbers,
            ' with sums of columns 7, 9, 10 and 11. With Tree.Column 0, those rows become
            ' collapsible nodes. Their caption "Total {0}" becomes "Total " plus the document
            ' number, which the double-click handler strips off again.
            flxSalesDocsAdv.Subtotal(AggregateEnum.Clear)
            flxSalesDocsAdv.SubtotalPosition = SubtotalPositionEnum.AboveData
            flxSalesDocsAdv.Tree.Column = 0
            flxSalesDocsAdv.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.CompleteLeaf
            Dim mystyle As CellStyle = flxSalesDocsAdv.Styles(CellStyleEnum.Subtotal0)
            mystyle.BackColor = Color.FromArgb(255, CInt(CByte(227)), CInt(CByte(235)), CInt(CByte(238)))
            mystyle.ForeColor = Color.Black
            mystyle.Font = New Font(Font, FontStyle.Bold)
            ' SafeIndex gives the column's index in the grid's internal order, which stays correct
            ' even if columns have been moved.
            flxSalesDocsAdv.Subtotal(AggregateEnum.Sum, 0, 0, flxSalesDocsAdv.Cols(7).SafeIndex, "Total {0}")
            flxSalesDocsAdv.Subtotal(AggregateEnum.Sum, 0, 0, flxSalesDocsAdv.Cols(9).SafeIndex, "Total {0}")
            flxSalesDocsAdv.Subtotal(AggregateEnum.Sum, 0, 0, flxSalesDocsAdv.Cols(10).SafeIndex, "Total {0}")
            flxSalesDocsAdv.Subtotal(AggregateEnum.Sum, 0, 0, flxSalesDocsAdv.Cols(11).SafeIndex, "Total {0}")
            ' Four fixed columns (document, date, required date, reference) stay in view while the
            ' remaining columns scroll sideways.
            flxSalesDocsAdv.Cols.Fixed = 4
            ' Showing level 1 leaves every document expanded with its lines visible. The button
            ' text set next matches this state.
            flxSalesDocsAdv.Tree.Show(1)
            btnCollapseExpand.Text = "Collapse All"

            flxSalesDocsAdv.Redraw = True

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Quote mode. It lists every line of the customer's uncleared quotes from two sources:
    ''' intDocType 2 documents in tblOrderDoc, and all documents in tblOrderDocQ.
    ''' </summary>
    Public Sub LoadQuotes(ByVal strCustName As String)
        type = DocType.Quotes
        flxSalesDocs.Visible = False
        ToolStrip1.Visible = True

        GetCustomerDescription(strCustName)

        Try
            'Display totals appropriately
            Me.Text = "Open Quotes"
            cboEmail.Visible = False
            chkAttachedPODs.Visible = False
            btnEmail.Visible = False
            ' Only the width is changed; the current height is kept.
            Me.Size = New System.Drawing.Size(1192, Me.Height)
            If cn.State <> ConnectionState.Open Then cn.Open()

            flxSalesDocsAdv.Cols(2).Caption = "Required Date"
            flxSalesDocsAdv.Cols(11).Caption = "Total"
            ' Column 11 is hidden in this mode but is still filled and summed below.
            flxSalesDocsAdv.Cols(11).Visible = False

            flxSalesDocsAdv.Redraw = False
            ' The UNION ALL is wrapped in the derived table Z so that one ORDER BY sorts the
            ' combined rows. Lines from both sources for the same document number therefore stay
            ' together for grouping. No remaining-quantity filter applies here, unlike orders.
            Dim cmdHeader As New SqlClient.SqlCommand("SELECT * FROM (SELECT HDR.strOrdDocID, HDR.dteJournalDate, HDR.dteRequired, ISNULL(HDR.strReference, '') AS [strReference], DTL.strPartNumber, DTL.strPartDesc, DTL.decQty, CASE HDR.bitIsForeign WHEN 0 THEN DTL.decPriceEaExc ELSE DTL.decPriceEaExcF END AS [decPriceEaExc], DTL.strTaxCode, CASE HDR.bitIsForeign WHEN 0 THEN DTL.decLineTaxAmt ELSE DTL.decLineTaxAmtF END AS [decLineTaxAmt], CASE HDR.bitIsForeign WHEN 0 THEN DTL.decLineTotExc + DTL.decLineTaxAmt ELSE DTL.decTotIncTaxF + DTL.decLineTaxAmtF END AS [decLineTotInc], DTL.intLineNo FROM tblOrderDoc HDR INNER JOIN tblOrderDocDT DTL ON HDR.strOrdDocID = DTL.strOrdDocID WHERE HDR.decTotal <> 0 AND HDR.bitCleared = 0 AND HDR.intDocType = 2 AND HDR.strCustName = @SQstrCustName UNION ALL SELECT HDR.strOrdDocID, HDR.dteJournalDate, HDR.dteRequired, ISNULL(HDR.strReference, '') [strReference], DTL.strPartNumber, DTL.strPartDesc, DTL.decQty, CASE HDR.bitIsForeign WHEN 0 THEN DTL.decPriceEaExc ELSE DTL.decPriceEaExcF END AS [decPriceEaExc], DTL.strTaxCode, CASE HDR.bitIsForeign WHEN 0 THEN DTL.decLineTaxAmt ELSE DTL.decLineTaxAmtF END AS [decLineTaxAmt], CASE HDR.bitIsForeign WHEN 0 THEN DTL.decLineTotExc + DTL.decLineTaxAmt ELSE DTL.decTotIncTaxF + DTL.decLineTaxAmtF END AS [decLineTotInc], DTL.intLineNo FROM tblOrderDocQ HDR INNER JOIN tblOrderDocQDT DTL ON HDR.strOrdDocID = DTL.strOrdDocID WHERE HDR.decTotal <> 0 AND HDR.bitCleared = 0 AND HDR.strCustName = @SQstrCustName) Z ORDER BY Z.strOrdDocID, Z.dteJournalDate, Z.intLineNo", cn)
            cmdHeader.Parameters.AddWithValue("@SQstrCustName", txtCustNumber.Text)

            Using drHeader As SqlClient.SqlDataReader = cmdHeader.ExecuteReader
                Do While drHeader.Read
                    With flxSalesDocsAdv.Rows.Add
                        .Item(0) = CStr(drHeader.Item(0)) 'Doc Number
                        .Item(1) = CDate(drHeader.Item(1)) 'Date
                        .Item(2) = CDate(drHeader.Item(2)) 'Required
                        .Item(3) = CStr(drHeader.Item(3)) 'Reference
                        .Item(4) = CStr(drHeader.Item(4)) 'PartNumber
                        .Item(5) = CStr(drHeader.Item(5)) 'PartDesc
                        .Item(6) = CDec(drHeader.Item(6)) 'Quantity
                        .Item(7) = CDec(drHeader.Item(7)) 'UnitPriceExc
                        .Item(8) = CStr(drHeader.Item(8)) 'TaxCode
                        .Item(9) = CDec(drHeader.Item(9)) 'TotalTaxAmount
                        .Item(10) = CDec(drHeader.Item(10)) 'TotalLineAmount
                        ' Column 11 receives the same reader ordinal 10 as column 10, so both hold
                        ' the tax-inclusive line total.
                        .Item(11) = CDec(drHeader.Item(10)) 'Total
                    End With
                Loop
                drHeader.Close()
            End Using
            ' Same tree and subtotal layout as order mode: one level-0 "Total {0}" row per
            ' document above its lines, with sums of columns 7, 9, 10 and 11.
            flxSalesDocsAdv.Subtotal(AggregateEnum.Clear)
            flxSalesDocsAdv.SubtotalPosition = SubtotalPositionEnum.AboveData
            flxSalesDocsAdv.Tree.Column = 0
            flxSalesDocsAdv.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.CompleteLeaf
            Dim mystyle As CellStyle = flxSalesDocsAdv.Styles(CellStyleEnum.Subtotal0)
            mystyle.BackColor = Color.FromArgb(255, CInt(CByte(227)), CInt(CByte(235)), CInt(CByte(238)))
            mystyle.ForeColor = Color.Black
            mystyle.Font = New Font(Font, FontStyle.Bold)
            flxSalesDocsAdv.Subtotal(AggregateEnum.Sum, 0, 0, flxSalesDocsAdv.Cols(7).SafeIndex, "Total {0}")
            flxSalesDocsAdv.Subtotal(AggregateEnum.Sum, 0, 0, flxSalesDocsAdv.Cols(9).SafeIndex, "Total {0}")
            flxSalesDocsAdv.Subtotal(AggregateEnum.Sum, 0, 0, flxSalesDocsAdv.Cols(10).SafeIndex, "Total {0}")
            flxSalesDocsAdv.Subtotal(AggregateEnum.Sum, 0, 0, flxSalesDocsAdv.Cols(11).SafeIndex, "Total {0}")
            flxSalesDocsAdv.Cols.Fixed = 4
            ' Starts fully expanded, matching the "Collapse All" caption set next.
            flxSalesDocsAdv.Tree.Show(1)
            btnCollapseExpand.Text = "Collapse All"

            flxSalesDocsAdv.Redraw = True
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

#End Region

#Region "Buttons"

    ''' <summary>
    ''' The button text is the only record of the tree state. "Expand All" shows levels up to 1
    ''' (every line) and flips the text; "Collapse All" shows only level 0 (the document total rows)
    ''' and flips it back. Any other text does nothing. The loaders set "Collapse All" because they
    ''' leave the tree expanded.
    ''' </summary>
    Private Sub btnCollapseExpand_Click( _
            sender As Object, e As EventArgs) Handles btnCollapseExpand.Click

        Select Case btnCollapseExpand.Text
            Case "Expand All"
                flxSalesDocsAdv.Tree.Show(1)
                btnCollapseExpand.Text = "Collapse All"

            Case "Collapse All"
                flxSalesDocsAdv.Tree.Show(0)
                btnCollapseExpand.Text = "Expand All"

            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Keeps the tooltip equal to the button text. It also fires when a loader or the click handler
    ''' changes the text.
    ''' </summary>
    Private Sub btnCollapseExpand_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCollapseExpand.TextChanged
        Select Case btnCollapseExpand.Text
            Case "Expand All"
                btnCollapseExpand.ToolTipText = "Expand All"

            Case "Collapse All"
                btnCollapseExpand.ToolTipText = "Collapse All"

            Case Else
        End Select

    End Sub


#End Region

#Region "Double Clicks"

    ''' <summary>
    ''' Opens the document under the clicked row of the flat grid. Header row 0 is skipped. The
    ''' number is read from column 1 as displayed, and any "Total " is removed from it. Empty text,
    ''' such as in the grand-total row, opens nothing.
    ''' </summary>
    Private Sub flxSalesDocs_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles flxSalesDocs.DoubleClick
        If flxSalesDocs.Row >= 1 Then
            Dim strSalesDoc As String = flxSalesDocs.GetDataDisplay(flxSalesDocs.Row, 1).Replace("Total ", "")
            If Len(strSalesDoc) <> 0 Then
                Select Case type
                    Case DocType.Invoices
                        ' Document numbers containing "Deposit" open nothing.
                        If strSalesDoc.Contains("Deposit") Then

                        Else
                            ' The window is shown before LoadInv fills it with the selected
                            ' invoice.
                            Dim frm1 As New frmSales(frmSales.SalesType.Invoice, False, False, False, String.Empty, String.Empty)
                            frm1.Show()
                            frm1.LoadInv(strSalesDoc) ' Load the selected invoice
                        End If
                    Case DocType.Orders
                        Dim frm1 As New frmSales(frmSales.SalesType.SalesOrder, False, False, False, String.Empty, String.Empty)
                        frm1.Show()
                        frm1.LoadDocument(strSalesDoc)

                    Case DocType.Quotes
                        ' Quotes are routed by prefix. "QS" opens frmSalesQuote, "QU" opens
                        ' frmSales in Quote mode, and any other prefix opens nothing.
                        If strSalesDoc.StartsWith("QS") Then
                            Dim frm As New frmSalesQuote()
                            frm.Show()
                            frm.LoadDocument(strSalesDoc)
                            ' Load service quotes
                        ElseIf strSalesDoc.StartsWith("QU") Then
                            Dim frm1 As New frmSales(frmSales.SalesType.Quote, False, False, False, String.Empty, String.Empty)
                            frm1.Show()
                            frm1.LoadDocument(strSalesDoc)
                        End If
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the document under the clicked row of the tree grid. It reads column 0, where detail
    ''' rows hold the document number and total rows hold "Total " plus that number. Removing "Total
    ''' " makes both row kinds give the same ID; for example, "Total AB12" becomes "AB12".
    ''' </summary>
    Private Sub flxSalesDocsAdv_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles flxSalesDocsAdv.DoubleClick
        If flxSalesDocsAdv.Row >= 1 Then
            Dim strSalesDoc As String = flxSalesDocsAdv.GetDataDisplay(flxSalesDocsAdv.Row, 0).Replace("Total ", "")
            If Len(strSalesDoc) <> 0 Then
                Select Case type
                    ' Unlike the flat grid, this branch has no deposit check before LoadInv.
                    Case DocType.Invoices
                        Dim frm1 As New frmSales(frmSales.SalesType.Invoice, False, False, False, String.Empty, String.Empty)
                        frm1.Show()
                        frm1.LoadInv(strSalesDoc) ' Load the selected invoice
                    Case DocType.Orders
                        Dim frm1 As New frmSales(frmSales.SalesType.SalesOrder, False, False, False, String.Empty, String.Empty)
                        frm1.Show()
                        frm1.LoadDocument(strSalesDoc)

                    Case DocType.Quotes
                        If strSalesDoc.StartsWith("QS") Then
                            Dim frm As New frmSalesQuote()
                            frm.Show()
                            frm.LoadDocument(strSalesDoc)
                            ' Load service quotes
                        ElseIf strSalesDoc.StartsWith("QU") Then
                            Dim frm1 As New frmSales(frmSales.SalesType.Quote, False, False, False, String.Empty, String.Empty)
                            frm1.Show()
                            frm1.LoadDocument(strSalesDoc)
                        End If
                End Select
            End If
        End If
    End Sub

#End Region

#Region "Email"

    ''' <summary>
    ''' Builds and sends the customer email in invoice mode. It saves the flat grid as a statement
    ''' PDF, picks the invoice report file, then walks the grid. Each qualifying invoice is exported
    ''' as a PDF, optionally encrypted, and followed by its POD files. All files are mailed to
    ''' strEmail. It depends on LoadOutstandingOverdueInvoices having filled the grid and the
    ''' customer fields.
    ''' </summary>
    Private Sub btnEmail_Click( _
            sender As Object, e As EventArgs) Handles btnEmail.Click
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim strPDFFiles As New List(Of String)
            ' The statement PDF is built from the flat grid as displayed, including its
            ' grand-total row.
            Dim dgvs() As C1.Win.C1FlexGrid.C1FlexGrid = {flxSalesDocs}

            'Creates pdf and saves it into the email attachment path
            Dim dfcp As New clFlexPdfCreator(dgvs)
            ' All files are written to the user's Internet cache folder. The statement always uses
            ' the same fixed name.
            Dim strFileNamePDF = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\" + "AccountInformation.pdf"
            'filename is like that invoice number or quote reference not necessary to append temp on beginning
            dfcp.Save(strFileNamePDF)
            ' The statement is always the first attachment, which is why sending later requires
            ' more than one file in the list.
            strPDFFiles.Add(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\" + "AccountInformation.pdf")

            'Get form set
            Dim FormsSets As New clFormsSets
            Dim form As String = String.Empty

            ' Matches the customer's form name, type 5, and either this machine or no machine.
            ' Rows sort by bitGlobal, so a bitGlobal 0 row comes before a bitGlobal 1 row, and
            ' only the first row is read.
            Dim cmdForm As New SqlClient.SqlCommand("SELECT strForm FROM tblFormsDocs WHERE strName = @FormName AND intType = 5 AND (strMachine = @MachineName OR strMachine IS NULL) ORDER BY bitGlobal", cn)
            cmdForm.Parameters.AddWithValue("@FormName", strINVFormDocName)
            cmdForm.Parameters.AddWithValue("@MachineName", Environment.MachineName)

            Using drForm As SqlClient.SqlDataReader = cmdForm.ExecuteReader
                If drForm.HasRows Then
                    drForm.Read()
                    form = Convert.ToString(drForm.Item(0))
                Else
                    ' No matching row falls back to the default INV form.
                    form = FormsSets.INV
                End If
                drForm.Close()
            End Using

            'Export Invoices

            For lngCount As Integer = 2 To flxSalesDocs.Rows.Count - 1
                ' The loop starts at row 2 because row 0 is the header and row 1 is the
                ' grand-total row placed above the data. Column 1 holds the document number.
                Dim strDocNo As String = flxSalesDocs(lngCount, 1)

                ' Index 0 exports every row whose number starts with "IN-". Other document numbers
                ' in the list, such as those built from journal-entry or deposit numbers, are
                ' skipped by this prefix test.
                If cboEmail.SelectedIndex = 0 Then 'All Invoices
                    If strDocNo.StartsWith("IN-") Then
                        Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument

                        ' The report is loaded from the file path in form, using a temporary copy
                        ' of that file.
                        rpt.Load(form, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)

                        ' An invoice with no header rows throws, which jumps to the outer Catch.
                        ' The whole send stops and no email goes out, even for invoices already
                        ' exported.
                        Dim ds As dsInvoice = uFillDataInvoice(NorreLio.Palladium.Common.Settings.mSysVariables.PL_LogoARInvoices, strDocNo)
                        If ds.Tables(0).Rows.Count = 0 Then
                            Throw New Palladium.Common.Settings.NoDataFoundException( _
                                        "The report requested was blank and therefore cancelled.")
                        End If
                        rpt.SetDataSource(ds)

                        ' Company values are read by column position from the first tblCompany
                        ' row: ordinals 0 to 5 and 7 to 12, with 6 not used. Changing the column
                        ' order of that table shifts these parameters.
                        Dim cmdCoInfo As New SqlClient.SqlCommand("SELECT * FROM tblCompany", cn)

                        Using drCoInfo As SqlClient.SqlDataReader = cmdCoInfo.ExecuteReader
                            If Not drCoInfo.HasRows Then
                                Throw New Palladium.Common.Settings.NoDataFoundException( _
                                            "Company Info is Missing.")
                            End If

                            drCoInfo.Read()

                            Dim piCoName As New CrystalDecisions.Shared.ParameterValues
                            piCoName.AddValue(CStr(drCoInfo.Item(0)))
                            rpt.ParameterFields("CoName").CurrentValues = piCoName

                            Dim piCoAddress1 As New CrystalDecisions.Shared.ParameterValues
                            piCoAddress1.AddValue(CStr(drCoInfo.Item(1)))
                            rpt.ParameterFields("CoAddress1").CurrentValues = piCoAddress1

                            Dim piCoAddress2 As New CrystalDecisions.Shared.ParameterValues
                            piCoAddress2.AddValue(CStr(drCoInfo.Item(2)))
                            rpt.ParameterFields("CoAddress2").CurrentValues = piCoAddress2

                            Dim piCoCity As New CrystalDecisions.Shared.ParameterValues
                            piCoCity.AddValue(CStr(drCoInfo.Item(3)))
                            rpt.ParameterFields("CoCity").CurrentValues = piCoCity

                            Dim piCoProvince As New CrystalDecisions.Shared.ParameterValues
                            piCoProvince.AddValue(CStr(drCoInfo.Item(4)))
                            rpt.ParameterFields("CoProvince").CurrentValues = piCoProvince

                            Dim piCoPostal As New CrystalDecisions.Shared.ParameterValues
                            piCoPostal.AddValue(CStr(drCoInfo.Item(5)))
                            rpt.ParameterFields("CoPostal").CurrentValues = piCoPostal

                            Dim piCoPhone1 As New CrystalDecisions.Shared.ParameterValues
                            piCoPhone1.AddValue(CStr(drCoInfo.Item(7)))
                            rpt.ParameterFields("CoPhone1").CurrentValues = piCoPhone1

                            Dim piCoPhone2 As New CrystalDecisions.Shared.ParameterValues
                            piCoPhone2.AddValue(CStr(drCoInfo.Item(8)))
                            rpt.ParameterFields("CoPhone2").CurrentValues = piCoPhone2

                            Dim piCoFax As New CrystalDecisions.Shared.ParameterValues
                            piCoFax.AddValue(CStr(drCoInfo.Item(9)))
                            rpt.ParameterFields("CoFax").CurrentValues = piCoFax

                            Dim piCoEmail As New CrystalDecisions.Shared.ParameterValues
                            piCoEmail.AddValue(CStr(drCoInfo.Item(10)))
                            rpt.ParameterFields("CoEmail").CurrentValues = piCoEmail

                            Dim piCoCK As New CrystalDecisions.Shared.ParameterValues
                            piCoCK.AddValue(CStr(drCoInfo.Item(11)))
                            rpt.ParameterFields("CoCK").CurrentValues = piCoCK

                            Dim piCoVATNo As New CrystalDecisions.Shared.ParameterValues
                            piCoVATNo.AddValue(CStr(drCoInfo.Item(12)))
                            rpt.ParameterFields("CoVAT").CurrentValues = piCoVATNo

                            ' The customer's VAT number comes from strVATNo, set by
                            ' GetCustomerDescription, not from the company row.
                            Dim piCoCustVATNo As New CrystalDecisions.Shared.ParameterValues
                            piCoCustVATNo.AddValue(strVATNo)
                            rpt.ParameterFields("CustVAT").CurrentValues = piCoCustVATNo

                            drCoInfo.Close()
                        End Using

                        ' Each invoice is exported as its document number plus ".pdf" in the cache
                        ' folder.
                        Dim strFileNamePDFH As String = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\" + strDocNo + ".pdf"
                        rpt.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, strFileNamePDFH)

                        ' When the setting is on, the exported file goes through EncryptPDF with
                        ' the customer key and the Customer password type before it is attached.
                        If mSystemVariables.PL_IsCustAttchEmailPassword Then clExportReports.EncryptPDF(strFileNamePDFH, txtCustNumber.Text, clExportReports.EnumPasswordType.Customer)

                        strPDFFiles.Add(strFileNamePDFH)

                        ' POD files follow their invoice in the attachment list, in the order
                        ' CreatePODFiles returns them.
                        If chkAttachedPODs.Checked Then
                            Dim tempPODfiles As New List(Of String)
                            tempPODfiles = CreatePODFiles(strDocNo)
                            For Each fl As String In tempPODfiles : strPDFFiles.Add(fl) : Next
                        End If

                        ' Closes the report document once its PDF is on disk.
                        rpt.Close()
                    End If
                ElseIf cboEmail.SelectedIndex = 1 Then 'Overdue Invoices
                    ' If customer created invoice and object settings is first then it does not put invoice number into settle record!!!
                    If strDocNo.StartsWith("IN-") And mSystemVariables.oCurrencyFormat.FormatCurrencyToNumber(CStr(flxSalesDocs(lngCount, 8)), strCurrency) > 0 Then
                        ' Overdue-only branch. It is the same export as the branch above, kept as
                        ' a separate copy, so a change to one must be repeated in the other. It
                        ' runs only for "IN-" rows whose column 8 parses back, through
                        ' FormatCurrencyToNumber with strCurrency, to a value above zero; a row
                        ' showing zero overdue is skipped.
                        Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument

                        rpt.Load(form, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)

                        Dim ds As dsInvoice = uFillDataInvoice(NorreLio.Palladium.Common.Settings.mSysVariables.PL_LogoARInvoices, strDocNo)
                        If ds.Tables(0).Rows.Count = 0 Then
                            Throw New Palladium.Common.Settings.NoDataFoundException( _
                                        "The report requested was blank and therefore cancelled.")
                        End If
                        rpt.SetDataSource(ds)

                        Dim cmdCoInfo As New SqlClient.SqlCommand("SELECT * FROM tblCompany", cn)

                        Using drCoInfo As SqlClient.SqlDataReader = cmdCoInfo.ExecuteReader
                            If Not drCoInfo.HasRows Then
                                Throw New Palladium.Common.Settings.NoDataFoundException( _
                                            "Company Info is Missing.")
                            End If

                            drCoInfo.Read()

                            Dim piCoName As New CrystalDecisions.Shared.ParameterValues
                            piCoName.AddValue(CStr(drCoInfo.Item(0)))
                            rpt.ParameterFields("CoName").CurrentValues = piCoName

                            Dim piCoAddress1 As New CrystalDecisions.Shared.ParameterValues
                            piCoAddress1.AddValue(CStr(drCoInfo.Item(1)))
                            rpt.ParameterFields("CoAddress1").CurrentValues = piCoAddress1

                            Dim piCoAddress2 As New CrystalDecisions.Shared.ParameterValues
                            piCoAddress2.AddValue(CStr(drCoInfo.Item(2)))
                            rpt.ParameterFields("CoAddress2").CurrentValues = piCoAddress2

                            Dim piCoCity As New CrystalDecisions.Shared.ParameterValues
                            piCoCity.AddValue(CStr(drCoInfo.Item(3)))
                            rpt.ParameterFields("CoCity").CurrentValues = piCoCity

                            Dim piCoProvince As New CrystalDecisions.Shared.ParameterValues
                            piCoProvince.AddValue(CStr(drCoInfo.Item(4)))
                            rpt.ParameterFields("CoProvince").CurrentValues = piCoProvince

                            Dim piCoPostal As New CrystalDecisions.Shared.ParameterValues
                            piCoPostal.AddValue(CStr(drCoInfo.Item(5)))
                            rpt.ParameterFields("CoPostal").CurrentValues = piCoPostal

                            Dim piCoPhone1 As New CrystalDecisions.Shared.ParameterValues
                            piCoPhone1.AddValue(CStr(drCoInfo.Item(7)))
                            rpt.ParameterFields("CoPhone1").CurrentValues = piCoPhone1

                            Dim piCoPhone2 As New CrystalDecisions.Shared.ParameterValues
                            piCoPhone2.AddValue(CStr(drCoInfo.Item(8)))
                            rpt.ParameterFields("CoPhone2").CurrentValues = piCoPhone2

                            Dim piCoFax As New CrystalDecisions.Shared.ParameterValues
                            piCoFax.AddValue(CStr(drCoInfo.Item(9)))
                            rpt.ParameterFields("CoFax").CurrentValues = piCoFax

                            Dim piCoEmail As New CrystalDecisions.Shared.ParameterValues
                            piCoEmail.AddValue(CStr(drCoInfo.Item(10)))
                            rpt.ParameterFields("CoEmail").CurrentValues = piCoEmail

                            Dim piCoCK As New CrystalDecisions.Shared.ParameterValues
                            piCoCK.AddValue(CStr(drCoInfo.Item(11)))
                            rpt.ParameterFields("CoCK").CurrentValues = piCoCK

                            Dim piCoVATNo As New CrystalDecisions.Shared.ParameterValues
                            piCoVATNo.AddValue(CStr(drCoInfo.Item(12)))
                            rpt.ParameterFields("CoVAT").CurrentValues = piCoVATNo

                            Dim piCoCustVATNo As New CrystalDecisions.Shared.ParameterValues
                            piCoCustVATNo.AddValue(strVATNo)
                            rpt.ParameterFields("CustVAT").CurrentValues = piCoCustVATNo

                            drCoInfo.Close()
                        End Using

                        Dim strFileNamePDFH As String = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\" + strDocNo + ".pdf"
                        rpt.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, strFileNamePDFH)

                        If mSystemVariables.PL_IsCustAttchEmailPassword Then clExportReports.EncryptPDF(strFileNamePDFH, txtCustNumber.Text, clExportReports.EnumPasswordType.Customer)

                        strPDFFiles.Add(strFileNamePDFH)

                        If chkAttachedPODs.Checked Then
                            Dim tempPODfiles As New List(Of String)
                            tempPODfiles = CreatePODFiles(strDocNo)
                            For Each fl As String In tempPODfiles : strPDFFiles.Add(fl) : Next
                        End If

                        rpt.Close()
                    End If
                End If
            Next

            ' More than one file means at least one invoice was exported next to the statement.
            ' Otherwise the raised error is shown by the Catch below and nothing is sent.
            If strPDFFiles.Count > 1 Then
                ' Sends to strEmail with the current company name in the subject, the receivables
                ' overdue body from FormsSets, and every collected file as an attachment.
                Dim ems As New clEmail()
                ' receiverEmail, Subject
                ems.SendMail(strEmail, "Invoices from: " & NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName,
                             FormsSets.ReceivablesEmailOverdueInvoices, "", strPDFFiles, Nothing, False)
            Else
                Throw New Palladium.Common.Settings.InvalidUserOperationException( _
                                "No sales documents to email.")
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' Unlike the other methods, this close is not wrapped in its own Try.
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the typed dsInvoice data source for one invoice report. It runs ten queries against
    ''' cn, resizes the logo and line images, and turns HTML extended descriptions into plain text.
    ''' The caller must have cn available, and strCustName must already be set by
    ''' LoadOutstandingOverdueInvoices.
    ''' </summary>
    Private Function uFillDataInvoice(ByVal blnDisplayLogo As Boolean, ByVal DocNumber As String) As dsInvoice
        Try

            ' The table names given to each Fill below must match tables in this typed dataset, so
            ' the report finds its data where it expects it.
            Dim dsTAX As New dsInvoice

            ' Retrieve the field sources

            ' Get Header File Fields
            Dim cmdHeader As New SqlClient.SqlCommand("SELECT * FROM tblInvoiceDoc WHERE strInvDocID = @SQDocNumber", cn)
            cmdHeader.Parameters.AddWithValue("@SQDocNumber", DocNumber)

            ' Get Detail File Fields
            Dim cmdDetl As New SqlClient.SqlCommand("SELECT tblInvoiceDocDT.*, tblInvoiceDocDTPrj.strProjNumber, tblProjects.strProjName, tblInv.strBarCode, tblInv.strBarCode2, (SELECT bitInvImgOnSI FROM tblCoOpts) AS bitShowImage, tblInvImg.imgData AS imgImage, tblInv.strExtendedDesc, tblInv.bitInvExtDescOnSI AS bitShowExtendedDesc FROM tblInvoiceDocDT INNER JOIN tblInv ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber LEFT JOIN tblInvoiceDocDTPrj ON tblInvoiceDocDT.strInvDocID = tblInvoiceDocDTPrj.strInvDocID AND tblInvoiceDocDT.intLineNo = tblInvoiceDocDTPrj.intLineNo LEFT JOIN tblProjects ON tblInvoiceDocDTPrj.strProjNumber = tblProjects.strProjNumber LEFT JOIN tblInvImg ON tblInvoiceDocDT.strPartNumber = tblInvImg.strPartNumber AND tblInvImg.bitDefaultImage = 1 WHERE tblInvoiceDocDT.strInvDocID = @SQDocNumber AND tblInvoiceDocDT.bitDiscountTax = 0 ORDER BY tblInvoiceDocDT.intLineNo", cn)
            ' Detail lines exclude rows flagged bitDiscountTax and carry project, barcode, default
            ' image and extended-description columns. bitShowImage comes from a subquery on
            ' tblCoOpts, so it has the same value for every line.
            cmdDetl.Parameters.AddWithValue("@SQDocNumber", DocNumber)

            ' Get Serial Numbers From Tables
            Dim cmdSerial As New SqlClient.SqlCommand("SELECT tblInvoiceDocDTSerial.* FROM tblInvoiceDocDTSerial INNER JOIN tblInvoiceDocDT ON tblInvoiceDocDTSerial.strInvDocID = tblInvoiceDocDT.strInvDocID AND tblInvoiceDocDTSerial.intLineNo = tblInvoiceDocDT.intLineNo INNER JOIN tblInv ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInvoiceDocDTSerial.strInvDocID = @SQDocNumber AND tblInvSerialTypes.bitPrintInv = 1 ORDER BY tblInvoiceDocDTSerial.intLineNo", cn)
            ' Serial numbers are included only for serial types flagged bitPrintInv = 1.
            cmdSerial.Parameters.AddWithValue("@SQDocNumber", DocNumber)

            ' Get Customer File Fields
            Dim cmdCust As New SqlClient.SqlCommand("SELECT * FROM tblCustomers WHERE strCustName = @SQCustName", cn)
            ' The customer is looked up by the form's strCustName field, not from the invoice
            ' header.
            cmdCust.Parameters.AddWithValue("@SQCustName", strCustName)

            ' Get Split Payments
            Dim cmdPmts As New SqlClient.SqlCommand("SELECT * FROM tblInvoiceDocSplitPmt WHERE strInvDocID = @SQDocNumber", cn)
            cmdPmts.Parameters.AddWithValue("@SQDocNumber", DocNumber)

            ' Get BOM 
            Dim cmdBOM As New SqlClient.SqlCommand("SELECT tblInvBOM.strPartNumber, tblInvoiceDocDT.intLineNo, tblInvBOM.strPartItemNumber, tblInvBOM.intQtyToUse, tblInvBOM.strLocName FROM tblInvBOM INNER JOIN tblInvoiceDocDT ON tblInvBOM.strPartNumber = tblInvoiceDocDT.strPartNumber INNER JOIN tblInv ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber WHERE tblInvoiceDocDT.strInvDocID = @SQDocNumber AND tblInv.bitAutoBuild = 1", cn)
            cmdBOM.Parameters.AddWithValue("@SQDocNumber", DocNumber)

            ' Get Logo
            Dim cmdLogo As New SqlClient.SqlCommand("SELECT imgLogo, @SQbitDisplayLogo AS bitDisplayLogo FROM tblCompany", cn)
            ' The display-logo flag is returned as a column next to the logo image, so the report
            ' receives it with the company data.
            cmdLogo.Parameters.AddWithValue("@SQbitDisplayLogo", blnDisplayLogo)

            'Vouchers
            Dim cmdVouch As New SqlClient.SqlCommand("SELECT tblInvoiceDocDTVouchers.* FROM tblInvoiceDocDTVouchers INNER JOIN tblInvoiceDocDT ON tblInvoiceDocDTVouchers.strInvDocID = tblInvoiceDocDT.strInvDocID AND tblInvoiceDocDTVouchers.intLineNo = tblInvoiceDocDT.intLineNo WHERE tblInvoiceDocDTVouchers.strInvDocID = @SQDocNumber ORDER BY tblInvoiceDocDTVouchers.intLineNo", cn)
            cmdVouch.Parameters.AddWithValue("@SQDocNumber", DocNumber)

            'GET Locations from History table (assumed one Location Table per Invoice)
            Dim cmdLocDetl As New SqlClient.SqlCommand("SELECT * FROM dbo.fnTblInvLocations(@SQLocationCriteria) tblInv WHERE strPartNumber IN (SELECT DISTINCT strPartNumber FROM tblInvoiceDocDT WHERE strInvDocID = @SQDocNumber AND bitDiscountTax = 0)", cn)
            cmdLocDetl.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            ' The location criteria come from GetLocationCriteria, built from this invoice's
            ' detail lines, using mSystemVariables.cn rather than cn.
            cmdLocDetl.Parameters.AddWithValue("@SQLocationCriteria", clCommonFunctions.GetLocationCriteria("tblInvoiceDocDT", "strInvDocID ", DocNumber, "strLocation", mSystemVariables.cn))

            Dim cmdGetSalesInvBackOrders As New SqlClient.SqlCommand
            With cmdGetSalesInvBackOrders
                .Connection = cn
                .CommandText = "GetSalesInvoiceBackOrders"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@DocNumber", DocNumber)
            End With
            ' SqlDataAdapter will populate DataTable.
            Dim backOrders As New SqlClient.SqlDataAdapter(cmdGetSalesInvBackOrders)
            ' Back orders come from the GetSalesInvoiceBackOrders stored procedure and go into
            ' tblSODocuments. They are filled before the other tables.
            backOrders.Fill(dsTAX, "tblSODocuments")

            ' Fill Tables
            Dim daINH As New SqlClient.SqlDataAdapter(cmdHeader)
            Dim daIND As New SqlClient.SqlDataAdapter(cmdDetl)
            Dim daINS As New SqlClient.SqlDataAdapter(cmdSerial)
            Dim daCUS As New SqlClient.SqlDataAdapter(cmdCust)
            Dim daINP As New SqlClient.SqlDataAdapter(cmdPmts)
            Dim daBOM As New SqlClient.SqlDataAdapter(cmdBOM)
            Dim daLOGO As New SqlClient.SqlDataAdapter(cmdLogo)
            Dim daVOUCH As New SqlClient.SqlDataAdapter(cmdVouch)
            Dim daLocDetl As New SqlClient.SqlDataAdapter(cmdLocDetl)

            ' Each Fill adds rows to the named table of the same dataset. The adapters use cn,
            ' which btnEmail_Click has already opened.
            daCUS.Fill(dsTAX, "tblCustomers")
            daINH.Fill(dsTAX, "tblInvoiceDoc")
            daIND.Fill(dsTAX, "tblInvoiceDocDT")
            daINS.Fill(dsTAX, "tblInvoiceDocDTSerial")
            daINP.Fill(dsTAX, "tblInvoiceDocSplitPmt")
            daBOM.Fill(dsTAX, "tblInvBOM")
            daLOGO.Fill(dsTAX, "tblCompany")
            daVOUCH.Fill(dsTAX, "tblInvoiceDocDTVouchers")
            daLocDetl.Fill(dsTAX, "tblInv")

            ' The logo is resized to 120 by 120 through ImageHelper. Any failure in this block is
            ' ignored, and the report still gets the dataset.
            Try
                For Each R1 As DataRow In dsTAX.tblCompany
                    If IsDBNull(R1("imgLogo")) = False Then
                        Dim imgTmp = New Bitmap(New IO.MemoryStream(CType(R1("imgLogo"), Byte())))
                        R1("imgLogo") = ImageHelper.ConvertImage(imgTmp, 120, 120, 100, "")
                    End If
                Next
            Catch
            End Try

            For Each R1 As DataRow In dsTAX.tblInvoiceDocDT
                ' A line image is resized only when bitShowImage is True and the line has an
                ' image. Its size comes from the report image width and height settings.
                If R1("bitShowImage") = True And IsDBNull(R1("imgImage")) = False Then
                    Dim imgTmp = New Bitmap(New IO.MemoryStream(CType(R1("imgImage"), Byte())))
                    R1("imgImage") = ImageHelper.ConvertImage(imgTmp, mSystemVariables.PL_ReportImageWidth, mSystemVariables.PL_ReportImageHeight, 100, "")
                End If

                'Convert HTML formatted text to plain text
                If IsDBNull(R1("strPartExtendedDesc")) = False Then
                    Dim objRichEdit As DevExpress.XtraRichEdit.RichEditControl = New DevExpress.XtraRichEdit.RichEditControl()
                    objRichEdit.HtmlText = R1("strPartExtendedDesc")
                    R1("strPartExtendedDesc") = objRichEdit.Text
                End If

                If IsDBNull(R1("strExtendedDesc")) = False Then
                    Dim objRichEdit As DevExpress.XtraRichEdit.RichEditControl = New DevExpress.XtraRichEdit.RichEditControl()
                    objRichEdit.HtmlText = R1("strExtendedDesc")
                    R1("strExtendedDesc") = objRichEdit.Text
                End If
            Next

            ' The same HTML-to-plain-text conversion is applied to the extended descriptions in
            ' the location table.
            For Each R4 As DataRow In dsTAX.tblInv
                If IsDBNull(R4("strExtendedDesc")) = False Then
                    Dim objRichEdit As DevExpress.XtraRichEdit.RichEditControl = New DevExpress.XtraRichEdit.RichEditControl()
                    objRichEdit.HtmlText = R4("strExtendedDesc")
                    R4("strExtendedDesc") = objRichEdit.Text
                End If
            Next

            Return dsTAX

        Catch ex As Exception
            ' The error goes back to the caller, where btnEmail_Click's handler shows it and the
            ' send stops.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Hands the bytes to ResizeImage.Resize_Image and returns whatever it produces.
    ''' </summary>
    Public Shared Function MakeThumbnail(ByVal myImage() As Byte, ByVal thumbWidth As Integer, ByVal thumbHeight As Integer) As Byte()
        Dim ri As New ResizeImage()
        Return ri.Resize_Image(myImage)
    End Function

#End Region

#Region "Attach PODs"

    ''' <summary>
    ''' Writes every stored "POD" document for one document number into the Internet cache folder
    ''' and returns the written paths in search order. An invoice with two stored PODs, both PDFs,
    ''' gives number_1_POD.pdf and number_2_POD.pdf. It needs dal, which is created in the form's
    ''' Load event.
    ''' </summary>
    Public Function CreatePODFiles(ByVal strDocumentNumber As String) As List(Of String)
        Try
            Dim iCount As Integer = 1
            Dim retList As New List(Of String)
            Dim lstDocs As New List(Of Global.Palladium.DAL.Document)
            ' The search criteria are the document number plus the fixed type "POD".
            Dim strDoc As New Global.Palladium.DAL.Document With {.strDocumentNumber = strDocumentNumber, .strType = "POD"}

            lstDocs = dal.Documents_Search(strDoc)

            For Each doc As Global.Palladium.DAL.Document In lstDocs
                ' Only the extension is kept from the stored file name; the rest of the written
                ' name is built here.
                Dim extension As String = System.IO.Path.GetExtension(doc.strFileName)
                Dim fileName As String = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\" & strDocumentNumber & "_" & iCount.ToString & "_POD" & extension

                ' WriteAllBytes replaces any file already at this path, such as one written by an
                ' earlier send for the same document.
                System.IO.File.WriteAllBytes(fileName, doc.varFile)
                retList.Add(fileName)
                iCount += 1
            Next
            Return retList
        Catch ex As Exception
            ' Errors are shown in the error dialog here rather than passed to btnEmail_Click.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Function

#End Region

End Class
End Namespace
