Namespace NorreLio.PalladiumEnterprise
Public Class frmDocumentAdvSearch
    ''' <summary>
    ''' Text placed in the search box during Load. A non-empty value makes the form search at once,
    ''' so the caller can open it with results already listed.
    ''' </summary>
    Private strSearchString As String = ""
    ''' <summary>
    ''' Chooses between the customer side and the vendor side. The customer side uses sales
    ''' documents, tblCustomers and the strRecDoc labels; the vendor side uses purchase documents,
    ''' tblVendors and the strPayDoc labels. Every query branch below reads this value.
    ''' </summary>
    Private intModuleType As ModuleType = ModuleType.AR
    Private dteStartDate As Date
    Private dteEndDate As Date
    ''' <summary>
    ''' When this is 0, quotes, sales orders, quote-system documents, purchase orders and
    ''' requisitions are limited to rows with bitCleared = 0. Any other value, including the default
    ''' -1, keeps cleared rows. Both invoice searches ignore it.
    ''' </summary>
    Private intSelectedIndex As Integer = -1
    ''' <summary>
    ''' Read only when intModuleType is AR. intPurchaseDocument below is read only when it is AP.
    ''' </summary>
    Private intSalesDocument As SalesType
    Private intPurchaseDocument As PurchaseType

    Public Enum ModuleType
        AP = 0
        AR = 1
    End Enum

    ''' <summary>
    ''' Only which member is chosen matters in this form. These numbers are never written into SQL,
    ''' because the intDocType filter uses its own literals 1 and 2.
    ''' </summary>
    Friend Enum SalesType
        Quotes = 1
        SalesOrders = 2
        Invoices = 3
        QuoteSystem = 5
    End Enum

    Friend Enum PurchaseType
        PurchaseOrders = 1
        PurchaseInvoices = 2
        Requisition = 4
    End Enum

    ''' <summary>
    ''' Only stores the arguments; nothing is queried until Load runs. For example, New("104",
    ''' ModuleType.AP, start, end, 0, , PurchaseType.Requisition) later searches tblOrderDocP rows
    ''' with intDocType 2 that are not cleared. SalesType is ignored for AP and PurchaseType for AR.
    ''' </summary>
    Friend Sub New(ByVal SearchString As String, ByVal intModule As ModuleType, ByVal StartDate As Date, ByVal EndDate As Date, ByVal intIndex As Integer, Optional ByVal SalesType As SalesType = SalesType.Invoices, Optional ByVal PurchaseType As PurchaseType = PurchaseType.PurchaseInvoices)
        InitializeComponent()

        Me.strSearchString = SearchString
        Me.intModuleType = intModule
        Me.dteStartDate = StartDate
        Me.dteEndDate = EndDate
        Me.intSelectedIndex = intIndex
        Me.intSalesDocument = SalesType
        Me.intPurchaseDocument = PurchaseType
    End Sub

    Private Sub frmDocumentAdvSearch_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' cn is a connection held outside this form. It is opened here only if needed and
            ' closed again in Finally, so each method leaves it closed.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim sSQL As String

            ' Both queries return the twelve label columns in order. Reader index n therefore maps
            ' to optFilt(n+1) and clhF(n+1) in the loop below.
            If intModuleType = ModuleType.AR Then
                sSQL = "SELECT strRecDoc1, strRecDoc2, strRecDoc3, strRecDoc4, strRecDoc5, " & _
                    "strRecDoc6, strRecDoc7, strRecDoc8, strRecDoc9, strRecDoc10, strRecDoc11, strRecDoc12 " & _
                    "FROM tblOptFields"
            Else
                sSQL = "SELECT strPayDoc1, strPayDoc2, strPayDoc3, strPayDoc4, strPayDoc5, " & _
                    "strPayDoc6, strPayDoc7, strPayDoc8, strPayDoc9, strPayDoc10, strPayDoc11, strPayDoc12 " & _
                    "FROM tblOptFields"
            End If

            Dim cmdTemp As New SqlClient.SqlCommand(sSQL, cn)

            Using sdrTemp As SqlClient.SqlDataReader = cmdTemp.ExecuteReader
                While sdrTemp.Read
                    ' An empty label keeps the designer text ("Field 1" on the option, "Field1" on
                    ' the column). If tblOptFields has several rows, the last non-empty value
                    ' wins. A NULL label is skipped like an empty one.
                    If Len(sdrTemp.Item(0).ToString()) > 0 Then
                        optFilt1.Text = sdrTemp.Item(0)
                        clhF1.Text = sdrTemp.Item(0)
                    End If
                    If Len(sdrTemp.Item(1).ToString()) > 0 Then
                        optFilt2.Text = sdrTemp.Item(1)
                        clhF2.Text = sdrTemp.Item(1)
                    End If
                    If Len(sdrTemp.Item(2).ToString()) > 0 Then
                        optFilt3.Text = sdrTemp.Item(2)
                        clhF3.Text = sdrTemp.Item(2)
                    End If
                    If Len(sdrTemp.Item(3).ToString()) > 0 Then
                        optFilt4.Text = sdrTemp.Item(3)
                        clhF4.Text = sdrTemp.Item(3)
                    End If
                    If Len(sdrTemp.Item(4).ToString()) > 0 Then
                        optFilt5.Text = sdrTemp.Item(4)
                        clhF5.Text = sdrTemp.Item(4)
                    End If
                    If Len(sdrTemp.Item(5).ToString()) > 0 Then
                        optFilt6.Text = sdrTemp.Item(5)
                        clhF6.Text = sdrTemp.Item(5)
                    End If

                    If Len(sdrTemp.Item(6).ToString()) > 0 Then
                        optFilt7.Text = sdrTemp.Item(6)
                        clhF7.Text = sdrTemp.Item(6)
                    End If
                    If Len(sdrTemp.Item(7).ToString()) > 0 Then
                        optFilt8.Text = sdrTemp.Item(7)
                        clhF8.Text = sdrTemp.Item(7)
                    End If
                    If Len(sdrTemp.Item(8).ToString()) > 0 Then
                        optFilt9.Text = sdrTemp.Item(8)
                        clhF9.Text = sdrTemp.Item(8)
                    End If
                    If Len(sdrTemp.Item(9).ToString()) > 0 Then
                        optFilt10.Text = sdrTemp.Item(9)
                        clhF10.Text = sdrTemp.Item(9)
                    End If
                    If Len(sdrTemp.Item(10).ToString()) > 0 Then
                        optFilt11.Text = sdrTemp.Item(10)
                        clhF11.Text = sdrTemp.Item(10)
                    End If
                    If Len(sdrTemp.Item(11).ToString()) > 0 Then
                        optFilt12.Text = sdrTemp.Item(11)
                        clhF12.Text = sdrTemp.Item(11)
                    End If
                End While
                sdrTemp.Close()
            End Using

        Catch ex As Exception
            ' A failure while reading labels does not stop the form. The designer captions stay,
            ' and the search-text step after the Try still runs.
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' The inner Try with an empty Catch keeps an exception from Close from escaping the
            ' Finally block and hiding the original error.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

        ' Runs after cn has been closed by the Finally above, so RefreshForm opens the connection
        ' again on its own.
        txtSearch.Text = strSearchString
        ' This guard skips RefreshForm when there is no text. Without it, opening the form with an
        ' empty search string would show the "Please enter characters" message.
        If Len(txtSearch.Text) > 0 Then
            RefreshForm()
        End If

        ' DpiX is a Single. Assigning it through CDbl to an Integer rounds it, so a 120 DPI screen
        ' gives 120.
        Dim intResolution As Integer
        Using Graph As Graphics = CreateGraphics()
            intResolution = CDbl(Graph.DpiX)
            Dim fDpiY As Integer = CDbl(Graph.DpiY)
        End Using
        ' The test is strictly between 100 and 125. A 120 DPI screen runs the font change, while
        ' 96 or 144 DPI do not. Only the horizontal resolution is tested.
        If 100 < intResolution And 125 > intResolution Then
            Dim uniqueFontList As New List(Of String)
            Dim fontResizeClass = New FontResize
            FontResize.ChangeFontSize(Me, uniqueFontList)
        End If
    End Sub

    ''' <summary>
    ''' Builds one SELECT that names a placeholder table, SourceTable, and appends the filters and
    ''' sort order. It then swaps in the real table name, so every document type shares the same
    ''' filter text. Empty search text shows a message and returns before the connection is touched.
    ''' </summary>
    Private Sub RefreshForm()
        If Len(txtSearch.Text) = 0 Then
            MessageBox.Show("Please enter characters to search for.", Application.ProductName, _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' BeginUpdate is paired with the EndUpdate in Finally, so the list resumes drawing
            ' even when the query fails.
            lvwMaster.BeginUpdate()
            lvwMaster.Items.Clear()

            Dim cmdSearch As New SqlClient.SqlCommand
            cmdSearch.Connection = cn

            Dim sSQL As String = ""
            ' Each SELECT returns 19 columns in a fixed order: party, description, date, document
            ' number, reference, amount, strField1 to strField12, then currency. The reading loop
            ' depends on that order.
            If intModuleType = ModuleType.AR Then
                Select Case intSalesDocument
                    Case SalesType.Invoices
                        ' The invoice query has no type or open-document filter. It ends in a bare
                        ' WHERE, which is completed with 1 = 1 below. The CASE takes decTotal when
                        ' bitIsForeign is 0 and decTotalF otherwise, under the alias decTotal.
                        sSQL = "SELECT SourceTable.strCustName, tblCustomers.strCustDesc, SourceTable.dteJournalDate, " & _
                            "SourceTable.strInvDocID, SourceTable.strReference, " & _
                            "CASE SourceTable.bitIsForeign WHEN 0 THEN SourceTable.decTotal " & _
                            "ELSE SourceTable.decTotalF END decTotal, SourceTable.strField1, SourceTable.strField2, " & _
                            "SourceTable.strField3, SourceTable.strField4, SourceTable.strField5, SourceTable.strField6, " & _
                            "SourceTable.strField7, SourceTable.strField8, SourceTable.strField9, SourceTable.strField10, " & _
                            "SourceTable.strField11, SourceTable.strField12, SourceTable.strCurrency " & _
                            "FROM SourceTable LEFT JOIN tblCustomers " & _
                            "ON SourceTable.strCustName = tblCustomers.strCustName WHERE"
                    ' Quotes and sales orders come from the same table and are told apart by
                    ' intDocType: 1 for SalesOrders, 2 for Quotes.
                    Case SalesType.Quotes, SalesType.SalesOrders
                        sSQL = "SELECT SourceTable.strCustName, tblCustomers.strCustDesc, SourceTable.dteJournalDate, " & _
                            "SourceTable.strOrdDocID, SourceTable.strReference, " & _
                            "CASE SourceTable.bitIsForeign WHEN 0 THEN SourceTable.decTotal " & _
                            "ELSE SourceTable.decTotalF END decTotal, SourceTable.strField1, SourceTable.strField2, " & _
                            "SourceTable.strField3, SourceTable.strField4, SourceTable.strField5, SourceTable.strField6, " & _
                            "SourceTable.strField7, SourceTable.strField8, SourceTable.strField9, SourceTable.strField10, " & _
                            "SourceTable.strField11, SourceTable.strField12, SourceTable.strCurrency " & _
                            "FROM SourceTable LEFT JOIN tblCustomers " & _
                            "ON SourceTable.strCustName = tblCustomers.strCustName " & _
                            "WHERE SourceTable.intDocType = " & IIf(intSalesDocument = SalesType.SalesOrders, "1", "2")
                        If intSelectedIndex = 0 Then
                            'only open docs
                            sSQL += " AND SourceTable.bitCleared = 0"
                        End If
                    Case SalesType.QuoteSystem
                        ' For the quote system the first two columns are strSoldTo and strShipTo
                        ' rather than customer name and description. The customer join is still
                        ' present, but no column is read from it.
                        sSQL = "SELECT SourceTable.strSoldTo, SourceTable.strShipTo, SourceTable.dteJournalDate, " & _
                            "SourceTable.strOrdDocID, SourceTable.strReference, " & _
                            "CASE SourceTable.bitIsForeign WHEN 0 THEN SourceTable.decTotal " & _
                            "ELSE SourceTable.decTotalF END decTotal, SourceTable.strField1, SourceTable.strField2, " & _
                            "SourceTable.strField3, SourceTable.strField4, SourceTable.strField5, SourceTable.strField6, " & _
                            "SourceTable.strField7, SourceTable.strField8, SourceTable.strField9, SourceTable.strField10, " & _
                            "SourceTable.strField11, SourceTable.strField12, SourceTable.strCurrency " & _
                            "FROM SourceTable LEFT JOIN tblCustomers " & _
                            "ON SourceTable.strCustName = tblCustomers.strCustName WHERE"
                        ' This is appended directly after the bare WHERE, so it has no leading
                        ' AND. When it is skipped, the query still ends in WHERE and receives 1 =
                        ' 1 below.
                        If intSelectedIndex = 0 Then
                            'only open docs
                            sSQL += " SourceTable.bitCleared = 0"
                        End If
                End Select
            Else
                Select Case intPurchaseDocument
                    Case PurchaseType.PurchaseInvoices
                        sSQL = "SELECT SourceTable.strVendName, tblVendors.strVendDesc, SourceTable.dteJournalDate, " & _
                            "SourceTable.strInvPDocID, SourceTable.strReference, " & _
                            "CASE SourceTable.bitIsForeign WHEN 0 THEN SourceTable.decTotal " & _
                            "ELSE SourceTable.decTotalF END decTotal, SourceTable.strField1, SourceTable.strField2, " & _
                            "SourceTable.strField3, SourceTable.strField4, SourceTable.strField5, SourceTable.strField6, " & _
                            "SourceTable.strField7, SourceTable.strField8, SourceTable.strField9, SourceTable.strField10, " & _
                            "SourceTable.strField11, SourceTable.strField12, SourceTable.strCurrency " & _
                            "FROM SourceTable LEFT JOIN tblVendors " & _
                            "ON SourceTable.strVendName = tblVendors.strVendName WHERE"
                    ' Purchase orders and requisitions share a table and are told apart by
                    ' intDocType: 1 for PurchaseOrders, 2 for Requisition.
                    Case PurchaseType.PurchaseOrders, PurchaseType.Requisition
                        sSQL = "SELECT SourceTable.strVendName, tblVendors.strVendDesc, SourceTable.dteJournalDate, " & _
                            "SourceTable.strOrdPDocID, SourceTable.strReference, " & _
                            "CASE SourceTable.bitIsForeign WHEN 0 THEN SourceTable.decTotal " & _
                            "ELSE SourceTable.decTotalF END decTotal, SourceTable.strField1, SourceTable.strField2, " & _
                            "SourceTable.strField3, SourceTable.strField4, SourceTable.strField5, SourceTable.strField6, " & _
                            "SourceTable.strField7, SourceTable.strField8, SourceTable.strField9, SourceTable.strField10, " & _
                            "SourceTable.strField11, SourceTable.strField12, SourceTable.strCurrency " & _
                            "FROM SourceTable LEFT JOIN tblVendors " & _
                            "ON SourceTable.strVendName = tblVendors.strVendName " & _
                            "WHERE SourceTable.intDocType = " & IIf(intPurchaseDocument = PurchaseType.PurchaseOrders, "1", "2")
                        If intSelectedIndex = 0 Then
                            'only open docs
                            sSQL += " AND SourceTable.bitCleared = 0"
                        End If
                End Select
            End If

            ' Completes any query that still ends in WHERE, so that every later filter can begin
            ' with AND. An invoice search, for example, reads "... WHERE 1 = 1 AND (...) AND (...
            ' BETWEEN ...)".
            If sSQL.EndsWith("WHERE") Then
                sSQL += " 1 = 1"
            End If

            ' The ElseIf chain applies at most one text filter, so at most one text parameter is
            ' added. If no option button is checked, only the date range filters the rows.
            If optForNameAndNumber.Checked And (Len(txtSearch.Text) > 0) Then
                If intModuleType = ModuleType.AR Then
                    Select Case intSalesDocument
                        Case SalesType.Quotes, SalesType.SalesOrders, SalesType.Invoices
                            sSQL += " AND (SourceTable.strCustName LIKE @SQName OR tblCustomers.strCustDesc LIKE @SQName)"
                        Case SalesType.QuoteSystem
                            sSQL += " AND (SourceTable.strSoldTo LIKE @SQName OR SourceTable.strShipTo LIKE @SQName)"
                    End Select
                Else
                    Select Case intPurchaseDocument
                        Case PurchaseType.PurchaseOrders, PurchaseType.PurchaseInvoices, PurchaseType.Requisition
                            sSQL += " AND (SourceTable.strVendName LIKE @SQName OR tblVendors.strVendDesc LIKE @SQName)"
                    End Select
                End If
                ' The text is wrapped in % on both sides, so "104" matches "INV1045" and "A104-X".
                ' A % or _ typed by the user keeps its LIKE meaning. The text is passed as a
                ' parameter rather than joined into the SQL.
                cmdSearch.Parameters.AddWithValue("@SQName", "%" & txtSearch.Text & "%")
            ElseIf optDocNumber.Checked Then
                If intModuleType = ModuleType.AR Then
                    Select Case intSalesDocument
                        Case SalesType.Invoices
                            sSQL += " AND (SourceTable.strInvDocID LIKE @SQDocNumber)"
                        Case SalesType.Quotes, SalesType.SalesOrders, SalesType.QuoteSystem
                            sSQL += " AND (SourceTable.strOrdDocID LIKE @SQDocNumber)"
                    End Select
                Else
                    Select Case intPurchaseDocument
                        Case PurchaseType.PurchaseInvoices
                            sSQL += " AND (SourceTable.strInvPDocID LIKE @SQDocNumber)"
                        Case PurchaseType.PurchaseOrders, PurchaseType.Requisition
                            sSQL += " AND (SourceTable.strOrdPDocID LIKE @SQDocNumber)"
                    End Select
                End If
                cmdSearch.Parameters.AddWithValue("@SQDocNumber", "%" & txtSearch.Text & "%")
            ElseIf optDocReference.Checked Then
                sSQL += " AND (SourceTable.strReference LIKE @SQDocReference)"
                cmdSearch.Parameters.AddWithValue("@SQDocReference", "%" & txtSearch.Text & "%")
            ElseIf optFilt1.Checked Then
                sSQL += " AND SourceTable.strField1 LIKE @SQOptField"
                cmdSearch.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt2.Checked Then
                sSQL += " AND SourceTable.strField2 LIKE @SQOptField"
                cmdSearch.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt3.Checked Then
                sSQL += " AND SourceTable.strField3 LIKE @SQOptField"
                cmdSearch.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt4.Checked Then
                sSQL += " AND SourceTable.strField4 LIKE @SQOptField"
                cmdSearch.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt5.Checked Then
                sSQL += " AND SourceTable.strField5 LIKE @SQOptField"
                cmdSearch.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt6.Checked Then
                sSQL += " AND SourceTable.strField6 LIKE @SQOptField"
                cmdSearch.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt7.Checked Then
                sSQL += " AND SourceTable.strField7 LIKE @SQOptField"
                cmdSearch.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt8.Checked Then
                sSQL += " AND SourceTable.strField8 LIKE @SQOptField"
                cmdSearch.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt9.Checked Then
                sSQL += " AND SourceTable.strField9 LIKE @SQOptField"
                cmdSearch.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt10.Checked Then
                sSQL += " AND SourceTable.strField10 LIKE @SQOptField"
                cmdSearch.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt11.Checked Then
                sSQL += " AND SourceTable.strField11 LIKE @SQOptField"
                cmdSearch.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt12.Checked Then
                sSQL += " AND SourceTable.strField12 LIKE @SQOptField"
                cmdSearch.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            End If

            ' The date range is always the last condition before ORDER BY, whichever text filter
            ' was chosen.
            sSQL += " AND (SourceTable.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
            If intModuleType = ModuleType.AR Then
                Select Case intSalesDocument
                    Case SalesType.Quotes, SalesType.SalesOrders, SalesType.Invoices
                        sSQL += " ORDER BY SourceTable.strCustName"
                    Case SalesType.QuoteSystem
                        ' This sort column is written with the final table name already, so the
                        ' SourceTable replacement below leaves it unchanged.
                        sSQL += " ORDER BY tblOrderDocQ.strSoldTo"
                End Select
            Else
                Select Case intPurchaseDocument
                    Case PurchaseType.PurchaseOrders, PurchaseType.PurchaseInvoices, PurchaseType.Requisition
                        sSQL += " ORDER BY SourceTable.strVendName"
                End Select
            End If

            ' Replace rewrites every occurrence of SourceTable in the SELECT list, join, filters
            ' and ORDER BY. It must therefore run after all appends. tblCustomers and tblVendors
            ' do not contain that text, so they are left as they are.
            If intModuleType = ModuleType.AR Then
                Select Case intSalesDocument
                    Case SalesType.Invoices
                        sSQL = sSQL.Replace("SourceTable", "tblInvoiceDoc")
                    Case SalesType.Quotes, SalesType.SalesOrders
                        sSQL = sSQL.Replace("SourceTable", "tblOrderDoc")
                    Case SalesType.QuoteSystem
                        sSQL = sSQL.Replace("SourceTable", "tblOrderDocQ")
                End Select
            Else
                Select Case intPurchaseDocument
                    Case PurchaseType.PurchaseInvoices
                        sSQL = sSQL.Replace("SourceTable", "tblInvoiceDocP")
                    Case PurchaseType.PurchaseOrders, PurchaseType.Requisition
                        sSQL = sSQL.Replace("SourceTable", "tblOrderDocP")
                End Select
            End If

            ' The date parameters can be added after the text is built, because only their names
            ' must match when the command executes.
            cmdSearch.Parameters.AddWithValue("@SQStart", dteStartDate)
            cmdSearch.Parameters.AddWithValue("@SQEnd", dteEndDate)

            cmdSearch.CommandText = sSQL

            ' Column 0 becomes the item text and columns 1 to 17 become sub-items, matching the 18
            ' list columns in order. Column 18 (strCurrency) is read only to format the amount and
            ' is not shown. A NULL text column is shown as an empty string.
            Using sdrSearchResults As SqlClient.SqlDataReader = cmdSearch.ExecuteReader
                While sdrSearchResults.Read
                    Dim lviTemp As ListViewItem = lvwMaster.Items.Add(sdrSearchResults.Item(0).ToString())
                    ' Index 5 is the decTotal alias, formatted with the currency code from index
                    ' 18. A NULL total makes CDec throw, and the Catch below then empties the
                    ' list.
                    For intLoop As Integer = 1 To 17
                        If intLoop = 5 Then
                            lviTemp.SubItems.Add(oCurrencyFormat.FormatNumberToCurrency(CDec(sdrSearchResults.Item(intLoop)), CStr(sdrSearchResults.Item(18))))
                        Else
                            lviTemp.SubItems.Add(sdrSearchResults.Item(intLoop).ToString())
                        End If
                    Next
                End While
                sdrSearchResults.Close()
            End Using

            ' A fresh result list has no selection, so OK stays disabled until the user selects a
            ' row.
            OK_Button.Enabled = False
        Catch ex As Exception
            ' Removes any rows added before the failure, so the list never shows part of a result.
            lvwMaster.Items.Clear()
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwMaster.EndUpdate()

            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Setting DialogResult before Close lets a caller that used ShowDialog see OK as the result.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears the text and the rows without running a search, then returns focus to the box for new
    ''' input.
    ''' </summary>
    Private Sub cmdClear_Click(sender As Object, e As EventArgs) Handles cmdClear.Click
        txtSearch.Clear()
        lvwMaster.BeginUpdate()
        lvwMaster.Items.Clear()
        lvwMaster.EndUpdate()
        txtSearch.Focus()
    End Sub

    ''' <summary>
    ''' Activating a row, by double-click or Enter in the list, acts like pressing OK.
    ''' </summary>
    Private Sub lvwMaster_ItemActivate(sender As Object, e As EventArgs) Handles lvwMaster.ItemActivate
        OK_Button.PerformClick()
    End Sub

    ''' <summary>
    ''' Keeps OK enabled only while at least one row is selected.
    ''' </summary>
    Private Sub lvwMaster_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwMaster.SelectedIndexChanged
        If Me.lvwMaster.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter in the search box goes to the box itself, not to the form's AcceptButton (Select), so
    ''' that KeyDown below sees it.
    ''' </summary>
    Private Sub txtSearch_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles txtSearch.PreviewKeyDown
        If e.KeyCode = Keys.Enter Then e.IsInputKey = True
    End Sub

    ''' <summary>
    ''' Works with PreviewKeyDown above, so Enter in the box runs the search. SuppressKeyPress stops
    ''' the matching KeyPress, so no character is added and no beep is heard.
    ''' </summary>
    Private Sub txtSearch_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            e.Handled = True
            RefreshForm()
        End If
    End Sub
End Class
End Namespace
