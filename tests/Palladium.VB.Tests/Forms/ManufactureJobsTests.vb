' 001's manufacturing jobs (frmManufactureJobs): the Manufacturing panel's Process Jobs item, double-
' clicked as the panel's own handler reads its code, opens a new job; a bill of materials is added
' (frmInvItemBOM), its operations and components generated for the quantity to make, and the job is
' recorded under the next JB number, then adjusted in place; a closed job is reversed (its item out of
' stock, its components back from work in progress), against the sample company (CreateDB +
' InstallCompany) on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' Tests in this collection run one at a time, because each overwrites shared statics such as
    ''' mSystemVariables.MainForm and PL_oCurrentUser.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class ManufactureJobsTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub ProcessJobsItemRecordsAJobUnderTheNextNumberAndAdjustsItInPlace()
            ' lngJBNumber 7 makes the next job number 8, which the test expects as JB-000000008.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server,
                "UPDATE tblLastIDs SET lngJBNumber = 7",
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, strStockUnit, bitInactive, decLastPPUnit, decBuyToStock) VALUES ('TABLE', 'Table', 1, 'Each', 0, 0, 1), ('LEG', 'Table leg', 1, 'Each', 0, 5, 1)",
                "INSERT INTO tblInvExt (strPartNumber, strLocName, decOnHand, decValue, decAvail, bitInactive, bitDefault) VALUES ('TABLE', 'MAIN', 0, 0, 0, 0, 1), ('LEG', 'MAIN', 20, 100, 20, 0, 1)",
                "INSERT INTO tblManWorkCentre (strWCCode, strDesc, bitInactive) VALUES ('WC1', 'Assembly', 0)",
                "INSERT INTO tblManBOM (lngManBOMID, strPartNumber, strDesc, strLocation, dteRevDate, decQty, bitInactive, bitPrintInv, bitPrintSO, bitPrintDN) VALUES (1, 'TABLE', 'Table', 'MAIN', '2026-06-01', 1, 0, 0, 0, 0)",
                "INSERT INTO tblManBOMOp (lngManBOMID, strWCCode, strNotes) VALUES (1, 'WC1', 'Glue and screw')",
                "INSERT INTO tblManBOMCompInv (lngManBOMID, strWCCode, intLineNo, strPartNumber, strLocation, decQty, strDesc) VALUES (1, 'WC1', 1, 'LEG', 'MAIN', 4, 'Table leg')")
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .IsAdmin = True, .DefaultInvLocation = "MAIN"}
            ' The maximum allowed date is assigned after LoadSessionDates, so this value replaces
            ' whatever it loaded.
            frmMain.LoadSessionDates()
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat
            ' No login ran here, so no user session was started (a start test's session is not this company's).
            Global.Palladium.Common.Shared.SystemVariables.UserSessionID = Guid.Empty

            Dim strJob As String = Nothing
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_Manufacture
                                        panel.Show()
                                        ' Single throws unless exactly one menu item reads
                                        ' "Process Jobs".
                                        panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Process Jobs").Selected = True
                                        ' OnDoubleClick is protected on Control, so it is called
                                        ' by reflection on the list view. This raises the
                                        ' DoubleClick event and runs the panel's own handler, as a
                                        ' real double-click would.
                                        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(panel.lvwMenu, {EventArgs.Empty})
                                    End Using
                                    ' The jobs form stays open after the panel is disposed and is
                                    ' found in Application.OpenForms; Single fails if the handler
                                    ' opened none or several.
                                    Using frm As frmManufactureJobs = Application.OpenForms.OfType(Of frmManufactureJobs)().Single()
                                        ' btnBOMAdd opens frmInvItemBOM, which the handler below
                                        ' fills with TABLE at quantity 3.
                                        frm.btnBOMAdd.PerformClick()
                                        ' Generate expands bill 1 into the job's WC1 operation and
                                        ' LEG component lines.
                                        frm.btnGenerate.PerformClick()
                                        ' The first Record takes the next number, and txtDocNumber
                                        ' then shows it.
                                        frm.btnRecord.PerformClick()
                                        strJob = frm.txtDocNumber.Text
                                        ' Adjusted: five tables instead of three, recorded in place.
                                        frm.btnAdjust.PerformClick()
                                        ' Row 1, column 8 of flxByProducts is the quantity to
                                        ' make; after retyping it, decManQty in tblManJobByProd
                                        ' must read 5.
                                        Assert.True(frm.flxByProducts.StartEditing(1, 8))
                                        frm.flxByProducts.Editor.Text = "5"
                                        frm.flxByProducts.FinishEditing(False)
                                        frm.btnRecord.PerformClick()
                                        ' The same number after the second Record shows that the
                                        ' adjustment updated the job rather than creating another.
                                        Assert.Equal(strJob, frm.txtDocNumber.Text)
                                    End Using
                                End Sub,
                                Function(dlg)
                                    ' Only the bill picker is handled; any other dialog is left
                                    ' alone.
                                    If TypeOf dlg IsNot frmInvItemBOM Then Return False
                                    Dim pick = DirectCast(dlg, frmInvItemBOM)
                                    pick.txtPartNumber.Text = "TABLE" ' as the item picker hands it back
                                    pick.txtDesc.Text = "Table"
                                    pick.LoadLocations()
                                    ' The job starts at three tables; the adjustment later raises
                                    ' it to five.
                                    pick.nudQty.Value = 3
                                    pick.btnOK.PerformClick()
                                    Return True
                                End Function)
                mSystemVariables.MainForm = Nothing
            End Using

            ' 7 + 1 = 8, shown with the JB- prefix and padded to nine digits.
            Assert.Equal("JB-000000008", strJob)
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Using cmd As New SqlCommand("SELECT J.intType, J.strWCCode, P.strPartNumber, P.decManQty, (SELECT lngJBNumber FROM tblLastIDs) FROM tblManJob J INNER JOIN tblManJobByProd P ON J.strJBDocID = P.strJBDocID WHERE J.strJBDocID = 'JB-000000008'", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    ' The job row has type 0, WC1, TABLE and 5 to make, and tblLastIDs reads 8, so
                    ' adjusting in place used no further number.
                    Assert.Equal("0|WC1|TABLE|5|8", String.Format("{0}|{1}|{2}|{3:0.##}|{4}", dr(0), dr(1), dr(2), dr(3), dr(4)))
                    Assert.False(dr.Read())
                End Using
                ' Four legs a table, five tables, at the legs' average cost of 5.
                Using cmd As New SqlCommand("SELECT strBOMNumber, strPartNumber, strWCCode, decQty, decManQty, decManAmount FROM tblManJobCompInv WHERE strJBDocID = 'JB-000000008'", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    Assert.Equal("TABLE|LEG|WC1|4|20|100", String.Format("{0}|{1}|{2}|{3:0.##}|{4:0.##}|{5:0.##}", dr(0), dr(1), dr(2), dr(3), dr(4), dr(5)))
                    ' A second row would mean the adjustment added component lines instead of
                    ' replacing them.
                    Assert.False(dr.Read())
                End Using
                ' The job's operation note is copied from the bill's tblManBOMOp row.
                Using cmd As New SqlCommand("SELECT strWCCode + ': ' + strNotes FROM tblManJobOp WHERE strJBDocID = 'JB-000000008'", cn)
                    Assert.Equal("WC1: Glue and screw", CStr(cmd.ExecuteScalar()))
                End Using
            End Using
        End Sub

        <Fact>
        Public Sub AClosedJobReversedTakesItsItemOutOfStockAndPutsItsComponentsBack()
            ' JB1 closed one table (100) made of four legs issued to its work in progress, all in the sample's shelf bin (A1).
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server,
                "UPDATE tblLastIDs SET lngJBNumber = 7",
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, strCurrency, bitLinkWIP, bitIsLinkedAccount) VALUES ('1350', 'Work in progress', 1, 1, 5, 'ZAR', 1, 1)",
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, strAcctSet, strStockUnit, decBuyToStock, bitInactive, decSumOnHand, decSumAvail, decSumValue) VALUES ('TABLE', 'Table', 1, 'STOCK', 'Each', 1, 0, 1, 1, 100), ('LEG', 'Table leg', 1, 'STOCK', 'Each', 1, 0, 0, 0, 0)",
                "INSERT INTO tblInvExt (strPartNumber, strLocName, strAcctSet, decOnHand, decAlloc, decAvail, decOnOrder, decValue, bitInactive, bitDefault) VALUES ('TABLE', 'MAIN', 'STOCK', 1, 0, 1, 0, 100, 0, 1), ('LEG', 'MAIN', 'STOCK', 0, 0, 0, 0, 0, 0, 1)",
                "INSERT INTO tblInvExtBin (strPartNumber, strLocName, lngBinId, decAvail, decAlloc, decOnHand, bitAllowed, bitDefault) VALUES ('TABLE', 'MAIN', 1, 1, 0, 1, 1, 1), ('LEG', 'MAIN', 1, 0, 0, 0, 1, 1)",
                "INSERT INTO tblManWorkCentre (strWCCode, strDesc, bitInactive) VALUES ('WC1', 'Assembly', 0)",
                "INSERT INTO tblManJob (strJBDocID, intType, strReference, dteJournalDate, dteRequired, strWCCode) VALUES ('JB1', 1, 'Order 7', '2026-06-10', '2026-06-20', 'WC1')",
                "INSERT INTO tblManJobByProd (strJBDocID, strPartNumber, strDesc, strLocation, decManQty, decQty) VALUES ('JB1', 'TABLE', 'Table', 'MAIN', 1, 1)",
                "INSERT INTO tblManJobOp (strWCCode, strNotes, strJBDocID) VALUES ('WC1', '', 'JB1')",
                "INSERT INTO tblManJobCompInv (intLineNo, strPartNumber, strDesc, strLocation, decManQty, decManAmount, strBOMNumber, strJBDocID, strWCCode, decQty, decPPUnit) VALUES (1, 'LEG', 'Table leg', 'MAIN', 4, 100, 'TABLE', 'JB1', 'WC1', 4, 25)",
                "INSERT INTO tblManWIP (strWIPDocID, strJBDocID, strWCCode, dteJournalDate, intType) VALUES ('WP1', 'JB1', 'WC1', '2026-06-12', 1)",
                "INSERT INTO tblManWIPCompInv (strWIPDocID, intLineNo, strPartNumber, strLocation, decPostQty, decPostAmount, strBOMNumber) VALUES ('WP1', 1, 'LEG', 'MAIN', 4, 100, 'TABLE')",
                "INSERT INTO tblManWIPCompInvBin (strWIPDocId, intLineNo, lngBinId, decQty) VALUES ('WP1', 1, 1, 4)",
                "INSERT INTO tblManJobClose (strJBDocID, strPartNumber, decManQtyClosed, decManAmount, decManUnitCost, intType, lngJourID, dteJournalDate, dteSystemDate) VALUES ('JB1', 'TABLE', 1, 100, 100, 1, 1, '2026-06-14', '2026-06-14')",
                "INSERT INTO tblManJobCloseBin (strInvDocID, intLineNo, lngBinID, decQty) VALUES ('JB1', 1, 1, 1)")
            ' The user, session dates and currency format are set up as in the first test; with
            ' InvShowItemCost added.
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .IsAdmin = True, .DefaultInvLocation = "MAIN", .InvShowItemCost = True}
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            frmMain.LoadSessionDates()
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat
            ' The session ID is cleared for the same reason as in the first test.
            Global.Palladium.Common.Shared.SystemVariables.UserSessionID = Guid.Empty

            Dim strShown As String = Nothing
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_Manufacture
                                        panel.Show()
                                        panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Process Jobs").Selected = True
                                        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(panel.lvwMenu, {EventArgs.Empty})
                                    End Using
                                    Using frm As frmManufactureJobs = Application.OpenForms.OfType(Of frmManufactureJobs)().Single()
                                        frm.LoadJob("JB1") ' as the production schedule opens a job
                                        ' btnReverse turns the loaded closed job into a reversal.
                                        ' Recording it creates a new job under the next number,
                                        ' JB-000000008, which tblManJobReversed ties back to JB1.
                                        frm.btnReverse.PerformClick()
                                        frm.btnRecord.PerformClick()
                                        ' The new number, the status label and the info number JB1
                                        ' are joined with | for one comparison.
                                        strShown = String.Join("|", frm.txtDocNumber.Text, frm.lblStatus.Text, frm.lblDocInfoNumber.Text)
                                        ' Nothing of JB1 is left to reverse: neither its table nor its legs in work in progress.
                                        frm.LoadJob("JB1")
                                        ' The grids are read by row and column: column 11 of the
                                        ' first by-product row and column 14 of the first
                                        ' inventory row. The 0.## format prints a zero decimal as
                                        ' 0.
                                        strShown &= String.Format("|{0:0.##}|{1:0.##}", frm.flxByProducts(1, 11), frm.flxInventory(1, 14))
                                    End Using
                                End Sub,
                                Function(dlg) False)
                mSystemVariables.MainForm = Nothing
            End Using
            Assert.Equal("JB-000000008|REVERSED|JB1|0|0", strShown)

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                ' The join matches on part number only, which gives one row per item because each
                ' item has only bin 1. LEG returns to 4 on hand worth 100 with 4 in the bin, and
                ' TABLE drops to 0 everywhere.
                Using cmd As New SqlCommand("SELECT E.strPartNumber, E.decOnHand, E.decValue, B.decOnHand FROM tblInvExt E INNER JOIN tblInvExtBin B ON E.strPartNumber = B.strPartNumber WHERE E.strPartNumber IN ('LEG', 'TABLE') ORDER BY E.strPartNumber", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    Assert.Equal("LEG|4|100|4", String.Format("{0}|{1:0.##}|{2:0.##}|{3:0.##}", dr(0), dr(1), dr(2), dr(3)))
                    Assert.True(dr.Read())
                    Assert.Equal("TABLE|0|0|0", String.Format("{0}|{1:0.##}|{2:0.##}|{3:0.##}", dr(0), dr(1), dr(2), dr(3)))
                End Using
                ' The reversing job holds what it reversed; its journal balances, the stock account and work in progress net to nothing.
                Using cmd As New SqlCommand("SELECT J.intType, R.strJBDocID, P.decManQty, C.decManQty, (SELECT SUM(decDebits) - SUM(decCredits) FROM tblJournalEnt WHERE lngJourID = R.lngJourID), (SELECT COUNT(*) FROM tblJournalEnt WHERE lngJourID = R.lngJourID AND intGLNumber = '1350' AND decDebits <> decCredits) FROM tblManJob J INNER JOIN tblManJobReversed R ON J.strJBDocID = R.strJBDocIDRev INNER JOIN tblManJobByProd P ON J.strJBDocID = P.strJBDocID INNER JOIN tblManJobCompInv C ON J.strJBDocID = C.strJBDocID WHERE J.strJBDocID = 'JB-000000008'", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    Assert.Equal("5|JB1|1|4|0|0", String.Format("{0}|{1}|{2:0.##}|{3:0.##}|{4:0.##}|{5}", dr(0), dr(1), dr(2), dr(3), dr(4), dr(5)))
                End Using
            End Using
        End Sub

        <Fact>
        Public Sub RetypingTheTablesToReverseBringsItsLegsPerTableDownToThoseIssued()
            ' Only three of the table's four legs were issued to JB1's work in progress; the table has a bill of materials.
            Dim strCompany As String = Nothing
            ' strCompany comes back ByRef, so the test can query the database that ReverseJB1
            ' built.
            Dim lstErrors As List(Of String) = ReverseJB1(strCompany,
                                                          Sub(frm)
                                                              ' Row 1, column 8 of flxByProducts is the number of
                                                              ' tables to reverse, retyped as 1, the one table
                                                              ' closed.
                                                              Assert.True(frm.flxByProducts.StartEditing(1, 8))
                                                              frm.flxByProducts.Editor.Text = "1"
                                                              frm.flxByProducts.FinishEditing(False)
                                                          End Sub,
                                                          "UPDATE tblManWIPCompInv SET decPostQty = 3, decPostAmount = 75",
                                                          "UPDATE tblManWIPCompInvBin SET decQty = 3",
                                                          "INSERT INTO tblManBOM (lngManBOMID, strPartNumber, strDesc, strLocation, dteRevDate, decQty, bitInactive, bitPrintInv, bitPrintSO, bitPrintDN) VALUES (1, 'TABLE', 'Table', 'MAIN', '2026-06-01', 1, 0, 0, 0, 0)")
            ' No error dialog may appear for this edit.
            Assert.Empty(lstErrors)
            ' One table reversed, its three legs back: three a table.
            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT decQty, decManQty FROM tblManJobCompInv WHERE strJBDocID = 'JB-000000008'", cn)
                cn.Open()
                Using dr As SqlDataReader = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    ' With only 3 legs posted to WP1 (amount 75) and one table reversed, both the
                    ' per-table quantity and the reversed legs come out as 3 × 1 = 3 rather than
                    ' the planned 4.
                    Assert.Equal("3|3", String.Format("{0:0.##}|{1:0.##}", dr(0), dr(1)))
                End Using
            End Using
        End Sub

        <Fact>
        Public Sub ReversedLabourHoursCutToThoseWorkedAreRecordedAtTheCostOfTheCutHours()
            ' JB1's assembler worked four hours on the table at 10 an hour; two hours are entered to reverse, then ten.
            Dim strCompany As String = Nothing
            Dim lstErrors As List(Of String) = ReverseJB1(strCompany,
                                                          Sub(frm)
                                                              ' Two entries are made: 2 hours, then 10. Ten is
                                                              ' more than the 4 hours posted to WP1, which brings
                                                              ' up the one error the test expects.
                                                              For Each strHours As String In {"2", "10"}
                                                                  ' Row 1, column 5 of flxLabour is the hours to
                                                                  ' reverse.
                                                                  Assert.True(frm.flxLabour.StartEditing(1, 5))
                                                                  frm.flxLabour.Editor.Text = strHours
                                                                  frm.flxLabour.FinishEditing(False)
                                                              Next
                                                          End Sub,
                                                          "INSERT INTO tblManLabour (strLabCode, strDesc, decVariableHourly, bitInactive) VALUES ('ASSY', 'Assembler', 10, 0)",
                                                          "INSERT INTO tblManJobCompLab (strLabCode, strJBDocID, strWCCode, strBOMNumber, intLineNo, decVariableHours, decManVariableHours, decVariableRate, decManAmount) VALUES ('ASSY', 'JB1', 'WC1', 'TABLE', 1, 4, 4, 10, 40)",
                                                          "INSERT INTO tblManWIPCompLab (strWIPDocID, intLineNo, strLabCode, strBOMNumber, decPostVariableHours, decPostAmount) VALUES ('WP1', 1, 'ASSY', 'TABLE', 4, 40)")
            Assert.Single(lstErrors) ' told that only four hours were worked
            ' The ten hours typed are cut back to the 4 worked, costed at the rate of 10: 4 × 10 =
            ' 40, not 10 × 10 = 100.
            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT decManVariableHours, decManAmount FROM tblManJobCompLab WHERE strJBDocID = 'JB-000000008'", cn)
                cn.Open()
                Using dr As SqlDataReader = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    Assert.Equal("4|40", String.Format("{0:0.##}|{1:0.##}", dr(0), dr(1)))
                End Using
            End Using
        End Sub

        <Fact>
        Public Sub ChangingTheFirstBillsRevisionDateLeavesTheSecondBillsQuantityAndCost()
            ' A table is made one at a time, chairs two at a time; each has its own standard cost.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server,
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, strStockUnit, bitInactive, decStandardCost) VALUES ('TABLE', 'Table', 1, 'Each', 0, 50), ('CHAIR', 'Chair', 1, 'Each', 0, 30)",
                "INSERT INTO tblInvExt (strPartNumber, strLocName, decOnHand, decValue, decAvail, bitInactive, bitDefault) VALUES ('TABLE', 'MAIN', 0, 0, 0, 0, 1), ('CHAIR', 'MAIN', 0, 0, 0, 0, 1)",
                "INSERT INTO tblManBOM (lngManBOMID, strPartNumber, strDesc, strLocation, dteRevDate, decQty, bitInactive, bitPrintInv, bitPrintSO, bitPrintDN) VALUES (1, 'TABLE', 'Table', 'MAIN', '2026-06-01', 1, 0, 0, 0, 0), (2, 'CHAIR', 'Chair', 'MAIN', '2026-06-01', 2, 0, 0, 0, 0)")
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .IsAdmin = True, .DefaultInvLocation = "MAIN"}
            frmMain.LoadSessionDates()
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat
            Global.Palladium.Common.Shared.SystemVariables.UserSessionID = Guid.Empty

            ' The queue hands the picker TABLE on the first add and CHAIR on the second. Peek and
            ' then Dequeue give both text boxes the same part.
            Dim queParts As New Queue(Of String)({"TABLE", "CHAIR"})
            Dim strShown As String = Nothing
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_Manufacture
                                        panel.Show()
                                        panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Process Jobs").Selected = True
                                        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(panel.lvwMenu, {EventArgs.Empty})
                                    End Using
                                    Using frm As frmManufactureJobs = Application.OpenForms.OfType(Of frmManufactureJobs)().Single()
                                        ' Two adds fill by-product rows 1 (TABLE) and 2 (CHAIR),
                                        ' each at quantity 2.
                                        frm.btnBOMAdd.PerformClick()
                                        frm.btnBOMAdd.PerformClick()
                                        ' The table's revision date is opened and confirmed.
                                        Assert.True(frm.flxByProducts.StartEditing(1, 3))
                                        ' FinishEditing(False) confirms the revision date with its
                                        ' text unchanged, so only row 1 is edited.
                                        frm.flxByProducts.FinishEditing(False)
                                        ' Row 2 is read as part (column 1), quantity (column 7)
                                        ' and cost (column 6). CHAIR|2|30 means the chair keeps
                                        ' its typed quantity and its standard cost after row 1's
                                        ' edit.
                                        strShown = String.Format("{0}|{1:0.##}|{2:0.##}", frm.flxByProducts(2, 1), frm.flxByProducts(2, 7), frm.flxByProducts(2, 6))
                                    End Using
                                End Sub,
                                Function(dlg)
                                    If TypeOf dlg IsNot frmInvItemBOM Then Return False
                                    Dim pick = DirectCast(dlg, frmInvItemBOM)
                                    pick.txtPartNumber.Text = queParts.Peek() ' as the item picker hands it back
                                    ' ProperCase turns TABLE into Table and CHAIR into Chair for
                                    ' the description.
                                    pick.txtDesc.Text = StrConv(queParts.Dequeue(), VbStrConv.ProperCase)
                                    pick.LoadLocations()
                                    ' Both bills are picked at quantity 2.
                                    pick.nudQty.Value = 2
                                    pick.btnOK.PerformClick()
                                    Return True
                                End Function)
                mSystemVariables.MainForm = Nothing
            End Using
            Assert.Equal("CHAIR|2|30", strShown)
        End Sub

        ''' <summary>
        ''' Reverses JB1 as AClosedJobReversedTakesItsItemOutOfStockAndPutsItsComponentsBack sets it up
        ''' (strExtraSql run after), opened from the Process Jobs item by a user who may edit what a
        ''' reversal reverses; edit is what the user enters before Record. Returns the errors shown, each
        ''' dismissed.
        ''' </summary>
        Private Function ReverseJB1(ByRef strCompany As String, ByVal edit As Action(Of frmManufactureJobs), ParamArray strExtraSql() As String) As List(Of String)
            ' The base rows match the closed-job test's JB1. strExtraSql is appended after them,
            ' so its UPDATEs change those rows before the form loads.
            strCompany = AccountsTests.CreateSampleCompany(server, {
                "UPDATE tblLastIDs SET lngJBNumber = 7",
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, strCurrency, bitLinkWIP, bitIsLinkedAccount) VALUES ('1350', 'Work in progress', 1, 1, 5, 'ZAR', 1, 1)",
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, strAcctSet, strStockUnit, decBuyToStock, bitInactive, decSumOnHand, decSumAvail, decSumValue) VALUES ('TABLE', 'Table', 1, 'STOCK', 'Each', 1, 0, 1, 1, 100), ('LEG', 'Table leg', 1, 'STOCK', 'Each', 1, 0, 0, 0, 0)",
                "INSERT INTO tblInvExt (strPartNumber, strLocName, strAcctSet, decOnHand, decAlloc, decAvail, decOnOrder, decValue, bitInactive, bitDefault) VALUES ('TABLE', 'MAIN', 'STOCK', 1, 0, 1, 0, 100, 0, 1), ('LEG', 'MAIN', 'STOCK', 0, 0, 0, 0, 0, 0, 1)",
                "INSERT INTO tblInvExtBin (strPartNumber, strLocName, lngBinId, decAvail, decAlloc, decOnHand, bitAllowed, bitDefault) VALUES ('TABLE', 'MAIN', 1, 1, 0, 1, 1, 1), ('LEG', 'MAIN', 1, 0, 0, 0, 1, 1)",
                "INSERT INTO tblManWorkCentre (strWCCode, strDesc, bitInactive) VALUES ('WC1', 'Assembly', 0)",
                "INSERT INTO tblManJob (strJBDocID, intType, strReference, dteJournalDate, dteRequired, strWCCode) VALUES ('JB1', 1, 'Order 7', '2026-06-10', '2026-06-20', 'WC1')",
                "INSERT INTO tblManJobByProd (strJBDocID, strPartNumber, strDesc, strLocation, decManQty, decQty) VALUES ('JB1', 'TABLE', 'Table', 'MAIN', 1, 1)",
                "INSERT INTO tblManJobOp (strWCCode, strNotes, strJBDocID) VALUES ('WC1', '', 'JB1')",
                "INSERT INTO tblManJobCompInv (intLineNo, strPartNumber, strDesc, strLocation, decManQty, decManAmount, strBOMNumber, strJBDocID, strWCCode, decQty, decPPUnit) VALUES (1, 'LEG', 'Table leg', 'MAIN', 4, 100, 'TABLE', 'JB1', 'WC1', 4, 25)",
                "INSERT INTO tblManWIP (strWIPDocID, strJBDocID, strWCCode, dteJournalDate, intType) VALUES ('WP1', 'JB1', 'WC1', '2026-06-12', 1)",
                "INSERT INTO tblManWIPCompInv (strWIPDocID, intLineNo, strPartNumber, strLocation, decPostQty, decPostAmount, strBOMNumber) VALUES ('WP1', 1, 'LEG', 'MAIN', 4, 100, 'TABLE')",
                "INSERT INTO tblManWIPCompInvBin (strWIPDocId, intLineNo, lngBinId, decQty) VALUES ('WP1', 1, 1, 4)",
                "INSERT INTO tblManJobClose (strJBDocID, strPartNumber, decManQtyClosed, decManAmount, decManUnitCost, intType, lngJourID, dteJournalDate, dteSystemDate) VALUES ('JB1', 'TABLE', 1, 100, 100, 1, 1, '2026-06-14', '2026-06-14')",
                "INSERT INTO tblManJobCloseBin (strInvDocID, intLineNo, lngBinID, decQty) VALUES ('JB1', 1, 1, 1)"}.Concat(strExtraSql).ToArray())
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            ' MFReverseJobEditQty lets the user retype the quantities and hours being reversed,
            ' which is what the edit actions do.
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .IsAdmin = True, .DefaultInvLocation = "MAIN", .InvShowItemCost = True, .MFReverseJobEditQty = True}
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            frmMain.LoadSessionDates()
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat
            Global.Palladium.Common.Shared.SystemVariables.UserSessionID = Guid.Empty

            Dim lstErrors As New List(Of String)
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_Manufacture
                                        panel.Show()
                                        panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Process Jobs").Selected = True
                                        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(panel.lvwMenu, {EventArgs.Empty})
                                    End Using
                                    Using frm As frmManufactureJobs = Application.OpenForms.OfType(Of frmManufactureJobs)().Single()
                                        frm.LoadJob("JB1") ' as the production schedule opens a job
                                        frm.btnReverse.PerformClick()
                                        ' edit runs after btnReverse and before btnRecord, so its
                                        ' grid changes are the values that get recorded.
                                        edit(frm)
                                        frm.btnRecord.PerformClick()
                                        ' Whatever the edit does, the reversal must still record
                                        ' as JB-000000008 with status REVERSED, even when an error
                                        ' was shown on the way.
                                        Assert.Equal("JB-000000008|REVERSED", frm.txtDocNumber.Text & "|" & frm.lblStatus.Text)
                                    End Using
                                End Sub,
                                Function(dlg)
                                    ' Only error dialogs are handled: the message is kept, and the
                                    ' dialog is closed so the recording can carry on.
                                    If TypeOf dlg IsNot frmErrorDialog Then Return False
                                    lstErrors.Add(dlg.Controls.Find("lblErrorMessage", True)(0).Text)
                                    dlg.Close()
                                    Return True
                                End Function)
                mSystemVariables.MainForm = Nothing
            End Using
            ' Returns the messages in the order the error dialogs appeared, and an empty list when
            ' none did.
            Return lstErrors
        End Function

    End Class

End Namespace
