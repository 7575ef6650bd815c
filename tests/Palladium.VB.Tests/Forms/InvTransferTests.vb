' 001's transfers (frmInvTransfer, the Inventory panel's Transfers item): stock moved from one
' location to another at its average cost, recorded under the next BRC number, and a transfer
' that would take the From location below zero refused when the company forbids negative stock,
' against the sample company (CreateDB + InstallCompany) on the SQL Server stand-in.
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
    ''' Same serial collection and shared fixture as the other form tests. The tests here also
    ''' toggle PL_BinAllow, a process-wide global.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class InvTransferTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub TransferMovesStockAndValueAndRefusesNegativeStock()
            Dim strCompany As String = OpenCompany()

            ' The dialog handler sets this to the last error text shown. It is reset between the
            ' two transfers so each one's message is seen apart.
            Dim strRefusal As String = Nothing
            ' The first transfer's outcome is copied out before the second transfer overwrites the
            ' form and strRefusal.
            Dim blnRecorded As Boolean, strFirstNumber As String = Nothing, strFirstRefusal As String = Nothing
            DialogPlay.Play(Sub()
                                Using panel As New frmMain_Inventory
                                    OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Transfers").Tag))
                                End Using
                                Using frm As frmInvTransfer = Application.OpenForms.OfType(Of frmInvTransfer)().Single()
                                    ' One transfer on the current document: To location SHOP,
                                    ' WID-1 in column 0 and the quantity in column 2 of row 1,
                                    ' then Record. The From location is left as the form sets it.
                                    Dim transfer = Sub(decQty As Decimal)
                                                       frm.cboToLoc.SelectedIndex = frm.cboToLoc.FindStringExact("SHOP")
                                                       Edit(frm, 1, 0, "WID-1")
                                                       Edit(frm, 1, 2, decQty.ToString())
                                                       frm.btnRecord.PerformClick()
                                                   End Sub
                                    ' Moves 4 of MAIN's 10 at an average of 25 / 10 = 2.50, so
                                    ' 10.00 of value moves with them.
                                    transfer(4D)
                                    ' A disabled Record button is taken to mean the transfer was
                                    ' recorded.
                                    blnRecorded = Not frm.btnRecord.Enabled
                                    strFirstNumber = frm.lblDocNumber.Text
                                    strFirstRefusal = strRefusal
                                    strRefusal = Nothing
                                    ' Starts a new document before the second attempt.
                                    frm.btnNew.PerformClick()
                                    transfer(7D) ' only 6 are left at MAIN
                                End Using
                            End Sub,
                            Function(dlg)
                                ' Only error dialogs are captured and closed; anything else
                                ' returns False and is left unhandled.
                                If Not TypeOf dlg Is frmErrorDialog Then Return False
                                strRefusal = dlg.Controls.Find("lblErrorMessage", True)(0).Text
                                dlg.Close()
                                Return True
                            End Function)
            ' No error came with the first transfer.
            Assert.Null(strFirstRefusal)
            Assert.True(blnRecorded)
            ' The first transfer takes the first BRC number.
            Assert.Equal("BRC-000000001", strFirstNumber)
            ' strRefusal holds only the second transfer's refusal, because it was reset in
            ' between. The 6 is what MAIN had left after the 4 went.
            Assert.Equal("Item Number: WID-1 On Hand: 6.0000", strRefusal)

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Dim value = Function(strSql As String) CStr(New SqlCommand(strSql, cn).ExecuteScalar())
                ' MAIN has 10 − 4 = 6 on hand and 25 − 10 = 15 value; SHOP has 4 worth 10, at the
                ' same average of 2.50.
                Assert.Equal("6.0000|15.0000", value("SELECT CAST(decOnHand AS varchar) + '|' + CAST(decValue AS varchar) FROM tblInvExt WHERE strPartNumber = 'WID-1' AND strLocName = 'MAIN'"))
                Assert.Equal("4.0000|10.0000", value("SELECT CAST(decOnHand AS varchar) + '|' + CAST(decValue AS varchar) FROM tblInvExt WHERE strPartNumber = 'WID-1' AND strLocName = 'SHOP'"))
                ' Still only one document, because the refused transfer wrote none.
                Assert.Equal("1", value("SELECT COUNT(*) FROM tblInvTrfDoc"))
                ' The line records MAIN to SHOP, 4 units, and an amount of 10 at the average cost.
                Assert.Equal("MAIN|SHOP|4.0000|10.0000", value("SELECT d.strLocName + '|' + d.strToLocName + '|' + CAST(l.decQty AS varchar) + '|' + CAST(l.decAmount AS varchar) FROM tblInvTrfDoc d INNER JOIN tblInvTrfDocDT l ON l.strTrfDocID = d.strTrfDocID WHERE d.strTrfDocID = 'BRC-000000001'"))
            End Using
        End Sub

        ''' <summary>The sample company with WID-1 (10 at 2.50 in MAIN's shelf bin A1), the SHOP location (bin S1) and the given rows.</summary>
        Private Function OpenCompany(ByVal ParamArray extra() As String) As String
            ' The same upward search for InstallCompany.sql as in the repacking tests. If no
            ' ancestor has the script, dir becomes Nothing and the check throws.
            Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            Do Until File.Exists(Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", "PalladiumCASSBAS", "InstallCompany.sql"))
                dir = dir.Parent
            Loop
            ' Splits on lines holding only GO, a client batch separator rather than T-SQL, so each
            ' piece runs as its own batch.
            Dim batches As New List(Of String)(Regex.Split(File.ReadAllText(Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", "PalladiumCASSBAS", "InstallCompany.sql")), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase))
            batches.Add("INSERT INTO tblInvLoc (strLocName, intType, strDesc, bitDefault) VALUES ('SHOP', 0, 'Shop', 0)")
            batches.Add("INSERT INTO tblInv (strPartNumber, strDesc, intType, strAcctSet, strStockUnit, decBuyToStock, bitInactive) VALUES ('WID-1', 'Widget', 1, 'STOCK', 'Each', 1, 0)")
            ' MAIN starts with 10 worth 25, which is 2.50 each. SHOP gets a zero row for WID-1.
            batches.Add("INSERT INTO tblInvExt (strPartNumber, strLocName, strAcctSet, decOnHand, decAlloc, decAvail, decOnOrder, decValue, bitInactive) VALUES ('WID-1', 'MAIN', 'STOCK', 10, 0, 10, 0, 25, 0), ('WID-1', 'SHOP', 'STOCK', 0, 0, 0, 0, 0, 0)")
            ' The item's totals match the sum over its locations: 10 + 0 on hand and 25 + 0 value.
            batches.Add("UPDATE tblInv SET decSumOnHand = 10, decSumAvail = 10, decSumValue = 25 WHERE strPartNumber = 'WID-1'")
            batches.Add("INSERT INTO tblInvLocBin (strLocName, strBinCode, strDescription, bitInactive) VALUES ('SHOP', 'S1', 'Shop bin', 0)")
            ' Bin ids 1 and 2 are literals. A1 gets MAIN's 10 and S1 gets SHOP's 0, each as its
            ' location's default bin, so this holds only while those bins carry ids 1 and 2.
            batches.Add("INSERT INTO tblInvExtBin (strPartNumber, strLocName, lngBinId, decAvail, decAlloc, decOnHand, bitAllowed, bitDefault) VALUES ('WID-1', 'MAIN', 1, 10, 0, 10, 1, 1), ('WID-1', 'SHOP', 2, 0, 0, 0, 1, 1)")
            ' bitNegInv = 0 forbids negative stock, and the refusal in the first test depends on
            ' this setting.
            batches.Add("UPDATE tblCoOpts SET bitNegInv = 0")
            ' The extra batches run last, so a test can change the rows above.
            batches.AddRange(extra)
            Dim strCompany As String = server.CreateCompany(batches.ToArray())
            mSysVariables.PL_CurrentConnectionString = strCompany
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.PL_HomeCurrencyCode = "ZAR"
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .DefaultInvLocation = "MAIN", .InvShowItemCost = True}
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            frmMain.LoadSessionDates()
            ' Assigned after LoadSessionDates, so the end of 2026 is the maximum left in place.
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            Return strCompany
        End Function

        ''' <summary>
        ''' A1 is made non-default, and the new bin coded MAIN is not default either, so no default
        ''' bin at MAIN steers the choice. MAIN still holds 4 + 6 = 10, and SHOP 5 worth 12.50.
        ''' </summary>
        <Fact>
        Public Sub ALineKeepsTheFromBinNamedAsItsLocationWhenItsQuantityIsEntered()
            ' With bins enforced, a line first takes the bin named as its From location: WID-1 has
            ' 4 in A1 (listed first) and 6 in the bin MAIN at MAIN, and 5 in S1 at SHOP.
            Dim strCompany As String = OpenCompany("UPDATE tblInvExtBin SET decAvail = 4, decOnHand = 4, bitDefault = 0 WHERE lngBinId = 1",
                                                   "UPDATE tblInvExtBin SET decAvail = 5, decOnHand = 5 WHERE lngBinId = 2",
                                                   "UPDATE tblInvExt SET decOnHand = 5, decAvail = 5, decValue = 12.5 WHERE strLocName = 'SHOP'",
                                                   "UPDATE tblInv SET decSumOnHand = 15, decSumAvail = 15, decSumValue = 37.5 WHERE strPartNumber = 'WID-1'",
                                                   "INSERT INTO tblInvLocBin (strLocName, strBinCode, strDescription, bitInactive) VALUES ('MAIN', 'MAIN', 'Floor', 0)",
                                                   "INSERT INTO tblInvExtBin (strPartNumber, strLocName, lngBinId, decAvail, decAlloc, decOnHand, bitAllowed, bitDefault) SELECT 'WID-1', 'MAIN', lngId, 6, 0, 6, 1, 0 FROM tblInvLocBin WHERE strBinCode = 'MAIN' AND strLocName = 'MAIN'")
            ' Bins are enforced for this test only. The Finally turns PL_BinAllow off again even
            ' when Play throws, so later tests in the collection start with it off.
            mSystemVariables.PL_BinAllow = True
            Try
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_Inventory
                                        OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Transfers").Tag))
                                    End Using
                                    Using frm As frmInvTransfer = Application.OpenForms.OfType(Of frmInvTransfer)().Single()
                                        frm.cboToLoc.SelectedIndex = frm.cboToLoc.FindStringExact("SHOP")
                                        Edit(frm, 1, 0, "WID-1")
                                        Edit(frm, 1, 2, "3")
                                        frm.btnRecord.PerformClick()
                                    End Using
                                End Sub,
                                Function(dlg) False)
            Finally
                mSystemVariables.PL_BinAllow = False
            End Try

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Dim value = Function(strSql As String) CStr(New SqlCommand(strSql, cn).ExecuteScalar())
                ' The line's From bin is the one coded MAIN, not A1, even though A1 is listed
                ' first.
                Assert.Equal("MAIN", value("SELECT b.strBinCode FROM tblInvTrfDocDT l INNER JOIN tblInvLocBin b ON b.lngId = l.lngFromBinId"))
                ' A1 keeps its 4, and the other MAIN bins drop from 6 to 6 − 3 = 3, so the
                ' quantity came from the bin coded MAIN.
                Assert.Equal("4.0000|3.0000", value("SELECT CAST(SUM(CASE WHEN lngBinId = 1 THEN decOnHand ELSE 0 END) AS varchar) + '|' + CAST(SUM(CASE WHEN lngBinId <> 1 THEN decOnHand ELSE 0 END) AS varchar) FROM tblInvExtBin WHERE strPartNumber = 'WID-1' AND strLocName = 'MAIN'"))
            End Using
        End Sub

        <Fact>
        Public Sub ALineTakesThePartsDefaultFromBinWhenNoBinIsNamedAsItsLocation()
            ' With bins enforced, WID-1 has 4 in A1 (listed first) and 6 in B2, its default bin at
            ' MAIN, and 5 in S1 at SHOP.
            Dim strCompany As String = OpenCompany("UPDATE tblInvExtBin SET decAvail = 4, decOnHand = 4, bitDefault = 0 WHERE lngBinId = 1",
                                                   "UPDATE tblInvExtBin SET decAvail = 5, decOnHand = 5 WHERE lngBinId = 2",
                                                   "UPDATE tblInvExt SET decOnHand = 5, decAvail = 5, decValue = 12.5 WHERE strLocName = 'SHOP'",
                                                   "UPDATE tblInv SET decSumOnHand = 15, decSumAvail = 15, decSumValue = 37.5 WHERE strPartNumber = 'WID-1'",
                                                   "INSERT INTO tblInvLocBin (strLocName, strBinCode, strDescription, bitInactive) VALUES ('MAIN', 'B2', 'Back room', 0)",
                                                   "INSERT INTO tblInvExtBin (strPartNumber, strLocName, lngBinId, decAvail, decAlloc, decOnHand, bitAllowed, bitDefault) SELECT 'WID-1', 'MAIN', lngId, 6, 0, 6, 1, 1 FROM tblInvLocBin WHERE strBinCode = 'B2'")
            ' Reset in the Finally, as in the test above.
            mSystemVariables.PL_BinAllow = True
            Try
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_Inventory
                                        OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Transfers").Tag))
                                    End Using
                                    Using frm As frmInvTransfer = Application.OpenForms.OfType(Of frmInvTransfer)().Single()
                                        frm.cboToLoc.SelectedIndex = frm.cboToLoc.FindStringExact("SHOP")
                                        Edit(frm, 1, 0, "WID-1")
                                        Edit(frm, 1, 2, "3")
                                        frm.btnRecord.PerformClick()
                                    End Using
                                End Sub,
                                Function(dlg) False)
            Finally
                mSystemVariables.PL_BinAllow = False
            End Try

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Dim value = Function(strSql As String) CStr(New SqlCommand(strSql, cn).ExecuteScalar())
                ' No bin is coded MAIN here, so the line takes B2, WID-1's default bin at MAIN,
                ' over A1.
                Assert.Equal("B2", value("SELECT b.strBinCode FROM tblInvTrfDocDT l INNER JOIN tblInvLocBin b ON b.lngId = l.lngFromBinId"))
                ' A1 keeps 4, and B2 holds 6 − 3 = 3.
                Assert.Equal("4.0000|3.0000", value("SELECT CAST(SUM(CASE WHEN lngBinId = 1 THEN decOnHand ELSE 0 END) AS varchar) + '|' + CAST(SUM(CASE WHEN lngBinId <> 1 THEN decOnHand ELSE 0 END) AS varchar) FROM tblInvExtBin WHERE strPartNumber = 'WID-1' AND strLocName = 'MAIN'"))
            End Using
        End Sub

        ''' <summary>Types a value into a grid cell as the user does, so the form's AfterEdit runs.</summary>
        Private Shared Sub Edit(ByVal frm As frmInvTransfer, ByVal row As Integer, ByVal col As Integer, ByVal strValue As String)
            ' flxTransfer is a non-public instance property of the form, so it is read by
            ' reflection. GetProperty gives Nothing if the name changes, and GetValue then throws.
            Dim flx = CType(GetType(frmInvTransfer).GetProperty("flxTransfer", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(frm), C1.Win.C1FlexGrid.C1FlexGrid)
            ' FinishEditing(False) commits rather than cancels, so the form's AfterEdit sees the
            ' typed value.
            Assert.True(flx.StartEditing(row, col))
            flx.Editor.Text = strValue
            flx.FinishEditing(False)
        End Sub

    End Class

End Namespace
