' 001's open item allocation (frmAccountItemAlloc): an account's debit lines allocated against its
' credit lines, against the sample company (CreateDB + InstallCompany) on the SQL Server stand-in.
' No menu or panel item of the first commit opens the form, so the test opens it itself.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' The "VBSqlServer" collection gives every test class in it one shared SqlServerFixture, and
    ''' xUnit never runs tests of one collection in parallel, which these tests need because they
    ''' all set shared session state such as mSysVariables and mSystemVariables.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class AccountItemAllocTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub UnbalancedAllocationIsRefusedAndABalancedOneLeavesTheRemainderUnallocated()
            ' A sales invoice of 115.00 and a receipt of 100.00 on the receivables account.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server,
                "INSERT INTO tblJournal (dteJournalDate, intEntryType, intModule, strComment, strSource) VALUES ('2026-06-01', 1, 2, 'Invoice', 'INV-000000001'), ('2026-06-10', 5, 2, 'Receipt', 'RC-000000001')",
                "INSERT INTO tblJournalEnt (lngJourID, intLineNum, intGLNumber, decDebits, decCredits, decAmount, strComment) VALUES (1, 1, '1100', 115, 0, 115, 'Invoice'), (2, 1, '1100', 0, 100, -100, 'Receipt')")
            ' This comes after CreateSampleCompany, which has just pointed the session connection
            ' at the new company, so the session dates are read from that company.
            frmMain.LoadSessionDates()
            Using frm As New frmAccountItemAlloc
                frm.Show()
                frm.txtAcct1.Text = "1100"
                ' Refresh loads account 1100's open items into flxTrans. Grid row 0 is the header,
                ' so the invoice and the receipt sit in rows 1 and 2, as the assertion below
                ' checks.
                frm.btnRefresh.PerformClick()
                ' Setting a cell from code raises no grid event, so this helper writes the value
                ' and then calls the form's private flxTrans_AfterEdit by reflection, as the grid
                ' would after a user's edit.
                Dim AfterEdit = Sub(ByVal row As Integer, ByVal col As Integer, ByVal value As Decimal)
                                    frm.flxTrans(row, col) = value
                                    frm.GetType().GetMethod("flxTrans_AfterEdit", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, {frm.flxTrans, New C1.Win.C1FlexGrid.RowColEventArgs(row, col)})
                                End Sub
                Assert.Equal({"INV-000000001", "RC-000000001"}, {CStr(frm.flxTrans(1, 0)), CStr(frm.flxTrans(2, 0))})
                ' The receipt in row 2 gets 100 in column 6 and the invoice in row 1 gets 90 in
                ' column 7, so the allocations differ by 100 − 90 = 10, the net the form shows.
                AfterEdit(2, 6, 100D)
                AfterEdit(1, 7, 90D)
                Assert.Equal(10D, frm.nudAllocatedNet.Value)
                Dim strRefusal As String = Nothing
                ' Recording with a net of 10 must be refused. The handler takes only the
                ' frmErrorDialog, keeps its message text and closes it.
                DialogPlay.Play(Sub() frm.btnRecord.PerformClick(),
                                Function(dlg)
                                    If Not TypeOf dlg Is frmErrorDialog Then Return False
                                    strRefusal = dlg.Controls.Find("lblErrorMessage", True)(0).Text
                                    dlg.Close()
                                    Return True
                                End Function)
                Assert.Contains("must balance", strRefusal)
                ' Raising the invoice's allocation to 100 makes the net 100 − 100 = 0, so the
                ' second record call goes through.
                AfterEdit(1, 7, 100D)
                Assert.Equal(0D, frm.nudAllocatedNet.Value)
                DialogPlay.Play(Sub() frm.btnRecord.PerformClick(), Function(dlg) False)
            End Using

            Dim lines As New List(Of String)
            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT lngJourID, decAllocatedAmtToDate, decUnAllocatedAmt FROM tblJournalEnt ORDER BY lngJourID", cn)
                cn.Open()
                Using dr As SqlDataReader = cmd.ExecuteReader()
                    Do While dr.Read()
                        lines.Add(String.Format("{0}|{1:0.00}|{2:0.00}", dr(0), dr(1), dr(2)))
                    Loop
                End Using
            End Using
            ' ORDER BY lngJourID keeps the invoice first. Its 115 line shows 100 allocated, stored
            ' as -100.00, with 115 − 100 = 15.00 left unallocated. The receipt line is fully
            ' allocated, with 100.00 allocated and 0.00 left.
            Assert.Equal({"1|-100.00|15.00", "2|100.00|0.00"}, lines.ToArray())
        End Sub

    End Class

End Namespace
