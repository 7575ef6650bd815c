' 001's vendor list (frmVendors, the AP panel's Vendors item) and its card (frmVendor), against the
' sample company (CreateDB + InstallCompany) on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Diagnostics
Imports System.IO
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Palladium.VB.Tests.Start
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class VendorsTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub PayablesPanelsVendorsItemAddsTheTypedVendorAndRefusesOneWithoutName()
            ' Vendor numbers typed in one field (the company's option), terms set up.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server, "UPDATE tblCoOpts SET intPayCodeConvention = 0",
                "INSERT INTO tblTerms (strTerm, intAllowedIn, intNetDue, intNetCalcBy, bitCOD, bitDefCustomers, bitDefVendors) VALUES ('Net 30', 2, 30, 0, 0, 0, 0)")
            ' This stays Nothing if no vendor card appears. It becomes "" if OK was enabled with
            ' an empty name, and otherwise holds the required-field text.
            Dim strRefusal As String = Nothing
            ' The AP panel is created but not shown. Its menu items carry in their Tag what
            ' OpenModuleForm is given, the same path the panel's Vendors item takes.
            Using main As New frmMain, panel As New frmMain_AP
                mSystemVariables.MainForm = main
                ' Single throws unless exactly one menu item is titled "Vendors".
                OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Vendors").Tag))
                ' Single throws unless exactly one vendor list is open, and the Using block
                ' disposes it at the end.
                Using frm As frmVendors = Application.OpenForms.OfType(Of frmVendors)().Single()
                    ' The count is taken before adding, so the test checks that exactly one vendor
                    ' was added.
                    Dim intBefore As Integer = frm.lvwVendors.Items.Count
                    ' Only the first vendor card is filled. Any later dialog gets False.
                    Dim blnTyped As Boolean = False
                    DialogPlay.Play(Sub() frm.btnNew.PerformClick(),
                        Function(dlg)
                            Dim card As frmVendor = TryCast(dlg, frmVendor)
                            If card Is Nothing OrElse blnTyped Then Return False
                            blnTyped = True
                            card.txtVendorNumber.Text = "HARD01"
                            ' The name is cleared first, so that the OK button's state and the
                            ' required label can be read with no name.
                            card.txtVendorName.Text = ""
                            strRefusal = If(card.cmdOk.Enabled, "", card.lblRequired.Text)
                            card.txtVendorName.Text = "Hardware Wholesalers"
                            ' "Net 30" is the term inserted with the company, selected by its
                            ' text.
                            card.cboTerms.SelectedItem = "Net 30"
                            card.cmdOk.PerformClick()
                            Return True
                        End Function)
                    ' VendorNameAdded holds the name typed on the card, not the number.
                    Assert.Equal("Hardware Wholesalers", frm.VendorNameAdded)
                    Assert.Equal(intBefore + 1, frm.lvwVendors.Items.Count)
                    ' In the list, the item text is the vendor number and subitem 1 is the name.
                    Assert.Equal("Hardware Wholesalers", frm.lvwVendors.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "HARD01").SubItems(1).Text)
                End Using
                mSystemVariables.MainForm = Nothing
            End Using

            Assert.Equal("* Vendor Name Required", strRefusal)
            ' The number typed into txtVendorNumber is stored in strVendName and the name in
            ' strVendDesc, so the row is looked up by 'HARD01'.
            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT strVendDesc, bitInactive FROM tblVendors WHERE strVendName = 'HARD01'", cn)
                cn.Open()
                Using dr As SqlDataReader = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    ' A new vendor is saved active: bitInactive reads False.
                    Assert.Equal("Hardware Wholesalers|False", dr(0) & "|" & dr(1))
                End Using
            End Using
        End Sub

        <Fact>
        Public Sub EditedVendorKeepsItsChangesAndItsItemPrices()
            ' The sample company's own vendor, as InstallCompany makes it.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server)
            ' The company's years, currency format and user, as the program sets them on opening it.
            frmMain.LoadSessionDates()
            ' The currency format and user are set here, as on opening a company, before the card
            ' is built.
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}
            Dim strPrices As String = Nothing
            ' The list is created and shown directly, not through the panel.
            Using main As New frmMain, frm As New frmVendors
                mSystemVariables.MainForm = main
                frm.Show()
                DialogPlay.Play(Sub()
                                    ' The vendor is selected before Edit is pressed, so the card
                                    ' opens on Acme Supplies.
                                    frm.lvwVendors.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Acme Supplies").Selected = True
                                    frm.btnEdit.PerformClick()
                                End Sub,
                    Function(dlg)
                        Dim card As frmVendor = TryCast(dlg, frmVendor)
                        If card Is Nothing Then Return False
                        ' The prices are read and the card is changed only on its first
                        ' appearance. Later cards get True and are left untouched.
                        If strPrices Is Nothing Then
                            ' The vendor's item prices are on its card; the user changes its city.
                            strPrices = String.Join(";", Enumerable.Range(1, card.flxItemVendors.Rows.Count - 1).Select(Function(r) card.flxItemVendors(r, 1) & "|" & card.flxItemVendors(r, 3)))
                            card.txtCity.Text = "Pretoria"
                            ' OK saves the changed city together with the rest of the card.
                            card.cmdOk.PerformClick()
                        End If
                        Return True
                    End Function)
                mSystemVariables.MainForm = Nothing
            End Using

            ' Acme's two item links, each with the code in its third column, in grid order.
            Assert.Equal("GADGET|AC-G1;WIDGET|AC-W1", strPrices)
            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT strVendDesc, strCity FROM tblVendors WHERE strVendName = 'Acme Supplies'", cn)
                cn.Open()
                Using dr As SqlDataReader = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    ' The description is unchanged and the city is saved as "Pretoria".
                    Assert.Equal("Acme Supplies|Pretoria", dr(0) & "|" & dr(1))
                End Using
            End Using
        End Sub

        <Fact>
        Public Sub VendorCardsSyncBringsTheSuppliersItemsPricesBOMCustomersAndOrders()
            ' The supplier is another company on the server: its widget and a sprocket the buyer lacks
            ' in its store, each at its price on the current regular price list (beside the sample's
            ' stock: its gadgets at their regular price).
            Dim strSupplier As String = server.CreateSampleCompany()
            ' This runs as one batch in the supplier's company. It adds SPROCKET and clears the
            ' barcode and serial type on every item. It stocks WIDGET (40 on hand, 35 available)
            ' and SPROCKET (5) at 'Store'. It adds a REGULAR list dated over 2026, whose id ties
            ' it to the WIDGET price of 22 and the SPROCKET price of 9.
            Using cn As New SqlConnection(strSupplier), cmd As New SqlCommand("INSERT INTO tblInv (strPartNumber, strDesc, intType, strCategory, strBuyUnit, strStockUnit, strSellUnit, decBuyToStock, bitInactive) VALUES ('SPROCKET', 'Sprocket', 1, 'GEN', 'Each', 'Each', 'Each', 1, 0);" &
                "UPDATE tblInv SET strBarCode = '', bitInvSerialType = 0;" &
                "INSERT INTO tblInvExt (strPartNumber, strLocName, strAcctSet, decOnHand, decAvail) VALUES ('WIDGET', 'Store', 'STOCK', 40, 35);" &
                "INSERT INTO tblInvExt (strPartNumber, strLocName, strAcctSet, decOnHand, decAvail) VALUES ('SPROCKET', 'Store', 'STOCK', 5, 5);" &
                "INSERT INTO tblPriceListsByDate (uidPriceBasedID, strPricelist, dteStartDate, dteFinishDate) VALUES ('6F1C2B4E-0D7A-4C55-9E1B-3A2D5C7E9F10', 'REGULAR', '2026-01-01', '2026-12-31');" &
                "INSERT INTO tblInvPrice (uidPriceBasedID, strPartNumber, strPricelist, decSelling) VALUES ('6F1C2B4E-0D7A-4C55-9E1B-3A2D5C7E9F10', 'WIDGET', 'REGULAR', 22);" &
                "INSERT INTO tblInvPrice (uidPriceBasedID, strPartNumber, strPricelist, decSelling) VALUES ('6F1C2B4E-0D7A-4C55-9E1B-3A2D5C7E9F10', 'SPROCKET', 'REGULAR', 9)", cn)
                cn.Open()
                cmd.ExecuteNonQuery()
            End Using
            ' The supplier's server, login, password and catalog are read from its connection
            ' string and typed into the card further on.
            Dim login As New SqlConnectionStringBuilder(strSupplier)
            ' The buyer buys from Acme Supplies only, in its one location (the sample's MAIN).
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server, "DELETE FROM tblVendors WHERE strVendName = 'City Power'")
            ' The supplier's web service (its stand-in) holds the gadget's bill of material, a customer
            ' linked to the buyer and a shipment to it.
            Dim strData As String = Path.Combine(Path.GetTempPath(), "ecom-" & Guid.NewGuid().ToString("N"))
            ' This is a fresh temporary folder for the service's data files, deleted after the
            ' service has ended.
            Directory.CreateDirectory(strData)
            ' The bill of material: a GADGET is made with 2 WIDGET.
            File.WriteAllText(Path.Combine(strData, "AM_Get_BOM.xml"), "<boms><bom><citemno>GADGET</citemno><ccompitem>WIDGET</ccompitem><nqty>2</nqty></bom></boms>")
            File.WriteAllText(Path.Combine(strData, "AM_Get_Customer.xml"), "<customers><arcust><caddrno>HARBOUR</caddrno><ccompany>Harbour Hardware</ccompany><caddr1>3 Quay Road</caddr1><ccity>Durban</ccity><ccountry>South Africa</ccountry></arcust></customers>")
            ' One shipment, SH-1, has one line: 5 WIDGET at 20 each for a total of 100, with 15
            ' VAT.
            File.WriteAllText(Path.Combine(strData, "AM_GET_SHIPMENTS.xml"), "<shipments><orderdocp><row><strordpdocid>SH-1</strordpdocid><dtesystemdate>2026-06-10</dtesystemdate><dtejournaldate>2026-06-10</dtejournaldate><decsubtotal>100</decsubtotal><decvat>15</decvat><dectotal>115</dectotal><strcurrency>ZAR</strcurrency></row></orderdocp>" &
                "<orderdocpdt><row><strordpdocid>SH-1</strordpdocid><intlineno>1</intlineno><strpartnumber>WIDGET</strpartnumber><strlocation>Main</strlocation><strpartdesc>Widget</strpartdesc><decbuyqty>5</decbuyqty><decbuyqtyremain>5</decbuyqtyremain><decstockqty>5</decstockqty><decstockqtyremain>5</decstockqtyremain><inttype>1</inttype><decpriceeaexc>20</decpriceeaexc><declinetotexc>100</declinetotexc></row></orderdocpdt></shipments>")
            ' Port 0 lets the system choose a free port. The listener is stopped at once so the
            ' service can bind that port.
            Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            listener.Start()
            Dim intPort As Integer = CType(listener.LocalEndpoint, Net.IPEndPoint).Port
            listener.Stop()
            Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            ' This walks up from the test's output folder until stubs/EComService/bin is found. If
            ' no parent has it, dir becomes Nothing and the next check throws.
            Do Until Directory.Exists(Path.Combine(dir.FullName, "stubs", "EComService", "bin"))
                dir = dir.Parent
            Loop
            ' First throws if no EComService.dll is found anywhere under the bin folder.
            Dim strService As String = Directory.GetFiles(Path.Combine(dir.FullName, "stubs", "EComService", "bin"), "EComService.dll", SearchOption.AllDirectories).First()
            frmMain.LoadSessionDates()
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .APECOMSettings = True}
            Dim strResult As String = Nothing
            Dim blnSetUp As Boolean = False, blnSynced As Boolean = False
            ' The service runs under dotnet with its path and data folder quoted, so paths with
            ' spaces still parse. On leaving the block, service, frm and main are disposed in
            ' reverse order.
            Using main As New frmMain, frm As New frmVendors, service As Process = Process.Start(New ProcessStartInfo("dotnet", """" & strService & """ --port " & intPort & " --data """ & strData & """") With {.UseShellExecute = False})
                Try
                    mSystemVariables.MainForm = main
                    frm.Show()
                    frm.lvwVendors.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Acme Supplies").Selected = True
                    ' First the supplier's company is set up on the card and saved.
                    DialogPlay.Play(Sub() frm.btnEdit.PerformClick(),
                        Function(dlg)
                            Dim card As frmVendor = TryCast(dlg, frmVendor)
                            ' After the first card, any later card gets True without being
                            ' touched, and dialogs of other types get False.
                            If card Is Nothing OrElse blnSetUp Then Return card IsNot Nothing
                            blnSetUp = True
                            card.TabControl1.SelectedTab = card.tpgECommerce
                            card.chkDisableECommerce.Checked = False
                            ' Index 3 is the choice used with the supplier's SQL login details
                            ' below. Index 0, chosen later, is used with the service address.
                            card.cboERPSystem.SelectedIndex = 3
                            card.txtURLAddress.Text = login.DataSource
                            card.txtERPAccountNo.Text = login.UserID
                            card.txtERPPassword.Text = login.Password
                            card.txtCustomerName.Text = "Buyer"
                            card.txtCustomerPassword.Text = "Key"
                            card.btnConnect.PerformClick()
                            ' The company is picked by the catalog name without its first five
                            ' characters. A catalog of five characters or fewer makes Substring
                            ' throw.
                            card.cboCompany.SelectedItem = login.InitialCatalog.Substring(5)
                            card.chkSyncItems.Checked = True
                            card.chkSyncItemPrices.Checked = True
                            ' OK saves the e-commerce setup, so the second opening of the card
                            ' starts from it.
                            card.cmdOk.PerformClick()
                            Return True
                        End Function)
                    ' Then the card, opened again, syncs the items and their prices.
                    DialogPlay.Play(Sub() frm.btnEdit.PerformClick(),
                        Function(dlg)
                            Dim card As frmVendor = TryCast(dlg, frmVendor)
                            ' Only the first card of this round is synced. Later cards get True
                            ' untouched.
                            If card Is Nothing OrElse blnSynced Then Return card IsNot Nothing
                            ' The sync runs from the card's own messages, so that a message it shows can be answered.
                            blnSynced = True
                            card.TabControl1.SelectedTab = card.tpgECommerce
                            card.tcECom.SelectedTab = card.tpSynchronize
                            card.chkItemMasterFile.Checked = True
                            card.chkItemPricing.Checked = True
                            ' BeginInvoke queues the work on the card's UI thread to run after
                            ' this callback returns. The callback returns True at once, and the
                            ' sync runs while the card's loop is live.
                            card.BeginInvoke(New MethodInvoker(
                                Sub()
                                    card.cmdEComSync.PerformClick()
                                    ' The first sync's label is expected to read "Updated (3)
                                    ' Added (1)". The one added is SPROCKET, which the buyer
                                    ' lacks.
                                    strResult = card.lblItemMasterFileCompleted.Text
                                    ' Bills of material, linked customers and orders come only from the supplier's
                                    ' web service (a supplier company locks them): the card is pointed at it.
                                    card.tcECom.SelectedTab = card.tpSettings
                                    card.cboERPSystem.SelectedIndex = 0
                                    card.txtURLAddress.Text = "127.0.0.1:" & intPort
                                    card.chkSyncItemBOM.Checked = True
                                    card.chkSyncCust.Checked = True
                                    card.chkSyncPO.Checked = True
                                    card.tcECom.SelectedTab = card.tpSynchronize
                                    ' Item and price sync are unticked, so the second press runs
                                    ' only bills of material, linked customers and orders.
                                    card.chkItemMasterFile.Checked = False
                                    card.chkItemPricing.Checked = False
                                    card.chkItemBOM.Checked = True
                                    card.chkLinkedCustomers.Checked = True
                                    card.chkPurchaseOrders.Checked = True
                                    card.cmdEComSync.PerformClick()
                                    ' The three labels are appended in the order bills of
                                    ' material, customers, orders, each after a "|".
                                    strResult &= "|" & card.lblItemBOMCompleted.Text & "|" & card.lblLnkCustCompleted.Text & "|" & card.lblPOCompleted.Text
                                    ' Setting DialogResult to Cancel closes the modal card without
                                    ' OK.
                                    card.DialogResult = DialogResult.Cancel
                                End Sub))
                            Return True
                        End Function)
                    mSystemVariables.MainForm = Nothing
                Finally
                    ' Finally kills and waits for the service even when a step throws, so it has
                    ' ended before its folder is deleted.
                    service.Kill()
                    service.WaitForExit()
                End Try
            End Using
            Directory.Delete(strData, True)

            ' The first part is the item sync, then bills of material, customers ("Added (1)" for
            ' HARBOUR) and orders.
            Assert.Equal("Completed Successfully:  Updated (3)  Added (1)|Completed Successfully|Completed Successfully:  Added (1)|Completed Successfully", strResult)
            ' Each of Acme's item links is read as part, price, on-hand and description, ordered
            ' by part.
            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT v.strPartNumber + '|' + CAST(CAST(v.decPrice AS int) AS varchar) + '|' + CAST(CAST(v.decOnHand AS int) AS varchar) + '|' + i.strDesc FROM tblInvVend v INNER JOIN tblInv i ON i.strPartNumber = v.strPartNumber WHERE v.strVendName = 'Acme Supplies' ORDER BY v.strPartNumber", cn)
                cn.Open()
                Dim lstLinks As New List(Of String)
                Using dr As SqlDataReader = cmd.ExecuteReader()
                    While dr.Read()
                        lstLinks.Add(CStr(dr(0)))
                    End While
                End Using
                ' WIDGET takes the supplier's price of 22 and its 40 on hand (not the 35
                ' available). SPROCKET takes 9 and 0. GADGET keeps the sample's 45 and 4.
                Assert.Equal({"GADGET|45|4|Gadget", "SPROCKET|9|0|Sprocket", "WIDGET|22|40|Widget"}, lstLinks)
                ' Three subqueries are joined with "|", and each must return at most one row. If
                ' any finds nothing, the whole value is NULL and CStr of the DBNull result throws.
                cmd.CommandText = "SELECT (SELECT strPartItemNumber + '|' + CAST(CAST(intQtyToUse AS int) AS varchar) FROM tblInvBOM WHERE strPartNumber = 'GADGET' AND strLocName = 'Main') + '|' + (SELECT strCustDesc + '|' + strCity FROM tblCustomers WHERE strCustName = 'HARBOUR') + '|' + (SELECT h.strVendName + '|' + d.strPartNumber + '|' + CAST(CAST(e.decOnOrder AS int) AS varchar) FROM tblOrderDocP h INNER JOIN tblOrderDocPDT d ON d.strOrdPDocID = h.strOrdPDocID INNER JOIN tblInvExt e ON e.strPartNumber = d.strPartNumber AND e.strLocName = 'Main' WHERE h.strOrdPDocID = 'SH-1')"
                ' GADGET at Main uses 2 WIDGET. HARBOUR is saved as "Harbour Hardware" in Durban.
                ' SH-1 is an Acme order whose 5 WIDGET show as on order at Main.
                Assert.Equal("WIDGET|2|Harbour Hardware|Durban|Acme Supplies|WIDGET|5", CStr(cmd.ExecuteScalar()))
            End Using
        End Sub

        <Fact>
        Public Sub PayablesPanelsVendorCategoriesItemAddsRenamesWithAUserAllowedAndDeletesACategory()
            Dim strCompany As String = server.CreateSampleCompany()
            ' The session's main form is disposed when the block ends. The check at 518 runs after
            ' that.
            Using main As frmMain = StartSession.Start(server, strCompany)
                Dim panel As Form = StartSession.OpenPanel(main, "frmMain_AP")
                ' The callback always returns False: double-clicking opens the vendor list and the
                ' category list without any dialog being answered.
                DialogPlay.Play(Sub() StartSession.DoubleClick(panel, "Vendors"), Function(dlg) False)
                DialogPlay.Play(Sub() StartSession.DoubleClick(panel, "Vendor Categories"), Function(dlg) False)
                ' Single throws unless exactly one of each form is open.
                Dim vendors As frmVendors = Application.OpenForms.OfType(Of frmVendors)().Single()
                Dim frm As frmVendorCats = Application.OpenForms.OfType(Of frmVendorCats)().Single()
                OnCategoryCard(Sub() frm.btnNew.PerformClick(), Sub(card)
                                                                    card.txtItem.Text = "FREIGHT"
                                                                    card.txtDesc.Text = "Freight carriers"
                                                                End Sub)
                ' A new vendor's card offers the added FREIGHT before the sample's GENERAL.
                Assert.Equal("FREIGHT;GENERAL", CardCategories(vendors))
                frm.lvwCategories.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "FREIGHT").Selected = True
                ' The edit renames FREIGHT to CARRIERS and turns on security for it. It moves
                ' Administrator out of the no-access list with cmdSecAdd.
                OnCategoryCard(Sub() frm.btnEdit.PerformClick(), Sub(card)
                                                                     card.txtItem.Text = "CARRIERS"
                                                                     card.TabControl1.SelectedTab = card.tpgSecurity
                                                                     card.chkEnableSecurity.Checked = True
                                                                     card.lstNoAccess.SelectedItem = "Administrator"
                                                                     card.cmdSecAdd.PerformClick()
                                                                 End Sub)
                Assert.Equal("CARRIERS;GENERAL", CardCategories(vendors))
                ' The renamed category keeps its description and gains exactly one security row,
                ' for Administrator.
                Assert.Equal("CARRIERS|Freight carriers|Administrator", PurchasesTests.Scalar(strCompany, "SELECT C.strVendCategory + '|' + C.strDesc + '|' + S.strUserName FROM tblVendorCat C INNER JOIN tblVendorCatSec S ON S.strVendCategory = C.strVendCategory"))
                frm.lvwCategories.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "CARRIERS").Selected = True
                ' Delete is pressed with no dialog answered.
                DialogPlay.Play(Sub() frm.btnDelete.PerformClick(), Function(dlg) False)
                ' Both the card and the category list are left with GENERAL only.
                Assert.Equal("GENERAL", CardCategories(vendors))
                Assert.Equal("GENERAL", String.Join(";", frm.lvwCategories.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text)))
            End Using
            ' Deleting the category also removed its security row, so none remain.
            Assert.Equal("0", PurchasesTests.Scalar(strCompany, "SELECT COUNT(*) FROM tblVendorCatSec"))
        End Sub

        ''' <summary>Runs act and, on the vendor category card it opens, fills it and presses OK.</summary>
        Private Shared Sub OnCategoryCard(ByVal act As Action, ByVal fill As Action(Of frmVendorCat))
            ' Only the first category card is filled. Later dialogs get False.
            Dim blnFilled As Boolean = False
            DialogPlay.Play(act,
                Function(dlg)
                    Dim card As frmVendorCat = TryCast(dlg, frmVendorCat)
                    If card Is Nothing OrElse blnFilled Then Return False
                    blnFilled = True
                    ' fill runs before OK, so its values are what OK saves.
                    fill(card)
                    card.OK_Button.PerformClick()
                    Return True
                End Function)
        End Sub

        ''' <summary>The categories a new vendor's card offers (the card is cancelled).</summary>
        Private Shared Function CardCategories(ByVal vendors As frmVendors) As String
            ' This stays Nothing if no vendor card appears.
            Dim strCategories As String = Nothing
            DialogPlay.Play(Sub() vendors.btnNew.PerformClick(),
                Function(dlg)
                    Dim card As frmVendor = TryCast(dlg, frmVendor)
                    If card Is Nothing Then Return False
                    ' The combo's items are joined in the order the card lists them.
                    strCategories = String.Join(";", card.cboCategory.Items.Cast(Of Object)())
                    ' Cancel closes the card without adding a vendor, so reading the categories
                    ' leaves the vendor list unchanged.
                    card.DialogResult = DialogResult.Cancel
                    Return True
                End Function)
            Return strCategories
        End Function

    End Class

End Namespace
