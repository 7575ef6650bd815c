' Records a transfer between two bank accounts as one two-line general journal entry inside a
' database transaction. The two picker buttons fill the from and to accounts, read each account's
' currency from tblAccounts and load the latest exchange rate on or before the chosen date.
' DoExchangeRates then enables a side's rate controls only when that side is not in the home
' currency. strFromCurrency and strToCurrency are shared by the picker handlers, btnNew_Click,
' btnRecord_Click and DoExchangeRates. Recording stores the journal number for btnJournal_Click
' and locks the form until New is pressed.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmBankTransfer
    ''' <summary>
    ''' When True, btnNew_Click keeps the from account, its description and its currency, and
    ''' reloads that currency's rate instead of clearing the side; being Friend, it can be set
    ''' before the form is shown.
    ''' </summary>
    Friend blnDontClearFromOnNew As Boolean = False

    ''' <summary>
    ''' Stays 0 until a record succeeds, then holds the journal number returned by the GL entry for
    ''' the journal report; btnNew_Click resets it to 0.
    ''' </summary>
    Private lngJournalID As Long = 0

    ''' <summary>
    ''' When True, every resize puts the form back to maximized.
    ''' </summary>
    Friend blnOpenViaCashBook As Boolean = False

    ''' <summary>
    ''' Currency codes of the chosen accounts, or "" when none is chosen; comparing them with the
    ''' home currency code decides whether foreign amounts and rate controls apply.
    ''' </summary>
    Private strFromCurrency As String = ""
    Private strToCurrency As String = ""

    Private Sub frmAccountsGLEntry_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' MaxDate and MinDate are set before Value so the session date is checked against the allowed
    ''' range; a value outside that range makes the picker throw.
    ''' </summary>
    Private Sub frmAccountsBankTrans_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dpiX As Integer
        Using graphics As System.Drawing.Graphics = Me.CreateGraphics
            dpiX = CInt(graphics.DpiX)
            Dim dpiY As Integer = CInt(graphics.DpiY)
        End Using
        ' Font resizing runs only for a horizontal DPI strictly between 100 and 125, e.g. 120 at
        ' 125% scaling, but not 96 or 144.
        If dpiX > 100 And dpiX < 125 Then
            Dim ctlSpecial As New List(Of String)
            Dim FR As New FontResize
            FR.ChangeFontSize(Me, ctlSpecial)
        End If

        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        btnRecord.Text = mSystemVariables.PL_NameRecord

        dtpDate.MaxDate = mSysVariables.dteMaximumAllowed
        dtpDate.MinDate = mSysVariables.dteEarliestAllowed

        dtpDate.Value = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate

        ' Rate controls start disabled, and DoExchangeRates enables them once a currency is known.
        lblFromExchange.Enabled = False
        lblToExchange.Enabled = False
        nudFromExchange.Enabled = False
        nudToExchange.Enabled = False
        cmdFromExchange.Enabled = False
        cmdToExchange.Enabled = False

        lblCurrency.Visible = False

        ' If the from box already holds an account when the form loads, its currency is looked up
        ' and shown just as after picking it.
        If txtAcctFrom.Text.Length > 0 Then
            Try

                If Not cn.State = ConnectionState.Open Then cn.Open()

                Dim SQcmd As New SqlClient.SqlCommand("SELECT strCurrency FROM tblAccounts WHERE intGLNumber = @SQintGLNumber", cn)
                SQcmd.Parameters.AddWithValue("@SQintGLNumber", mSysFunctions.GetAccountNumber(txtAcctFrom.Text))
                ' If the lookup throws, the error is shown and the code below still runs with
                ' whatever currency was held before.
                strFromCurrency = SQcmd.ExecuteScalar()

                lblCurrency.Text = strFromCurrency
                lblCurrency.Visible = True

            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    ' Errors while closing are swallowed so the lookup result stands.
                    If cn.State = ConnectionState.Open Then cn.Close()
                Catch
                End Try
            End Try

            ' LoadExchangeRate returns 1 for an empty or home currency, so this is harmless when
            ' no foreign currency was found.
            nudFromExchange.Value = LoadExchangeRate(strFromCurrency)
            DoExchangeRates()
        End If

    End Sub

    Private Sub frmBankTransfer_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If blnOpenViaCashBook Then
            Me.WindowState = FormWindowState.Maximized
        End If
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        clCommon.BackToHome(Me)
    End Sub

    Private Sub nudAmount_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudAmount.Enter
        ' Selecting the first 1000 characters covers the whole value, so typing replaces it
        ' instead of inserting.
        Me.nudAmount.Select(0, 1000)
    End Sub

    Private Sub cmdFindFrom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindFrom.Click
        Dim acctPick As New frmAccountPicker(frmAccountPicker.AcctToFind.BankTransfer, False, True, "All Currencies", "", mEnums.PL_DepartmentReq.None, Date.MinValue, False, "", Nothing, False)

        If acctPick.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' The case-insensitive match against the other side rejects the pick and leaves the
            ' current from account unchanged.
            If StrComp(acctPick.strPickedAcctDeptString, txtAcctTo.Text, CompareMethod.Text) = 0 Then
                MessageBox.Show("Bank To Transfer From Can't Be The Same As The Bank To Transfer To.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            txtAcctFrom.Text = acctPick.strPickedAcctDeptString
            txtDescFrom.Text = acctPick.strPickedAccountDesc

            Try

                If Not cn.State = ConnectionState.Open Then cn.Open()

                Dim SQcmd As New SqlClient.SqlCommand("SELECT strCurrency FROM tblAccounts WHERE intGLNumber = @SQintGLNumber", cn)
                SQcmd.Parameters.AddWithValue("@SQintGLNumber", mSysFunctions.GetAccountNumber(txtAcctFrom.Text))
                strFromCurrency = SQcmd.ExecuteScalar()

                lblCurrency.Text = strFromCurrency
                lblCurrency.Visible = True

            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If cn.State = ConnectionState.Open Then cn.Close()
                Catch
                End Try
            End Try

            ' The rate is read for the date now in dtpDate; changing the date later does not
            ' reload it.
            nudFromExchange.Value = LoadExchangeRate(strFromCurrency)
            DoExchangeRates()

        End If
    End Sub

    Private Sub cmdFindTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindTo.Click
        Dim acctPick As New frmAccountPicker(frmAccountPicker.AcctToFind.BankTransfer, False, True, "All Currencies", "", mEnums.PL_DepartmentReq.None, Date.MinValue, False, "", Nothing, False)

        If acctPick.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Mirrors the from-side check, so the two sides can never name the same account text.
            If StrComp(acctPick.strPickedAcctDeptString, txtAcctFrom.Text, CompareMethod.Text) = 0 Then
                MessageBox.Show("Bank To Transfer To Can't Be The Same As The Bank To Transfer From.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            txtAcctTo.Text = acctPick.strPickedAcctDeptString
            txtDescTo.Text = acctPick.strPickedAccountDesc

            Try

                If Not cn.State = ConnectionState.Open Then cn.Open()

                Dim SQcmd As New SqlClient.SqlCommand("SELECT strCurrency FROM tblAccounts WHERE intGLNumber = @SQintGLNumber", cn)
                SQcmd.Parameters.AddWithValue("@SQintGLNumber", mSysFunctions.GetAccountNumber(txtAcctTo.Text))
                ' Only the from currency is shown in lblCurrency; the to currency is held in the
                ' field alone.
                strToCurrency = SQcmd.ExecuteScalar()

            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If cn.State = ConnectionState.Open Then cn.Close()
                Catch
                End Try
            End Try

            ' A to account in the same currency copies the from rate so both lines convert alike;
            ' nudFromExchange_ValueChanged keeps them matched afterwards. This comparison is
            ' case-sensitive, unlike the one in LoadExchangeRate.
            If String.Compare(strFromCurrency, strToCurrency) = 0 Then
                nudToExchange.Value = nudFromExchange.Value
            Else
                nudToExchange.Value = LoadExchangeRate(strToCurrency)
            End If

            DoExchangeRates()

        End If
    End Sub

    ''' <summary>
    ''' Returns the form to a blank, editable state, undoing LockDownAfterRecord and clearing the
    ''' journal number.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        txtComment.ReadOnly = False
        txtComment.Clear()
        dtpDate.Enabled = True
        dtpDate.Value = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate
        cmdFindFrom.Enabled = True
        cmdFindTo.Enabled = True

        If blnDontClearFromOnNew = False Then
            txtAcctFrom.Clear()
            txtDescFrom.Clear()
            strFromCurrency = ""
        End If

        txtAcctTo.Clear()
        txtDescTo.Clear()
        strToCurrency = ""

        btnRecord.Enabled = True
        nudAmount.ReadOnly = False
        nudAmount.Increment = 100
        nudAmount.Value = 0

        lngJournalID = 0

        lblFromExchange.Enabled = False
        lblToExchange.Enabled = False
        nudFromExchange.Enabled = False
        ' Rates go back to 1, the same value LoadExchangeRate gives for home or unknown
        ' currencies.
        nudFromExchange.Value = 1
        nudToExchange.Enabled = False
        nudToExchange.Value = 1
        cmdFromExchange.Enabled = False
        cmdToExchange.Enabled = False

        lblCurrency.Visible = False

        ' When the from side was kept, its rate is reloaded for the session date set above.
        If blnDontClearFromOnNew Then
            nudFromExchange.Value = LoadExchangeRate(strFromCurrency)
            DoExchangeRates()
        End If

        dtpDate.Focus()

    End Sub

    ''' <summary>
    ''' Makes a recorded transfer read-only; setting Increment to 0 stops the spin buttons from
    ''' changing the amount. Disabling btnRecord is also the signal btnJournal_Click uses to know a
    ''' record exists.
    ''' </summary>
    Private Sub LockDownAfterRecord()

        txtComment.ReadOnly = True
        dtpDate.Enabled = False
        cmdFindFrom.Enabled = False
        cmdFindTo.Enabled = False
        btnRecord.Enabled = False
        nudAmount.ReadOnly = True
        nudAmount.Increment = 0
        nudFromExchange.Enabled = False
        nudToExchange.Enabled = False

    End Sub

    ''' <summary>
    ''' Validation errors are thrown and caught locally so they go through the same error dialog,
    ''' and the method stops before anything touches the database.
    ''' </summary>
    Private Sub btnRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecord.Click
        Me.Cursor = Cursors.WaitCursor

        Try
            If Len(txtAcctFrom.Text) = 0 Then
                Throw New InvalidUserOperationException("Please Select a Bank to Transfer From.")
            End If

            If Len(txtAcctTo.Text) = 0 Then
                Throw New InvalidUserOperationException("Please Select a Bank to Transfer To.")
            End If

            If nudAmount.Value = 0 Then
                Throw New InvalidUserOperationException("Please Enter an Amount to Transfer.")
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' The comparisons are strict: a date exactly 7 days from the session date passes without a
        ' prompt, and 8 days asks for confirmation.
        If dtpDate.Value > DateAdd(DateInterval.Day, 7, NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate) Then
            If MessageBox.Show("The transaction date you have selected is more than 7 days beyond your session date." & vbNewLine & vbNewLine & mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        ElseIf dtpDate.Value < DateAdd(DateInterval.Day, -7, NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate) Then
            If MessageBox.Show("The transaction date you have selected is more than 7 days before your session date." & vbNewLine & vbNewLine & mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        ' Stays Nothing until BeginTransaction succeeds, so the Catch only rolls back a
        ' transaction that exists.
        Dim trnBankTrans As SqlClient.SqlTransaction = Nothing

        Try
            If Not cn.State = ConnectionState.Open Then cn.Open()

            trnBankTrans = cn.BeginTransaction

            'dteRecordDate, strCurrency, decExchangeRate, blnPosted
            Dim clEntry As New clGLEntry(trnBankTrans, dtpDate.Value, mSystemVariables.PL_HomeCurrencyCode, 1, False)

            ' The entry header is created in the home currency at rate 1; each line below carries
            ' its own currency and rate.
            clEntry.CallingModule = clGLEntry.JournalModule.aecjm_GeneralJournal
            clEntry.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
            clEntry.BankReconType = clGLEntry.BankReconTransModuleTypes.General
            clEntry.CustVendGenInvID = "0"
            clEntry.EntryType = clGLEntry.JournalEntryType.aecjet_General
            clEntry.PayType = clGLEntry.JournalEntryPayType.Unclassifed
            clEntry.Comment = txtComment.Text
            clEntry.Source = "Bank Transfer"

            Dim decToAcctAmount As Decimal = 0

            ' Home-currency source: the line value is the typed amount. Foreign source: value =
            ' amount × rate, with the foreign amount passed in the unit-cost position; e.g. 1,000
            ' at 1.25 gives 1,250. decToAcctAmount keeps that home value for the other line.
            If String.Compare(strFromCurrency, mSystemVariables.PL_HomeCurrencyCode) = 0 Then
                'Home currency
                'lngGLNumber, decValue, blnIsDebit, strComment, strDepartment, decUnitCost, strCustVendID, blnIsForeignCurrency, strCurrency, decExchangeRate, blnIsApp, Optional blnIsProductTransaction As Boolean = False, Optional ByVal strAmortID As String = "", Optional ByVal blnUnlinkedTransaction As Boolean = False
                clEntry.AddEntry(mSysFunctions.GetAccountNumber(txtAcctFrom.Text), nudAmount.Value, True, txtComment.Text, mSysFunctions.GetDepartmentNumber(txtAcctFrom.Text), 0, "", False, "", 0, False, False, "", False)
                decToAcctAmount = nudAmount.Value
            Else
                'Foreign curency
                'lngGLNumber, decValue, blnIsDebit, strComment, strDepartment, decUnitCost, strCustVendID, blnIsForeignCurrency, strCurrency, decExchangeRate, blnIsApp, Optional blnIsProductTransaction As Boolean = False, Optional ByVal strAmortID As String = "", Optional ByVal blnUnlinkedTransaction As Boolean = False
                clEntry.AddEntry(mSysFunctions.GetAccountNumber(txtAcctFrom.Text), nudAmount.Value * nudFromExchange.Value, True, txtComment.Text, mSysFunctions.GetDepartmentNumber(txtAcctFrom.Text), nudAmount.Value, "", True, strFromCurrency, nudFromExchange.Value, False, False, "", False)
                decToAcctAmount = nudAmount.Value * nudFromExchange.Value
            End If


            ' The to line always gets the same home value as the from line, so the two lines
            ' balance. For a foreign target the unit-cost position gets value ÷ to-rate, e.g.
            ' 1,250 ÷ 0.8 = 1,562.5 in the target currency.
            If String.Compare(strToCurrency, mSystemVariables.PL_HomeCurrencyCode) = 0 Then
                'Home currency
                'lngGLNumber, decValue, blnIsDebit, strComment, strDepartment, decUnitCost, strCustVendID, blnIsForeignCurrency, strCurrency, decExchangeRate, blnIsApp, Optional blnIsProductTransaction As Boolean = False, Optional ByVal strAmortID As String = "", Optional ByVal blnUnlinkedTransaction As Boolean = False
                clEntry.AddEntry(mSysFunctions.GetAccountNumber(txtAcctTo.Text), decToAcctAmount, False, txtComment.Text, mSysFunctions.GetDepartmentNumber(txtAcctTo.Text), 0, "", False, "", 0, False, False, "", False)
            Else
                'Foreign curency
                'lngGLNumber, decValue, blnIsDebit, strComment, strDepartment, decUnitCost, strCustVendID, blnIsForeignCurrency, strCurrency, decExchangeRate, blnIsApp, Optional blnIsProductTransaction As Boolean = False, Optional ByVal strAmortID As String = "", Optional ByVal blnUnlinkedTransaction As Boolean = False
                clEntry.AddEntry(mSysFunctions.GetAccountNumber(txtAcctTo.Text), decToAcctAmount, False, txtComment.Text, mSysFunctions.GetDepartmentNumber(txtAcctTo.Text), (decToAcctAmount / nudToExchange.Value), "", True, strToCurrency, nudToExchange.Value, False, False, "", False)
            End If


            ' The journal number is read after uCommit and before the database transaction
            ' commits; any exception here jumps to the rollback below.
            clEntry.uCommit(True, False, False, 0)
            lngJournalID = clEntry.RETURNTransJournalNumber

            trnBankTrans.Commit()

            ' The form is locked only after the commit, so a failed record leaves everything
            ' editable for another try.
            LockDownAfterRecord()

            ' Other open forms are refreshed so they show the new journal lines.
            mSystemVariables.MainForm.RefreshAllForms()

        Catch ex As Exception
            Try
                ' Errors from the rollback are swallowed so the dialog shows the error that caused
                ' it.
                If Not trnBankTrans Is Nothing Then
                    trnBankTrans.Rollback()
                End If
            Catch
            End Try

            mSystemVariables.ErrorDialog.Show(ex, Me, False)

        Finally
            Try
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnJournal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJournal.Click
        ' btnRecord is enabled only while nothing is recorded, because LockDownAfterRecord is the
        ' only place that disables it here.
        If btnRecord.Enabled = True Then
            Try
                Throw New InvalidUserOperationException("Document must be recorded to view journal information.")
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                Exit Sub
            End Try
        End If

        Try
            ' The report object is only constructed; nothing else is called on it here.
            Dim JERep As New clFormJEReport(lngJournalID, dtpDate.Value, Me, "Bank Transfer", False, False)

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the rate on the latest dteDate on or before the transaction date; e.g. with rates
    ''' dated day 1 and day 15 and a transaction on day 10, day 1's rate is used. Gives 1 for an
    ''' empty code, the home currency (case-insensitive), no matching row, a zero rate or a failed
    ''' query.
    ''' </summary>
    Private Function LoadExchangeRate(ByVal strCurrency As String) As Decimal
        If Len(strCurrency) = 0 Then Return 1

        If StrComp(strCurrency, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) = 0 Then Return 1

        Dim decReturnExchange As Decimal = 1

        Try
            If Not cn.State = ConnectionState.Open Then cn.Open()
            Dim cm As New SqlClient.SqlCommand("SELECT decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate = (SELECT MAX(dteDate) FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate <= @SQTransDate)", cn)

            cm.Parameters.AddWithValue("@SQCurrency", strCurrency)
            cm.Parameters.AddWithValue("@SQTransDate", dtpDate.Value)

            ' HasRows guards the Read, so with no rate on or before the date the default of 1 is
            ' kept.
            Using rRecords As SqlClient.SqlDataReader = cm.ExecuteReader()
                If rRecords.HasRows Then
                    rRecords.Read()
                    decReturnExchange = rRecords(0)
                End If
                rRecords.Close()
            End Using

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' Returning inside Catch still runs the Finally, so the connection is closed on this
            ' path too.
            Return 1
        Finally
            Try
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' A stored rate of 0 becomes 1, so the record step never zeroes an amount or divides by
        ' zero.
        If decReturnExchange = 0 Then decReturnExchange = 1

        Return decReturnExchange

    End Function

    ''' <summary>
    ''' A side with an empty currency keeps its current control state; a home-currency side has its
    ''' rate controls disabled and a foreign side has them enabled.
    ''' </summary>
    Private Sub DoExchangeRates()

        If strFromCurrency <> "" Then
            If String.Compare(strFromCurrency, mSystemVariables.PL_HomeCurrencyCode) = 0 Then
                lblFromExchange.Enabled = False
                nudFromExchange.Enabled = False
                cmdFromExchange.Enabled = False
            Else
                lblFromExchange.Enabled = True
                nudFromExchange.Enabled = True
                cmdFromExchange.Enabled = True

            End If
        End If

        If strToCurrency <> "" Then
            If String.Compare(strToCurrency, mSystemVariables.PL_HomeCurrencyCode) = 0 Then
                lblToExchange.Enabled = False
                nudToExchange.Enabled = False
                cmdToExchange.Enabled = False
            Else
                lblToExchange.Enabled = True
                nudToExchange.Enabled = True
                ' When both sides share a foreign currency the to-rate stays disabled, because it
                ' follows the from-rate through nudFromExchange_ValueChanged.
                If String.Compare(strFromCurrency, strToCurrency) = 0 Then
                    nudToExchange.Enabled = False
                    cmdToExchange.Enabled = False
                Else
                    nudToExchange.Enabled = True
                    cmdToExchange.Enabled = True
                End If


            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs on every from-rate change, including those set in code; two empty codes also count as
    ''' equal, so the to-rate follows then too.
    ''' </summary>
    Private Sub nudFromExchange_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudFromExchange.ValueChanged
        If String.Compare(strFromCurrency, strToCurrency) = 0 Then nudToExchange.Value = nudFromExchange.Value
    End Sub

End Class
End Namespace
