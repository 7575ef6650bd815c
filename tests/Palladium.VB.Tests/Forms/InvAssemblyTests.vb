' 001's assembly (frmInvAssembly, the Inventory panel's Assembly item): the components typed into
' their grid leave stock at their average cost, the assembled item typed into its grid comes in at
' their total, one balanced journal, against the sample company (CreateDB + InstallCompany) on the
' SQL Server stand-in.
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
    ''' Tests sharing the "VBSqlServer" collection share the fixture and are not run in parallel
    ''' with one another.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class InvAssemblyTests
        Private ReadOnly server As SqlServerFixture

        ''' <summary>
        ''' xUnit passes in the collection's fixture.
        ''' </summary>
        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>The sample company with LEG, TOP and TABLE in stock at MAIN, each in a bin of its own, and the settings the form reads.</summary>
        Private Function CreateCompany(ParamArray strExtraSql() As String) As String
            Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            Do Until File.Exists(Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", "PalladiumCASSBAS", "InstallCompany.sql"))
                dir = dir.Parent
            Loop
            ' The company script is split on its GO lines, as each batch must be run on its own.
            Dim batches As New List(Of String)(Regex.Split(File.ReadAllText(Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", "PalladiumCASSBAS", "InstallCompany.sql")), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase))
            ' Three bins at MAIN, one per item below.
            batches.Add("INSERT INTO tblInvLocBin (strLocName, strBinCode, strDescription, bitInactive) VALUES ('MAIN', 'L1', 'Legs', 0), ('MAIN', 'T1', 'Tops', 0), ('MAIN', 'T2', 'Tables', 0)")
            ' Each item's stock sits in a bin of its own, which its line takes without the bin
            ' picker. The assembled line's bin is the one whose available quantity equals the line's (1).
            For Each item As String() In {New String() {"LEG", "10", "25", "L1"}, New String() {"TOP", "5", "50", "T1"}, New String() {"TABLE", "1", "20", "T2"}}
                ' The String() is passed as the format's argument array, so {0} to {3} are the
                ' entry's four fields.
                batches.Add(String.Format("INSERT INTO tblInv (strPartNumber, strDesc, intType, strAcctSet, strStockUnit, decBuyToStock, bitInactive, decSumOnHand, decSumAvail, decSumValue) VALUES ('{0}', '{0}', 1, 'STOCK', 'Each', 1, 0, {1}, {1}, {2})", item))
                batches.Add(String.Format("INSERT INTO tblInvExt (strPartNumber, strLocName, strAcctSet, decOnHand, decAlloc, decAvail, decOnOrder, decValue, bitInactive, bitDefault) VALUES ('{0}', 'MAIN', 'STOCK', {1}, 0, {1}, 0, {2}, 0, 1)", item))
                ' The bin's id comes from its code, since the bin table numbers its rows itself.
                batches.Add(String.Format("INSERT INTO tblInvExtBin (strPartNumber, strLocName, lngBinId, decAvail, decAlloc, decOnHand, bitAllowed, bitDefault) SELECT '{0}', 'MAIN', lngId, {1}, 0, {1}, 1, 1 FROM tblInvLocBin WHERE strBinCode = '{3}'", item))
            Next
            ' Extra rows run last, so they can change the seeded items.
            batches.AddRange(strExtraSql)
            Dim strCompany As String = server.CreateCompany(batches.ToArray())
            mSysVariables.PL_CurrentConnectionString = strCompany
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.PL_HomeCurrencyCode = "ZAR"
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .DefaultInvLocation = "MAIN", .InvShowItemCost = True, .IsAdmin = True}
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            frmMain.LoadSessionDates()
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            ' Fixes the session date so the document's date is the same each run.
            mSysVariables.dteSessionDate = #6/15/2026#
            Return strCompany
        End Function

        <Fact>
        Public Sub ComponentsLeaveAndTheAssembledItemComesInUnderOneBalancedJournal()
            Dim strCompany As String = CreateCompany()
            Dim lstMessages As New List(Of String)
            Dim strNumber As String = Nothing
            DialogPlay.Play(Sub()
                                Using panel As New frmMain_Inventory
                                    OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Assembly").Tag))
                                End Using
                                Using frm As frmInvAssembly = Application.OpenForms.OfType(Of frmInvAssembly)().Single()
                                    ' Column 0 is the item and column 6 the quantity.
                                    Edit(frm.flxComponent, 1, 0, "LEG")
                                    Edit(frm.flxComponent, 1, 6, "4")
                                    ' TOP's quantity is left as the form fills it; the check below
                                    ' expects one top to leave.
                                    Edit(frm.flxComponent, 2, 0, "TOP")
                                    Edit(frm.flxAssembly, 1, 0, "TABLE")
                                    frm.btnRecord.PerformClick()
                                    strNumber = If(frm.btnRecord.Enabled, "", frm.lblDocNumber.Text)
                                End Using
                            End Sub,
                            Function(dlg)
                                ' Both error dialogs and message boxes are recorded, so any
                                ' message at all fails the test.
                                If TypeOf dlg Is frmErrorDialog Then
                                    lstMessages.Add(dlg.Controls.Find("lblErrorMessage", True)(0).Text)
                                ElseIf dlg.GetType().Name = "MessageBoxForm" Then
                                    lstMessages.Add(dlg.Text)
                                Else
                                    Return False
                                End If
                                dlg.Close()
                                Return True
                            End Function)
            Assert.Empty(lstMessages)
            ' Record leaving its button enabled gives "", which this rejects.
            Assert.NotEqual("", strNumber)

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Dim value = Function(strSql As String) CStr(New SqlCommand(strSql, cn).ExecuteScalar())
                ' Four legs and a top out at their average cost (2.50 and 10.00); the table in at their 20.00.
                Assert.Equal({"LEG 6.0000 15.0000", "TOP 4.0000 40.0000", "TABLE 2.0000 40.0000"}, {"LEG", "TOP", "TABLE"}.Select(Function(p) value("SELECT strPartNumber + ' ' + CAST(decOnHand AS varchar) + ' ' + CAST(decValue AS varchar) FROM tblInvExt WHERE strPartNumber = '" & p & "'")))
                ' One journal whose debits and credits are both 20.00, the value of the table
                ' made.
                Assert.Equal("1|20.00|20.00", value("SELECT CAST(COUNT(DISTINCT lngJourID) AS varchar) + '|' + CAST(CAST(SUM(decDebits) AS decimal(19,2)) AS varchar) + '|' + CAST(CAST(SUM(decCredits) AS decimal(19,2)) AS varchar) FROM tblJournalEnt"))
                ' One document with three detail lines: two components and the assembled item.
                Assert.Equal(strNumber & "|3", value("SELECT d.strAsmDocID + '|' + CAST(COUNT(*) AS varchar) FROM tblInvAsmDoc d INNER JOIN tblInvAsmDocDT l ON l.strAsmDocID = d.strAsmDocID GROUP BY d.strAsmDocID"))
            End Using
        End Sub

        <Fact>
        Public Sub LoadProductionJobFillsTheJobsItemAndItsBillOfMaterialsAtCostAndRecordsThem()
            ' An open job for one table, whose bill of materials is four legs and a top.
            Dim strCompany As String = CreateCompany("UPDATE tblInv SET intBOMQty = 1, bitUseBOM = 1 WHERE strPartNumber = 'TABLE'",
                "INSERT INTO tblInvBOM (strPartNumber, strPartItemNumber, strLocName, intQtyToUse) VALUES ('TABLE', 'LEG', 'MAIN', 4), ('TABLE', 'TOP', 'MAIN', 1)",
                "INSERT INTO tblProductionSchedule (strProdNumber, strPartNumber, decReqQty, strLocName, dteStartDate, dteDueDate, blnDisassemble, blnCompleted, decManQty, bitCleared, dteSystemDate, strUserName) VALUES ('PS-000000007', 'TABLE', 1, 'MAIN', '2026-06-10', '2026-06-20', 0, 0, 0, 0, '2026-06-01', 'Administrator')")
            Dim strLoaded As String = Nothing, strNumber As String = Nothing
            DialogPlay.Play(Sub()
                                Using panel As New frmMain_Inventory
                                    OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Assembly").Tag))
                                End Using
                                Using frm As frmInvAssembly = Application.OpenForms.OfType(Of frmInvAssembly)().Single()
                                    ' Loading opens the job picker; the handler takes its first
                                    ' job.
                                    frm.btnLoadProdJob.PerformClick()
                                    ' Each grid keeps a blank line for the next item.
                                    strLoaded = String.Join(";", {frm.flxComponent, frm.flxAssembly}.SelectMany(Function(flx) Enumerable.Range(1, flx.Rows.Count - 1).Where(Function(r) CStr(flx(r, "Number")) <> "").Select(Function(r) String.Format("{0} {1:0.##} {2:0.00}", flx(r, "Number"), flx(r, "Quantity"), flx(r, "Amount")))))
                                    frm.btnRecord.PerformClick()
                                    strNumber = If(frm.btnRecord.Enabled, "", frm.lblDocNumber.Text)
                                End Using
                            End Sub,
                            Function(dlg)
                                Dim pick = TryCast(dlg, frmInvWorkOrdersPicker)
                                ' False leaves an empty or other dialog unhandled.
                                If pick Is Nothing OrElse pick.lvwDocs.Items.Count = 0 Then Return False
                                pick.lvwDocs.Items(0).Selected = True
                                pick.OK_Button.PerformClick()
                                Return True
                            End Function)
            ' Four legs at 2.50 and a top at 10.00 make the table's 20.00.
            Assert.Equal("LEG 4 10.00;TOP 1 10.00;TABLE 1 20.00", strLoaded)
            Assert.NotEqual("", strNumber)
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                ' The table made comes in: 1 + 1 = 2 on hand worth 20 + 20 = 40.
                Assert.Equal("2.0000 40.0000", CStr(New SqlCommand("SELECT CAST(decOnHand AS varchar) + ' ' + CAST(decValue AS varchar) FROM tblInvExt WHERE strPartNumber = 'TABLE'", cn).ExecuteScalar()))
            End Using
        End Sub

        <Fact>
        Public Sub LoadProductionJobCostsADimensionTrackedItemAtItsComponentsOverTheJobsQuantity()
            ' A job for two tables, kept by dimension, of which three are on hand: two more in T3,
            ' the bin the job's two take without the bin picker.
            CreateCompany("UPDATE tblInv SET intBOMQty = 1, bitUseBOM = 1, strInvSerialType = 'DIM', bitInvSerialType = 1, strBuyUnit = 'Each', decSumOnHand = 3, decSumAvail = 3, decSumValue = 60 WHERE strPartNumber = 'TABLE'",
                "UPDATE tblInvExt SET decOnHand = 3, decAvail = 3, decValue = 60 WHERE strPartNumber = 'TABLE'",
                "INSERT INTO tblInvLocBin (strLocName, strBinCode, strDescription, bitInactive) VALUES ('MAIN', 'T3', 'More tables', 0)",
                "INSERT INTO tblInvExtBin (strPartNumber, strLocName, lngBinId, decAvail, decAlloc, decOnHand, bitAllowed, bitDefault) SELECT 'TABLE', 'MAIN', lngId, 2, 0, 2, 1, 0 FROM tblInvLocBin WHERE strBinCode = 'T3'",
                "INSERT INTO tblInvSerialTypes (strInvSerialType, intType, bitMethod, bitDimensionExist) VALUES ('DIM', 1, 1, 1)",
                "INSERT INTO tblInvBOM (strPartNumber, strPartItemNumber, strLocName, intQtyToUse) VALUES ('TABLE', 'LEG', 'MAIN', 4), ('TABLE', 'TOP', 'MAIN', 1)",
                "INSERT INTO tblProductionSchedule (strProdNumber, strPartNumber, decReqQty, strLocName, dteStartDate, dteDueDate, blnDisassemble, blnCompleted, decManQty, bitCleared, dteSystemDate, strUserName) VALUES ('PS-000000007', 'TABLE', 2, 'MAIN', '2026-06-10', '2026-06-20', 0, 0, 0, 0, '2026-06-01', 'Administrator')")
            ' Only the assembled line is checked; nothing is recorded.
            Dim strLoaded As String = Nothing
            DialogPlay.Play(Sub()
                                Using panel As New frmMain_Inventory
                                    OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Assembly").Tag))
                                End Using
                                Using frm As frmInvAssembly = Application.OpenForms.OfType(Of frmInvAssembly)().Single()
                                    frm.btnLoadProdJob.PerformClick()
                                    ' The unit cost is the components' total over the job's
                                    ' quantity: 40 / 2 = 20.
                                    strLoaded = String.Format("{0} {1:0.##} {2:0.00} {3:0.00}", frm.flxAssembly(1, "Number"), frm.flxAssembly(1, "Quantity"), frm.flxAssembly(1, "UnitCost"), frm.flxAssembly(1, "Amount"))
                                End Using
                            End Sub,
                            Function(dlg)
                                ' Closed without entering any dimensions.
                                If TypeOf dlg Is frmSerialNumbers Then ' the tables' dimensions are left for later
                                    dlg.Close()
                                    Return True
                                End If
                                Dim pick = TryCast(dlg, frmInvWorkOrdersPicker)
                                If pick Is Nothing OrElse pick.lvwDocs.Items.Count = 0 Then Return False
                                pick.lvwDocs.Items(0).Selected = True
                                pick.OK_Button.PerformClick()
                                Return True
                            End Function)
            ' Eight legs at 2.50 and two tops at 10.00 make 40.00, 20.00 a table.
            Assert.Equal("TABLE 2 20.00 40.00", strLoaded)
        End Sub

        ''' <summary>Types a value into a grid cell as the user does, so the form's AfterEdit runs.</summary>
        Private Shared Sub Edit(ByVal flx As C1.Win.C1FlexGrid.C1FlexGrid, ByVal row As Integer, ByVal col As Integer, ByVal strValue As String)
            ' StartEditing returns False for a cell that can't be edited, which the assertion
            ' reports.
            Assert.True(flx.StartEditing(row, col))
            flx.Editor.Text = strValue
            flx.FinishEditing(False)
        End Sub

    End Class

End Namespace
