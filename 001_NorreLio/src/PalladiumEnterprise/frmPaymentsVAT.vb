' Records a payment to, or refund from, a tax authority as a general journal entry against its tax
' control accounts and a chosen bank account. Load fills the tax authority and department lists
' and selects the first authority, which runs RefreshForm to look up the purchase and sales
' control accounts and then the balance refresh. The user's sales and purchases tax amounts give
' the bank amount through CalcIT, and btnRecord posts up to three lines through clGLEntry inside
' one SQL transaction before locking the inputs. Each database method opens the shared connection
' cn if needed and closes it in its Finally block, and btnNew unlocks the form for the next
' payment.
Option Explicit On

Imports NorreLio.PalladiumEnterprise.clCommon
Imports NorreLio.PalladiumEnterprise.clGLEntry
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
Public Class frmPaymentsVAT
#Region " Variables "


    ''' <summary>
    ''' When True, btnNew keeps the bank account already in txtAcctFrom and txtDescFrom instead of
    ''' clearing it, so repeated payments can reuse it.
    ''' </summary>
    Friend blnDontClearFromOnNew As Boolean = False

    ''' <summary>
    ''' Journal number of the last successful record, passed to the journal report; btnNew resets it
    ''' to 0.
    ''' </summary>
    Dim lngJournalID As Long = 0

    ''' <summary>
    ''' When True, every resize puts the form back to maximized, so it cannot be restored or shrunk.
    ''' </summary>
    Friend blnOpenViaCashBook As Boolean = False
    ''' <summary>
    ''' Company option read in Load from tblCoOpts; when True, Load and btnNew preselect the current
    ''' user's default department.
    ''' </summary>
    Dim blnAPDefDept As Boolean = False
#End Region


    Private Sub frmPaymentsVAT_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub frmPaymentsVAT_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If blnOpenViaCashBook = True Then
            Me.WindowState = FormWindowState.Maximized
        End If
    End Sub

    Private Sub frmPaymentsVAT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        tslCoName.Text = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
        btnRecord.Text = mSystemVariables.PL_NameRecord

        ' The range is set before Value because a DateTimePicker rejects a value outside
        ' MinDate..MaxDate.
        dtpPayDate.MaxDate = Palladium.Common.Settings.mSysVariables.dteMaximumAllowed
        dtpPayDate.MinDate = Palladium.Common.Settings.mSysVariables.dteEarliestAllowed
        dtpPayDate.Value = Palladium.Common.Settings.mSysVariables.dteSessionDate

        dtpBalancesAsAt.Value = Palladium.Common.Settings.mSysVariables.dteSessionDate


        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim cmd As New SqlCommand("SELECT strTaxName FROM tblTaxDef ORDER BY strTaxName", cn)
            Using dr As SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    cboDefinition.Items.Add(CStr(dr.Item(0)))
                End While
                dr.Close()
            End Using

            Dim cmd2 As New SqlCommand("SELECT bitAPDefDept FROM tblCoOpts", cn)
            Using dr As SqlDataReader = cmd2.ExecuteReader
                ' If tblCoOpts returns several rows the last one read wins; no rows leaves the
                ' flag False.
                While dr.Read
                    blnAPDefDept = CBool(dr.Item(0))
                End While
                dr.Close()
            End Using

            ' "- None -" is always item 0, so index 0 means no department when recording and the
            ' default-department loops start at 1.
            cboDepartment.Items.Add("- None -")
            If PL_DepartmentsEnabled = True Then
                Dim cmd3 As New SqlCommand("SELECT intDept, strDesc FROM tblDepartments", cn)
                Using dr3 As SqlDataReader = cmd3.ExecuteReader
                    While dr3.Read
                        cboDepartment.Items.Add(CStr(dr3.Item(0)) & " " & CStr(dr3.Item(1)))
                    End While
                    dr3.Close()
                End Using
            Else
                cboDepartment.Visible = False
                lblDepartment.Visible = False
            End If
            cboDepartment.SelectedIndex = 0

            If blnAPDefDept = True Then
                If PL_oCurrentUser.APDefaultDepartment.Length > 0 Then
                    ' Each item's text up to the first space is read as the department number, so
                    ' "12 Sales" gives 12; the last matching item is selected. With departments
                    ' disabled only item 0 exists and the loop does not run.
                    For iCount = 1 To cboDepartment.Items.Count - 1
                        If CInt(Split(CStr(cboDepartment.Items(iCount)), " ")(0)) = CInt(PL_oCurrentUser.APDefaultDepartment) Then
                            cboDepartment.SelectedIndex = iCount
                        End If
                    Next
                Else
                    cboDepartment.SelectedIndex = 0
                End If
            End If


        Catch ex As Exception
            ' Clearing the authority list on failure makes the selection below skip, so
            ' RefreshForm is not run against a half-loaded form.
            cboDefinition.Items.Clear()
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch

            End Try
        End Try

        If cboDefinition.Items.Count > 0 Then
            ' Selecting item 0 raises SelectedIndexChanged, which runs RefreshForm after the
            ' connection above has been closed; RefreshForm reopens it.
            cboDefinition.SelectedIndex = 0
        End If


        Dim DPI As Integer
        'font size adjust
        'start font size adjust
        Using GraphicsData As Graphics = Me.CreateGraphics
            DPI = GraphicsData.DpiX
            Dim YDPI As Integer = GraphicsData.DpiY
        End Using
        ' Only a horizontal DPI strictly between 100 and 125, such as 120, triggers the font
        ' resize; 96 or 144 keep the designed fonts.
        If (DPI > 100) And (DPI < 125) Then
            Dim strLigature As New List(Of String)
            Dim SecondLigature As New FontResize
            SecondLigature.ChangeFontSize(Me, strLigature)

        End If
        'End font size adjust
    End Sub

    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        BackToHome(Me)
    End Sub

    Public Sub RefreshForm()
        Dim strPurchTax As String = ""
        Dim strSalesTax As String = ""

        ' With no authority selected the account labels keep whatever they last showed and no
        ' balances are refreshed.
        If cboDefinition.SelectedIndex < 0 Then
            Exit Sub
        End If

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim cmdTaxDef As New SqlCommand("SELECT * FROM tblTaxDef WHERE strTaxName = @SQTaxDef", cn)
            cmdTaxDef.Parameters.AddWithValue("@SQTaxDef", CStr(cboDefinition.Text))

            Using drTaxDef As SqlDataReader = cmdTaxDef.ExecuteReader
                ' A missing tax definition disables Record and New and throws into the Catch
                ' below, which shows the message; the Finally still closes the connection.
                If drTaxDef.HasRows = False Then
                    btnRecord.Enabled = False
                    btnNew.Enabled = False

                    Throw New ArgumentException("Accounts not found for Tax Authorities")
                End If
                drTaxDef.Read()
                ' Columns are taken by position: column 1 is used as the purchases control account
                ' number and column 2 as the sales one.
                strPurchTax = CStr(drTaxDef.Item(1))
                strSalesTax = CStr(drTaxDef.Item(2))
                drTaxDef.Close()
            End Using

            Dim cmdAccts As New SqlCommand("SELECT strDesc FROM tblAccounts WHERE intGLNumber = @SQGLNumber", cn)
            cmdAccts.Parameters.AddWithValue("@SQGLNumber", strPurchTax)

            Using drAccts As SqlDataReader = cmdAccts.ExecuteReader
                If drAccts.HasRows = False Then
                    btnRecord.Enabled = False
                    btnNew.Enabled = False

                    Throw New ArgumentException("VAT Control Accounts Not Setup.")
                End If
                ' If several accounts share the number, the labels end with the last description
                ' read.
                While drAccts.Read
                    lblPurchAcct.Text = strPurchTax
                    lblPurchDesc.Text = CStr(drAccts.Item(0))
                End While
                drAccts.Close()
            End Using

            ' When one account serves both purchases and sales, the sales labels are blanked, so
            ' cmdRefresh shows a single balance and btnRecord posts sales tax to the purchases
            ' account.
            If strSalesTax <> strPurchTax Then
                cmdAccts.Parameters.Clear()
                cmdAccts.Parameters.AddWithValue("@SQGLNumber", strSalesTax)
                Using drAccts As SqlDataReader = cmdAccts.ExecuteReader
                    If drAccts.HasRows = False Then
                        btnRecord.Enabled = False
                        btnNew.Enabled = False
                        Throw New ArgumentException("VAT Control Accounts Not Setup.")
                    End If
                    While drAccts.Read
                        lblSalesAcct.Text = strSalesTax
                        lblSalesDesc.Text = CStr(drAccts.Item(0))
                    End While
                    drAccts.Close()
                End Using
            Else
                lblSalesAcct.Text = ""
                lblSalesDesc.Text = ""
                lblSalesBal.Text = ""
            End If


        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch

            End Try
        End Try

        ' Runs after errors too, so balances follow whatever the labels now hold. PerformClick
        ' raises Click only while cmdRefresh is enabled and visible, so it does nothing after
        ' LockDownAfterRecord.
        cmdRefresh.PerformClick()

    End Sub

    Private Sub nudPurchasesVAT_Enter(sender As Object, e As EventArgs) Handles nudPurchasesVAT.Enter
        ' Selecting the whole text on entry lets typing replace the amount instead of appending to
        ' it.
        nudPurchasesVAT.Select(0, 1000)
    End Sub

    Private Sub nudSalesVAT_Enter(sender As Object, e As EventArgs) Handles nudSalesVAT.Enter
        nudSalesVAT.Select(0, 1000)
    End Sub

    Private Sub nudSalesVAT_ValueChanged(sender As Object, e As EventArgs) Handles nudSalesVAT.ValueChanged
        CalcIT()
    End Sub

    Private Sub nudPurchasesVAT_ValueChanged(sender As Object, e As EventArgs) Handles nudPurchasesVAT.ValueChanged
        CalcIT()
    End Sub

    Private Sub CalcIT()
        ' The bank amount is sales less purchases: 1,500.00 and 400.00 give 1,100.00 to pay, while
        ' 300.00 and 500.00 give -200.00, a refund. nudAmount's Minimum and Maximum must admit the
        ' difference, since NumericUpDown rejects values outside them.
        nudAmount.Value = nudSalesVAT.Value - nudPurchasesVAT.Value
    End Sub

    Private Sub cmdFindFrom_Click(sender As Object, e As EventArgs) Handles cmdFindFrom.Click
        Dim oPickAct As New frmAccountPicker(frmAccountPicker.AcctToFind.BankTransfer, False, False, "", "", Palladium.Common.Settings.mEnums.PL_DepartmentReq.None, Date.MinValue, False, "", Nothing, False)

        If oPickAct.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' The picked account string is stored as shown; btnRecord converts it with
            ' GetAccountNumber when posting.
            txtAcctFrom.Text = oPickAct.strPickedAcctDeptString
            txtDescFrom.Text = oPickAct.strPickedAccountDesc
        End If
    End Sub

    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        dtpPayDate.Enabled = True
        dtpPayDate.Value = Palladium.Common.Settings.mSysVariables.dteSessionDate

        txtComment.ReadOnly = False
        txtComment.Clear()

        nudPurchasesVAT.ReadOnly = False
        ' LockDownAfterRecord sets Increment to 0, so it is restored here; setting both values to
        ' 0 runs CalcIT and zeroes the bank amount.
        nudPurchasesVAT.Increment = 100
        nudPurchasesVAT.Value = 0

        nudSalesVAT.ReadOnly = False
        nudSalesVAT.Increment = 100
        nudSalesVAT.Value = 0

        cmdFindFrom.Enabled = True
        cboDepartment.Enabled = True

        If blnAPDefDept = True Then
            If PL_oCurrentUser.APDefaultDepartment.Length > 0 Then
                For iCount = 1 To cboDepartment.Items.Count - 1
                    If CInt(Split(CStr(cboDepartment.Items(iCount)), " ")(0)) = CInt(PL_oCurrentUser.APDefaultDepartment) Then
                        cboDepartment.SelectedIndex = iCount
                    End If
                Next
            Else
                cboDepartment.SelectedIndex = 0
            End If
        End If

        If blnDontClearFromOnNew = False Then
            txtAcctFrom.Clear()
            txtDescFrom.Clear()
        End If

        ' Enabling Record also makes btnJournal refuse to show a journal until this new payment is
        ' recorded.
        btnRecord.Enabled = True
        nudAmount.Value = 0

        ' Clearing the journal number stops the journal report from showing the previous payment.
        lngJournalID = 0

        cboDefinition.Enabled = True

        cmdRefresh.Enabled = True

        If cboDefinition.Items.Count > 0 Then
            ' RefreshForm may disable Record and New again if the selected authority's accounts
            ' are missing.
            RefreshForm()
        End If
        cboDefinition.Focus()
    End Sub

    Private Sub LockDownAfterRecord()
        dtpPayDate.Enabled = False
        cboDepartment.Enabled = False

        txtComment.ReadOnly = True
        nudPurchasesVAT.ReadOnly = True
        ' A zero Increment makes the spin buttons and arrow keys leave the value unchanged while
        ' the fields are read-only.
        nudPurchasesVAT.Increment = 0
        nudSalesVAT.ReadOnly = True
        nudSalesVAT.Increment = 0

        cmdFindFrom.Enabled = False
        ' A disabled Record button is the state btnJournal treats as recorded.
        btnRecord.Enabled = False

        cboDefinition.Enabled = False

        cmdRefresh.Enabled = False
    End Sub

    Private Sub btnRecord_Click(sender As Object, e As EventArgs) Handles btnRecord.Click
        Me.Cursor = Cursors.WaitCursor

        ' Each check restores the default cursor before leaving, since the wait cursor was set
        ' first.
        If cboDefinition.SelectedIndex < 0 Then
            MessageBox.Show("Please Select a Tax Authority.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If Len(txtAcctFrom.Text) = 0 Then
            MessageBox.Show("Please Select a Bank to Pay From.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' nudAmount is derived, so this stops only when both tax amounts are zero. Sales 500.00
        ' and purchases 500.00 pass with a zero bank amount and post just the two tax lines.
        If nudAmount.Value = 0 And nudPurchasesVAT.Value = 0 And nudSalesVAT.Value = 0 Then
            MessageBox.Show("Please Enter an Amount to Pay.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If nudAmount.Value < 0 Then
            If MessageBox.Show("Your current payment amount is negative. This means you are receiving a refund. Continue with transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        ' Dates more than 7 days either side of the session date need confirmation: with a session
        ' date on the 10th, the 18th prompts and the 17th does not, at the same time of day.
        If dtpPayDate.Value > DateAdd(DateInterval.Day, 7, Palladium.Common.Settings.mSysVariables.dteSessionDate) Then
            If MessageBox.Show("The transaction date you have selected is more than 7 days beyond your session date." & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        If dtpPayDate.Value < DateAdd(DateInterval.Day, -7, Palladium.Common.Settings.mSysVariables.dteSessionDate) Then
            If MessageBox.Show("The transaction date you have selected is more than 7 days before your session date." & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        ' ok we can record it  
        Dim AnSQLTrans As SqlTransaction = Nothing

        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If


            ' The transaction is handed to clGLEntry so the journal writes and the commit below
            ' succeed or roll back together.
            AnSQLTrans = cn.BeginTransaction

            Dim intDept As Integer = 0
            If cboDepartment.SelectedIndex = 0 Or PL_DepartmentsEnabled = False Then
                intDept = 0
            Else
                ' The department number is read from the item text up to the first space, which
                ' Load builds as "intDept strDesc".
                intDept = CInt(Split(cboDepartment.Text, " ")(0))
            End If


            Dim clGL As New clGLEntry(AnSQLTrans, dtpPayDate.Value, PL_HomeCurrencyCode, 1D, False)

            ' first we set the fields which will remain constant throughout the whole transaction
            clGL.CallingModule = clGLEntry.JournalModule.aecjm_GeneralJournal
            clGL.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
            clGL.BankReconType = clGLEntry.BankReconTransModuleTypes.General
            clGL.CustVendGenInvID = "0"
            clGL.EntryType = clGLEntry.JournalEntryType.aecjet_General
            clGL.PayType = clGLEntry.JournalEntryPayType.Unclassifed

            clGL.Comment = txtComment.Text
            clGL.Source = "Tax Payment"

            ' Each ledger line is posted as a positive amount, and a negative entry flips the
            ' boolean flag. Zero amounts post no line. With sales 1,500.00 and purchases 400.00,
            ' the sales line is 1,500.00 with flag False. Purchases is 400.00 and the bank is
            ' 1,100.00, both with flag True, and 400.00 + 1,100.00 = 1,500.00, so the journal
            ' balances. When one account serves both sales and purchases, RefreshForm leaves
            ' lblSalesAcct blank, so the sales line goes to the purchases account.
            Dim strSalesAcct As String = lblSalesAcct.Text
            If Len(strSalesAcct) = 0 Then
                strSalesAcct = lblPurchAcct.Text
            End If
            If nudSalesVAT.Value < 0 Then
                Dim nAmount As Decimal = nudSalesVAT.Value * -1
                clGL.AddEntry(mSysFunctions.GetAccountNumber(strSalesAcct), nAmount, True, "Tax Payment", intDept, 0D, "", False, "", 0D, False, False, "", False)
            ElseIf nudSalesVAT.Value > 0 Then
                clGL.AddEntry(mSysFunctions.GetAccountNumber(strSalesAcct), nudSalesVAT.Value, False, "Tax Payment", intDept, 0D, "", False, "", 0D, False, False, "", False)
            End If

            If nudPurchasesVAT.Value < 0 Then
                Dim nAmount As Decimal = nudPurchasesVAT.Value * -1
                clGL.AddEntry(mSysFunctions.GetAccountNumber(lblPurchAcct.Text), nAmount, False, "Tax Payment", intDept, 0D, "", False, "", 0D, False, False, "", False)
            ElseIf nudPurchasesVAT.Value > 0 Then
                clGL.AddEntry(mSysFunctions.GetAccountNumber(lblPurchAcct.Text), nudPurchasesVAT.Value, True, "Tax Payment", intDept, 0D, "", False, "", 0D, False, False, "", False)
            End If

            ' The bank line takes the opposite flag to the sales line. Sales 300.00 and purchases
            ' 500.00 give -200.00: sales 300.00 False, purchases 500.00 True, bank 200.00 False,
            ' and 300.00 + 200.00 = 500.00.
            If nudAmount.Value < 0 Then
                Dim nAmount As Decimal = nudAmount.Value * -1
                clGL.AddEntry(mSysFunctions.GetAccountNumber(txtAcctFrom.Text), nAmount, False, "Tax Payment", intDept, 0D, "", False, "", 0D, False, False, "", False)
            ElseIf nudAmount.Value > 0 Then
                clGL.AddEntry(mSysFunctions.GetAccountNumber(txtAcctFrom.Text), nudAmount.Value, True, "Tax Payment", intDept, 0D, "", False, "", 0D, False, False, "", False)
            End If

            ' The journal is written inside the open transaction, and its number is read only
            ' after uCommit for later use by btnJournal.
            clGL.uCommit(False, False, False, 0D)
            lngJournalID = clGL.RETURNTransJournalNumber

            '*** Commit the SQL Transaction ***
            AnSQLTrans.Commit()

            ' The form is locked only after the SQL commit succeeds; any earlier exception leaves
            ' the inputs editable.
            LockDownAfterRecord()
            mSystemVariables.MainForm.RefreshAllForms()
            If Palladium.Common.Settings.mSysVariables.PL_VPNModeOn = True Then
                RefreshForm()
            End If


        Catch ex As Exception
            Try
                ' The transaction is Nothing if opening the connection or BeginTransaction failed.
                ' Rollback errors are swallowed so the original exception is the one shown.
                If AnSQLTrans Is Nothing = False Then
                    AnSQLTrans.Rollback()
                End If
            Catch

            End Try
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch

            End Try
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub cboDefinition_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDefinition.SelectedIndexChanged
        ' Every selection change, including Load's selection of item 0, reloads the accounts and
        ' balances.
        RefreshForm()
    End Sub

    Private Sub cmdRefresh_Click(sender As Object, e As EventArgs) Handles cmdRefresh.Click
        Dim acctBal As New clAcctBal
        Dim balance As Decimal = 0
        Dim totbalance As Decimal = 0

        ' A blank label gives a blank balance and adds nothing to the total, so a shared purchases
        ' and sales account is counted once.
        If Len(lblPurchAcct.Text) = 0 Then
            lblPurchBal.Text = ""
        Else
            balance = acctBal.FindBalance(mSysFunctions.GetAccountNumber(lblPurchAcct.Text), dtpBalancesAsAt.Value)
            lblPurchBal.Text = Format(balance, "#,##0.00")
            totbalance = balance
        End If
        If Len(lblSalesAcct.Text) = 0 Then
            lblSalesBal.Text = ""
        Else
            balance = acctBal.FindBalance(mSysFunctions.GetAccountNumber(lblSalesAcct.Text), dtpBalancesAsAt.Value)
            lblSalesBal.Text = Format(balance, "#,##0.00")
            totbalance = totbalance + balance
        End If

        ' The total is the sum of both balances as at dtpBalancesAsAt: purchases 400.00 and sales
        ' -1,500.00 give -1,100.00, shown in red.
        lblTotalDue.Text = Format(totbalance, "#,##0.00")
        If totbalance < 0 Then
            lblTotalDue.ForeColor = Color.Red
        Else
            lblTotalDue.ForeColor = Color.Black
        End If
    End Sub

    Private Sub btnJournal_Click(sender As Object, e As EventArgs) Handles btnJournal.Click
        ' An enabled Record button means nothing has been recorded since the last load or New, so
        ' there is no journal number; the exception is thrown and caught only to show it through
        ' the same error dialog.
        If btnRecord.Enabled = True Then
            Try
                Throw New Palladium.Common.Settings.InvalidUserOperationException("Document must be recorded to view journal information.")
            Catch exTemp As Exception
                ErrorDialog.Show(exTemp, Me, False)
                Exit Sub
            End Try
        End If
        Try

            ' Uses the journal number and pay date saved by the last successful record.
            Dim rpt As New clFormJEReport(lngJournalID, dtpPayDate.Value, Me, "Tax Payments", False, False)

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub cmdViewTrans_Click(sender As Object, e As EventArgs) Handles cmdViewTrans.Click
        ' The detail dialog gets the current tax amounts, balance date and authority name, and is
        ' shown modally.
        Dim frm As New frmPaymentsVATTrans(nudSalesVAT.Value, nudPurchasesVAT.Value)
        frm.dtpBalancesAsAt.Value = dtpBalancesAsAt.Value
        frm.strTaxName = cboDefinition.Text
        frm.ShowDialog()
    End Sub
End Class
End Namespace
