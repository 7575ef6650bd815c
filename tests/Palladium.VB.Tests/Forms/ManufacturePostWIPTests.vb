' 001's work in progress issue (frmManufacturePostWIP, the Manufacturing panel's Issue Work In
' Progress item, opened from frmMain_Manufacture): a job's component (four legs) is picked through frmManufactureJobPicker, auto-filled
' and recorded: the legs leave stock and work in progress is debited with their cost, against the
' sample company (CreateDB + InstallCompany) on the SQL Server stand-in.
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
    ''' The "VBSqlServer" collection keeps this test from running alongside the others, since it
    ''' rewrites shared session state in mSystemVariables and mSysVariables.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class ManufacturePostWIPTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>
        ''' Builds the sample company from InstallCompany.sql plus a work-in-progress account, one
        ''' stock part held at a location and bin, and a job whose component needs four of that
        ''' part. It then points every shared connection and session setting at that database and
        ''' returns its connection string.
        ''' </summary>
        Private Function CreateWIPCompany() As String
            Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            ' Climbs parent folders from the test's output folder until the install script is
            ' found. If it is never found, dir becomes Nothing and the loop ends in an exception.
            Do Until File.Exists(Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", "PalladiumCASSBAS", "InstallCompany.sql"))
                dir = dir.Parent
            Loop
            ' Splits the script at lines holding only GO (any case, with surrounding blanks),
            ' because GO is a batch separator and not a statement SqlCommand accepts.
            Dim batches As New List(Of String)(Regex.Split(File.ReadAllText(Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", "PalladiumCASSBAS", "InstallCompany.sql")), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase))
            ' Account 1350 carries bitLinkWIP, and it is the account the test later expects to be
            ' debited.
            batches.Add("INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, strCurrency, bitLinkWIP, bitIsLinkedAccount) VALUES ('1350', 'Work in progress', 1, 1, 5, 'ZAR', 1, 1)")
            ' Ten legs worth 250 give a cost of 25 each, so issuing four moves 100 and leaves 6 on
            ' hand worth 150. The location and bin rows hold the same ten.
            batches.Add("INSERT INTO tblInv (strPartNumber, strDesc, intType, strAcctSet, strStockUnit, decBuyToStock, bitInactive, decSumOnHand, decSumAvail, decSumValue) VALUES ('LEG', 'Leg', 1, 'STOCK', 'Each', 1, 0, 10, 10, 250)")
            batches.Add("INSERT INTO tblInvExt (strPartNumber, strLocName, strAcctSet, decOnHand, decAlloc, decAvail, decOnOrder, decValue, bitInactive, bitDefault) VALUES ('LEG', 'MAIN', 'STOCK', 10, 0, 10, 0, 250, 0, 1)")
            batches.Add("INSERT INTO tblInvExtBin (strPartNumber, strLocName, lngBinId, decAvail, decAlloc, decOnHand, bitAllowed, bitDefault) VALUES ('LEG', 'MAIN', 1, 10, 0, 10, 1, 1)")
            batches.Add("INSERT INTO tblManJob (strJBDocID, intType, strReference, dteJournalDate, dteRequired, strWCCode) VALUES ('JB1', 3, 'Order 7', '2026-06-10', '2026-06-20', 'WC1')")
            ' The job's component line asks for 4 LEG from MAIN for 100, which the auto-fill
            ' copies into the issue.
            batches.Add("INSERT INTO tblManJobCompInv (strJBDocID, strWCCode, intLineNo, strBOMNumber, strPartNumber, strDesc, strLocation, decManQty, decManAmount) VALUES ('JB1', 'WC1', 1, 'TABLE', 'LEG', 'Leg', 'MAIN', 4, 100)")
            Dim strCompany As String = server.CreateCompany(batches.ToArray())
            ' The same connection string goes to mSysVariables, the business service connection
            ' and mSystemVariables.cn, so every data path the form uses reaches this company.
            mSysVariables.PL_CurrentConnectionString = strCompany
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.PL_HomeCurrencyCode = "ZAR"
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .IsAdmin = True, .DefaultInvLocation = "MAIN", .InvShowItemCost = True}
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            ' The session and maximum dates are set after LoadSessionDates, so they replace
            ' whatever it loaded.
            frmMain.LoadSessionDates()
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            mSysVariables.dteSessionDate = #6/15/2026#

            Return strCompany
        End Function

        <Fact>
        Public Sub IssuingAJobsComponentTakesItFromStockAndDebitsWorkInProgress()
            Dim strCompany As String = CreateWIPCompany()
            Dim lstMessages As New List(Of String)
            Global.Palladium.Common.Shared.SystemVariables.UserSessionID = Guid.Empty
            Using main As New frmMain
                ' MainForm is set while the panel opens its forms, and cleared before frmMain is
                ' disposed.
                mSystemVariables.MainForm = main
                ' The first delegate drives the panel and the issue form. The second receives each
                ' dialog that appears and returns True for the ones it deals with.
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_Manufacture
                                        panel.Show()
                                        ' The menu entry is found by its text. OnDoubleClick is
                                        ' protected, so reflection is used to raise the
                                        ' double-click that opens the issue form.
                                        panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Issue Work In Progress").Selected = True
                                        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(panel.lvwMenu, {EventArgs.Empty})
                                    End Using
                                    ' The panel does not hand the issue form back, so it is taken
                                    ' from Application.OpenForms. Single fails if none or more
                                    ' than one is open.
                                    Using frm As frmManufacturePostWIP = Application.OpenForms.OfType(Of frmManufacturePostWIP)().Single()
                                        ' The order matters: the job is picked first, then its
                                        ' components are auto-filled, then the issue is recorded.
                                        frm.cmdFindJob.PerformClick()
                                        frm.btnAutoFillInv.PerformClick()
                                        frm.btnRecord.PerformClick()
                                        frm.btnRecord.Enabled = False ' nothing left to discard on closing
                                    End Using
                                End Sub,
                                Function(dlg)
                                    ' Every message box is captured and closed, so any error or
                                    ' confirmation the form raises makes Assert.Empty fail below.
                                    If dlg.GetType().Name = "MessageBoxForm" Then
                                        lstMessages.Add(dlg.Text)
                                        dlg.Close()
                                        Return True
                                    End If
                                    Dim picker = TryCast(dlg, frmManufactureJobPicker)
                                    If picker Is Nothing Then Return False
                                    ' Selects the first listed job, JB1 being the only one. An
                                    ' empty list leaves the picker untouched but still reports it
                                    ' as handled.
                                    If picker.lvwJobs.Items.Count > 0 Then
                                        picker.lvwJobs.Items(0).Selected = True
                                        picker.OK_Button.PerformClick()
                                    End If
                                    Return True
                                End Function)
                mSystemVariables.MainForm = Nothing
            End Using
            Assert.Empty(lstMessages)

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                ' After the issue, on hand is 10 - 4 = 6 and value is 250 - 100 = 150.
                Using cmd As New SqlCommand("SELECT decOnHand, decValue FROM tblInvExt WHERE strPartNumber = 'LEG' AND strLocName = 'MAIN'", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    Assert.Equal("6|150", String.Format("{0:0.##}|{1:0.##}", dr(0), dr(1)))
                End Using
                ' Nets the debits on 1350 against the credits on 1200 across all journal entries.
                ' Both are expected to be 100, the cost of the four legs.
                Using cmd As New SqlCommand("SELECT SUM(CASE WHEN intGLNumber = '1350' THEN decDebits - decCredits ELSE 0 END), SUM(CASE WHEN intGLNumber = '1200' THEN decCredits - decDebits ELSE 0 END) FROM tblJournalEnt", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    Assert.Equal("100|100", String.Format("{0:0.##}|{1:0.##}", dr(0), dr(1)))
                End Using
            End Using
        End Sub

    End Class

End Namespace
