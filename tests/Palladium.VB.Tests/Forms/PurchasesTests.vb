' 001's purchases (frmPurchases): an order for the sample vendor Acme Supplies, recorded, then
' converted to its supplier invoice (stock in, the vendor's balance and the ledger) and reloaded by
' number, against the sample company (CreateDB + InstallCompany) on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Palladium.VB.Tests.Start
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class PurchasesTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        Private Shared Sub Invoke(ByVal target As Object, ByVal name As String, ByVal ParamArray args As Object())
            target.GetType().GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(target, args)
        End Sub

        ''' <summary>Types a value into a grid cell as the user does, so the form's AfterEdit runs.</summary>
        Friend Shared Sub Edit(ByVal flx As C1.Win.C1FlexGrid.C1FlexGrid, ByVal row As Integer, ByVal col As Integer, ByVal strValue As String)
            Assert.True(flx.StartEditing(row, col))
            flx.Editor.Text = strValue
            flx.FinishEditing(False)
        End Sub

        Friend Shared Function Scalar(ByVal strCompany As String, ByVal strSql As String) As String
            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand(strSql, cn)
                cn.Open()
                Return String.Format(Globalization.CultureInfo.InvariantCulture, "{0}", cmd.ExecuteScalar())
            End Using
        End Function

        ''' <summary>The administrator signed in to the company in June 2026, its year open.</summary>
        Friend Shared Sub SignIn()
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .DefaultInvLocation = "MAIN", .APReceiving = True}
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat
            frmMain.LoadSessionDates()
            mSysVariables.dteMaximumAllowed = #12/31/2026#
        End Sub

        ''' <summary>The vendor button's picker (purchases' or payments'), its first vendor (the sample's Acme Supplies) taken once the list has settled.</summary>
        Friend Shared Sub PickAcme(ByVal po As Form)
            Dim intQuietTicks As Integer
            DialogPlay.Play(Sub() CType(po.Controls.Find("cmdVendLookup", True)(0), Button).PerformClick(),
                Function(dlg)
                    Dim picker = TryCast(dlg, frmVendorPickerNew)
                    If picker Is Nothing Then Return False
                    Dim ctl = TryCast(GetType(frmVendorPickerNew).GetProperty("_pickercontrol", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(picker), Global.Palladium.Controls.VendWinPickerControl)
                    If picker.tmrCapture.Enabled OrElse ctl Is Nothing OrElse ctl.thisView Is Nothing OrElse ctl.thisView.RowCount = 0 Then intQuietTicks = 0 : Return True
                    intQuietTicks += 1
                    If intQuietTicks < 3 Then Return True
                    ctl.thisView.FocusedRowHandle = 0
                    picker.OK_Button.PerformClick()
                    Return True
                End Function)
            Assert.Equal("Acme Supplies", po.Controls.Find("txtVendNumber", True)(0).Text)
        End Sub

        ''' <summary>An order for five widgets recorded, then converted to its posted supplier invoice; the company.</summary>
        Private Function InvoiceAnOrder() As String
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server)
            SignIn()

            Dim strOrder As String, strInvoice As String
            Using main As New frmMain
                mSystemVariables.MainForm = main
                ' A new order, as the vendor browser opens one; the vendor button's picker, then
                ' five widgets typed into the first line, then Record.
                Using po As New frmPurchases(frmPurchases.PurchaseType.PurchaseOrder, False)
                    DialogPlay.Play(Sub() po.Show(), Function(dlg) False)
                    PickAcme(po)
                    DialogPlay.Play(Sub() Edit(po.flxPurchases, 1, 1, "WIDGET"), Function(dlg) False)
                    DialogPlay.Play(Sub() Edit(po.flxPurchases, 1, 4, "5"), Function(dlg) False)
                    po.txtShipTo.Text = "Main store"
                    DialogPlay.Play(Sub() po.btnRecord.PerformClick(), Function(dlg) False)
                    strOrder = po.txtDocNumber.Text
                End Using
                Assert.Equal("PO-000000001", strOrder)
                Assert.Equal("Acme Supplies|5.0000|50.0000", Scalar(strCompany, "SELECT P.strVendName + '|' + CAST(D.decBuyQty AS varchar) + '|' + CAST(D.decLineTotExc AS varchar) FROM tblOrderDocP P INNER JOIN tblOrderDocPDT D ON P.strOrdPDocID = D.strOrdPDocID"))

                ' The supplier invoice converted from the order, with the vendor's invoice number.
                Using pi As New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice, False)
                    DialogPlay.Play(Sub()
                                        pi.Show()
                                        Invoke(pi, "LoadDocumentForConversion", strOrder, False)
                                    End Sub, Function(dlg) False)
                    ' The quantity confirmed on the line, which takes its receiving bin (the order's manual tax goes).
                    DialogPlay.Play(Sub() Edit(pi.flxPurchases, 1, 4, "5"),
                        Function(dlg)
                            If dlg.GetType().Name <> "MessageBoxForm" Then Return False
                            dlg.Close()
                            Return True
                        End Function)
                    pi.txtVendInvNo.Text = "ACME-7"
                    pi.cboPayment.SelectedItem = "On Account"
                    DialogPlay.Play(Sub() pi.btnRecord.PerformClick(), Function(dlg) False)
                    strInvoice = pi.txtDocNumber.Text
                End Using
                Assert.Equal("PI-000000001", strInvoice)
                mSystemVariables.MainForm = Nothing
            End Using
            Return strCompany
        End Function

        <Fact>
        Public Sub OrderForAcmeIsInvoicedIntoStockTheVendorsBalanceAndTheLedger()
            Dim strCompany As String = InvoiceAnOrder()
            Dim strInvoice As String = "PI-000000001"
            Using main As New frmMain
                mSystemVariables.MainForm = main
                ' Reloaded by its number as the purchase history opens it.
                Using pi As New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice, False)
                    DialogPlay.Play(Sub()
                                        pi.Show()
                                        pi.LoadPI(strInvoice)
                                    End Sub, Function(dlg) False)
                    Assert.Equal("Acme Supplies|ACME-7|WIDGET|5", pi.txtVendNumber.Text & "|" & pi.txtVendInvNo.Text & "|" & CStr(pi.flxPurchases(1, 1)) & "|" & CDec(pi.flxPurchases(1, 4)).ToString("0"))
                End Using
                mSystemVariables.MainForm = Nothing
            End Using

            ' Stock in (to the sample's ten), the order cleared, the vendor owing the total with tax, the journal balanced.
            Assert.Equal("15.0000", Scalar(strCompany, "SELECT SUM(decOnHand) FROM tblInvExt WHERE strPartNumber = 'WIDGET'"))
            Assert.Equal("True", Scalar(strCompany, "SELECT bitCleared FROM tblOrderDocP WHERE strOrdPDocID = 'PO-000000001'"))
            Dim strTotal As String = Scalar(strCompany, "SELECT decTotal FROM tblInvoiceDocP WHERE strInvPDocID = 'PI-000000001'")
            Assert.Equal(strTotal, Scalar(strCompany, "SELECT decBalDue FROM tblVendors WHERE strVendName = 'Acme Supplies'"))
            Assert.Equal(strTotal, Scalar(strCompany, "SELECT decInvAmount FROM tblVendTrans WHERE strInvPDocID = 'PI-000000001'"))
            Assert.Equal(strTotal & "|" & strTotal, Scalar(strCompany, "SELECT CAST(SUM(E.decDebits) AS varchar) + '|' + CAST(SUM(E.decCredits) AS varchar) FROM tblInvoiceDocP P INNER JOIN tblJournalEnt E ON E.lngJourID = P.lngJourID WHERE P.strInvPDocID = 'PI-000000001'"))
        End Sub

        <Fact>
        Public Sub PreviousAndNextButtonsMoveBetweenTheVendorsOrders()
            ' Two open orders for Acme Supplies; the second shown, then the toolbar's Previous and Next.
            AccountsTests.CreateSampleCompany(server, {1, 2}.Select(Function(n) String.Format("INSERT INTO tblOrderDocP (bitCleared, strOrdPDocID, intDocType, strVendName, dteJournalDate, strReference, decTotal, bitIsForeign, decTotalF, strCurrency, decExchange, decSubTotal, decVAT) VALUES (0, 'PO-00000000{0}', 1, 'Acme Supplies', '2026-06-1{0}', 'R-{0}', 69, 0, 0, 'ZAR', 1, 60, 9)", n)).ToArray())
            SignIn()
            Using main As New frmMain
                mSystemVariables.MainForm = main
                Using po As New frmPurchases(frmPurchases.PurchaseType.PurchaseOrder, False)
                    DialogPlay.Play(Sub()
                                        po.Show()
                                        po.LoadDocument("PO-000000002")
                                    End Sub, Function(dlg) False)
                    DialogPlay.Play(Sub() po.btnPrev.PerformClick(), Function(dlg) False)
                    Assert.Equal("PO-000000001|R-1", po.txtDocNumber.Text & "|" & po.txtReference.Text)
                    DialogPlay.Play(Sub() po.btnNext.PerformClick(), Function(dlg) False)
                    Assert.Equal("PO-000000002|R-2", po.txtDocNumber.Text & "|" & po.txtReference.Text)
                End Using
                mSystemVariables.MainForm = Nothing
            End Using
        End Sub

        ''' <summary>An order received on its GRV and invoiced from the AP panel; the company.</summary>
        Private Function InvoiceAGRV() As String
            ' An open order for five widgets at 12.00; the goods received (GRV) account linked.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server, {
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, bitLinkGRV, bitIsLinkedAccount) VALUES ('2150', 'Goods Received', 2, 0, 1, 1)",
                "INSERT INTO tblOrderDocP (bitCleared, strOrdPDocID, intDocType, strVendName, dteJournalDate, strReference, decTotal, bitIsForeign, decTotalF, strCurrency, decExchange, decSubTotal, decVAT) VALUES (0, 'PO-000000001', 1, 'Acme Supplies', '2026-06-10', 'R-1', 69, 0, 0, 'ZAR', 1, 60, 9)",
                "INSERT INTO tblOrderDocPDT (strOrdPDocID, intLineNo, strPartNumber, strPartDesc, strLocation, decBuyQty, decBuyQtyRemain, decStockQty, decStockQtyRemain, strBuyUnit, intType, decEaIncTax, decPriceEaExc, decLineTotExc, decLineTaxAmt, strTaxCode) VALUES ('PO-000000001', 1, 'WIDGET', 'Widget', 'MAIN', 5, 5, 5, 5, 'Each', 1, 12, 12, 60, 9, 'S')"})
            SignIn()

            Dim strInvoice As String
            Using main As New frmMain
                mSystemVariables.MainForm = main
                ' The order received on its GRV as Warehouse > Receiving records it.
                DialogPlay.Play(Sub()
                                    Using grv As New frmWHReceiving
                                        grv.Show()
                                        grv.LoadPOForReceiving("PO-000000001")
                                        grv.btnRecord.PerformClick()
                                    End Using
                                End Sub, Function(dlg) False)
                ' The AP panel's Purchases item, then the GRV picked for conversion and recorded.
                Using panel As New frmMain_AP
                    OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Purchases").Tag))
                End Using
                Using pi As frmPurchases = Application.OpenForms.OfType(Of frmPurchases)().Single()
                    DialogPlay.Play(Sub() pi.btnConvertGRV.PerformClick(),
                        Function(dlg)
                            Dim picker = TryCast(dlg, frmPurchasesDocPicker)
                            If picker Is Nothing Then Return False
                            picker.lvwPurchDocs.Items(0).Checked = True
                            picker.OK_Button.PerformClick()
                            Return True
                        End Function)
                    pi.txtVendInvNo.Text = "ACME-8"
                    pi.txtShipTo.Text = "Main store"
                    pi.cboPayment.SelectedItem = "On Account"
                    DialogPlay.Play(Sub() pi.btnRecord.PerformClick(), Function(dlg) False)
                    strInvoice = pi.txtDocNumber.Text
                End Using
                mSystemVariables.MainForm = Nothing
            End Using
            Assert.Equal("PI-000000001", strInvoice)
            Return strCompany
        End Function

        <Fact>
        Public Sub OrderReceivedOnAGRVIsInvoicedFromThePanelAgainstTheGRVAccount()
            Dim strCompany As String = InvoiceAGRV()
            ' Stock came in once (to the sample's ten), on the GRV; the GRV is cleared and its account back to nil; the vendor owes the total.
            Assert.Equal("15.0000", Scalar(strCompany, "SELECT SUM(decOnHand) FROM tblInvExt WHERE strPartNumber = 'WIDGET'"))
            Assert.Equal("1|0.0000", Scalar(strCompany, "SELECT CAST(CAST(G.bitCleared AS bit) AS varchar) + '|' + CAST(D.decBuyGRVQtyRemain AS varchar) FROM tblOrderDocPG G INNER JOIN tblOrderDocPGDT D ON D.strOrdPGDocID = G.strOrdPGDocID"))
            Assert.Equal("0.00", Scalar(strCompany, "SELECT CAST(SUM(decDebits - decCredits) AS decimal(19,2)) FROM tblJournalEnt WHERE intGLNumber = '2150'"))
            Assert.Equal(Scalar(strCompany, "SELECT decTotal FROM tblInvoiceDocP"), Scalar(strCompany, "SELECT decBalDue FROM tblVendors WHERE strVendName = 'Acme Supplies'"))
        End Sub

        <Fact>
        Public Sub InvoiceFromAnOrderIsReturnedOutOfStockOffTheVendorsBalance()
            Dim strCompany As String = InvoiceAnOrder()
            SignIn()
            Using main As New frmMain
                mSystemVariables.MainForm = main
                Using pi As New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice, False)
                    ' The invoice reopened with the Open button, picked in the document picker.
                    DialogPlay.Play(Sub() pi.Show(), Function(dlg) False)
                    DialogPlay.Play(Sub() pi.btnOpen.PerformClick(),
                        Function(dlg)
                            Dim picker = TryCast(dlg, frmPurchasesDocPicker)
                            If picker Is Nothing Then Return False
                            picker.lvwPurchDocs.Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(3).Text = "PI-000000001").Selected = True
                            picker.OK_Button.PerformClick()
                            Return True
                        End Function)
                    Assert.Equal("PI-000000001|Acme Supplies", pi.txtDocNumber.Text & "|" & pi.txtVendNumber.Text)
                    DialogPlay.Play(Sub() pi.btnCredit.PerformClick(), Function(dlg) False)
                    pi.txtVendInvNo.Text = "ACME-7R"
                    pi.cboPayment.SelectedItem = "On Account"
                    DialogPlay.Play(Sub() pi.btnRecord.PerformClick(), Function(dlg) False)
                    Assert.Equal("DN-000000001", pi.txtDocNumber.Text)
                End Using
                mSystemVariables.MainForm = Nothing
            End Using
            ' The widgets went out of the bin they came into (the sample's ten left) and the vendor owes nothing.
            Assert.Equal("10.0000", Scalar(strCompany, "SELECT SUM(decOnHand) FROM tblInvExt WHERE strPartNumber = 'WIDGET'"))
            Assert.Equal("0.0000", Scalar(strCompany, "SELECT decBalDue FROM tblVendors WHERE strVendName = 'Acme Supplies'"))
        End Sub

        <Fact>
        Public Sub PostedInvoiceIsReturnedOutOfStockOffTheVendorsBalance()
            Dim strCompany As String = InvoiceAGRV()
            SignIn()
            ' The posted invoice reopened by its number, then Return and Record.
            Using main As New frmMain
                mSystemVariables.MainForm = main
                Using pi As New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice, False)
                    DialogPlay.Play(Sub()
                                        pi.Show()
                                        pi.LoadPI("PI-000000001")
                                    End Sub, Function(dlg) False)
                    DialogPlay.Play(Sub() pi.btnCredit.PerformClick(), Function(dlg) False)
                    pi.txtVendInvNo.Text = "ACME-8R"
                    pi.cboPayment.SelectedItem = "On Account"
                    DialogPlay.Play(Sub() pi.btnRecord.PerformClick(), Function(dlg) False)
                    Assert.Equal("DN-000000001", pi.txtDocNumber.Text)
                End Using
                mSystemVariables.MainForm = Nothing
            End Using
            ' The widgets went out (the sample's ten left), the vendor owes nothing, the return's journal balances with the payables account debited.
            Assert.Equal("10.0000", Scalar(strCompany, "SELECT SUM(decOnHand) FROM tblInvExt WHERE strPartNumber = 'WIDGET'"))
            Assert.Equal("0.0000", Scalar(strCompany, "SELECT decBalDue FROM tblVendors WHERE strVendName = 'Acme Supplies'"))
            Assert.Equal("69.0000|69.0000", Scalar(strCompany, "SELECT CAST(SUM(E.decDebits) AS varchar) + '|' + CAST(SUM(E.decCredits) AS varchar) FROM tblInvoiceDocP P INNER JOIN tblJournalEnt E ON E.lngJourID = P.lngJourID WHERE P.strInvPDocID = 'DN-000000001'"))
        End Sub

        <Fact>
        Public Sub InvoiceTypedByHandFromThePanelRecordsIntoTheReceivingBin()
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server)
            SignIn()
            Using main As New frmMain
                mSystemVariables.MainForm = main
                ' The AP panel's Purchases item; the vendor, five widgets typed (their quantity takes the receiving bin), Record.
                Using panel As New frmMain_AP
                    OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Purchases").Tag))
                End Using
                Using pi As frmPurchases = Application.OpenForms.OfType(Of frmPurchases)().Single()
                    PickAcme(pi)
                    DialogPlay.Play(Sub() Edit(pi.flxPurchases, 1, 1, "WIDGET"), Function(dlg) False)
                    DialogPlay.Play(Sub() Edit(pi.flxPurchases, 1, 4, "5"), Function(dlg) False)
                    pi.txtVendInvNo.Text = "ACME-9"
                    pi.txtShipTo.Text = "Main store"
                    pi.cboPayment.SelectedItem = "On Account"
                    DialogPlay.Play(Sub() pi.btnRecord.PerformClick(), Function(dlg) False)
                    Assert.Equal("PI-000000001", pi.txtDocNumber.Text)
                End Using
                mSystemVariables.MainForm = Nothing
            End Using
            Assert.Equal("15.0000|5.0000", Scalar(strCompany, "SELECT CAST(SUM(X.decOnHand) AS varchar) + '|' + (SELECT CAST(SUM(decQty) AS varchar) FROM tblInvoiceDocPDTBin) FROM tblInvExt X WHERE X.strPartNumber = 'WIDGET'"))
        End Sub

        ''' <summary>
        ''' The AP panel's Purchases item: Acme Supplies, two widgets at 12.50, the vendor's invoice number,
        ''' Record (PI-000000001); the delivery location and ship-to the new invoice showed.
        ''' </summary>
        Friend Shared Function RecordAcmeInvoice(ByVal main As frmMain) As String
            Dim panel As Form = StartSession.OpenPanel(main, "frmMain_AP")
            DialogPlay.Play(Sub() StartSession.DoubleClick(panel, "Purchases"), Function(dlg) False)
            Using pi As frmPurchases = Application.OpenForms.OfType(Of frmPurchases)().Single()
                Dim strShipTo As String = pi.cboDelLocations.Text & "|" & pi.txtShipTo.Text
                PickAcme(pi)
                DialogPlay.Play(Sub() Edit(pi.flxPurchases, 1, 1, "WIDGET"), Function(dlg) False)
                DialogPlay.Play(Sub() Edit(pi.flxPurchases, 1, 4, "2"), Function(dlg) False)
                DialogPlay.Play(Sub() Edit(pi.flxPurchases, 1, 10, "12.50"), Function(dlg) False)
                pi.txtVendInvNo.Text = "ACME-1"
                DialogPlay.Play(Sub() pi.btnRecord.PerformClick(), Function(dlg) False)
                Assert.Equal("PI-000000001", pi.txtDocNumber.Text)
                Return strShipTo
            End Using
        End Function

        <Fact>
        Public Sub InvoiceIsRecordedOnTheSampleCompanyAsInstalled()
            ' Acme Supplies buys on account (its default tender); the ship-to is the company's own address, the delivery location's default.
            Dim strCompany As String = server.CreateSampleCompany()
            Using main As frmMain = StartSession.Start(server, strCompany)
                Assert.Equal("<< Default >>|Sample Company" & vbCrLf & "1 Main Road" & vbCrLf & "Cape Town  Western Cape  8001" & vbCrLf & "South Africa", RecordAcmeInvoice(main))
            End Using
            ' 2 × 12.50 + 15 % owed to Acme; stock in to the sample's ten; the journal balanced.
            Assert.Equal("12.0000|28.75", Scalar(strCompany, "SELECT CAST(SUM(decOnHand) AS varchar) + '|' + (SELECT CAST(CAST(decBalDue AS decimal(19,2)) AS varchar) FROM tblVendors WHERE strVendName = 'Acme Supplies') FROM tblInvExt WHERE strPartNumber = 'WIDGET'"))
            Assert.Equal("28.75|28.75", Scalar(strCompany, "SELECT CAST(CAST(SUM(E.decDebits) AS decimal(19,2)) AS varchar) + '|' + CAST(CAST(SUM(E.decCredits) AS decimal(19,2)) AS varchar) FROM tblInvoiceDocP P INNER JOIN tblJournalEnt E ON E.lngJourID = P.lngJourID WHERE P.strInvPDocID = 'PI-000000001'"))
        End Sub

    End Class

End Namespace
