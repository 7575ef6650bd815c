' 001's goods received (frmWHReceiving, the Warehouse panel's Receiving item): a purchase order's
' lines received into their default bin, stock in at the order's price against the GRV account and
' the order cleared, against the sample company (CreateDB + InstallCompany) on the SQL Server
' stand-in.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' Tests goods received against a purchase order. MakeCompany builds a company from the install
    ''' script plus a goods-received account, an on-order quantity and an order for five widgets at
    ''' 12. Each test opens Receiving from the Warehouse panel inside DialogPlay.Play, loads and
    ''' records the order, and reads stock, order, receipt and journal rows back. Messages from
    ''' frmErrorDialog are collected so that any error surfaces in an assertion. Adjust records a
    ''' receipt, optionally changes it in the database, reopens it through New and Previous Number,
    ''' and tries to adjust it to 3.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class WHReceivingTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub PurchaseOrderIsReceivedIntoStock()
            ' MakeCompany also sets the session globals, so it must run before any form is opened.
            Dim strCompany As String = MakeCompany()

            ' Errors are collected rather than left to block, so an unexpected one fails
            ' Assert.Empty with its message text.
            Dim lstErrors As New List(Of String)
            Dim strNumber As String = ""
            Dim strShown As String = ""
            DialogPlay.Play(Sub()
                                Using panel As New frmMain_Warehouse
                                    OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Receiving").Tag))
                                End Using
                                Using frm As frmWHReceiving = Application.OpenForms.OfType(Of frmWHReceiving)().Single()
                                    frm.LoadPOForReceiving("PO-000000001")
                                    frm.btnRecord.PerformClick()
                                    ' The number counts only once Record has been disabled; an
                                    ' enabled button leaves it empty, and the number assertion
                                    ' then fails.
                                    strNumber = If(frm.btnRecord.Enabled, "", frm.txtDocNumber.Text)
                                    ' File > Record on the recorded receipt files nothing more.
                                    frm.mnuFileRecord.PerformClick()
                                    ' A new receipt, then Previous Number: the recorded one is shown again.
                                    frm.btnNew.PerformClick()
                                    frm.btnPrev.PerformClick()
                                    ' Joins the number, the supplier and the purchase grid's row
                                    ' count minus one, which gives 1 for the single order line.
                                    strShown = frm.txtDocNumber.Text & "|" & frm.txtVendNumber.Text & "|" & (frm.flxPurchases.Rows.Count - 1)
                                End Using
                            End Sub,
                            Function(dlg)
                                ' Only frmErrorDialog is handled: its lblErrorMessage text is kept
                                ' and the dialog closed, while other dialogs return False.
                                If Not TypeOf dlg Is frmErrorDialog Then Return False
                                lstErrors.Add(dlg.Controls.Find("lblErrorMessage", True)(0).Text)
                                dlg.Close()
                                Return True
                            End Function)
            Assert.Empty(lstErrors)
            Assert.Equal("GR-000000001", strNumber)
            Assert.StartsWith("GR-000000001|", strShown)
            Assert.EndsWith("|1", strShown)

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Dim value = Function(strSql As String) CStr(New SqlCommand(strSql, cn).ExecuteScalar())
                ' 5 in at 12.00 each, into the default bin; the order has nothing left and is cleared.
                Assert.Equal("15.0000|160.0000|15.0000", value("SELECT CAST(e.decOnHand AS varchar) + '|' + CAST(e.decValue AS varchar) + '|' + CAST(b.decOnHand AS varchar) FROM tblInvExt e JOIN tblInvExtBin b ON b.strPartNumber = e.strPartNumber AND b.strLocName = e.strLocName WHERE e.strPartNumber = 'WIDGET' AND e.strLocName = 'MAIN'"))
                ' The order line has nothing left to receive, and its header is cleared.
                Assert.Equal("0.0000|1", value("SELECT CAST(d.decBuyQtyRemain AS varchar) + '|' + CAST(CAST(h.bitCleared AS bit) AS varchar) FROM tblOrderDocPDT d JOIN tblOrderDocP h ON h.strOrdPDocID = d.strOrdPDocID"))
                ' The receipt line keeps 5 in both buy and stock units still to be invoiced, and
                ' one bin row records where the stock went.
                Assert.Equal("5.0000|5.0000|1", value("SELECT CAST(decBuyGRVQtyRemain AS varchar) + '|' + CAST(decStockGRVQtyRemain AS varchar) + '|' + (SELECT CAST(COUNT(*) AS varchar) FROM tblOrderDocPGDTBin) FROM tblOrderDocPGDT WHERE strOrdPGDocID = 'GR-000000001'"))
                ' The journal nets 60 = 5 × 12 as a debit to account 1200 and a credit to 2150,
                ' the goods-received account MakeCompany adds.
                Assert.Equal("60.00|-60.00", value("SELECT CAST(CAST(SUM(CASE WHEN intGLNumber = '1200' THEN decDebits - decCredits ELSE 0 END) AS decimal(19,2)) AS varchar) + '|' + CAST(CAST(SUM(CASE WHEN intGLNumber = '2150' THEN decDebits - decCredits ELSE 0 END) AS decimal(19,2)) AS varchar) FROM tblJournalEnt"))
                ' One receipt moved the GV counter to 1.
                Assert.Equal("1", value("SELECT CAST(lngGVNumber AS varchar) FROM tblLastIDs"))
            End Using
        End Sub

        ''' <summary>A recorded receipt of 5 adjusted to 3 keeps its number: stock, order and ledger show 3 received.</summary>
        <Fact>
        Public Sub RecordedReceiptIsAdjustedToASmallerQuantity()
            Dim strCompany As String = MakeCompany()
            ' Adjust returned only the number, so no error dialog appeared and the adjusted
            ' receipt kept GR-000000001.
            Assert.Equal({"GR-000000001"}, Adjust(strCompany))

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Dim value = Function(strSql As String) CStr(New SqlCommand(strSql, cn).ExecuteScalar())
                ' 10 + 3 in at 12.00 each; 2 of the order's 5 still to come, so it stays open.
                Assert.Equal("13.0000|136.0000|13.0000", value("SELECT CAST(e.decOnHand AS varchar) + '|' + CAST(e.decValue AS varchar) + '|' + CAST(b.decOnHand AS varchar) FROM tblInvExt e JOIN tblInvExtBin b ON b.strPartNumber = e.strPartNumber AND b.strLocName = e.strLocName WHERE e.strPartNumber = 'WIDGET' AND e.strLocName = 'MAIN'"))
                Assert.Equal("2.0000|0", value("SELECT CAST(d.decBuyQtyRemain AS varchar) + '|' + CAST(CAST(h.bitCleared AS int) AS varchar) FROM tblOrderDocPDT d JOIN tblOrderDocP h ON h.strOrdPDocID = d.strOrdPDocID"))
                ' Still one receipt header, with its line and bin rows now at 3 and the GV counter
                ' at 1: the adjust replaced the receipt in place rather than adding a second one.
                Assert.Equal("1|3.0000|3.0000|3.0000|1", value("SELECT (SELECT CAST(COUNT(*) AS varchar) FROM tblOrderDocPG) + '|' + CAST(decBuyQty AS varchar) + '|' + CAST(decBuyGRVQtyRemain AS varchar) + '|' + (SELECT CAST(SUM(decQty) AS varchar) FROM tblOrderDocPGDTBin) + '|' + (SELECT CAST(lngGVNumber AS varchar) FROM tblLastIDs) FROM tblOrderDocPGDT WHERE strOrdPGDocID = 'GR-000000001'"))
                ' After the adjust the journal nets 3 × 12 = 36 on each side.
                Assert.Equal("36.00|-36.00", value("SELECT CAST(CAST(SUM(CASE WHEN intGLNumber = '1200' THEN decDebits - decCredits ELSE 0 END) AS decimal(19,2)) AS varchar) + '|' + CAST(CAST(SUM(CASE WHEN intGLNumber = '2150' THEN decDebits - decCredits ELSE 0 END) AS decimal(19,2)) AS varchar) FROM tblJournalEnt"))
            End Using
        End Sub

        ''' <summary>A receipt already taken up by its supplier invoice is not opened for adjusting.</summary>
        <Fact>
        Public Sub ConvertedReceiptIsNotAdjusted()
            Dim strCompany As String = MakeCompany()
            ' Zeroing both remaining-to-invoice quantities makes the receipt look fully taken up
            ' by an invoice; the refusal message comes first because the dialog handler adds it
            ' during the Adjust click, before the marker.
            Assert.Equal({"The transaction you are trying to adjust has been partially or fully converted to an invoice document. No adjustments are allowed.", "not opened"},
                         Adjust(strCompany, "UPDATE tblOrderDocPGDT SET decBuyGRVQtyRemain = 0, decStockGRVQtyRemain = 0"))
        End Sub

        ''' <summary>
        ''' Opens Receiving from the Warehouse panel, receives the order and records it, shows the receipt again (New, Previous
        ''' Number; strConvert run on the database first), adjusts it to 3 and records; gives the errors shown and the number recorded ("not opened" when Adjust refuses).
        ''' </summary>
        Private Function Adjust(ByVal strCompany As String, Optional ByVal strConvert As String = Nothing) As List(Of String)
            ' The error texts and the outcome are added in the order they happen, so a caller can
            ' compare the whole list.
            Dim lstShown As New List(Of String)
            DialogPlay.Play(Sub()
                                Using panel As New frmMain_Warehouse
                                    OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Receiving").Tag))
                                End Using
                                Using frm As frmWHReceiving = Application.OpenForms.OfType(Of frmWHReceiving)().Single()
                                    frm.LoadPOForReceiving("PO-000000001")
                                    frm.btnRecord.PerformClick()
                                    ' The statement runs after recording but before the receipt is
                                    ' reopened, so Previous Number loads the changed rows.
                                    If strConvert IsNot Nothing Then
                                        Using cn As New SqlConnection(strCompany)
                                            cn.Open()
                                            Call New SqlCommand(strConvert, cn).ExecuteNonQuery()
                                        End Using
                                    End If
                                    frm.btnNew.PerformClick()
                                    frm.btnPrev.PerformClick()
                                    frm.btnAdjust.PerformClick()
                                    ' A refused adjust leaves Record disabled; the marker is added
                                    ' after any error text the handler already collected, and the
                                    ' rest is skipped.
                                    If Not frm.btnRecord.Enabled Then
                                        lstShown.Add("not opened")
                                        Return
                                    End If
                                    ' Row 1, column 4 is the quantity cell; if StartEditing
                                    ' returns False, the quantity stays 5 and the stock assertions
                                    ' of the caller fail.
                                    If frm.flxPurchases.StartEditing(1, 4) Then
                                        frm.flxPurchases.Editor.Text = "3"
                                        frm.flxPurchases.FinishEditing(False)
                                    End If
                                    frm.btnRecord.PerformClick()
                                    ' Uses the same rule as the main test: the number counts only
                                    ' once Record has been disabled.
                                    lstShown.Add(If(frm.btnRecord.Enabled, "not recorded", frm.txtDocNumber.Text))
                                End Using
                            End Sub,
                            Function(dlg)
                                If dlg.GetType().Name.Contains("MessageBox") Then
                                    ' The short receipt leaves the rest on back order.
                                    dlg.DialogResult = DialogResult.Yes
                                    Return True
                                End If
                                ' Non-message dialogs other than frmErrorDialog return False and
                                ' are left unhandled.
                                If Not TypeOf dlg Is frmErrorDialog Then Return False
                                lstShown.Add(dlg.Controls.Find("lblErrorMessage", True)(0).Text)
                                dlg.Close()
                                Return True
                            End Function)
            Return lstShown
        End Function

        ''' <summary>The sample company (10 widgets in MAIN, in its receiving shelf A1) and an order PO-000000001 for 5 more at 12.00.</summary>
        Private Function MakeCompany() As String
            ' Walks up from the test binary's folder until the install script is found; at the
            ' drive root Parent returns Nothing and the next FullName call throws.
            Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            Do Until File.Exists(Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", "PalladiumCASSBAS", "InstallCompany.sql"))
                dir = dir.Parent
            Loop
            ' The script is split on lines holding only GO, matched without regard to case,
            ' because GO is a batch separator for SQL tools and not a statement the server
            ' accepts.
            Dim batches As New List(Of String)(Regex.Split(File.ReadAllText(Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", "PalladiumCASSBAS", "InstallCompany.sql")), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase))
            ' These batches follow the install script's batches. The order totals 60 excluding
            ' tax, 60 plus 9 of tax gives 69, and the on-order 5 matches the order line.
            batches.Add("INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, bitLinkGRV, bitIsLinkedAccount) VALUES ('2150', 'Goods Received', 2, 0, 1, 1)")
            batches.Add("UPDATE tblInvExt SET decOnOrder = 5 WHERE strPartNumber = 'WIDGET' AND strLocName = 'MAIN'")
            batches.Add("INSERT INTO tblOrderDocP (bitCleared, strOrdPDocID, intDocType, strVendName, dteJournalDate, strReference, decTotal, bitIsForeign, decTotalF, strCurrency, decExchange, decSubTotal, decVAT) VALUES (0, 'PO-000000001', 1, 'Acme Supplies', '2026-06-10', 'R-1', 69, 0, 0, 'ZAR', 1, 60, 9)")
            batches.Add("INSERT INTO tblOrderDocPDT (strOrdPDocID, intLineNo, strPartNumber, strPartDesc, strLocation, decBuyQty, decBuyQtyRemain, decStockQty, decStockQtyRemain, strBuyUnit, intType, decEaIncTax, decPriceEaExc, decLineTotExc, decLineTaxAmt, strTaxCode) VALUES ('PO-000000001', 1, 'WIDGET', 'Widget', 'MAIN', 5, 5, 5, 5, 'Each', 1, 12, 12, 60, 9, 'S')")
            Dim strCompany As String = server.CreateCompany(batches.ToArray())
            mSysVariables.PL_CurrentConnectionString = strCompany
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.PL_HomeCurrencyCode = "ZAR"
            ' Receiving runs as an administrator with APReceiving set and MAIN as the default
            ' location, the same location the seeded order line uses.
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .DefaultInvLocation = "MAIN", .IsAdmin = True, .APReceiving = True}
            ' Built on the connection assigned just above, so this must follow that assignment.
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            frmMain.LoadSessionDates()
            ' Set after LoadSessionDates, so this fixed maximum allowed date replaces anything
            ' that call set.
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            Return strCompany
        End Function

    End Class

End Namespace
