' 001's job close (frmManufactureJobClose, the Manufacturing panel's Close Jobs): a job whose work in
' progress (100) equals what it makes (one table at its average cost of 100) is picked in
' frmManufactureJobPicker and closed: the table enters stock at that cost, the job is marked closed
' and its work in progress is credited in one journal; a line whose raised quantity moves it to
' another bin is booked to that bin; a job with work in progress that none of its items carries is
' refused and left open, against the sample company (CreateDB + InstallCompany) on the SQL Server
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
    ''' Tests in one xUnit collection never run in parallel, which matters here because each test
    ''' overwrites shared statics such as mSystemVariables.cn and PL_BinAllow.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class ManufactureJobCloseTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>A job making one table (average cost 100) with 100 of work in progress posted for it, plus extraSql.</summary>
        Private Function CreateJobCompany(ByVal ParamArray extraSql() As String) As String
            ' The loop climbs from the test binaries' folder until a parent holds the
            ' InstallCompany.sql script. If no folder on the way up has it, dir.Parent becomes
            ' Nothing and the next check throws NullReferenceException.
            Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            Do Until File.Exists(Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", "PalladiumCASSBAS", "InstallCompany.sql"))
                dir = dir.Parent
            Loop
            ' SqlCommand does not accept GO, so the script is split on lines holding only GO
            ' (case-insensitive, with ^ and $ matching per line). Each piece then goes to
            ' CreateCompany as its own batch.
            Dim batches As New List(Of String)(Regex.Split(File.ReadAllText(Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", "PalladiumCASSBAS", "InstallCompany.sql")), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase))
            ' Account 1350, flagged bitLinkWIP, is the work-in-progress account that the close
            ' test expects to be credited.
            batches.Add("INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, strCurrency, bitLinkWIP, bitIsLinkedAccount) VALUES ('1350', 'Work in progress', 1, 1, 5, 'ZAR', 1, 1)")
            batches.Add("INSERT INTO tblInv (strPartNumber, strDesc, intType, strAcctSet, strStockUnit, decBuyToStock, bitInactive) VALUES ('TABLE', 'Table', 1, 'STOCK', 'Each', 1, 0)")
            ' One TABLE on hand worth 100 gives an average cost of 100, the cost the closed table
            ' must enter stock at. Bin 1 holds that one table.
            batches.Add("INSERT INTO tblInvExt (strPartNumber, strLocName, strAcctSet, decOnHand, decAlloc, decAvail, decOnOrder, decValue, bitInactive, bitDefault) VALUES ('TABLE', 'MAIN', 'STOCK', 1, 0, 1, 0, 100, 0, 1)")
            batches.Add("INSERT INTO tblInvExtBin (strPartNumber, strLocName, lngBinId, decAvail, decAlloc, decOnHand, bitAllowed, bitDefault) VALUES ('TABLE', 'MAIN', 1, 1, 0, 1, 1, 1)")
            ' The tblInv totals are set to match the single location row.
            batches.Add("UPDATE tblInv SET decSumOnHand = 1, decSumAvail = 1, decSumValue = 100 WHERE strPartNumber = 'TABLE'")
            ' JB1 is to make one TABLE (decManQty 1 in tblManJobByProd) from work centre WC1.
            batches.Add("INSERT INTO tblManJob (strJBDocID, intType, strReference, dteJournalDate, dteRequired, strWCCode) VALUES ('JB1', 3, 'Order 7', '2026-06-10', '2026-06-20', 'WC1')")
            batches.Add("INSERT INTO tblManJobByProd (strJBDocID, strPartNumber, strDesc, strLocation, decManQty, decQty) VALUES ('JB1', 'TABLE', 'Table', 'MAIN', 1, 1)")
            ' WP1 posted four LEGs worth 100 into JB1's work in progress. That equals one table at
            ' average cost 100, so the close balances unless a test adds more.
            batches.Add("INSERT INTO tblManWIP (strWIPDocID, strJBDocID, strWCCode, dteJournalDate, intType) VALUES ('WP1', 'JB1', 'WC1', '2026-06-12', 0)")
            batches.Add("INSERT INTO tblManWIPCompInv (strWIPDocID, intLineNo, strPartNumber, strLocation, decPostQty, decPostAmount, strBOMNumber) VALUES ('WP1', 1, 'LEG', 'MAIN', 4, 100, 'TABLE')")
            ' extraSql runs after the base rows, so its statements can add to them or change them.
            batches.AddRange(extraSql)
            Dim strCompany As String = server.CreateCompany(batches.ToArray())
            mSysVariables.PL_CurrentConnectionString = strCompany
            ' The business-service connection is set only after PL_CurrentConnectionString already
            ' names the new company.
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.PL_HomeCurrencyCode = "ZAR"
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .IsAdmin = True, .DefaultInvLocation = "MAIN", .InvShowItemCost = True}
            ' clUserSet is built from mSystemVariables.cn, so cn has to be assigned first.
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            ' dteMaximumAllowed and dteSessionDate are assigned after LoadSessionDates, so these
            ' values win over whatever it loaded.
            frmMain.LoadSessionDates()
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            mSysVariables.dteSessionDate = #6/15/2026#

            Return strCompany
        End Function

        ''' <summary>Picks the job in the job picker, types strQty (if given) as the first line's quantity and records the close; returns the titles of the message boxes shown.</summary>
        Private Function CloseTheJob(Optional ByVal strQty As String = Nothing) As List(Of String)
            ' Only message-box titles are collected. Tests assert on their count: Empty when the
            ' close went through, Single when it was refused.
            Dim lstMessages As New List(Of String)
            Using main As New frmMain
                mSystemVariables.MainForm = main
                Using frm As New frmManufactureJobClose
                    DialogPlay.Play(Sub()
                                        frm.Show()
                                        ' btnNew opens frmManufactureJobPicker, which the handler
                                        ' below answers by choosing its first job; optClose then
                                        ' selects closing.
                                        frm.btnNew.PerformClick()
                                        frm.optClose.Checked = True
                                        If strQty IsNot Nothing Then
                                            ' Row 1, column 6 of flxBOM is the first line's
                                            ' quantity cell. Assert.True fails the test if the
                                            ' grid refuses to start editing it.
                                            Assert.True(frm.flxBOM.StartEditing(1, 6))
                                            frm.flxBOM.Editor.Text = strQty
                                            ' FinishEditing(False) keeps the typed value rather
                                            ' than cancelling the edit.
                                            frm.flxBOM.FinishEditing(False)
                                        End If
                                        frm.btnRecord.PerformClick()
                                    End Sub,
                                    Function(dlg)
                                        ' Message boxes are recognised by their window class name.
                                        ' Each is closed after its title is stored, so the close
                                        ' can carry on.
                                        If dlg.GetType().Name = "MessageBoxForm" Then
                                            lstMessages.Add(dlg.Text)
                                            dlg.Close()
                                            Return True
                                        End If
                                        Dim picker = TryCast(dlg, frmManufactureJobPicker)
                                        If picker Is Nothing Then Return False
                                        ' If the picker lists no job it is left without a choice,
                                        ' and the close has no job to record.
                                        If picker.lvwJobs.Items.Count > 0 Then
                                            picker.lvwJobs.Items(0).Selected = True
                                            picker.OK_Button.PerformClick()
                                        End If
                                        Return True
                                    End Function)
                    frm.btnRecord.Enabled = False ' nothing left to discard on closing
                End Using
                mSystemVariables.MainForm = Nothing
            End Using

            Return lstMessages
        End Function

        <Fact>
        Public Sub ClosingAJobPutsItsItemInStockAndCreditsWorkInProgress()
            Dim strCompany As String = CreateJobCompany()
            ' The close must show no message box at all.
            Assert.Empty(CloseTheJob())

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Using cmd As New SqlCommand("SELECT intType FROM tblManJob WHERE strJBDocID = 'JB1'", cn)
                    ' The job's type is compared with PL_JobCloseType.Closed through CInt, since
                    ' the column holds an integer.
                    Assert.Equal(CInt(PL_JobCloseType.Closed), CInt(cmd.ExecuteScalar()))
                End Using
                ' On hand goes from 1 to 2 and value from 100 to 200, so the one table made
                ' entered stock at the average cost of 100.
                Using cmd As New SqlCommand("SELECT decOnHand, decValue FROM tblInvExt WHERE strPartNumber = 'TABLE' AND strLocName = 'MAIN'", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    Assert.Equal("2|200", String.Format("{0:0.##}|{1:0.##}", dr(0), dr(1)))
                End Using
                ' Account 1350 is credited net 100 and account 1200 debited net 100, both in
                ' tblJournalEnt; each sum ignores every other account's lines.
                Using cmd As New SqlCommand("SELECT SUM(CASE WHEN intGLNumber = '1350' THEN decCredits - decDebits ELSE 0 END), SUM(CASE WHEN intGLNumber = '1200' THEN decDebits - decCredits ELSE 0 END) FROM tblJournalEnt", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    Assert.Equal("100|100", String.Format("{0:0.##}|{1:0.##}", dr(0), dr(1)))
                End Using
            End Using
        End Sub

        <Fact>
        Public Sub AJobWhoseWorkInProgressItsItemsDoNotCarryIsNotClosed()
            ' A 20 overhead posted to WP1 raises the job's work in progress to 120 while the table
            ' carries only 100, leaving 20 that no item takes.
            Dim strCompany As String = CreateJobCompany("INSERT INTO tblManWIPCompOverhead (strWIPDocID, intLineNo, intGLNumber, decAmount, decPostAmount) VALUES ('WP1', 1, '5000', 20, 20)")
            ' The refusal shows exactly one message box.
            Assert.Single(CloseTheJob())
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Using cmd As New SqlCommand("SELECT (SELECT intType FROM tblManJob WHERE strJBDocID = 'JB1'), (SELECT decOnHand FROM tblInvExt WHERE strPartNumber = 'TABLE'), (SELECT COUNT(*) FROM tblJournalEnt)", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    ' The job keeps type WIP, the table stays at 1 on hand, and tblJournalEnt has
                    ' no rows, so nothing of the close was written.
                    Assert.Equal(String.Format("{0}|1|0", CInt(PL_JobCloseType.WIP)), String.Format("{0}|{1:0.##}|{2}", dr(0), dr(1), dr(2)))
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' Bin A1 is the sample's bin 1, which the base rows give one table; here it stops being
        ''' the default and B1 becomes the default with five.
        ''' </summary>
        <Fact>
        Public Sub ARaisedQuantityIsBookedToTheBinTheLineShows()
            ' The table has 1 available in the shelf A1, a stocking bin, and 5 in B1, its default bin.
            Dim strCompany As String = CreateJobCompany(
                "INSERT INTO tblInvLocBin (strLocName, strBinCode, strDescription, bitPickingBin, bitReceivingBin, bitProductionBin, bitStockingBin, bitInactive) VALUES ('MAIN', 'B1', 'Floor', 0, 0, 0, 0, 0)",
                "UPDATE tblInvExtBin SET bitDefault = 0 WHERE strPartNumber = 'TABLE'",
                "INSERT INTO tblInvExtBin (strPartNumber, strLocName, lngBinId, decAvail, decAlloc, decOnHand, bitAllowed, bitDefault) SELECT 'TABLE', 'MAIN', lngId, 5, 0, 5, 1, 1 FROM tblInvLocBin WHERE strBinCode = 'B1'")
            ' PL_BinAllow turns bin handling on. It is reset in Finally so a failed close cannot
            ' leave it on for later tests in the collection.
            mSystemVariables.PL_BinAllow = True
            Try
                ' The one table planned is put in A1; raised to three, the line moves to B1.
                Assert.Empty(CloseTheJob("3"))
            Finally
                mSystemVariables.PL_BinAllow = False
            End Try

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                ' Exactly one bin row, B1 with 3, shows the whole raised quantity booked to the
                ' bin the line moved to, and nothing left in A1.
                Using cmd As New SqlCommand("SELECT b.strBinCode, c.decQty FROM tblManJobCloseBin c INNER JOIN tblInvLocBin b ON b.lngId = c.lngBinId", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    Assert.Equal("B1|3", String.Format("{0}|{1:0.##}", dr(0), dr(1)))
                    Assert.False(dr.Read())
                End Using
            End Using
        End Sub

    End Class

End Namespace
