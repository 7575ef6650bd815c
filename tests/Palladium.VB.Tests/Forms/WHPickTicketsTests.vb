' 001's pick tickets (frmWHPickTickets, the Warehouse panel's Pick Tickets item): a ticket issued for
' an open sales order, numbered on from tblLastIDs, against the sample company (CreateDB +
' InstallCompany) on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' Tests the Warehouse panel's Pick Tickets form. Each test seeds a sales order whose lines are
    ''' still to deliver into a new sample company and sets the session globals. It then opens the
    ''' form through the panel's menu tag inside DialogPlay.Play, with every message box answered
    ''' Yes, issues a ticket for the listed order and reads the ticket tables back. The first test
    ''' follows the ticket counter from 41 to TK-000000042 and finds the order again in the
    ''' not-yet-picked view. The second adds a location, a company option and a user prefix, and
    ''' checks that one ticket is issued per location of the undelivered lines.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class WHPickTicketsTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub IssueMakesATicketOfTheOrdersLinesStillToDeliver()
            Dim strCompany As String = server.CreateSampleCompany()
            ' A sales order as the sales form saves it: 5 widgets and 2 gadgets.
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                ' Each line has decQtyRemaining equal to decQty, so both are still to deliver; the
                ' counter is set to 41 so that the issued number, 42, shows it was advanced from
                ' the stored value.
                For Each strSql As String In {
                    "UPDATE tblCustomers SET strCustCategory = 'GENERAL'",
                    "INSERT INTO tblOrderDoc (strOrdDocID, intDocType, bitCleared, strCustName, dteJournalDate, dteRequired, strUserName, strReference, decTotal, intDept) VALUES ('SO-000000001', 1, 0, 'Blue Bay Traders', '2026-06-15', '2026-06-20', 'Administrator', 'PO 77', 175, 0)",
                    "INSERT INTO tblOrderDocDT (strOrdDocID, intLineNo, strPartNumber, strLocation, strPartDesc, decQty, decQtyRemaining, strUnit, intType, bitDelCost, bitDiscountTax) VALUES ('SO-000000001', 1, 'WIDGET', 'MAIN', 'Widget', 5, 5, 'Each', 1, 0, 0), ('SO-000000001', 2, 'GADGET', 'MAIN', 'Gadget', 2, 2, 'Each', 1, 0, 0)",
                    "UPDATE tblLastIDs SET lngTKNumber = 41"}
                    Call New SqlCommand(strSql, cn).ExecuteNonQuery()
                Next
            End Using
            mSysVariables.PL_CurrentConnectionString = strCompany
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}
            ' The user settings are built on the connection assigned just above, so this must
            ' follow that assignment.
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")

            ' intLeft starts at -1 so that a value never assigned inside the callback cannot pass
            ' the comparison with 0.
            Dim strOrder As String = Nothing, strStatus As String = Nothing, strTicket As String = Nothing, intLeft As Integer = -1
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_Warehouse
                                        OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Pick Tickets").Tag))
                                    End Using
                                    Using frm As frmWHPickTickets = Application.OpenForms.OfType(Of frmWHPickTickets)().Single()
                                        ' Single requires the seeded order to be the only one
                                        ' listed.
                                        Dim order As ListViewItem = frm.lvwSalesOrders.Items.Cast(Of ListViewItem)().Single()
                                        ' Subitem positions 4, 7, 9, 10 and 11 are read before
                                        ' issuing; the expected string below fixes what each
                                        ' position holds.
                                        strOrder = String.Join("|", order.Text, order.SubItems(4).Text, order.SubItems(7).Text, order.SubItems(9).Text, order.SubItems(10).Text, order.SubItems(11).Text)
                                        order.Checked = True
                                        ' Issuing takes the order out of the default list, which
                                        ' is why the count read next is expected to be 0.
                                        frm.btnIssue.PerformClick()
                                        intLeft = frm.lvwSalesOrders.Items.Count
                                        frm.cboDocType.SelectedIndex = 1 ' orders whose ticket is not picked yet
                                        order = frm.lvwSalesOrders.Items.Cast(Of ListViewItem)().Single()
                                        ' The same order appears in the not-picked view with
                                        ' status Not Picked.
                                        strStatus = order.SubItems(11).Text
                                        order.Checked = True
                                        ' After the order is checked, row 1 of flxIssued is read
                                        ' by its PT Document column caption rather than by column
                                        ' number.
                                        strTicket = CStr(frm.flxIssued(1, "PT Document"))
                                    End Using
                                End Sub,
                                Function(dlg)
                                    ' Only message boxes are answered; any other dialog returns
                                    ' False and is left to DialogPlay.
                                    If Not dlg.GetType().Name.Contains("MessageBox") Then Return False
                                    dlg.DialogResult = DialogResult.Yes
                                    Return True
                                End Function)
                mSystemVariables.MainForm = Nothing
            End Using
            Assert.Equal("SO-000000001|Blue Bay Traders|MAIN|2|2|New", strOrder)
            Assert.Equal(0, intLeft)
            Assert.Equal("Not Picked", strStatus)
            Assert.Equal("TK-000000042", strTicket)

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Dim value = Function(strSql As String) CStr(New SqlCommand(strSql, cn).ExecuteScalar())
                ' The ticket header copies the order's number, customer and reference, and starts
                ' neither picked nor printed.
                Assert.Equal("SO-000000001|Blue Bay Traders|PO 77|False|False", value("SELECT strOrdDocID + '|' + strCustName + '|' + strReference + '|' + CASE bitPicked WHEN 1 THEN 'True' ELSE 'False' END + '|' + CASE bitPrinted WHEN 1 THEN 'True' ELSE 'False' END FROM tblPickTickets WHERE strPkTkDocID = 'TK-000000042'"))
                ' Each order line becomes a ticket line in the same line order, with quantities 5
                ' and 2 and nothing picked yet.
                Assert.Equal("WIDGET 5.0000 0.0000", value("SELECT strPartNumber + ' ' + CAST(decQty AS varchar) + ' ' + CAST(decQtyPicked AS varchar) FROM tblPickTicketsDT WHERE strPkTkDocID = 'TK-000000042' AND intLineNo = 1"))
                Assert.Equal("GADGET 2.0000 0.0000", value("SELECT strPartNumber + ' ' + CAST(decQty AS varchar) + ' ' + CAST(decQtyPicked AS varchar) FROM tblPickTicketsDT WHERE strPkTkDocID = 'TK-000000042' AND intLineNo = 2"))
                ' One ticket moved the counter from 41 to 42.
                Assert.Equal("42", value("SELECT CAST(lngTKNumber AS varchar) FROM tblLastIDs"))
            End Using
        End Sub

        <Fact>
        Public Sub PickingByLocationIssuesATicketPerLocationUnderTheUsersPrefix()
            Dim strCompany As String = server.CreateSampleCompany()
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                For Each strSql As String In {
                    "INSERT INTO tblInvLoc (strLocName, intType, strDesc, bitDefault) VALUES ('SHOP', 0, 'Shop', 0)",
                    "UPDATE tblCustomers SET strCustCategory = 'GENERAL'",
                    "UPDATE tblCoOpts SET bitAPToMDaP = 1",
                    "INSERT INTO tblOrderDoc (strOrdDocID, intDocType, bitCleared, strCustName, dteJournalDate, dteRequired, strUserName, strReference, decTotal, intDept) VALUES ('SO-000000001', 1, 0, 'Blue Bay Traders', '2026-06-15', '2026-06-20', 'Administrator', 'PO 77', 175, 0)",
                    "INSERT INTO tblOrderDocDT (strOrdDocID, intLineNo, strPartNumber, strLocation, strPartDesc, decQty, decQtyRemaining, strUnit, intType, bitDelCost, bitDiscountTax) VALUES ('SO-000000001', 1, 'WIDGET', 'MAIN', 'Widget', 5, 5, 'Each', 1, 0, 0), ('SO-000000001', 2, 'GADGET', 'SHOP', 'Gadget', 2, 2, 'Each', 1, 0, 0), ('SO-000000001', 3, 'GADGET', 'MAIN', 'Gadget', 1, 0, 'Each', 1, 0, 0)"}
                    Call New SqlCommand(strSql, cn).ExecuteNonQuery()
                Next
            End Using
            mSysVariables.PL_CurrentConnectionString = strCompany
            mSystemVariables.cn = New SqlConnection(strCompany)
            ' TKNumber 7 is the user's prefix; every issued number below is expected to begin
            ' TK-7-.
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .TKNumber = "7"}
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")

            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_Warehouse
                                        OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Pick Tickets").Tag))
                                    End Using
                                    Using frm As frmWHPickTickets = Application.OpenForms.OfType(Of frmWHPickTickets)().Single()
                                        ' Although the lines span two locations, the order still
                                        ' lists as a single row, which Single checks.
                                        frm.lvwSalesOrders.Items.Cast(Of ListViewItem)().Single().Checked = True
                                        frm.btnIssue.PerformClick()
                                    End Using
                                End Sub,
                                Function(dlg)
                                    If Not dlg.GetType().Name.Contains("MessageBox") Then Return False
                                    dlg.DialogResult = DialogResult.Yes
                                    Return True
                                End Function)
                mSystemVariables.MainForm = Nothing
            End Using

            ' One ticket a location of the lines still to deliver (the delivered MAIN gadget has none).
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Dim lstTickets As New List(Of String)
                ' Ordered by ticket and then line, each entry reads ticket number, location and
                ' part separated by spaces.
                Using dr = New SqlCommand("SELECT t.strPkTkDocID + ' ' + d.strLocation + ' ' + d.strPartNumber FROM tblPickTickets t INNER JOIN tblPickTicketsDT d ON d.strPkTkDocID = t.strPkTkDocID ORDER BY t.strPkTkDocID, d.intLineNo", cn).ExecuteReader()
                    While dr.Read()
                        lstTickets.Add(dr.GetString(0))
                    End While
                End Using
                Assert.Equal(2, lstTickets.Select(Function(t) t.Split(" "c)(0)).Distinct().Count())
                Assert.Equal({"MAIN WIDGET", "SHOP GADGET"}, lstTickets.Select(Function(t) t.Substring(t.IndexOf(" "c) + 1)).OrderBy(Function(t) t).ToArray())
                ' Every ticket number carries the user's prefix followed by the zero-padded
                ' sequence.
                Assert.True(lstTickets.All(Function(t) t.StartsWith("TK-7-00000000")))
                ' The shared counter stands at 2 after the two tickets were issued.
                Assert.Equal("2", CStr(New SqlCommand("SELECT CAST(lngTKNumber AS varchar) FROM tblLastIDs", cn).ExecuteScalar()))
            End Using
        End Sub

    End Class

End Namespace
