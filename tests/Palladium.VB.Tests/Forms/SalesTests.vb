' 001's sales documents (frmSales): the Accounts Receivable panel's Sales item opens the sales form
' as the landing page's Sales Invoices names it, against the sample company (CreateDB +
' InstallCompany) on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Palladium.VB.Tests.Start
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class SalesTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>Types a value into a grid cell as the user does, so the form's AfterEdit runs.</summary>
        Friend Shared Sub Edit(ByVal flx As C1.Win.C1FlexGrid.C1FlexGrid, ByVal row As Integer, ByVal col As Integer, ByVal strValue As String)
            Assert.True(flx.StartEditing(row, col))
            flx.Editor.Text = strValue
            flx.FinishEditing(False)
        End Sub

        Private Shared Function Scalar(ByVal strCompany As String, ByVal strSql As String) As String
            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand(strSql, cn)
                cn.Open()
                Return String.Format(Globalization.CultureInfo.InvariantCulture, "{0}", cmd.ExecuteScalar())
            End Using
        End Function

        ''' <summary>
        ''' Presses a form's customer button and, once the customer picker lists its customers, picks
        ''' that one and presses OK. Returns the customers the picker listed.
        ''' </summary>
        Friend Shared Function PickCustomer(ByVal btnCustomer As Button, ByVal strCustomer As String) As List(Of String)
            Dim lstListed As New List(Of String)
            DialogPlay.Play(Sub() btnCustomer.PerformClick(),
                Function(dlg)
                    Dim picker As frmCustomerPickerNew = TryCast(dlg, frmCustomerPickerNew)
                    If picker Is Nothing Then Return False
                    Dim control = CType(GetType(frmCustomerPickerNew).GetProperty("_pickercontrol", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(picker), Global.Palladium.Controls.CustWinPickerControl)
                    ' The picker loads its customers on a thread of its own.
                    If control Is Nothing OrElse control.thisView Is Nothing OrElse control.thisView.RowCount = 0 Then Return True
                    lstListed.AddRange(Enumerable.Range(0, control.thisView.RowCount).Select(Function(i) CStr(control.thisView.GetRowCellValue(i, "strCustName"))))
                    control.thisView.FocusedRowHandle = lstListed.IndexOf(strCustomer)
                    picker.OK_Button.PerformClick()
                    Return True
                End Function)
            Return lstListed
        End Function

        ''' <summary>The sample company (ten widgets in its main store, the on-account tender); the session as the invoice tests run it.</summary>
        Friend Shared Function StockedCompany(ByVal server As SqlServerFixture, ParamArray strExtraSql() As String) As String
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server, strExtraSql)
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .IsAdmin = True, .DefaultInvLocation = "MAIN"}
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat
            frmMain.LoadSessionDates()
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            mSysVariables.dteSessionDate = #6/15/2026#
            Return strCompany
        End Function

        <Fact>
        Public Sub SalesItemOpensAnInvoice()
            AccountsTests.CreateSampleCompany(server)
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            frmMain.LoadSessionDates()
            Dim strDocType As String = Nothing, strTender As String = Nothing, strDocNumber As String = Nothing, strCaptions As String = Nothing
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_AR
                                        OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Sales").Tag))
                                    End Using
                                    Using frm As frmSales = Application.OpenForms.OfType(Of frmSales)().Single()
                                        strDocType = frm.lblDocType.Text
                                        strDocNumber = frm.txtDocNumber.Text
                                        strTender = String.Join(",", frm.cboPayment.Items.Cast(Of String)())
                                        strCaptions = String.Join("|", frm.btnRecord.Text, frm.mnuFileRecord.Text, frm.mnuChangeCust.Text, frm.lblCust.Text)
                                    End Using
                                End Sub,
                                Function(dlg) False)
                mSystemVariables.MainForm = Nothing
            End Using
            Assert.Equal("INVOICE", strDocType)
            ' A new invoice takes the first number (tblLastIDs is empty).
            Assert.Equal("IN-000000001", strDocNumber)
            ' The company's sales tenders are listed (the on-account tender first, then Cash).
            Assert.Equal("On Account,Cash", strTender)
            ' The record and customer names are put into the captions.
            Assert.Equal("Record|&Record Document|Change Customer|Customer:", strCaptions)
        End Sub

        ''' <summary>
        ''' The AR panel's Sales item after the start: Blue Bay Traders picked through the customer
        ''' button, two hours of installation at 450.00 taxed at the standard rate, Record. Returns the
        ''' invoice's number; lstListed gets the customers the picker listed, strLine the line's store
        ''' and the payment method.
        ''' </summary>
        Friend Shared Function RecordInstallationInvoice(ByVal panel As Form, Optional ByRef lstListed As List(Of String) = Nothing, Optional ByRef strLine As String = Nothing) As String
            DialogPlay.Play(Sub() StartSession.DoubleClick(panel, "Sales"), Function(dlg) False)
            Using frm As frmSales = Application.OpenForms.OfType(Of frmSales)().Single()
                lstListed = PickCustomer(frm.cmdCustLookup, "Blue Bay Traders")
                Edit(frm.flxSales, 1, 1, "INSTALL")
                Edit(frm.flxSales, 1, 4, "2")
                Edit(frm.flxSales, 1, 8, "450")
                Edit(frm.flxSales, 1, 11, "S")
                strLine = CStr(frm.flxSales(1, 3)) & "|" & frm.cboPayment.Text
                DialogPlay.Play(Sub() frm.btnRecord.PerformClick(),
                    Function(dlg)
                        ' Yes to "This is not a Delivery Day for this Customer. Do you want to continue?".
                        If dlg.GetType().Name <> "MessageBoxForm" Then Return False
                        dlg.DialogResult = DialogResult.Yes
                        Return True
                    End Function)
                Return frm.txtDocNumber.Text
            End Using
        End Function

        ''' <summary>
        ''' An invoice on the sample company as the program installs it, signed in through the start
        ''' (RecordInstallationInvoice): the picker lists both customers of the company as installed;
        ''' the line is sold from Administrator's default store and the invoice goes on the
        ''' customer's account (receipts on invoices are off).
        ''' </summary>
        <Fact>
        Public Sub InvoiceIsRecordedOnTheSampleCompanyAsInstalled()
            Dim strCompany As String = server.CreateSampleCompany()
            Dim strInvoice As String = Nothing, strLine As String = Nothing, lstListed As List(Of String) = Nothing
            Using main As frmMain = StartSession.Start(server, strCompany)
                strInvoice = RecordInstallationInvoice(StartSession.OpenPanel(main, "frmMain_AR"), lstListed, strLine)
            End Using
            Assert.Equal({"Blue Bay Traders", "Cash Customer"}, lstListed.OrderBy(Function(c) c))
            Assert.Equal("MAIN|On Account", strLine)
            Assert.Equal("IN-000000001", strInvoice)
            ' 2 × 450.00 + 15 % on Blue Bay's account: receivable debited, sales and VAT credited.
            Assert.Equal("1035.00|1035.00", Scalar(strCompany, "SELECT CAST(CAST(decTotal AS decimal(19,2)) AS varchar) + '|' + (SELECT CAST(CAST(decBalDue AS decimal(19,2)) AS varchar) FROM tblCustomers WHERE strCustName = 'Blue Bay Traders') FROM tblInvoiceDoc WHERE strInvDocID = 'IN-000000001'"))
            Assert.Equal("1035.00|-135.00|-900.00|0.00", Scalar(strCompany, "SELECT " & String.Join(" + '|' + ", {"E.intGLNumber = '1100'", "E.intGLNumber = '2400'", "E.intGLNumber = '4000'", "1 = 1"}.Select(Function(strWhich) "CAST(CAST(SUM(CASE WHEN " & strWhich & " THEN E.decDebits - E.decCredits ELSE 0 END) AS decimal(19,2)) AS varchar)")) &
                                                                         " FROM tblInvoiceDoc I INNER JOIN tblJournalEnt E ON E.lngJourID = I.lngJourID WHERE I.strInvDocID = 'IN-000000001'"))
        End Sub

        ''' <summary>
        ''' After the start, the invoice window closes once its Record is over: after the invoice is
        ''' recorded, and after a record that a check refuses (a line without a tax code), where
        ''' closing asks whether to discard the line. The record's wait cursor ends with it.
        ''' </summary>
        <Fact>
        Public Sub InvoiceWindowClosesAfterItsRecordAndAfterARefusedOne()
            Dim strCompany As String = server.CreateSampleCompany()
            Dim lstAsked As New List(Of String), lstInvoices As New List(Of String), lstClosed As New List(Of Boolean)
            Using main As frmMain = StartSession.Start(server, strCompany)
                Dim panel As Form = StartSession.OpenPanel(main, "frmMain_AR")
                For Each strTaxCode As String In {"S", ""}
                    DialogPlay.Play(Sub() StartSession.DoubleClick(panel, "Sales"), Function(dlg) False)
                    Dim frm As frmSales = Application.OpenForms.OfType(Of frmSales)().Single()
                    PickCustomer(frm.cmdCustLookup, "Blue Bay Traders")
                    Edit(frm.flxSales, 1, 1, "INSTALL")
                    Edit(frm.flxSales, 1, 4, "2")
                    Edit(frm.flxSales, 1, 8, "450")
                    ' The item brings no tax code of its own.
                    If strTaxCode <> "" Then Edit(frm.flxSales, 1, 11, strTaxCode)
                    ' Yes to the delivery day's question and to discarding the refused line; the refusal's message closed.
                    Dim answer As Func(Of Form, Boolean) =
                        Function(dlg)
                            If TypeOf dlg Is frmErrorDialog Then
                                lstAsked.Add(DirectCast(dlg, frmErrorDialog).lblErrorMessage.Text)
                                DirectCast(dlg, frmErrorDialog).OK_Button.PerformClick()
                            ElseIf dlg.GetType().Name = "MessageBoxForm" Then
                                lstAsked.Add(CStr(dlg.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(dlg)))
                                dlg.DialogResult = DialogResult.Yes
                            Else
                                Return False
                            End If
                            Return True
                        End Function
                    DialogPlay.Play(Sub() frm.btnRecord.PerformClick(), answer)
                    lstInvoices.Add(Scalar(strCompany, "SELECT COUNT(*) FROM tblInvoiceDoc"))
                    DialogPlay.Play(Sub() frm.Close(), answer)
                    lstClosed.Add(frm.IsDisposed)
                Next
            End Using
            Assert.Equal({"1", "1"}, lstInvoices)
            Assert.Equal({"Line #1 does not have a tax code.", "Are you sure you want to discard this transaction?"}, lstAsked.Where(Function(strAsked) Not strAsked.StartsWith("This is not a Delivery Day")))
            Assert.Equal({True, True}, lstClosed)
        End Sub

        ''' <summary>
        ''' Receipts on invoices and the deposit slip's check of the day's cash sales switched on in
        ''' the company options, after the start: Cash Customer pays a gadget at 45.00 (tax S) in
        ''' Cash, Blue Bay Traders takes three widgets at 20.00 on account. The cash invoice is
        ''' receipted with it into the tender's account and is the day's only cash sale.
        ''' </summary>
        <Fact>
        Public Sub InvoicePaidInCashIsReceiptedAndIsTheDaysCashSale()
            Dim strCompany As String = server.CreateSampleCompany()
            Dim decCashSales As Decimal
            Using main As frmMain = StartSession.Start(server, strCompany)
                Using frm As New frmCompanyOptions
                    frm.Show()
                    frm.chkInvReceipts.Checked = True
                    frm.chkDSValidateDailySales.Checked = True
                    ' What the save asks for and the sample company leaves to the user.
                    frm.chkDisableSMS.Checked = False
                    frm.chkDisablePOS.Checked = False
                    frm.optPOSEQuantityOnly.Checked = True
                    frm.optPayCodeConFreeFormat.Checked = True
                    frm.optRecCodeConFreeFormat.Checked = True
                    DialogPlay.Play(AddressOf frm.OK_Button.PerformClick, Function(dlg) False)
                End Using
                Dim panel As Form = StartSession.OpenPanel(main, "frmMain_AR")
                For Each strInvoice As String() In {({"Cash Customer", "Cash", "GADGET", "1", "45"}), ({"Blue Bay Traders", "On Account", "WIDGET", "3", "20"})}
                    DialogPlay.Play(Sub() StartSession.DoubleClick(panel, "Sales"), Function(dlg) False)
                    Using frm As frmSales = Application.OpenForms.OfType(Of frmSales)().Single()
                        frm.txtCustNumber.Text = strInvoice(0)
                        frm.SetCustomer(False)
                        frm.cboPayment.SelectedItem = strInvoice(1)
                        Edit(frm.flxSales, 1, 1, strInvoice(2))
                        Edit(frm.flxSales, 1, 4, strInvoice(3))
                        Edit(frm.flxSales, 1, 8, strInvoice(4))
                        Edit(frm.flxSales, 1, 11, "S")
                        DialogPlay.Play(Sub() frm.btnRecord.PerformClick(),
                            Function(dlg)
                                ' Yes to "This is not a Delivery Day for this Customer. Do you want to continue?".
                                If dlg.GetType().Name <> "MessageBoxForm" Then Return False
                                dlg.DialogResult = DialogResult.Yes
                                Return True
                            End Function)
                    End Using
                Next
                DialogPlay.Play(Sub() StartSession.DoubleClick(StartSession.OpenPanel(main, "frmMain_Ledger"), "Deposit Slips"), Function(dlg) False)
                Using frm As frmDepositSlips = Application.OpenForms.OfType(Of frmDepositSlips)().Single()
                    decCashSales = frm.nudCashSales.Value
                End Using
            End Using
            ' The invoices keep their tenders; Cash Customer's 51.75 is receipted into Cash's account 1000 and it owes nothing.
            Assert.Equal("IN-000000001|Cash|1000|0.00, IN-000000002|On Account||69.00", Scalar(strCompany, "SELECT STRING_AGG(I.strInvDocID + '|' + I.strPaidBy + '|' + ISNULL(I.intAccount, '') + '|' + CAST(CAST(C.decBalDue AS decimal(19,2)) AS varchar), ', ') FROM tblInvoiceDoc I INNER JOIN tblCustomers C ON C.strCustName = I.strCustName"))
            Assert.Equal("RC-000000001|Cash Customer|Cash|1000|51.75|51.75", Scalar(strCompany, "SELECT P.strSource + '|' + P.strCustName + '|' + P.strPaidBy + '|' + CAST(P.intBankAcct AS varchar) + '|' + CAST(CAST(P.decAmount AS decimal(19,2)) AS varchar) + '|' + (SELECT CAST(CAST(decBalance AS decimal(19,2)) AS varchar) FROM tblAccounts WHERE intGLNumber = '1000') FROM tblCustPay P"))
            Assert.Equal(51.75D, decCashSales)
        End Sub

        <Fact>
        Public Sub InvoiceForBlueBayIsPostedToItsBalanceTheLedgerAndStock()
            ' Blue Bay takes deliveries every day (its trading times), so its required date is not questioned.
            Dim strCompany As String = StockedCompany(server)
            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("INSERT INTO tblCustomerTradingTimes (strCustName, strEnqType, strDay, bitEnabled, dteFromTime, dteToTime) VALUES (@Cust, 'DELIVERY', @Day, 1, '1900-01-01 08:00', '1900-01-01 17:00')", cn)
                cn.Open()
                cmd.Parameters.AddWithValue("@Cust", "Blue Bay Traders")
                cmd.Parameters.Add("@Day", SqlDbType.NVarChar)
                For Each strDay As String In [Enum].GetNames(GetType(DayOfWeek))
                    cmd.Parameters("@Day").Value = strDay.ToLowerInvariant()
                    cmd.ExecuteNonQuery()
                Next
            End Using
            Dim strInvoice As String = Nothing, strReloaded As String = Nothing
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_AR
                                        OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Sales").Tag))
                                    End Using
                                    Using frm As frmSales = Application.OpenForms.OfType(Of frmSales)().Single()
                                        ' What the customer picker's OK leads to; two widgets at 20.00, standard rate, on the first line.
                                        frm.txtCustNumber.Text = "Blue Bay Traders"
                                        frm.SetCustomer(False)
                                        frm.cboPayment.SelectedItem = "On Account"
                                        Edit(frm.flxSales, 1, 1, "WIDGET")
                                        Edit(frm.flxSales, 1, 4, "2")
                                        Edit(frm.flxSales, 1, 8, "20")
                                        Edit(frm.flxSales, 1, 11, "S")
                                        frm.btnRecord.PerformClick()
                                        strInvoice = frm.txtDocNumber.Text
                                    End Using
                                    ' Reloaded by its number.
                                    Using frm As New frmSales
                                        frm.Show()
                                        frm.LoadInv(strInvoice)
                                        strReloaded = frm.txtCustNumber.Text & "|" & CStr(frm.flxSales(1, 1)) & "|" & CDec(frm.flxSales(1, 4)).ToString("0")
                                    End Using
                                End Sub,
                                Function(dlg) False)
                mSystemVariables.MainForm = Nothing
            End Using
            Assert.Equal("IN-000000001", strInvoice)
            Assert.Equal("Blue Bay Traders|WIDGET|2", strReloaded)
            ' Two out of stock, the customer owing the total with tax (2 × 20.00 + 15 %), debited to its receivable account in a balanced journal.
            Assert.Equal("8.0000", Scalar(strCompany, "SELECT SUM(decOnHand) FROM tblInvExt WHERE strPartNumber = 'WIDGET'"))
            Dim strTotal As String = Scalar(strCompany, "SELECT decTotal FROM tblInvoiceDoc WHERE strInvDocID = 'IN-000000001'")
            Assert.Equal(strTotal, Scalar(strCompany, "SELECT decBalDue FROM tblCustomers WHERE strCustName = 'Blue Bay Traders'"))
            Assert.Equal(strTotal, Scalar(strCompany, "SELECT SUM(E.decDebits) - SUM(E.decCredits) FROM tblInvoiceDoc I INNER JOIN tblJournalEnt E ON E.lngJourID = I.lngJourID WHERE I.strInvDocID = 'IN-000000001' AND E.intGLNumber = '1100'"))
            Assert.Equal("0.0000", Scalar(strCompany, "SELECT SUM(E.decDebits) - SUM(E.decCredits) FROM tblInvoiceDoc I INNER JOIN tblJournalEnt E ON E.lngJourID = I.lngJourID WHERE I.strInvDocID = 'IN-000000001'"))
        End Sub

        <Fact>
        Public Sub InvoiceForAnAutoBuildKitTakesTheKitOutOfStockAndPostsItsRevenueAndCost()
            ' Two of an auto-build kit sold with no component list leave MAIN, and the line's revenue and cost post.
            Dim strCompany As String = StockedCompany(server, "UPDATE tblInv SET bitAutoBuild = 1 WHERE strPartNumber = 'WIDGET'")
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_AR
                                        OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Sales").Tag))
                                    End Using
                                    Using frm As frmSales = Application.OpenForms.OfType(Of frmSales)().Single()
                                        frm.txtCustNumber.Text = "Blue Bay Traders"
                                        frm.SetCustomer(False)
                                        frm.cboPayment.SelectedItem = "On Account"
                                        Edit(frm.flxSales, 1, 1, "WIDGET")
                                        Edit(frm.flxSales, 1, 4, "2")
                                        Edit(frm.flxSales, 1, 8, "20")
                                        Edit(frm.flxSales, 1, 11, "S")
                                        frm.btnRecord.PerformClick()
                                    End Using
                                End Sub,
                                Function(dlg)
                                    ' Yes to "This is not a Delivery Day for this Customer. Do you want to continue?".
                                    If dlg.GetType().Name <> "MessageBoxForm" Then Return False
                                    dlg.DialogResult = DialogResult.Yes
                                    Return True
                                End Function)
                mSystemVariables.MainForm = Nothing
            End Using
            Assert.Equal("8.0000", Scalar(strCompany, "SELECT decOnHand FROM tblInvExt WHERE strPartNumber = 'WIDGET' AND strLocName = 'MAIN'"))
            ' Revenue 2 × 20.00 credited to sales, the cost 2 × 10.00 debited to cost of sales.
            Assert.Equal("-40.00|20.00", Scalar(strCompany, "SELECT " & String.Join(" + '|' + ", {"4000", "5000"}.Select(Function(strAccount) "CAST(CAST(SUM(CASE WHEN E.intGLNumber = '" & strAccount & "' THEN E.decDebits - E.decCredits ELSE 0 END) AS decimal(19,2)) AS varchar)")) &
                                                       " FROM tblInvoiceDoc I INNER JOIN tblJournalEnt E ON E.lngJourID = I.lngJourID"))
        End Sub

        <Fact>
        Public Sub SalesOrderIsReloadedAndConvertedOntoAnInvoice()
            ' Blue Bay, in the general category the document picker lists (the sample customers have
            ' none), gets its invoices from sales orders (its invoice workflow); the sales order form's
            ' ERP check reads the last synchronisation time (NULL on the sample company).
            Dim strCompany As String = StockedCompany(server)
            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("UPDATE tblCustomers SET bitInvWorkflowSO = 1, strCustCategory = 'GENERAL' WHERE strCustName = 'Blue Bay Traders'; UPDATE tblPOSOpts SET dteLastUpdatedSynchTime = '2026-01-01'", cn)
                cn.Open()
                cmd.ExecuteNonQuery()
            End Using
            Dim strOrder As String = Nothing, strReloaded As String = Nothing, strConverted As String = Nothing, strInvoice As String = Nothing
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    ' A sales order, as the pending sales orders report opens one; two widgets at
                                    ' their regular price (20.00, the sample company's dated regular list).
                                    Using frm As New frmSales(frmSales.SalesType.SalesOrder, False, False, False, "", "")
                                        frm.Show()
                                        frm.txtCustNumber.Text = "Blue Bay Traders"
                                        frm.SetCustomer(False)
                                        Edit(frm.flxSales, 1, 1, "WIDGET")
                                        Edit(frm.flxSales, 1, 4, "2")
                                        Edit(frm.flxSales, 1, 11, "S")
                                        frm.btnRecord.PerformClick()
                                        strOrder = frm.txtDocNumber.Text
                                    End Using
                                    Using frm As New frmSales(frmSales.SalesType.SalesOrder, False, False, False, "", "")
                                        frm.Show()
                                        frm.LoadDocument(strOrder)
                                        strReloaded = frm.txtCustNumber.Text & "|" & CStr(frm.flxSales(1, 1)) & "|" & CDec(frm.flxSales(1, 4)).ToString("0")
                                    End Using
                                    ' The order picked on the invoice's Convert: its open lines come onto the invoice.
                                    Using panel As New frmMain_AR
                                        OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Sales").Tag))
                                    End Using
                                    Using frm As frmSales = Application.OpenForms.OfType(Of frmSales)().Single()
                                        frm.btnConvert.PerformClick()
                                        strConverted = frm.txtCustNumber.Text & "|" & CStr(frm.flxSales(1, 1)) & "|" & CDec(frm.flxSales(1, 4)).ToString("0") & "|" & frm.nudTotal.Value.ToString("0.00", Globalization.CultureInfo.InvariantCulture)
                                        frm.btnRecord.PerformClick()
                                        strInvoice = frm.txtDocNumber.Text
                                    End Using
                                End Sub,
                                Function(dlg)
                                    Dim picker As frmSalesDocPicker = TryCast(dlg, frmSalesDocPicker)
                                    If picker IsNot Nothing Then
                                        If picker.flxPicker.Rows.Count < 2 Then Return False
                                        picker.flxPicker(1, 0) = True
                                        picker.GetType().GetMethod("flxPicker_AfterEdit", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(picker, {picker.flxPicker, New C1.Win.C1FlexGrid.RowColEventArgs(1, 0)})
                                        picker.OK_Button.PerformClick()
                                        Return True
                                    End If
                                    ' Yes to "This is not a Delivery Day for this Customer. Do you want to continue?" and
                                    ' to discarding the converted invoice.
                                    If dlg.GetType().Name <> "MessageBoxForm" Then Return False
                                    dlg.DialogResult = DialogResult.Yes
                                    Return True
                                End Function)
                mSystemVariables.MainForm = Nothing
            End Using
            Assert.Equal("SO-000000001", strOrder)
            Assert.Equal("Blue Bay Traders|WIDGET|2", strReloaded)
            ' 2 × 20.00 + 15 % tax; the converted invoice, recorded, posts it: stock out, the
            ' customer's balance, and nothing left open on the order.
            Assert.Equal("Blue Bay Traders|WIDGET|2|46.00", strConverted)
            Assert.Equal("46.00", Scalar(strCompany, "SELECT CAST(decTotal AS decimal(19,2)) FROM tblInvoiceDoc WHERE strInvDocID = '" & strInvoice & "' AND strOrdDocID = 'SO-000000001'"))
            Assert.Equal("8.0000", Scalar(strCompany, "SELECT SUM(decOnHand) FROM tblInvExt WHERE strPartNumber = 'WIDGET'"))
            Assert.Equal("46.00", Scalar(strCompany, "SELECT CAST(decBalDue AS decimal(19,2)) FROM tblCustomers WHERE strCustName = 'Blue Bay Traders'"))
            Assert.Equal("0.0000", Scalar(strCompany, "SELECT SUM(decQtyRemaining) FROM tblOrderDocDT WHERE strOrdDocID = 'SO-000000001'"))
        End Sub

        <Fact>
        Public Sub DeliveryAdviceAgainstAnOrderIsRecordedAndReloaded()
            ' The AR panel's Delivery Advice: an order for Blue Bay (in the category the picker lists,
            ' delivered on advices) picked on its Convert, recorded and reloaded by its number; its
            ' Remove is then cancelled at the reason picker, so the advice stays as recorded.
            Dim strCompany As String = StockedCompany(server)
            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("UPDATE tblCustomers SET bitInvWorkflowDA = 1, strCustCategory = 'GENERAL' WHERE strCustName = 'Blue Bay Traders'; UPDATE tblPOSOpts SET dteLastUpdatedSynchTime = '2026-01-01'", cn)
                cn.Open()
                cmd.ExecuteNonQuery()
            End Using
            Dim strAdvice As String = Nothing, strReloaded As String = Nothing, strBins As String = Nothing
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using frm As New frmSales(frmSales.SalesType.SalesOrder, False, False, False, "", "")
                                        frm.Show()
                                        frm.txtCustNumber.Text = "Blue Bay Traders"
                                        frm.SetCustomer(False)
                                        Edit(frm.flxSales, 1, 1, "WIDGET")
                                        Edit(frm.flxSales, 1, 4, "2")
                                        Edit(frm.flxSales, 1, 8, "20")
                                        Edit(frm.flxSales, 1, 11, "S")
                                        frm.btnRecord.PerformClick()
                                    End Using
                                    Using panel As New frmMain_AR
                                        OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Delivery Advice").Tag))
                                    End Using
                                    Using frm As frmSalesDeliveryAdvice = Application.OpenForms.OfType(Of frmSalesDeliveryAdvice)().Single()
                                        frm.btnConvert.PerformClick()
                                        frm.btnRecord.PerformClick()
                                        strAdvice = frm.txtDocNumber.Text
                                    End Using
                                    Using frm As New frmSalesDeliveryAdvice
                                        frm.Show()
                                        frm.LoadDeliveryAdvice(strAdvice)
                                        strReloaded = frm.txtCustNumber.Text & "|" & frm.txtSONumber.Text & "|" & CStr(frm.flxSales(1, 1)) & "|" & CDec(frm.flxSales(1, 4)).ToString("0")
                                        ' Remove, stopped at its reason picker, has first taken each line's stored bins
                                        ' back as that line's own (keyed by its row id).
                                        frm.btnRemove.PerformClick()
                                        Dim lstBins = CType(GetType(frmSalesDeliveryAdvice).GetField("listInvBinExtRowId", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(frm), List(Of Global.Palladium.DAL.InvBinExt))
                                        strBins = String.Join(",", lstBins.Select(Function(b) b.intRowId & " " & b.strBinCode & " " & b.decIssueQty.ToString("0")))
                                    End Using
                                End Sub,
                                Function(dlg)
                                    Dim picker As frmSalesDocPicker = TryCast(dlg, frmSalesDocPicker)
                                    If picker IsNot Nothing Then
                                        If picker.flxPicker.Rows.Count < 2 Then Return False
                                        picker.flxPicker(1, 0) = True
                                        picker.GetType().GetMethod("flxPicker_AfterEdit", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(picker, {picker.flxPicker, New C1.Win.C1FlexGrid.RowColEventArgs(1, 0)})
                                        picker.OK_Button.PerformClick()
                                        Return True
                                    End If
                                    ' Cancel on Remove's reason picker, which writes nothing.
                                    If TypeOf dlg Is frmSalesOrderReasonCodePicker Then
                                        dlg.DialogResult = DialogResult.Cancel
                                        Return True
                                    End If
                                    ' Yes to "This is not a Delivery Day for this Customer. Do you want to continue?" and
                                    ' to Remove's "All remaining items on this document ... will be reversed back into stock".
                                    If dlg.GetType().Name <> "MessageBoxForm" Then Return False
                                    dlg.DialogResult = DialogResult.Yes
                                    Return True
                                End Function)
                mSystemVariables.MainForm = Nothing
            End Using
            Assert.Equal("Blue Bay Traders|SO-000000001|WIDGET|2", strReloaded)
            ' The line's two widgets, stored against its bin A1, are its own again (row id, bin, quantity).
            Assert.Equal("1 A1 2", strBins)
            ' The widgets left stock on the advice and nothing is left to deliver on the order.
            Assert.Equal("8.0000", Scalar(strCompany, "SELECT SUM(decOnHand) FROM tblInvExt WHERE strPartNumber = 'WIDGET'"))
            Assert.Equal("8.0000", Scalar(strCompany, "SELECT SUM(decOnHand) FROM tblInvExtBin WHERE strPartNumber = 'WIDGET'"))
            Assert.Equal("0.0000", Scalar(strCompany, "SELECT SUM(decQtyRemaining) FROM tblOrderDocDT WHERE strOrdDocID = 'SO-000000001'"))
            Assert.Equal("20.00", Scalar(strCompany, "SELECT CAST(SUM(decAmount) AS decimal(19,2)) FROM tblJournalEnt WHERE intGLNumber = '1250'"))
        End Sub

        <Fact>
        Public Sub DeliveryAdviceConvertedOntoAnInvoiceIsPosted()
            ' The advice recorded as above, picked on the invoice's File ▸ Convert DA and recorded.
            DeliveryAdviceAgainstAnOrderIsRecordedAndReloaded()
            Dim strCompany As String = mSysVariables.PL_CurrentConnectionString, strInvoice As String = Nothing
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_AR
                                        OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Sales").Tag))
                                    End Using
                                    Using frm As frmSales = Application.OpenForms.OfType(Of frmSales)().Single()
                                        frm.mnuFileConvertDA.PerformClick()
                                        frm.btnRecord.PerformClick()
                                        strInvoice = frm.txtDocNumber.Text
                                    End Using
                                End Sub,
                                Function(dlg)
                                    Dim picker As frmSalesDocPicker = TryCast(dlg, frmSalesDocPicker)
                                    If picker IsNot Nothing Then
                                        If picker.flxPicker.Rows.Count < 2 Then Return False
                                        picker.flxPicker(1, 0) = True
                                        picker.GetType().GetMethod("flxPicker_AfterEdit", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(picker, {picker.flxPicker, New C1.Win.C1FlexGrid.RowColEventArgs(1, 0)})
                                        picker.OK_Button.PerformClick()
                                        Return True
                                    End If
                                    If dlg.GetType().Name <> "MessageBoxForm" Then Return False
                                    dlg.DialogResult = DialogResult.Yes
                                    Return True
                                End Function)
                mSystemVariables.MainForm = Nothing
            End Using
            ' 2 × 20.00 + 15 % tax on the customer's account; the widgets already left stock on the
            ' advice, which is cleared: nothing of it is left to invoice again.
            Assert.Equal("46.00", Scalar(strCompany, "SELECT CAST(decTotal AS decimal(19,2)) FROM tblInvoiceDoc WHERE strInvDocID = '" & strInvoice & "'"))
            Assert.Equal("1|0.0000", Scalar(strCompany, "SELECT CAST(CAST(bitCleared AS int) AS varchar(1)) + '|' + (SELECT CAST(SUM(decStockDAQtyRemain) AS varchar(20)) FROM tblOrderDocDADT) FROM tblOrderDocDA"))
            Assert.Equal("46.00", Scalar(strCompany, "SELECT CAST(decBalDue AS decimal(19,2)) FROM tblCustomers WHERE strCustName = 'Blue Bay Traders'"))
            Assert.Equal("8.0000", Scalar(strCompany, "SELECT SUM(decOnHand) FROM tblInvExt WHERE strPartNumber = 'WIDGET'"))
        End Sub

        <Fact>
        Public Sub DeliveryAdviceRemovedPutsItsWidgetsBackIntoStockAndTheirBin()
            ' The advice recorded as above, reloaded and removed (its File ▸ Remove, a reason code
            ' made on the sales order reason codes list picked).
            DeliveryAdviceAgainstAnOrderIsRecordedAndReloaded()
            Dim strCompany As String = mSysVariables.PL_CurrentConnectionString
            Dim strAdvice As String = Scalar(strCompany, "SELECT strOrdDADocID FROM tblOrderDocDA")
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using frm As New frmSalesOrderReasonCodes
                                        frm.Show()
                                        frm.btnNew.PerformClick()
                                    End Using
                                    Using frm As New frmSalesDeliveryAdvice
                                        frm.Show()
                                        frm.LoadDeliveryAdvice(strAdvice)
                                        frm.btnRemove.PerformClick()
                                    End Using
                                End Sub,
                                Function(dlg)
                                    Dim code As frmSalesOrderReasonCode = TryCast(dlg, frmSalesOrderReasonCode)
                                    If code IsNot Nothing Then
                                        code.txtCode.Text = "LATE"
                                        code.txtDesc.Text = "Late delivery"
                                        code.OK_Button.PerformClick()
                                        Return True
                                    End If
                                    Dim picker As frmSalesOrderReasonCodePicker = TryCast(dlg, frmSalesOrderReasonCodePicker)
                                    If picker IsNot Nothing Then
                                        If picker.lvwSOReason.Items.Count = 0 Then Return False
                                        picker.lvwSOReason.Items(0).Selected = True
                                        picker.btnOK.PerformClick()
                                        Return True
                                    End If
                                    ' Yes to "This is not a Delivery Day for this Customer. Do you want to continue?" and
                                    ' to Remove's "All remaining items on this document ... will be reversed back into stock".
                                    If dlg.GetType().Name <> "MessageBoxForm" Then Return False
                                    dlg.DialogResult = DialogResult.Yes
                                    Return True
                                End Function)
                mSystemVariables.MainForm = Nothing
            End Using
            ' The advice is cleared with its reason, and its two widgets are back in the store and in bin A1.
            Assert.Equal("1|LATE", Scalar(strCompany, "SELECT CAST(CAST(bitCleared AS int) AS varchar(1)) + '|' + strSOReasonCode FROM tblOrderDocDA"))
            Assert.Equal("10.0000", Scalar(strCompany, "SELECT SUM(decOnHand) FROM tblInvExt WHERE strPartNumber = 'WIDGET'"))
            Assert.Equal("10.0000", Scalar(strCompany, "SELECT SUM(decOnHand) FROM tblInvExtBin WHERE strPartNumber = 'WIDGET'"))
        End Sub

        <Fact>
        Public Sub QuoteTransferredOntoAnInvoiceIsPosted()
            ' A freehand quote (the AR panel's Quotes) for three widgets at 20.00, taken onto an invoice by its Transfer AR.
            Dim strCompany As String = StockedCompany(server)
            Dim strInvoice As String = Nothing
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_AR
                                        OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Quotes").Tag))
                                    End Using
                                    Using frm As frmSalesQuote = Application.OpenForms.OfType(Of frmSalesQuote)().Single()
                                        SalesQuoteTests.RecordQuote(frm)
                                        frm.mnuSalesInvoice.PerformClick()
                                    End Using
                                    Using frm As frmSales = Application.OpenForms.OfType(Of frmSales)().Single()
                                        frm.cboPayment.SelectedItem = "On Account"
                                        frm.btnRecord.PerformClick()
                                        strInvoice = frm.txtDocNumber.Text
                                    End Using
                                End Sub,
                                Function(dlg)
                                    ' Yes to "Sales Person is Blank. Do you want to continue?" and "This is not a Delivery Day for this Customer. Do you want to continue?".
                                    If dlg.GetType().Name <> "MessageBoxForm" Then Return False
                                    dlg.DialogResult = DialogResult.Yes
                                    Return True
                                End Function)
                mSystemVariables.MainForm = Nothing
            End Using
            ' Posted: three widgets out of stock, the customer owing 3 x 20.00 + 15 %.
            Assert.Equal("IN-000000001", strInvoice)
            Assert.Equal("7.0000", Scalar(strCompany, "SELECT SUM(decOnHand) FROM tblInvExt WHERE strPartNumber = 'WIDGET'"))
            Assert.Equal("69.00", Scalar(strCompany, "SELECT CAST(decBalDue AS decimal(19,2)) FROM tblCustomers WHERE strCustName = 'Blue Bay Traders'"))
        End Sub

        <Fact>
        Public Sub InvoiceOnANonDeliveryDayRecordsWithoutAskingWhenTheCompanyIgnoresDeliveryDays()
            ' Blue Bay has no delivery days; the company's delivery-day check is set to Ignore.
            Dim strCompany As String = StockedCompany(server)
            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("UPDATE tblCoOpts SET intARConfirmDelDtOnSaleDoc = @Ignore", cn)
                cn.Open()
                cmd.Parameters.AddWithValue("@Ignore", CInt(mEnums.PL_ARConfirmDeliveryDateOnSale.Ignore))
                cmd.ExecuteNonQuery()
            End Using
            Dim strInvoice As String = Nothing
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_AR
                                        OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Sales").Tag))
                                    End Using
                                    Using frm As frmSales = Application.OpenForms.OfType(Of frmSales)().Single()
                                        frm.txtCustNumber.Text = "Blue Bay Traders"
                                        frm.SetCustomer(False)
                                        frm.cboPayment.SelectedItem = "On Account"
                                        Edit(frm.flxSales, 1, 1, "WIDGET")
                                        Edit(frm.flxSales, 1, 4, "2")
                                        Edit(frm.flxSales, 1, 11, "S")
                                        frm.btnRecord.PerformClick()
                                        strInvoice = frm.txtDocNumber.Text
                                    End Using
                                End Sub,
                                Function(dlg) False)
                mSystemVariables.MainForm = Nothing
            End Using
            Assert.Equal("1", Scalar(strCompany, "SELECT COUNT(*) FROM tblInvoiceDoc WHERE strInvDocID = '" & strInvoice & "'"))
        End Sub

        <Fact>
        Public Sub InvoiceCreditedIsReloadedAndTakesBackStockAndBalance()
            Dim strCompany As String = StockedCompany(server)
            Dim strCredit As String = Nothing, strReloaded As String = Nothing
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_AR
                                        OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Sales").Tag))
                                    End Using
                                    Using frm As frmSales = Application.OpenForms.OfType(Of frmSales)().Single()
                                        frm.txtCustNumber.Text = "Blue Bay Traders"
                                        frm.SetCustomer(False)
                                        frm.cboPayment.SelectedItem = "On Account"
                                        Edit(frm.flxSales, 1, 1, "WIDGET")
                                        Edit(frm.flxSales, 1, 4, "2")
                                        Edit(frm.flxSales, 1, 8, "20")
                                        Edit(frm.flxSales, 1, 11, "S")
                                        frm.btnRecord.PerformClick()
                                        ' The posted invoice's Credit loads it as a credit note, which is recorded.
                                        frm.btnCredit.PerformClick()
                                        frm.btnRecord.PerformClick()
                                        strCredit = frm.txtDocNumber.Text
                                    End Using
                                    Using frm As New frmSales(frmSales.SalesType.CreditNote, False, False, False, "", "")
                                        frm.Show()
                                        frm.LoadInv(strCredit)
                                        strReloaded = frm.txtCustNumber.Text & "|" & CStr(frm.flxSales(1, 1)) & "|" & CDec(frm.flxSales(1, 4)).ToString("0")
                                    End Using
                                End Sub,
                                Function(dlg)
                                    ' Yes to "This is not a Delivery Day for this Customer. Do you want to continue?".
                                    If dlg.GetType().Name <> "MessageBoxForm" Then Return False
                                    dlg.DialogResult = DialogResult.Yes
                                    Return True
                                End Function)
                mSystemVariables.MainForm = Nothing
            End Using
            Assert.Equal("CN-000000001", strCredit)
            Assert.Equal("Blue Bay Traders|WIDGET|-2", strReloaded)
            ' The widgets are back in stock and Blue Bay owes nothing.
            Assert.Equal("10.0000", Scalar(strCompany, "SELECT SUM(decOnHand) FROM tblInvExt WHERE strPartNumber = 'WIDGET'"))
            Assert.Equal("0.0000", Scalar(strCompany, "SELECT decBalDue FROM tblCustomers WHERE strCustName = 'Blue Bay Traders'"))
        End Sub

        ''' <summary>
        ''' The sample company, with Blue Bay Traders in a category whose instalment sales take a 10 %
        ''' deposit, 5 % insurance and 12 % interest (the finance charge exempt), on a twelve-instalment
        ''' term:
        ''' Record of a 10,000.00 sales order (where instalment sales are made) shows the payment plan
        ''' with the insurance and the deposit on the order and insurance, the rest financed.
        ''' </summary>
        <Fact>
        Public Sub InstalmentSalesOrderShowsItsPaymentPlanWithTheCategorysDepositAndInsurance()
            StockedCompany(server,
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, strStockUnit, bitInactive) VALUES ('FINCHG', 'Finance charge', 4, 'Each', 0)",
                "INSERT INTO tblCustomerCat (strCustCategory, strDesc, bitInactive, bitIsHP, decISDefDep, decISDefIns, decISDefFinChrge, strInstallSaleFC, strInstallSaleTaxCode, decArrPenalty, dteSystemDate) VALUES ('HP', 'Instalment sales', 0, 1, 10, 5, 12, 'FINCHG', 'E', 2, GETDATE())",
                "INSERT INTO tblTerms (strTerm, intAllowedIn, intNetDue, intNetCalcBy, decSettleDisc, intSettleDays, intSettleCalcBy, intStatCalculated, bitCOD, bitDefCustomers, bitDefVendors, intTermType, intCalCalcBy, intISMonths, bitIsHP) VALUES ('12 Instalments', 0, 0, 0, 0, 0, 0, 24, 0, 0, 0, 2, 0, 12, 1)",
                "UPDATE tblCustomers SET strCustCategory = 'HP', strTerm = '12 Instalments' WHERE strCustName = 'Blue Bay Traders'",
                "UPDATE tblPOSOpts SET dteLastUpdatedSynchTime = '2026-01-01'")
            Dim strPlan As String = Nothing
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    ' A sales order, as the pending sales orders report opens one.
                                    Using frm As New frmSales(frmSales.SalesType.SalesOrder, False, False, False, "", "")
                                        frm.Show()
                                        frm.txtCustNumber.Text = "Blue Bay Traders"
                                        frm.SetCustomer(False)
                                        Edit(frm.flxSales, 1, 1, "INSTALL")
                                        Edit(frm.flxSales, 1, 4, "4")
                                        Edit(frm.flxSales, 1, 8, "2500")
                                        Edit(frm.flxSales, 1, 11, "E")
                                        frm.btnRecord.PerformClick()
                                    End Using
                                End Sub,
                                Function(dlg)
                                    Dim plan As frmPaymentPlan = TryCast(dlg, frmPaymentPlan)
                                    If plan IsNot Nothing Then
                                        strPlan = String.Join("|", {plan.nudInvoiceTotal, plan.nudInsurance, plan.nudDeposit, plan.nudFinancing}.Select(Function(n) n.Value.ToString("0.00", Globalization.CultureInfo.InvariantCulture)))
                                        plan.Close() ' the order is left unrecorded
                                        Return True
                                    End If
                                    ' Yes to "This is not a Delivery Day for this Customer. Do you want to continue?".
                                    If dlg.GetType().Name <> "MessageBoxForm" Then Return False
                                    dlg.DialogResult = DialogResult.Yes
                                    Return True
                                End Function)
                mSystemVariables.MainForm = Nothing
            End Using
            ' Order, 5 % insurance, 10 % of 10,500.00 as deposit, and 9,450.00 financed.
            Assert.Equal("10000.00|500.00|1050.00|9450.00", strPlan)
        End Sub

    End Class
End Namespace
