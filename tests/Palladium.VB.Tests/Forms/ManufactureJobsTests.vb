' 001's manufacturing jobs (frmManufactureJobs): the Manufacturing panel's Process Jobs item, double-
' clicked as the panel's own handler reads its code, opens a new job; a bill of materials is added
' (frmInvItemBOM), its operations and components generated for the quantity to make, and the job is
' recorded under the next JB number, then adjusted in place, against the sample company (CreateDB + InstallCompany) on the
' SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class ManufactureJobsTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub ProcessJobsItemRecordsAJobUnderTheNextNumberAndAdjustsItInPlace()
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server,
                "UPDATE tblLastIDs SET lngJBNumber = 7",
                "INSERT INTO tblInvLoc (strLocName, intType, strDesc, bitDefault) VALUES ('MAIN', 0, 'Main store', 1)",
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, strStockUnit, bitInactive, decLastPPUnit, decBuyToStock) VALUES ('TABLE', 'Table', 1, 'Each', 0, 0, 1), ('LEG', 'Table leg', 1, 'Each', 0, 5, 1)",
                "INSERT INTO tblInvExt (strPartNumber, strLocName, decOnHand, decValue, decAvail, bitInactive, bitDefault) VALUES ('TABLE', 'MAIN', 0, 0, 0, 0, 1), ('LEG', 'MAIN', 20, 100, 20, 0, 1)",
                "INSERT INTO tblManWorkCentre (strWCCode, strDesc, bitInactive) VALUES ('WC1', 'Assembly', 0)",
                "INSERT INTO tblManBOM (lngManBOMID, strPartNumber, strDesc, strLocation, dteRevDate, decQty, bitInactive, bitPrintInv, bitPrintSO, bitPrintDN) VALUES (1, 'TABLE', 'Table', 'MAIN', '2026-06-01', 1, 0, 0, 0, 0)",
                "INSERT INTO tblManBOMOp (lngManBOMID, strWCCode, strNotes) VALUES (1, 'WC1', 'Glue and screw')",
                "INSERT INTO tblManBOMCompInv (lngManBOMID, strWCCode, intLineNo, strPartNumber, strLocation, decQty, strDesc) VALUES (1, 'WC1', 1, 'LEG', 'MAIN', 4, 'Table leg')")
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .IsAdmin = True, .DefaultInvLocation = "MAIN"}
            mSysVariables.dteSessionDate = #6/15/2026#
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat
            ' The program's start makes the WPF application the panels' session check looks through.
            If System.Windows.Application.Current Is Nothing Then Dim wpf As New System.Windows.Application()
            ' No login ran here, so no user session was started (a start test's session is not this company's).
            Global.Palladium.Common.Shared.SystemVariables.UserSessionID = Guid.Empty

            Dim strJob As String = Nothing
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_Manufacture
                                        panel.Show()
                                        panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Process Jobs").Selected = True
                                        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(panel.lvwMenu, {EventArgs.Empty})
                                    End Using
                                    Using frm As frmManufactureJobs = Application.OpenForms.OfType(Of frmManufactureJobs)().Single()
                                        frm.btnBOMAdd.PerformClick()
                                        frm.btnGenerate.PerformClick()
                                        frm.btnRecord.PerformClick()
                                        strJob = frm.txtDocNumber.Text
                                        ' Adjusted: five tables instead of three, recorded in place.
                                        frm.btnAdjust.PerformClick()
                                        Assert.True(frm.flxByProducts.StartEditing(1, 8))
                                        frm.flxByProducts.Editor.Text = "5"
                                        frm.flxByProducts.FinishEditing(False)
                                        frm.btnRecord.PerformClick()
                                        Assert.Equal(strJob, frm.txtDocNumber.Text)
                                    End Using
                                End Sub,
                                Function(dlg)
                                    If TypeOf dlg IsNot frmInvItemBOM Then Return False
                                    Dim pick = DirectCast(dlg, frmInvItemBOM)
                                    pick.txtPartNumber.Text = "TABLE" ' as the item picker hands it back
                                    pick.txtDesc.Text = "Table"
                                    pick.LoadLocations()
                                    pick.nudQty.Value = 3
                                    pick.btnOK.PerformClick()
                                    Return True
                                End Function)
                mSystemVariables.MainForm = Nothing
            End Using

            Assert.Equal("JB-000000008", strJob)
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Using cmd As New SqlCommand("SELECT J.intType, J.strWCCode, P.strPartNumber, P.decManQty, (SELECT lngJBNumber FROM tblLastIDs) FROM tblManJob J INNER JOIN tblManJobByProd P ON J.strJBDocID = P.strJBDocID WHERE J.strJBDocID = 'JB-000000008'", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    Assert.Equal("0|WC1|TABLE|5|8", String.Format("{0}|{1}|{2}|{3:0.##}|{4}", dr(0), dr(1), dr(2), dr(3), dr(4)))
                    Assert.False(dr.Read())
                End Using
                ' Four legs a table, five tables, at the legs' average cost of 5.
                Using cmd As New SqlCommand("SELECT strBOMNumber, strPartNumber, strWCCode, decQty, decManQty, decManAmount FROM tblManJobCompInv WHERE strJBDocID = 'JB-000000008'", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    Assert.Equal("TABLE|LEG|WC1|4|20|100", String.Format("{0}|{1}|{2}|{3:0.##}|{4:0.##}|{5:0.##}", dr(0), dr(1), dr(2), dr(3), dr(4), dr(5)))
                    Assert.False(dr.Read())
                End Using
                Using cmd As New SqlCommand("SELECT strWCCode + ': ' + strNotes FROM tblManJobOp WHERE strJBDocID = 'JB-000000008'", cn)
                    Assert.Equal("WC1: Glue and screw", CStr(cmd.ExecuteScalar()))
                End Using
            End Using
        End Sub

    End Class

End Namespace
