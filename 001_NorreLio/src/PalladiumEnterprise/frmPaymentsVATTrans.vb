' Lets the user allocate the VAT amounts of individual tax transactions against a given sales VAT
' and purchases VAT total, and then records those allocations. The constructor takes the two
' totals, and Load fills the tax definition list and selects the first "show" filter, which
' triggers RefreshForm to load matching journal rows into flxTrans. Grid edits and cell entry
' recompute each row's remaining balance and call CalcTotals, which refreshes the grid subtotals
' and the two "left to allocate" figures. btnRecord only writes tblTaxAllocations when both of
' those figures are zero, and then LockDownAfterRecord makes the form view-only. The
' blnFormLoading and blnPosted flags are shared by most handlers to stop reloading while a load is
' running and editing after posting.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmPaymentsVATTrans

#Region "Globals"
    ''' <summary>
    ''' Re-entry guard: while True, RefreshForm does not start another load and CalcTotals and
    ''' EnterCell do nothing, so grid events raised during a load are ignored.
    ''' </summary>
    Dim blnFormLoading As Boolean = False
    Dim blnIsForeign As Boolean = False
    ''' <summary>
    ''' Set by the caller before the form loads; Load uses it to preselect the matching tax
    ''' definition by exact text.
    ''' </summary>
    Friend strTaxName As String = ""
    ''' <summary>
    ''' True once allocations have been committed; it stops the discard prompts in FormClosing and
    ''' ClearForm and stops the prefill in EnterCell.
    ''' </summary>
    Friend blnPosted As Boolean = False
#End Region

#Region "Form"
    ''' <summary>
    ''' Takes the VAT totals that the allocations must match; CalcTotals later compares grid sums
    ''' against nudSalesVAT and nudPurchasesVAT.
    ''' </summary>
    Friend Sub New(SalesTax As Decimal, PurchaseTax As Decimal)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        nudSalesVAT.Value = SalesTax
        nudPurchasesVAT.Value = PurchaseTax
        ' Net VAT due, e.g. 500 sales tax less 320 purchase tax gives 180.
        nudAmount.Value = SalesTax - PurchaseTax

    End Sub
    ''' <summary>
    ''' Setting cboShowTrans to index 0 at the end of this handler raises SelectedIndexChanged,
    ''' which runs the first RefreshForm, so the definition list must be filled before that point.
    ''' </summary>
    Private Sub frmPaymentVATTrans_Load(sender As Object, e As EventArgs) Handles Me.Load

        btnRecord.Text = PL_NameRecord
        tslCoName.Text = PL_CurrentCompanyName

        ' Fill tax definition combobox
        Try
            ' Uses the shared connection cn; every method here opens it when needed and closes it
            ' in Finally.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmd As New SqlCommand("SELECT strTaxName FROM tblTaxDef ORDER BY strTaxName", cn)
            Using dr As SqlDataReader = cmd.ExecuteReader
                While dr.Read()
                    cboDefinition.Items.Add(CStr(dr.Item(0)))
                End While
                dr.Close()
            End Using
        Catch ex As Exception
            ' A failed load leaves the list empty, so the Count check below skips the
            ' preselection.
            cboDefinition.Items.Clear()
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> 0 Then cn.Close()
            Catch
            End Try
        End Try

        ' FindStringExact returns -1 when strTaxName is not in the list, which leaves nothing
        ' selected and makes later queries run with an empty tax name.
        If cboDefinition.Items.Count > 0 Then cboDefinition.SelectedIndex = cboDefinition.FindStringExact(strTaxName)
        cboShowTrans.SelectedIndex = 0 'ALL Transactions

        ' Font Resizing (to ensure 2 decimal points show in FlexGrid() )
        Dim dpiX As Integer
        Using gfx As Graphics = Me.CreateGraphics()
            dpiX = CType(gfx.DpiX, Integer)
            Dim dpiY As Integer = CType(gfx.DpiY, Integer)
        End Using
        ' Only DPI values strictly between 100 and 125 are resized; for example 120 qualifies,
        ' while 96 and 144 do not.
        If dpiX > 100 And dpiX < 125 Then
            Dim ReportFontList As New List(Of String)
            Dim fontResizer As New FontResize
            fontResizer.ChangeFontSize(Me, ReportFontList)
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds the grid for the chosen tax definition, as-at date and filter. Columns: 0 document,
    ''' 1 date, 2 debit, 3 credit, 4 amount allocated to date, 5/6 new debit/credit allocation (left
    ''' empty), 7/8 remaining debit/credit, 9 tax ID, 10 sales flag, 11 has an allocation row, 12
    ''' type.
    ''' </summary>
    Private Sub RefreshForm()

        If blnFormLoading = False Then

            blnFormLoading = True

            Try
                ' Cuts the grid back to its header row before adding fresh rows.
                flxTrans.Rows.Count = 1

                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim cmd As New SqlClient.SqlCommand

                Dim strSQL As String = ""

                ' The as-at date picks the journal table: last year's tblJournalEntLY or current
                ' tblJournalEnt. If the date is in neither range, strSQL stays empty and
                ' ExecuteReader raises an error shown by the Catch.
                If dtpBalancesAsAt.Value >= dteLYStarted And dtpBalancesAsAt.Value <= dteLYEnded Then
                    '!!!LAST YEAR!!!
                    strSQL = "SELECT tblTax.strDocNumber, " &
                                "tblTax.dteJournalDate, " &
                                "tblJournalEntLY.decDebits, " &
                                "tblJournalEntLY.decCredits, " &
                                "tblJournalEntLY.decDebitsF, " &
                                "tblJournalEntLY.decCreditsF, " &
                                "tblTax.lngTaxID, " &
                                "tblTaxAllocations.decAllocatedAmtToDate, " &
                                "tblTax.intType " &
                            "FROM tblJournalEntLY " &
                            "INNER JOIN tblTax " &
                                "ON tblJournalEntLY.lngJourID = tblTax.lngJournalID " &
                            "LEFT JOIN tblTaxAllocations " &
                                "ON tblTaxAllocations.lngTaxID = tblTax.lngTaxID " &
                            "WHERE (tblTax.dteJournalDate <= @SQAsAtDate)" &
                                " AND (tblJournalEntLY.intGLNumber IN " &
                                        "(SELECT intSalesAcct " &
                                            "FROM tblTaxDef " &
                                            "WHERE strTaxName = @SQstrTaxName " &
                                                "union all " &
                                         "SELECT intPurchAcct " &
                                            "FROM tblTaxDef " &
                                            "WHERE strTaxName = @SQstrTaxName))"
                ElseIf dtpBalancesAsAt.Value >= dteCurrentYearBegan And dtpBalancesAsAt.Value <= dteCurrentYearEnds Then
                    'CURRENT YEAR
                    strSQL = "SELECT tblTax.strDocNumber, " &
                                "tblTax.dteJournalDate, " &
                                "tblJournalEnt.decDebits, " &
                                "tblJournalEnt.decCredits, " &
                                "tblJournalEnt.decDebitsF, " &
                                "tblJournalEnt.decCreditsF, " &
                                "tblTax.lngTaxID, " &
                                "tblTaxAllocations.decAllocatedAmtToDate, " &
                                "tblTax.intType " &
                            "FROM tblJournalEnt " &
                            "INNER JOIN tblTax " &
                                "ON tblJournalEnt.lngJourID = tblTax.lngJournalID " &
                            "LEFT JOIN tblTaxAllocations " &
                                "ON tblTaxAllocations.lngTaxID = tblTax.lngTaxID " &
                            "WHERE (tblTax.dteJournalDate <= @SQAsAtDate)" &
                                " AND (tblJournalEnt.intGLNumber IN " &
                                        "(SELECT intSalesAcct " &
                                            "FROM tblTaxDef " &
                                            "WHERE strTaxName = @SQstrTaxName " &
                                                "union all " &
                                         "SELECT intPurchAcct " &
                                            "FROM tblTaxDef " &
                                            "WHERE strTaxName = @SQstrTaxName))"
                End If

                ' Filters are appended after the closing bracket of the WHERE clause. ISNULL maps
                ' "no allocation row" to -1, so never-allocated transactions count as unallocated
                ' and are left out of the Allocated view.
                If cboShowTrans.SelectedIndex <> 0 Then
                    If cboShowTrans.SelectedIndex = 1 Then
                        'Allocated
                        strSQL = strSQL & " AND ISNULL(tblTaxAllocations.decUnAllocatedAmt, -1) = 0"
                    ElseIf cboShowTrans.SelectedIndex = 2 Then
                        'Unallocated
                        strSQL = strSQL & " AND ISNULL(tblTaxAllocations.decUnAllocatedAmt, -1) <> 0"
                    End If
                End If

                cmd.CommandText = strSQL
                cmd.Connection = cn
                cmd.Parameters.AddWithValue("@SQstrTaxName", cboDefinition.Text)
                ' Passing the date as text ending 23:59:58 includes journal entries made on the
                ' as-at day itself.
                cmd.Parameters.AddWithValue("@SQAsAtDate", dtpBalancesAsAt.Value.ToString("yyyy-MM-dd 23:59:58"))
                Using dr As SqlDataReader = cmd.ExecuteReader
                    While dr.Read
                        Dim decPrevAllocated As Decimal = 0

                        Dim NewRow As Row = flxTrans.Rows.Add()
                        ' A row counts as sales when its debit is positive; credit-only rows are
                        ' treated as purchases.
                        Dim blnSales As Boolean = (CType(dr(2), Decimal) > 0)

                        NewRow(0) = CType(dr(0), String)
                        NewRow(1) = CType(dr(1), Date)
                        NewRow(2) = CType(dr(2), Decimal)
                        NewRow(3) = CType(dr(3), Decimal)
                        ' Column 11 records whether a tblTaxAllocations row exists; btnRecord uses
                        ' it to choose UPDATE or INSERT.
                        If dr.IsDBNull(7) = True Then
                            NewRow(4) = 0D
                            NewRow(11) = False 'has NOT previously been allocated
                            decPrevAllocated = 0
                        Else
                            NewRow(4) = CType(dr(7), Decimal)
                            NewRow(11) = True  'HAS previously been allocated
                            decPrevAllocated = CType(dr(7), Decimal)
                        End If

                        ' Remaining amounts set here are recomputed by CalcTotals, which runs at
                        ' the end of this method and uses the balance formula.
                        If CType(dr(2), Decimal) > 0 Then
                            NewRow(7) = CType(dr(2), Decimal) - decPrevAllocated
                            NewRow(8) = 0D
                        Else
                            NewRow(7) = 0D
                            NewRow(8) = CType(dr(3), Decimal) - decPrevAllocated
                        End If

                        NewRow(9) = CType(dr(6), Long)
                        NewRow(10) = blnSales
                        NewRow(12) = CType(dr(8), Integer) 'Type (Tax Deductible Purchases, Tax Allowable sales, Refundable Tax Purchases, Payable Tax Sales)
                    End While
                    dr.Close()
                End Using

                ' The Finally also clears the flag, so CalcTotals below runs even after a failed
                ' load.
                blnFormLoading = False

            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            Finally

                blnFormLoading = False

                Try
                    If cn.State <> 0 Then cn.Close()
                Catch
                End Try
            End Try

            'Set Balances
            Call CalcTotals()

        End If

    End Sub
    Private Sub cboShowTrans_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboShowTrans.SelectedIndexChanged
        Call RefreshForm()
    End Sub
    ''' <summary>
    ''' Recomputes each row's remaining balance, the two "left to allocate" figures and the grid
    ''' subtotals. It does nothing while a load is running.
    ''' </summary>
    Private Sub CalcTotals()

        If blnFormLoading = False Then

            Dim decTotalSalesVAT As Decimal = 0
            Dim decTotalPurchasesVAT As Decimal = 0

            For count = 1 To flxTrans.Rows.Count - 1
                decTotalSalesVAT = decTotalSalesVAT + CType(flxTrans(count, 2), Decimal)
                decTotalPurchasesVAT = decTotalPurchasesVAT + CType(flxTrans(count, 3), Decimal)

                ' Balance = debit + new debit allocation − (credit + new credit allocation) +
                ' allocated to date. For example, debit 150 with −50 already allocated and nothing
                ' new gives 100, shown in column 7.
                Dim decTransBalance As Decimal = CType(flxTrans(count, 2), Decimal) + CType(flxTrans(count, 5), Decimal) - (CType(flxTrans(count, 3), Decimal) + CType(flxTrans(count, 6), Decimal)) + CType(flxTrans(count, 4), Decimal)

                If decTransBalance > 0 Then
                    flxTrans(count, 7) = System.Math.Abs(decTransBalance)
                    flxTrans(count, 8) = 0D
                ElseIf decTransBalance < 0 Then
                    flxTrans(count, 7) = 0D
                    flxTrans(count, 8) = System.Math.Abs(decTransBalance)
                Else
                    flxTrans(count, 7) = 0D
                    flxTrans(count, 8) = 0D
                End If
            Next

            Dim decAllocTotalSales As Decimal = 0
            Dim decAllocTotalPurchases As Decimal = 0
            ' This sum and the record loop stop one row before the end, so the last grid row is
            ' not counted as a transaction.
            For count = 1 To flxTrans.Rows.Count - 2
                decAllocTotalSales = decAllocTotalSales + CType(flxTrans(count, 5), Decimal)
                decAllocTotalPurchases = decAllocTotalPurchases + CType(flxTrans(count, 6), Decimal)
            Next

            ' Shows how much sales VAT is still unmatched by column 5. For example, sales VAT 500
            ' with 300 and 200 allocated gives 0, which btnRecord requires.
            nudAllocSales.Value = Math.Abs(nudSalesVAT.Value - decAllocTotalSales)
            nudAllocPurchases.Value = Math.Abs(nudPurchasesVAT.Value - decAllocTotalPurchases)

            Dim TotalStyle As CellStyle = flxTrans.Styles.Item(CellStyleEnum.GrandTotal)

            TotalStyle.BackColor = Color.White
            TotalStyle.ForeColor = Color.Black
            TotalStyle.Font = New Font(Font, FontStyle.Bold)

            ' Sums columns 2, 3, 5, 6, 7 and 8 into grand totals using the bold GrandTotal style
            ' set above.
            flxTrans.Subtotal(AggregateEnum.Sum, -1, -1, 2)
            flxTrans.Subtotal(AggregateEnum.Sum, -1, -1, 3)

            flxTrans.Subtotal(AggregateEnum.Sum, -1, -1, 5)
            flxTrans.Subtotal(AggregateEnum.Sum, -1, -1, 6)

            flxTrans.Subtotal(AggregateEnum.Sum, -1, -1, 7)
            flxTrans.Subtotal(AggregateEnum.Sum, -1, -1, 8)

        End If

    End Sub
    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

#End Region

#Region "Journal Posting"
    Private Sub frmPaymentsVATTrans_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' If form is closing WITHOUT closing as a result of RECORD then check that user is not actually stuck in the middle of entering a new Allocation transaction
        ' and then deciding that they don't actually want to? If so, advise not to close the window!

        If blnPosted = False Then
            ' Any positive new allocation in column 5 or 6 counts as unsaved work.
            Dim blnRowsAllocated As Boolean = False

            For count = 1 To flxTrans.Rows.Count - 1
                If CType(flxTrans(count, 5), Decimal) > 0 Or CType(flxTrans(count, 6), Decimal) > 0 Then
                    blnRowsAllocated = True
                End If
            Next

            If blnRowsAllocated = True Then
                ' Choosing No cancels the close; No is the default button.
                If MessageBox.Show("Are you sure you want to discard this transaction?",
                                   Application.ProductName,
                                   MessageBoxButtons.YesNo,
                                   MessageBoxIcon.Question,
                                   MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then e.Cancel = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' ClearForm(True) skips the discard prompt. If the filter is already 0, setting it again would
    ''' raise no event, so the grid is refreshed directly; otherwise the index change triggers the
    ''' refresh.
    ''' </summary>
    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click

        Call ClearForm(True)

        If cboShowTrans.SelectedIndex = 0 Then
            Call RefreshForm()
        Else
            cboShowTrans.SelectedIndex = 0
        End If

    End Sub
    ''' <summary>
    ''' Returns False only when the user declines to discard. The prompt can appear once for each
    ''' row that holds a positive allocation until No is chosen. With ForceClear True, or after
    ''' posting, it clears at once and also zeroes the two VAT targets.
    ''' </summary>
    Friend Function ClearForm(ForceClear As Boolean) As Boolean

        If blnPosted = False And ForceClear = False Then
            For count = 1 To flxTrans.Rows.Count - 1
                If CType(flxTrans(count, 5), Decimal) > 0 Or CType(flxTrans(count, 6), Decimal) > 0 Then
                    If MessageBox.Show("Are you sure you want to discard this transaction?",
                                       Application.ProductName,
                                          MessageBoxButtons.YesNo,
                                          MessageBoxIcon.Question,
                                          MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Return False
                End If
            Next
        End If

        flxTrans.Rows.Count = 1
        nudAllocPurchases.Value = 0

        btnRecord.Enabled = True

        dtpBalancesAsAt.Enabled = True

        flxTrans.AllowEditing = True
        flxTrans.AllowDelete = True

        cboShowTrans.Enabled = True

        blnPosted = False
        ' Reset so a later RefreshForm is not blocked by a flag left over from an interrupted
        ' load.
        blnFormLoading = False

        nudSalesVAT.Value = 0
        nudPurchasesVAT.Value = 0
        cboDefinition.Enabled = True

        Return True

    End Function
    ''' <summary>
    ''' Sets blnPosted first so that closing or clearing afterwards no longer prompts, then disables
    ''' every input that could change the recorded allocations.
    ''' </summary>
    Private Sub LockDownAfterRecord()

        blnPosted = True

        btnRecord.Enabled = False
        dtpBalancesAsAt.Enabled = False
        flxTrans.AllowEditing = False
        flxTrans.AllowDelete = False
        cboShowTrans.Enabled = False
        cboDefinition.Enabled = False

    End Sub
    ''' <summary>
    ''' Posts each row's new allocation to tblTaxAllocations in one transaction. Any failure rolls
    ''' back every row written and leaves the form editable.
    ''' </summary>
    Private Sub btnRecord_Click(sender As Object, e As EventArgs) Handles btnRecord.Click

        Cursor = Cursors.WaitCursor

        Dim trSQL As SqlTransaction = Nothing

        Try
            ' Both "left to allocate" figures from CalcTotals must be zero. This exception is
            ' caught below and shown like any other error.
            If nudAllocSales.Value <> 0 Or nudAllocPurchases.Value <> 0 Then Throw New InvalidUserOperationException("The Allocated Sales and Purchases must balance")
            If cn.State <> ConnectionState.Open Then cn.Open()

            trSQL = cn.BeginTransaction

            Dim strSQLAlloc As String = ""

            ' Each transaction row is written, even with no new allocation. A row without an
            ' allocation record therefore gets one inserted with 0 allocated.
            For count = 1 To flxTrans.Rows.Count - 2
                If CBool(flxTrans(count, 11)) Then
                    ' The subquery reads the stored total so the new amount is added to it, while
                    ' the unallocated figure is overwritten.
                    strSQLAlloc = "UPDATE tblTaxAllocations " &
                                    "SET decAllocatedAmtToDate = (SELECT decAllocatedAmtToDate FROM tblTaxAllocations WHERE lngTaxID = @SQlngTaxID) + @SQdecAllocatedAmt, " &
                                        "decUnAllocatedAmt = @SQdecUnAllocatedAmt " &
                                    "WHERE lngTaxID = @SQlngTaxID"
                Else
                    ' Positional INSERT: the values must follow the table's column order of tax
                    ' ID, allocated amount and unallocated amount.
                    strSQLAlloc = "INSERT INTO tblTaxAllocations VALUES (@SQlngTaxID, @SQdecAllocatedAmt, @SQdecUnAllocatedAmt)"
                End If

                Dim cmdAlloc As New SqlCommand(strSQLAlloc, cn, trSQL)

                ' UPDATE or INSERT into tblTaxAllocations table

                Dim decAllocatedAmt As Decimal = 0

                ' Len of an empty cell is 0, so rows the user never touched count as 0 instead of
                ' failing the conversion.
                Dim decDB As Decimal = CType(IIf(Len(flxTrans(count, 5)) = 0, 0, flxTrans(count, 5)), Decimal)
                Dim decCR As Decimal = CType(IIf(Len(flxTrans(count, 6)) = 0, 0, flxTrans(count, 6)), Decimal)

                ' Credit allocations are stored as negative amounts; RefreshForm later reads the
                ' sum back into column 4.
                decAllocatedAmt = decDB - decCR

                cmdAlloc.Parameters.AddWithValue("@SQdecAllocatedAmt", decAllocatedAmt)
                ' Show this transaction as allocated as against when transaction was originally created:
                If CBool(flxTrans(count, 10)) Then
                    ' Looking at sales transactions when a debit is DUE to us (i.e. you bought something and only now have you paid for it)
                    ' OR looking at purchase transactions when a credit is DUE to us (i.e. you sold something and only now have they paid you for it)
                    cmdAlloc.Parameters.AddWithValue("@SQdecUnAllocatedAmt", flxTrans(count, 7))
                Else
                    ' Looking at sales transactions when a credit is DUE to us (i.e. you sold something and only now have they paid you for it)
                    ' OR looking at purchase transactions when a debit is DUE to us (i.e. you bought something and only now have you paid for it)
                    cmdAlloc.Parameters.AddWithValue("@SQdecUnAllocatedAmt", flxTrans(count, 8) * -1)
                End If
                ' Column 9 holds the tblTax key loaded by RefreshForm; the UPDATE uses it in both
                ' its subquery and its WHERE clause.
                cmdAlloc.Parameters.AddWithValue("@SQlngTaxID", flxTrans(count, 9))

                cmdAlloc.ExecuteNonQuery()
            Next

            ' Commit runs only after every row's command has succeeded.
            trSQL.Commit()
        Catch ex As Exception
            Try
                If trSQL IsNot Nothing Then trSQL.Rollback()
            Catch : End Try
            ErrorDialog.Show(ex, Me, False)
            ' The cursor is reset here because Exit Sub skips the lock-down and the cursor reset
            ' below; the Finally still closes the connection.
            Cursor = Cursors.Default
            Exit Sub
        Finally

            Try
                If cn.State <> 0 Then cn.Close()
            Catch
            End Try

        End Try

        ' Lock-Down form (View Only)
        Call LockDownAfterRecord()

        Cursor = Cursors.Default

    End Sub

#End Region

#Region "FlexGrid"
    ''' <summary>
    ''' Recomputes the remaining balance of the edited row with the same formula as CalcTotals, then
    ''' calls CalcTotals in Finally so the totals refresh even after a conversion error.
    ''' </summary>
    Private Sub flxTrans_AfterEdit(sender As Object, e As RowColEventArgs) Handles flxTrans.AfterEdit

        Try
            Dim intCol As Integer = e.Col

            Select Case e.Col
            End Select

            Dim decTransBalance As Decimal = 0

            decTransBalance = CType(flxTrans(e.Row, 2), Decimal) + CType(flxTrans(e.Row, 5), Decimal) - (CType(flxTrans(e.Row, 3), Decimal) + CType(flxTrans(e.Row, 6), Decimal)) + CType(flxTrans(e.Row, 4), Decimal)

            If decTransBalance > 0 Then
                flxTrans(e.Row, 7) = System.Math.Abs(decTransBalance)
                flxTrans(e.Row, 8) = 0D
            ElseIf decTransBalance < 0 Then
                flxTrans(e.Row, 7) = 0D
                flxTrans(e.Row, 8) = System.Math.Abs(decTransBalance)
            Else
                flxTrans(e.Row, 7) = 0D
                flxTrans(e.Row, 8) = 0D
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            CalcTotals()
        End Try

    End Sub
    ''' <summary>
    ''' Prefills an empty allocation cell with the row's remaining amount on the opposite side, so
    ''' allocating the full balance needs only entering the cell. Nothing is prefilled after posting
    ''' or during a load.
    ''' </summary>
    Private Sub flxTrans_EnterCell(sender As Object, e As EventArgs) Handles flxTrans.EnterCell
        If blnPosted = False And blnFormLoading = False Then
            Dim intCol As Integer = flxTrans.Selection.c1
            Dim lngRow As Integer = flxTrans.Selection.r1

            ' Skips the header row and first column.
            If intCol > 0 And lngRow > 0 Then
                If intCol = 5 Then
                    '5 = AllocDB
                    If Len(flxTrans(lngRow, 5)) = 0D Then
                        '0 = Not yet allocated
                        flxTrans(lngRow, 5) = flxTrans(lngRow, 8)
                    End If
                End If

                ' An empty credit allocation takes the remaining debit. For example, a 40 credit
                ' with nothing allocated gets 40 in column 5 from the block above, giving balance
                ' 0 + 40 − (40 + 0) + 0 = 0.
                If intCol = 6 Then
                    If Len(flxTrans(lngRow, 6)) = 0D Then
                        flxTrans(lngRow, 6) = flxTrans(lngRow, 7)
                    End If
                End If
                ' Totals refresh straight away so the "left to allocate" figures include the
                ' prefilled amount.
                Call CalcTotals()
            End If
        End If
    End Sub

#End Region

#Region "Alloc"

    ''' <summary>
    ''' Reloads with the current definition, date and filter. Unsaved allocations in the grid are
    ''' discarded without a prompt.
    ''' </summary>
    Private Sub cmdRefresh_Click(sender As Object, e As EventArgs) Handles cmdRefresh.Click
        RefreshForm()
    End Sub

#End Region

End Class
End Namespace
