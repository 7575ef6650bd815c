' 001's tax payment (frmPaymentsVAT, the tax authority's VAT worksheet) posting its journal through
' clGLEntry, against a company database made by CreateDB on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' Records a VAT payment of 1500 sales tax less 400 purchase tax and checks the 1100 net paid
    ''' from bank account 1000 and the journal it posts. Each test seeds a company whose financial
    ''' year runs March 2026 to February 2027, with a bank account, tax accounts and a tax
    ''' definition. It then points every connection global at that database, drives the form inside
    ''' DialogPlay with a callback that answers the account picker, and reads the journal lines
    ''' back. The first test uses separate input and output accounts, and the second uses one
    ''' account for both.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class TaxPaymentTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub PaymentClearsBothTaxAccountsAgainstTheBank()
            ' The tax definition maps purchases to 2200 and sales to 2210, and 1000 is the only
            ' account flagged as bank.
            Dim strCompany As String = server.CreateCompany(
                "INSERT INTO tblCompany (strName, dteEarliestTran, dteYearStarts, dteYearEnds, dteLYStarted, dteLYEnded) VALUES ('Test', '2026-03-01', '2026-03-01', '2027-02-28', '2025-03-01', '2026-02-28')",
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, bitBank, bitRecon, strCurrency) VALUES ('1000', 'Cheque Account', 1, 0, 1, 1, 'ZAR')",
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, bitLinkCEarnings, bitIsLinkedAccount) VALUES ('2200', 'VAT Input', 2, 0, 0, 0), ('2210', 'VAT Output', 2, 0, 0, 0), ('3100', 'Current Earnings', 3, 0, 1, 1), ('4000', 'Sales', 4, 0, 0, 0), ('5000', 'Bank Charges', 5, 0, 0, 0)",
                "INSERT INTO tblTaxDef (strTaxName, intPurchAcct, intSalesAcct) VALUES ('VAT', '2200', '2210')")
            ' The connection string is set in the settings global, in the business service and as
            ' the forms' SqlConnection, so all three reach the new company.
            mSysVariables.PL_CurrentConnectionString = strCompany
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.cn = New SqlConnection(strCompany)
            ' Matches the currency seeded on the bank account.
            mSystemVariables.PL_HomeCurrencyCode = "ZAR"
            frmMain.LoadSessionDates()
            ' Set to the last day of the seeded financial year.
            mSysVariables.dteMaximumAllowed = #2/28/2027#

            Using main As New frmMain
                mSystemVariables.MainForm = main
                Using frm As New frmPaymentsVAT
                    ' The callback acts only on the account picker. It selects the row for account
                    ' 1000, or returns True with nothing selected if that row is absent.
                    Dim pick As Func(Of Form, Boolean) =
                        Function(dialog As Form)
                            Dim picker As frmAccountPicker = TryCast(dialog, frmAccountPicker)
                            If picker Is Nothing Then Return False
                            Dim bank As ListViewItem = picker.lvwAccounts.Items.Cast(Of ListViewItem)().FirstOrDefault(Function(i) i.Text = "1000")
                            If bank Is Nothing Then Return True
                            bank.Selected = True
                            ' OK_Button_Click is not public, so it is invoked through reflection,
                            ' with the OK button as sender, as a click would do.
                            picker.GetType().GetMethod("OK_Button_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(picker, {picker.OK_Button, EventArgs.Empty})
                            Return True
                        End Function
                    ' The whole sequence runs inside Play, so the picker opened by cmdFindFrom is
                    ' routed to the callback.
                    DialogPlay.Play(Sub()
                                        frm.Show()
                                        frm.btnNew.PerformClick()
                                        frm.cmdFindFrom.PerformClick()
                                        ' The net due is sales tax less purchase tax: 1500 - 400 =
                                        ' 1100, the amount checked below.
                                        frm.nudSalesVAT.Value = 1500
                                        frm.nudPurchasesVAT.Value = 400
                                        frm.btnRecord.PerformClick()
                                    End Sub, pick)
                    ' The label shows the description of the tax definition's sales account, 2210.
                    Assert.Equal("VAT Output", frm.lblSalesDesc.Text)
                    Assert.Equal(1100D, frm.nudAmount.Value)
                    Assert.False(frm.btnRecord.Enabled) ' locked after recording
                End Using
                mSystemVariables.MainForm = Nothing
            End Using

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                ' The lines are ordered by GL number, so the expected array has a fixed order.
                Using cmd As New SqlCommand("SELECT J.strSource, E.intGLNumber, E.decDebits, E.decCredits FROM tblJournal J INNER JOIN tblJournalEnt E ON E.lngJourID = J.lngJourID ORDER BY E.intGLNumber", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Dim lines As New List(Of String)
                    Do While dr.Read()
                        ' Each line is written as source|account|debit|credit, with amounts to two
                        ' decimals.
                        lines.Add(String.Format("{0}|{1}|{2:0.00}|{3:0.00}", dr(0), dr(1), dr(2), dr(3)))
                    Loop
                    ' The bank is credited 1100 and input tax 2200 is credited 400, while output
                    ' tax 2210 is debited 1500. Debits of 1500 equal credits of 1100 + 400.
                    Assert.Equal({"Tax Payment|1000|0.00|1100.00", "Tax Payment|2200|0.00|400.00", "Tax Payment|2210|1500.00|0.00"}, lines.ToArray())
                End Using
            End Using
        End Sub

        <Fact>
        Public Sub PaymentToOneAccountForSalesAndPurchasesTaxClearsItAgainstTheBank()
            ' Here both the purchase and the sales side of the tax definition point at the single
            ' account 2200.
            Dim strCompany As String = server.CreateCompany(
                "INSERT INTO tblCompany (strName, dteEarliestTran, dteYearStarts, dteYearEnds, dteLYStarted, dteLYEnded) VALUES ('Test', '2026-03-01', '2026-03-01', '2027-02-28', '2025-03-01', '2026-02-28')",
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, bitBank, bitRecon, strCurrency) VALUES ('1000', 'Cheque Account', 1, 0, 1, 1, 'ZAR')",
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, bitLinkCEarnings, bitIsLinkedAccount) VALUES ('2200', 'VAT Control', 2, 0, 0, 0), ('3100', 'Current Earnings', 3, 0, 1, 1), ('4000', 'Sales', 4, 0, 0, 0), ('5000', 'Bank Charges', 5, 0, 0, 0)",
                "INSERT INTO tblTaxDef (strTaxName, intPurchAcct, intSalesAcct) VALUES ('VAT', '2200', '2200')")
            mSysVariables.PL_CurrentConnectionString = strCompany
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.PL_HomeCurrencyCode = "ZAR"
            frmMain.LoadSessionDates()
            mSysVariables.dteMaximumAllowed = #2/28/2027#

            Using main As New frmMain
                mSystemVariables.MainForm = main
                Using frm As New frmPaymentsVAT
                    Dim pick As Func(Of Form, Boolean) =
                        Function(dialog As Form)
                            Dim picker As frmAccountPicker = TryCast(dialog, frmAccountPicker)
                            If picker Is Nothing Then Return False
                            Dim bank As ListViewItem = picker.lvwAccounts.Items.Cast(Of ListViewItem)().FirstOrDefault(Function(i) i.Text = "1000")
                            If bank Is Nothing Then Return True
                            bank.Selected = True
                            picker.GetType().GetMethod("OK_Button_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(picker, {picker.OK_Button, EventArgs.Empty})
                            Return True
                        End Function
                    DialogPlay.Play(Sub()
                                        frm.Show()
                                        frm.btnNew.PerformClick()
                                        frm.cmdFindFrom.PerformClick()
                                        frm.nudSalesVAT.Value = 1500
                                        frm.nudPurchasesVAT.Value = 400
                                        frm.btnRecord.PerformClick()
                                    End Sub, pick)
                    Assert.Equal(1100D, frm.nudAmount.Value)
                    Assert.False(frm.btnRecord.Enabled) ' locked after recording
                End Using
                mSystemVariables.MainForm = Nothing
            End Using

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                ' Two lines share account 2200, so decCredits breaks the tie. Ascending order puts
                ' the debit line, with 0 credits, before the 400 credit.
                Using cmd As New SqlCommand("SELECT J.strSource, E.intGLNumber, E.decDebits, E.decCredits FROM tblJournal J INNER JOIN tblJournalEnt E ON E.lngJourID = J.lngJourID ORDER BY E.intGLNumber, E.decCredits", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Dim lines As New List(Of String)
                    Do While dr.Read()
                        lines.Add(String.Format("{0}|{1}|{2:0.00}|{3:0.00}", dr(0), dr(1), dr(2), dr(3)))
                    Loop
                    ' Account 2200 keeps separate debit 1500 and credit 400 lines rather than one
                    ' netted 1100 line, and the bank is still credited 1100.
                    Assert.Equal({"Tax Payment|1000|0.00|1100.00", "Tax Payment|2200|1500.00|0.00", "Tax Payment|2200|0.00|400.00"}, lines.ToArray())
                End Using
            End Using
        End Sub

    End Class

End Namespace
