' Runs the deposit slip screen's actions after data entry. It keeps the cash grid's quantity and
' amount in step, records the slip, and reopens a saved slip from four tables into the header
' fields and three grids. It also prints or previews the grids as one report, shows who entered
' the slip, unlocks a recorded slip for adjustment, and opens its journal report.
' blnRecordInProgress and btnRecord.Tag together block a second record while one is running.
' blnPosted marks a slip as loaded or recorded, and lngJournalID carries the journal link from
' loading to adjusting and reporting. The shared connection cn is opened by each reader and closed
' again in its Finally block.
Imports System.Data.SqlClient
Imports GrapeCity.ActiveReports
Imports C1.C1Excel
Imports Palladium.Common.Helpers
Imports NotificationException = Palladium.Common.Helpers.NotificationException
Imports Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlTypes
Imports Palladium.Reports
Imports Palladium.BusinessService
Imports Palladium.Common.Enums

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmDepositSlips
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cash grid columns are 0 quantity, 1 description, 2 amount and 3 denomination. An edit to the
    ''' quantity recomputes the amount, and an edit to the amount recomputes the quantity. CalcIT
    ''' sits after End Try, so totals are refreshed after every edit, including the Exit Try path
    ''' and the error path.
    ''' </summary>
    Private Sub flxCash_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxCash.AfterEdit
        Try
            If e.Col = 0 Then
                ' A negative quantity is flipped to positive, so -4 becomes 4 before the amount is
                ' worked out.
                If CDec(flxCash(e.Row, 0)) < 0 Then flxCash(e.Row, 0) = CDec(flxCash(e.Row, 0)) * -1

                Dim decQtyAmount As Decimal
                decQtyAmount = flxCash(e.Row, 3)
                ' Only a positive denomination drives the amount. The quantity goes through CInt
                ' before multiplying, so quantity 3 at denomination 20 gives 60.00.
                If decQtyAmount > 0 Then
                    flxCash(e.Row, 2) = Math.Round(CInt(flxCash(e.Row, 0)) * decQtyAmount, 2)
                End If
            ElseIf e.Col = 2 Then
                ' A negative amount is flipped to positive before it is checked against the
                ' denomination.
                If CDec(flxCash(e.Row, 2)) < 0 Then flxCash(e.Row, 2) = CDec(flxCash(e.Row, 2)) * -1
                Dim decQtyAmount As Decimal
                decQtyAmount = flxCash(e.Row, 3)
                If decQtyAmount > 0 Then
                    ' The amount must be an exact multiple of the denomination; the remainder is
                    ' taken on Decimal values. For example, 15 against a denomination of 5 gives a
                    ' quantity of 3. But 12.50 against 5 leaves a remainder, so the quantity and
                    ' amount are both reset to 0.
                    If CDec(flxCash(e.Row, 2)) Mod decQtyAmount <> 0 Then
                        flxCash(e.Row, 0) = 0D
                        flxCash(e.Row, 2) = 0D
                        ' Exit Try leaves the block with the row zeroed, and control still reaches
                        ' CalcIT below.
                        Exit Try
                    Else
                        ' The quantity is derived from the amount, so 60 at denomination 20 writes
                        ' 3 into column 0.
                        Dim Total As Decimal = CDec(flxCash(e.Row, 2)) / decQtyAmount
                        flxCash(e.Row, 0) = Total
                    End If
                End If
            End If
        Catch exp As Exception
            ' A conversion failure, such as a non-numeric cell reaching CDec, is reported and the
            ' edited cell is reset to 0.
            ErrorDialog.Show(exp, Me, False)
            flxCash(e.Row, e.Col) = 0
        End Try
        CalcIT()
    End Sub

    ''' <summary>
    ''' The flag and the button Tag are both checked, so a repeat click from the button or the menu
    ''' returns while a record is running.
    ''' </summary>
    Private Sub btnRecord_Click(sender As Object, e As System.EventArgs) Handles btnRecord.Click, mnuFileRecord.Click
        If blnRecordInProgress Or btnRecord.Tag = "Record" Then Return
        Try
            blnRecordInProgress = True
            btnRecord.Tag = "Record"

            Me.Cursor = Cursors.WaitCursor
            FileRecord()
        Catch
            'Nothing. Do not raise to user. It has already been handled by the save and rollback method.

        Finally
            ' Cursor, flag and Tag are restored whether FileRecord succeeded or threw.
            Me.Cursor = Cursors.Default
            blnRecordInProgress = False
            btnRecord.Tag = ""
        End Try
    End Sub

    ''' <summary>
    ''' The picker is filtered by the entered account when the account box has text. The date range
    ''' is handed in and read back, so it persists between opens.
    ''' </summary>
    Private Sub btnOpen_Click(sender As Object, e As System.EventArgs) Handles btnOpen.Click, mnuFileOpen.Click
        Dim oForm As frmDepositPicker
        If txtAcct1.Text.Length > 0 Then
            oForm = New frmDepositPicker(mSysFunctions.GetAccountNumber(txtAcct1.Text))
        Else
            oForm = New frmDepositPicker("")
        End If
        oForm.dtePickerStartDate = dtePickerStartDate
        oForm.dtePickerEndDate = dtePickerEndDate
        If oForm.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
            ' The dates are kept even when the picker is cancelled, so the next open shows the
            ' same range.
            dtePickerStartDate = oForm.dtpStart.Value
            dtePickerEndDate = oForm.dtpEnd.Value
            Exit Sub
        Else
            dtePickerStartDate = oForm.dtpStart.Value
            dtePickerEndDate = oForm.dtpEnd.Value
        End If
        ' If ClearForm reports False, the picked document is not loaded and the current form stays
        ' as it is.
        If ClearForm(False) = False Then Exit Sub
        LoadDocument(oForm.strPickedDocID)
    End Sub

    ''' <summary>
    ''' Fills the form from a saved slip in four steps: the header row from tblDeposits, the account
    ''' lines from tblDepositsA, cheques from tblDepositsCK and cash from tblDepositsCA. It then
    ''' calls GetDailySalesAmount and finally LockDownAfterRecord. An empty document number does
    ''' nothing.
    ''' </summary>
    Friend Sub LoadDocument(ByVal DocumentNumber As String)

        Dim sqlQuery As SqlCommand
        Dim sqlQuery2 As SqlCommand
        Dim sqlQuery3 As SqlCommand
        Dim sqlQuery4 As SqlCommand

        If Len(DocumentNumber) = 0 Then Exit Sub

        ' The slip counts as posted from here on, which is what btnUserEntered and btnAdjust
        ' check.
        blnPosted = True

        Dim dteDate As Date         'd0
        Dim strGLDesc As String     'd3


        Try
            ' Every reader below shares cn, which is closed in the Finally block whatever happens.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If


            '   Get main body of data
            '   Field Map
            '   d0  dteJournalDate
            '   d1  strComment
            '   d2  intGLNumber
            '   d3  strDesc
            '   d4  decAmount
            '   d5  decCashTotal
            '   d6  decCheqTotal
            '   d7  LngJourID
            '             
            sqlQuery = New SqlCommand("SELECT tblDeposits.dteJournalDate, tblDeposits.strComment, tblDeposits.intGLNumber, tblAccounts.strDesc, CASE WHEN tblDeposits.decAmountF = 0 THEN tblDeposits.decAmount ELSE tblDeposits.decAmountF END, tblDeposits.decCashTotal, tblDeposits.decCheqTotal, tblDeposits.lngJourID, tblDeposits.intDept, tblDeposits.strCurrency, tblDeposits.decExchange FROM tblAccounts INNER JOIN tblDeposits ON tblAccounts.intGLNumber = tblDeposits.intGLNumber WHERE (tblDeposits.strDepDocID = @SQDepDocID)", cn)
            ' The amount column returns decAmountF when it is nonzero and decAmount otherwise.
            ' With decAmountF 250 and decAmount 180, both slip totals show 250.
            sqlQuery.Parameters.AddWithValue("@SQDepDocID", DocumentNumber)
            Using dtrQuery As SqlDataReader = sqlQuery.ExecuteReader()
                dtrQuery.Read()
                txtDocNumber.Text = DocumentNumber
                dteDate = CDate(dtrQuery(0))
                strTempGuid = DocumentNumber
                txtComment.Text = CStr(dtrQuery(1))
                ' A null department (column 8) shows the raw GL number. Otherwise the number is
                ' formatted with its department for display.
                If dtrQuery.IsDBNull(8) Then
                    txtAcct1.Text = CStr(dtrQuery(2))
                Else
                    txtAcct1.Text = mSysFunctions.GetAccountNumberForDisplay(CStr(dtrQuery(2)), CInt(dtrQuery(8)))
                End If

                strGLDesc = CStr(dtrQuery(3))
                txtDesc1.Text = strGLDesc
                nudSlipTotal.Value = CDec(dtrQuery(4))
                nudToDeposit.Value = CDec(dtrQuery(4))
                nudCashTotal.Value = CDec(dtrQuery(5))
                nudChequeTotal.Value = CDec(dtrQuery(6))
                ' The journal ID read here is used later by btnJournal and copied into
                ' lngAdjJournalID when adjusting.
                lngJournalID = CLng(dtrQuery(7))

                strAccountCurrency = CStr(dtrQuery(9))
                nudExchange.Value = CDec(dtrQuery(10))
                dtrQuery.Close()
            End Using

            ' MinDate is lowered first so an older slip date can be assigned; setting a
            ' DateTimePicker value below MinDate throws.
            If dteDate < dtpDate.MinDate Then
                dtpDate.MinDate = dteDate
            End If
            dtpDate.Value = dteDate

            ' StrComp returns 0 for equal strings. The exchange controls are therefore hidden only
            ' when the account currency matches the home currency.
            If StrComp(mSystemVariables.PL_HomeCurrencyCode, strAccountCurrency) = 0 Then
                lblExchange.Visible = False
                nudExchange.Visible = False
                cmdExchange.Visible = False
            Else
                lblExchange.Visible = True
                nudExchange.Visible = True
                cmdExchange.Visible = True
            End If

            ' Setting Rows.Count to 1 keeps the header row and drops every data row, so loading
            ' replaces grid contents instead of appending to them.
            flxAccounts.Rows.Count = 1
            sqlQuery2 = New SqlCommand("SELECT tblDepositsA.intGLNumber, tblAccounts.strDesc, tblDepositsA.decAmount, tblDepositsA.intDept FROM tblAccounts INNER JOIN tblDepositsA ON tblAccounts.intGLNumber = tblDepositsA.intGLNumber WHERE tblDepositsA.strDepDocID = @SQDepDocID", cn)
            sqlQuery2.Parameters.AddWithValue("@SQDepDocID", DocumentNumber)
            Using dtrQuery As SqlDataReader = sqlQuery2.ExecuteReader()
                Do While dtrQuery.Read()
                    ' Account grid columns are 1 account, 2 description and 3 amount, matching
                    ' what uFillData reads back.
                    Dim lrow As C1.Win.C1FlexGrid.Row = flxAccounts.Rows.Add()
                    If dtrQuery.IsDBNull(3) Then
                        lrow(1) = CStr(dtrQuery(0))
                    Else
                        lrow(1) = mSysFunctions.GetAccountNumberForDisplay(CStr(dtrQuery(0)), CInt(dtrQuery(3)))
                    End If
                    lrow(2) = CStr(dtrQuery(1))
                    lrow(3) = CDec(dtrQuery(2))
                Loop
                dtrQuery.Close()
            End Using

            flxCheques.Rows.Count = 1
            ' SELECT * is read by position. Columns 1 to 3 go to grid columns 1 to 3, and column 0
            ' is not read.
            sqlQuery3 = New SqlCommand("SELECT * FROM tblDepositsCK WHERE strDepDocID = @SQDepDocID", cn)
            sqlQuery3.Parameters.AddWithValue("@SQDepDocID", DocumentNumber)
            Using dtrQuery As SqlDataReader = sqlQuery3.ExecuteReader()
                Do While dtrQuery.Read()
                    Dim lrow As C1.Win.C1FlexGrid.Row = flxCheques.Rows.Add()
                    lrow(1) = CStr(dtrQuery(1))
                    lrow(2) = CStr(dtrQuery(2))
                    lrow(3) = CDec(dtrQuery(3))
                Loop
            End Using

            flxCash.Rows.Count = 1
            ' Cash rows take quantity from column 1, description from 2, amount from 3 and
            ' denomination from 5. These are the grid columns flxCash_AfterEdit works on.
            sqlQuery4 = New SqlCommand("SELECT * FROM tblDepositsCA WHERE strDepDocID = @SQDepDocID", cn)
            sqlQuery4.Parameters.AddWithValue("@SQDepDocID", DocumentNumber)
            Using dtrQuery As SqlDataReader = sqlQuery4.ExecuteReader()
                Do While dtrQuery.Read()
                    Dim lrow As C1.Win.C1FlexGrid.Row = flxCash.Rows.Add()
                    lrow(0) = CInt(dtrQuery(1))
                    lrow(1) = CStr(dtrQuery(2))
                    lrow(2) = CDec(dtrQuery(3))
                    lrow(3) = CDec(dtrQuery(5))
                Loop
                dtrQuery.Close()
            End Using

            ' Runs only after all three grids are filled.
            GetDailySalesAmount()

        Catch exp As Exception
            ' On any failure the form is cleared and the Sub exits before LockDownAfterRecord. The
            ' Finally block still closes the connection.
            ErrorDialog.Show(exp, Me, False)
            ClearForm(True)
            Exit Sub
        Finally
            ' Errors while closing are ignored so they cannot hide the outcome above.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

        ' Only reached after a load that succeeded.
        LockDownAfterRecord()
    End Sub

    ''' <summary>
    ''' Flattens the three grids into rows of one tblDeposits table. Column 0 holds a group label
    ''' and columns 1 to 3 hold the row's values. Row 0 of each grid is the header and is skipped.
    ''' Any error is rethrown to the calling print or preview handler.
    ''' </summary>
    Private Function uFillData() As dsDeposits
        Dim Data As dsDeposits
        Dim irow As Integer
        Dim drow As DataRow
        Try
            Data = New dsDeposits
            '   Load banking data>
            '   Accounts
            For irow = 1 To flxAccounts.Rows.Count - 1 Step 1
                drow = Data.tblDeposits.Rows.Add()
                drow(0) = "From Accounts / Amounts"
                drow(1) = CStr(flxAccounts(irow, 1))
                drow(2) = CStr(flxAccounts(irow, 2))
                drow(3) = CDec(flxAccounts(irow, 3))
            Next irow
            '   Cheques
            For irow = 1 To flxCheques.Rows.Count - 1 Step 1
                drow = Data.tblDeposits.Rows.Add()
                ' The cheque group label uses the configured cheque name from system variables.
                drow(0) = mSystemVariables.PL_NameCheque & " Deposits"
                drow(1) = CStr(flxCheques(irow, 1))
                drow(2) = CStr(flxCheques(irow, 2))
                drow(3) = CDec(flxCheques(irow, 3))
            Next irow
            '   cash
            For irow = 1 To flxCash.Rows.Count - 1 Step 1
                drow = Data.tblDeposits.Rows.Add()
                drow(0) = "Cash Deposits"
                ' For cash the quantity, not an account, fills column 1.
                drow(1) = CStr(flxCash(irow, 0))
                drow(2) = CStr(flxCash(irow, 1))
                drow(3) = CDec(flxCash(irow, 2))
            Next irow
            Return Data
        Catch exp As Exception
            Throw exp
        End Try
    End Function

    ''' <summary>
    ''' An unrecorded slip must be recorded before printing. The user is asked first, and declining
    ''' exits.
    ''' </summary>
    Private Sub mnuFilePrint_Click(sender As Object, e As System.EventArgs) Handles bmnuPrintMain.ButtonClick, bmnuPrint.Click, mnuFilePrint.Click
        Dim RptRoute As arDeposits
        If blnRecordInProgress Or btnRecord.Tag = "Record" Then Exit Sub
        If btnRecord.Enabled = True Then
            Try
                If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub

                blnRecordInProgress = True
                btnRecord.Tag = "Record"

                Me.Cursor = Cursors.WaitCursor
                FileRecord()
            Catch
                'Nothing. Do not raise to user. It has already been handled by the save and rollback method.

            Finally
                Me.Cursor = Cursors.Default
                blnRecordInProgress = False
                btnRecord.Tag = ""
            End Try
            ' FileRecord leaves the record button enabled when recording did not finish, so
            ' printing stops here.
            If btnRecord.Enabled = True Then Exit Sub
        End If

        Try
            RptRoute = New arDeposits
            Dim data As dsDeposits = uFillData()
            ' The table is empty when all three grids have only their header rows. The exception
            ' is shown by the Catch below.
            If data.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            Else
                ' The grid rows and the header fields are passed to the report separately: the
                ' rows by merging, the header values one by one.
                RptRoute.DsDeposits1.Merge(data)
                RptRoute.CoName.Value = mSysVariables.PL_CurrentCompanyName
                RptRoute.DocDate.Value = Me.dtpDate.Value
                RptRoute.DocNumber.Value = txtDocNumber.Text
                RptRoute.Comments.Value = txtComment.Text
                RptRoute.Account.Value = txtAcct1.Text & " " & txtDesc1.Text
                RptRoute.DepositTotal.Value = CStr(nudSlipTotal.Value)
                RptRoute.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                RptRoute.Footer.Value = mSystemVariables.PL_ReportFooter
                RptRoute.Run()
                ' The report is run first, and its finished document is what gets printed.
                PrintExtension.Print(RptRoute.Document, False, False, False)
            End If

        Catch exp As Exception
            ErrorDialog.Show(exp, Me, False)
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same record-first steps as printing but shows the report in a viewer dialog. The
    ''' Using block disposes the viewer after it closes.
    ''' </summary>
    Private Sub mnuFilePreview_Click(sender As Object, e As System.EventArgs) Handles bmnuPreview.Click, mnuFilePreview.Click

        Dim RptRoute As arDeposits
        If blnRecordInProgress Or btnRecord.Tag = "Record" Then Exit Sub
        If btnRecord.Enabled = True Then
            Try
                If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub

                blnRecordInProgress = True
                btnRecord.Tag = "Record"

                Me.Cursor = Cursors.WaitCursor
                FileRecord()
            Catch
                'Nothing. Do not raise to user. It has already been handled by the save and rollback method.

            Finally
                Me.Cursor = Cursors.Default
                blnRecordInProgress = False
                btnRecord.Tag = ""
            End Try
            If btnRecord.Enabled = True Then Exit Sub
        End If

        Try
            RptRoute = New arDeposits
            Using vwrMain As New frmCrystalViewer With {.Text = Me.Text}
                Dim data As dsDeposits = uFillData()
                If data.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                Else
                    RptRoute.DsDeposits1.Merge(data)
                    RptRoute.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    RptRoute.DocDate.Value = Me.dtpDate.Value
                    RptRoute.DocNumber.Value = txtDocNumber.Text
                    RptRoute.Comments.Value = txtComment.Text
                    RptRoute.Account.Value = txtAcct1.Text & " " & txtDesc1.Text
                    RptRoute.DepositTotal.Value = CStr(nudSlipTotal.Value)
                    RptRoute.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                    RptRoute.Footer.Value = mSystemVariables.PL_ReportFooter
                    ' Unlike printing, Run is not called here; the report object is handed to the
                    ' viewer as it is.
                    vwrMain.Viewer1.LoadDocument(RptRoute)
                    vwrMain.ShowDialog(Me)
                End If
            End Using

        Catch exp As Exception
            ErrorDialog.Show(exp, Me, False)
        End Try

    End Sub

    Private Sub mnuFileClose_Click(sender As Object, e As System.EventArgs) Handles mnuFileClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only a posted slip has entry details. The throw-and-catch routes the message through the
    ''' same ErrorDialog as other errors.
    ''' </summary>
    Private Sub btnUserEntered_Click(sender As Object, e As System.EventArgs) Handles btnUserEntered.Click, mnuReportUserEntered.Click
        Dim oSQLCmd As SqlCommand
        Dim oform As frmUserEntered

        If blnPosted = False Then
            Try
                Throw New InvalidUserOperationException("Document must be recorded to read user information.")
            Catch exp As Exception
                ErrorDialog.Show(exp, Me, False)
            End Try
            Exit Sub
        End If

        Try

            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            oSQLCmd = New SqlCommand("SELECT dteSystemDate,strUserName FROM tblDeposits WHERE strDepDocID = @SQDocID", cn)
            oSQLCmd.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
            Using oSQLRd As SqlDataReader = oSQLCmd.ExecuteReader()
                ' No matching row ends in NoDataFoundException, so Read and the field reads are
                ' skipped.
                If oSQLRd.HasRows = False Then
                    Throw New NoDataFoundException("User / Document not found.")
                End If
                oSQLRd.Read()
                oform = New frmUserEntered(CStr(oSQLRd(1)), CDate(oSQLRd(0)))
                oSQLRd.Close()
            End Using
        Catch exp As Exception
            ErrorDialog.Show(exp, Me, False)
            ' Exiting here means the dialog below is reached only when oform was created.
            Exit Sub
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch

            End Try
        End Try

        ' The dialog opens after the Finally block has closed the connection.
        oform.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Keeps the menu item's enabled state matching the button.
    ''' </summary>
    Private Sub btnAdjust_EnabledChanged(sender As Object, e As System.EventArgs) Handles btnAdjust.EnabledChanged
        mnuEditAdjust.Enabled = btnAdjust.Enabled
    End Sub

    ''' <summary>
    ''' Reopens a posted slip for editing. Dates before dteEarliestAllowed are refused, the entry
    ''' controls are unlocked, and the slip is marked as an adjusting entry against its original
    ''' journal.
    ''' </summary>
    Private Sub btnAdjust_Click(sender As Object, e As System.EventArgs) Handles btnAdjust.Click, mnuEditAdjust.Click

        If blnPosted = False Then Exit Sub

        Try

            'Exit if the adjustment will come into a closed or read only period
            If dtpDate.Value < mSysVariables.dteEarliestAllowed Then Throw New InvalidUserOperationException("This transaction occurred in a closed or historical period and therefore cannot be adjusted.")

            'if it passed unlock the necessary items
            dtpDate.Enabled = True
            ' The date range is narrowed to the open period, replacing the lowered MinDate that
            ' LoadDocument may have set.
            dtpDate.MinDate = mSysVariables.dteEarliestAllowed
            dtpDate.MaxDate = mSysVariables.dteMaximumAllowed

            txtComment.ReadOnly = False
            ' In cash-book mode the bank account is forced to the cash book account and the find
            ' button stays disabled.
            If blnUsingCashBook Then
                txtAcct1.Text = intCBAccount
                txtDesc1.Text = strCBAcctDesc
            Else
                cmdFind1.Enabled = True
            End If

            flxAccounts.AllowEditing = True
            flxAccounts.AllowDelete = True

            flxCheques.AllowEditing = True
            flxCheques.AllowDelete = True

            ' Cash rows may be edited but, unlike the other two grids, not deleted.
            flxCash.AllowEditing = True

            ValidateGridAddNewIfNeededAccounts()
            ValidateGridAddNewIfNeededCheques()

            btnRecord.Enabled = True
            mnuFileRecord.Enabled = True

            btnAdjust.Enabled = False

            nudExchange.Enabled = True
            cmdExchange.Enabled = True


            'need to store JournalID temporarily because the user may not save the adjustment after clicking adjust
            'everything is restored upon LoadDocument
            blnPosted = False
            ' Clearing blnPosted means user details are refused until the slip is recorded or
            ' reloaded.
            CalcIT()
            ' The original journal ID and date are kept aside so recording the adjustment can
            ' refer back to them.
            lngAdjJournalID = lngJournalID
            dteAdjJournalDate = dtpDate.Value
            blnAdjustingEntry = True

        Catch exp As Exception
            ' A refused adjustment locks the form again before the message is shown.
            LockDownAfterRecord()
            ErrorDialog.Show(exp, Me, False)

        End Try
    End Sub

    ''' <summary>
    ''' The journal report needs a recorded slip, shown by the record button being disabled.
    ''' </summary>
    Private Sub btnJournal_Click(sender As Object, e As System.EventArgs) Handles btnJournal.Click, mnuReportJournalEntry.Click

        If btnRecord.Enabled Then
            Try
                Throw New InvalidUserOperationException("Document must be recorded to view journal information.")
            Catch exp As Exception
                ErrorDialog.Show(exp, Me, False)
            End Try
            Exit Sub

        End If
        Try
            ' Constructing clFormJEReport is the whole action; the instance is not stored.
            Dim ojeReport As New clFormJEReport(lngJournalID, dtpDate.Value, Me, txtDocNumber.Text, False, False)

        Catch exp As Exception
            ErrorDialog.Show(exp, Me, False)
        End Try

    End Sub

End Class
End Namespace
