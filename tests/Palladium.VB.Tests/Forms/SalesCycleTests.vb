' 001's sales cycle dialog (frmSalesCycle, opened by the sales cycles list's New and Edit): a billing
' item typed by number takes its description and regular selling price, and the cycle is refused
' without a customer, against a company made by CreateDB on the SQL Server stand-in; the sales
' cycles list's Run (frmSalesCycleRun) bills the cycle's customers through frmSales' own recording,
' against the sample company (CreateDB + InstallCompany).
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class SalesCycleTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub BillingItemTakesItsRegularPriceAndACycleNeedsACustomer()
            ' The billing item SUPPORT has two prices, 450 on REGULAR and 400 on TRADE. Expecting
            ' 450 below shows that the line takes the REGULAR price list.
            Dim strCompany As String = server.CreateCompany(
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, strStockUnit, bitInactive) VALUES ('SUPPORT', 'Monthly support', 2, 'Month', 0)",
                "INSERT INTO tblInvPrice (uidPriceBasedID, strPartNumber, strPricelist, decSelling) VALUES (NEWID(), 'SUPPORT', 'REGULAR', 450), (NEWID(), 'SUPPORT', 'TRADE', 400)")
            ' The new company is set both as the current connection string and as the shared
            ' connection before the form is created.
            mSysVariables.PL_CurrentConnectionString = strCompany
            mSystemVariables.cn = New SqlConnection(strCompany)

            Using frm As New frmSalesCycle
                ' The form is shown before editing. StartEditing(1, 1) targets the first data
                ' row's part-number column, and Assert.True checks that an editor actually opened
                ' there.
                frm.Show()
                Assert.True(frm.flxSales.StartEditing(1, 1))
                frm.flxSales.Editor.Text = "SUPPORT"
                ' FinishEditing(False) commits the typed number rather than cancelling it. That
                ' commit is what fills the description, a quantity of 1 and the 450 price asserted
                ' next.
                frm.flxSales.FinishEditing(False)
                Assert.Equal({"SUPPORT", "Monthly support", "1", "450"},
                             {CStr(frm.flxSales(1, 1)), CStr(frm.flxSales(1, 2)), CDec(frm.flxSales(1, 3)).ToString("0"), CDec(frm.flxSales(1, 4)).ToString("0")})
                ' The 3 rows are the header row, the filled SUPPORT line and the new empty line.
                Assert.Equal(3, frm.flxSales.Rows.Count) ' a new empty line follows

                ' A name and a reference are filled in but no customer is ticked, so OK fails on
                ' the missing customer.
                frm.txtCycName.Text = "Support"
                frm.txtReference.Text = "Monthly support"
                Dim strRefusal As String = Nothing
                ' The function returns False for any dialog other than frmErrorDialog. For the
                ' error dialog it copies the message label, found by a recursive search of its
                ' controls, then closes it and returns True.
                DialogPlay.Play(Sub() frm.OK_Button.PerformClick(),
                                Function(dlg)
                                    If Not TypeOf dlg Is frmErrorDialog Then Return False
                                    strRefusal = dlg.Controls.Find("lblErrorMessage", True)(0).Text
                                    dlg.Close()
                                    Return True
                                End Function)
                Assert.Equal("Please select at least one Customer.", strRefusal)
                ' A DialogResult of None means OK did not close the dialog. The selected tab
                ' moving to the customers page shows the user where the missing input belongs.
                Assert.Equal(DialogResult.None, frm.DialogResult)
                Assert.Same(frm.tpgCustomers, frm.TabControl1.SelectedTab)
            End Using
        End Sub

        ''' <summary>A monthly cycle for Blue Bay Traders run from the cycles list: its invoice is recorded on account with the cycle's item, price and reference, and the run is stamped.</summary>
        <Fact>
        Public Sub CycleRunRecordsAnInvoiceForEachCustomer()
            ' The sample company gets a SUPPORT item stocked in MAIN. The customer gets delivery
            ' method 0 and tax code S. A 'Monthly' cycle is added with that one customer and one
            ' line of quantity 1 at 450, under the reference 'Support June'.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server,
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, strCategory, intExpAcct, strBuyUnit, strStockUnit, strSellUnit, strSellStockUnit, decBuyToStock, decSellFromStock, decLastPPUnit, bitInactive, dteLastUpdated, strField1, strField2, strField3, strField4, strField5, strField6, strDimProCode, strExtendedDesc, strUnitOfMeasure, decDefSaleQty) " &
                "VALUES ('SUPPORT', 'Monthly support', 4, 'GEN', '4000', 'Month', 'Month', 'Month', 'Month', 1, 1, 0, 0, GETDATE(), '', '', '', '', '', '', '', '', '', 1)",
                "INSERT INTO tblInvExt (strPartNumber, strLocName, strAcctSet, decOnHand, decAlloc, decAvail, decOnOrder, decValue, bitInactive) VALUES ('SUPPORT', 'MAIN', 'SERVICE', 0, 0, 0, 0, 0, 0)",
                "UPDATE tblCustomers SET intDelMethod = 0, strTaxCode = 'S' WHERE strCustName = 'Blue Bay Traders'",
                "INSERT INTO tblCycles (strCycName, strReference) VALUES ('Monthly', 'Support June')",
                "INSERT INTO tblCyclesC (strCycName, strCustName) VALUES ('Monthly', 'Blue Bay Traders')",
                "INSERT INTO tblCyclesI (strCycName, strPartNumber, strDesc, decQty, decPrice) VALUES ('Monthly', 'SUPPORT', 'Support for June', 1, 450)")
            ' The statements from here to the session dates set the globals that invoicing reads:
            ' the connection, an administrator whose default location is MAIN, user settings and a
            ' currency format.
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .IsAdmin = True, .DefaultInvLocation = "MAIN"}
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat
            ' LoadSessionDates runs first and the allowed maximum and session date are overwritten
            ' after it. This keeps the invoice date inside the allowed range whatever was loaded;
            ' swapping the order would lose the overrides.
            frmMain.LoadSessionDates()
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            mSysVariables.dteSessionDate = #6/15/2026#
            Dim strRow As String = Nothing
            ' frmMain is set as MainForm only while the run lasts and is reset to Nothing
            ' afterwards, so later tests do not inherit it.
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using frm As New frmSalesCycles
                                        frm.Show()
                                        frm.lvwCycles.Items(0).Selected = True
                                        frm.btnRun.PerformClick()
                                        ' Run opens frmSalesCycleRun as a separate open form.
                                        ' Single() both finds it and fails if none or more than
                                        ' one is open.
                                        Using frmRun As frmSalesCycleRun = Application.OpenForms.OfType(Of frmSalesCycleRun)().Single()
                                            frmRun.cmdRun.PerformClick()
                                            ' The first result row is flattened to all its subitem
                                            ' texts joined by '|' and checked once the database
                                            ' has been read.
                                            strRow = String.Join("|", frmRun.lvwCycle.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(i) i.Text))
                                        End Using
                                    End Using
                                End Sub,
                                Function(dlg)
                                    ' Yes to "This is not a Delivery Day for this Customer. Do you want to continue?" (none is set up).
                                    If dlg.GetType().Name <> "MessageBoxForm" Then Return False
                                    ' Setting DialogResult to Yes answers the delivery-day
                                    ' question, so the run goes on to record the invoice.
                                    dlg.DialogResult = DialogResult.Yes
                                    Return True
                                End Function)
                mSystemVariables.MainForm = Nothing
            End Using
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                ' The query asks for the first invoice number together with the cycle's customer
                ' and reference, which proves the reference carried over. The total is read back
                ' rather than computed because it includes tax.
                Dim decTotal As Decimal = CDec(New SqlCommand("SELECT decTotal FROM tblInvoiceDoc WHERE strInvDocID = 'IN-000000001' AND strCustName = 'Blue Bay Traders' AND strReference = 'Support June'", cn).ExecuteScalar())
                ' The expected row is the customer twice, tax code S, an empty column, the total
                ' formatted with thousands separators and two decimals, then the invoice number.
                Assert.Equal("Blue Bay Traders|Blue Bay Traders|S||" & Format(decTotal, "#,##0.00") & "|IN-000000001", strRow)
                ' The line's price excluding tax is the cycle's 450, not a price looked up again
                ' for the customer.
                Assert.Equal(450D, CDec(New SqlCommand("SELECT decPriceEaExc FROM tblInvoiceDocDT WHERE strInvDocID = 'IN-000000001' AND strPartNumber = 'SUPPORT'", cn).ExecuteScalar()))
                ' A balance due equal to the invoice total shows the invoice was recorded on
                ' account.
                Assert.Equal(decTotal, CDec(New SqlCommand("SELECT decBalDue FROM tblCustomers WHERE strCustName = 'Blue Bay Traders'", cn).ExecuteScalar()))
                ' A non-null last processing date is the stamp the run leaves on the cycle.
                Assert.False(IsDBNull(New SqlCommand("SELECT dteLastProcDate FROM tblCycles WHERE strCycName = 'Monthly'", cn).ExecuteScalar()))
            End Using
        End Sub

    End Class

End Namespace
