' 001's point of sale (frmPOSSales): the Point of Sale panel's Sales item opens the till on the
' drawer assigned to the user, against the sample company (CreateDB + InstallCompany) on the SQL
' Server stand-in; the drawer is assigned as the drawer list (the panel's Cash Drawers) records it
' (a session of the day for Administrator, its tender Cash), the cash customer is the sample
' company's, and the widget is stocked in MAIN.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.ViewModels.PointOfSale
Imports Palladium.ViewModels.ViewModels.PointOfSale
Imports Palladium.VB.Tests.Settings
Imports Palladium.VB.Tests.Start
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class POSSalesTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>Opens the till on TILL1 as the panel's Sales item does, answering the open-drawer dialog and the split payments with the amount of each tender; act runs on the open till.</summary>
        Private Sub PlayTill(ByVal act As Action(Of frmPOSSales), ByVal tenders As Dictionary(Of String, Decimal))
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_POS
                                        OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Sales").Tag))
                                    End Using
                                    Using frm As frmPOSSales = Application.OpenForms.OfType(Of frmPOSSales)().Single()
                                        act(frm)
                                    End Using
                                End Sub,
                                Function(dlg)
                                    If TypeOf dlg Is frmPOSOpenDrawer Then
                                        dlg.DialogResult = DialogResult.OK
                                    ElseIf TypeOf dlg Is frmSplitPayments Then
                                        Dim frmSplit As frmSplitPayments = CType(dlg, frmSplitPayments)
                                        For Each oTender In tenders
                                            frmSplit.pnlTenderTypes.Controls.OfType(Of ctrlTenderType)().Single(Function(t) t.MethodName = oTender.Key).MethodAmount = oTender.Value
                                        Next
                                        frmSplit.OK_Button.PerformClick()
                                    Else
                                        Return False
                                    End If
                                    Return True
                                End Function)
                mSystemVariables.MainForm = Nothing
            End Using
        End Sub

        Private Function CreateCompanyWithTill(ByVal ParamArray extra() As String) As String
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server, extra.Concat({
                "INSERT INTO tblPOSDr (strDrawerName, intDept, intAccReceipt, decPettyCash) VALUES ('TILL1', 0, 1000, 100)",
                "INSERT INTO tblPOSDrTenderTypes (strDrawerName, strTenderTypeName, bitUsed) VALUES ('TILL1', 'Cash', 1)",
                "INSERT INTO tblPOSDrs (strDrawerName, intStatus, strAssignedUser, dteSessionDate, uidSessionID, decOpenVal, decCurrentVal) VALUES ('TILL1', 0, 'Administrator', '2026-06-15', NEWID(), 100, 100)",
                "UPDATE tblPOSOpts SET strCustName = 'Cash Customer', bitAutoPrint = 0"}).ToArray())
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .Name = "Administrator", .IsAdmin = True, .POSDrawers = True, .DefaultInvLocation = "MAIN"}
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            frmMain.LoadSessionDates()
            mSysVariables.dteSessionDate = #6/15/2026#
            Return strCompany
        End Function

        ''' <summary>
        ''' After the start, a drawer made and assigned to Administrator from the panel's Cash Drawers (the
        ''' drawer list POSDrawers, which Mono can't show: its New and Assign hand the drawer to the drawer
        ''' and assign view models as the list does) opens POS ▸ Sales on that drawer.
        ''' </summary>
        <Fact>
        Public Sub DrawerAssignedFromTheDrawerListOpensTheTill()
            Dim strError As String = Nothing, strDrawer As String = Nothing
            Using main As frmMain = StartSession.Start(server, AccountsTests.CreateSampleCompany(server))
                Dim panel As Form = StartSession.OpenPanel(main, "frmMain_POS")
                DialogPlay.Play(Sub() StartSession.DoubleClick(panel, "Cash Drawers"),
                                Function(dlg)
                                    If Not TypeOf dlg Is frmErrorDialog Then Return False
                                    strError = DirectCast(dlg, frmErrorDialog).txtErrorResolve.Text
                                    dlg.DialogResult = DialogResult.OK
                                    Return True
                                End Function)
                Dim drawers As New POSDrawersViewModel
                AddHandler drawers.EventOpenDrawerForm,
                    Sub(blnEdit, strName)
                        Dim card As New POSDrawerViewModel(blnEdit, strName)
                        card.DrawerName = "TILL1"
                        card.SelectedTenderTypesList = card.TenderTypesList.Where(Function(t) t.Item = "Cash").Cast(Of Object)().ToList()
                        ' As the account and customer pickers hand them back.
                        card.PettyCash = "1000"
                        card.AccReceipt = "1000"
                        card.CustName = "Cash Customer"
                        card.RecordCommand.Execute(Nothing)
                    End Sub
                AddHandler drawers.EventOpenAssignDrawerForm,
                    Sub(strName)
                        Dim assign As New POSDrawerAssignViewModel(strName)
                        assign.UserName = assign.UserNames.Single(Function(u) u = "Administrator")
                        assign.SelectedAllocation = assign.Allocations.Single(Function(t) t.Name = "Cash")
                        assign.OpenCash = 100D
                        assign.OkCommand.Execute(Nothing)
                    End Sub
                DialogPlay.Play(Sub()
                                    drawers.NewDrawerCommand.Execute(Nothing)
                                    drawers.SelectedPOSDrawerEntity = drawers.POSDrawerEntities.Single(Function(d) d.DrawerName = "TILL1")
                                    drawers.AssignDrawerCommand.Execute(Nothing)
                                End Sub, Function(dlg) False)
                DialogPlay.Play(Sub() StartSession.DoubleClick(panel, "Sales"),
                                Function(dlg)
                                    If Not TypeOf dlg Is frmPOSOpenDrawer Then Return False
                                    dlg.DialogResult = DialogResult.OK
                                    Return True
                                End Function)
                Using frm As frmPOSSales = Application.OpenForms.OfType(Of frmPOSSales)().Single()
                    strDrawer = frm.tslDrawer.Text
                End Using
            End Using
            ' The item made the WPF list, which Mono can't load (the stand-ins hold no WPF resources) or show.
            Assert.Contains(strError, {"System.TypeLoadException", "System.PlatformNotSupportedException"})
            Assert.Equal("TILL1", strDrawer)
        End Sub

        ''' <summary>A widget scanned and paid with 50 in cash: the invoice is posted, the widget leaves the store and the drawer takes the sale.</summary>
        <Fact>
        Public Sub CashSaleIsRecorded()
            Dim strCompany As String = CreateCompanyWithTill()
            Dim strTotal As String = Nothing, strChange As String = Nothing, strNext As String = Nothing
            PlayTill(Sub(frm)
                         frm.txtInput.Text = "WIDGET"
                         GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm.txtInput, {New KeyPressEventArgs(ControlChars.Cr)})
                         strTotal = frm.lblTotal.Text
                         frm.cmdRecord.PerformClick()
                         strChange = frm.lblChange.Text
                         strNext = frm.tslDocNumber.Text
                     End Sub, New Dictionary(Of String, Decimal) From {{"Cash", 50D}})
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Dim decTotal As Decimal = CDec(New SqlCommand("SELECT decTotal FROM tblInvoiceDoc WHERE strInvDocID = 'IN-000000001' AND strCustName = 'Cash Customer'", cn).ExecuteScalar())
                Assert.Equal(CDec(strTotal), decTotal)
                Assert.Equal(50D - decTotal, CDec(strChange))
                Assert.Equal("IN-000000002", strNext)
                Assert.Equal(9D, CDec(New SqlCommand("SELECT decOnHand FROM tblInvExt WHERE strPartNumber = 'WIDGET' AND strLocName = 'MAIN'", cn).ExecuteScalar()))
                Assert.Equal(decTotal, CDec(New SqlCommand("SELECT decTotal FROM tblInvoiceDocSplitPmt WHERE strInvDocID = 'IN-000000001' AND strPaymentTypeName = 'Cash'", cn).ExecuteScalar()))
                Assert.Equal(1, CInt(New SqlCommand("SELECT COUNT(*) FROM tblPOSDrsDT WHERE strInvDocID = 'IN-000000001'", cn).ExecuteScalar()))
                ' The closed drawer was opened for selling on this terminal and takes the sale.
                Dim cmdDrawer As New SqlCommand("SELECT intStatus FROM tblPOSDrs WHERE strDrawerName = 'TILL1' AND strTerminal = @SQTerminal", cn)
                cmdDrawer.Parameters.AddWithValue("@SQTerminal", Environment.MachineName)
                Assert.Equal(1, CInt(cmdDrawer.ExecuteScalar()))
                Assert.Equal(100D + decTotal, CDec(New SqlCommand("SELECT decCurrentVal FROM tblPOSDrs WHERE strDrawerName = 'TILL1'", cn).ExecuteScalar()))
            End Using
        End Sub

        ''' <summary>
        ''' A widget paid 10 by card (its own clearing account, not cash) and 20 in cash: each tender keeps
        ''' its part of the invoice, the change comes off the cash and only the cash goes into the drawer.
        ''' </summary>
        <Fact>
        Public Sub SplitTenderSaleIsRecorded()
            Dim strCompany As String = CreateCompanyWithTill(
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, strCurrency) VALUES ('1010', 'Card Clearing', 1, 0, 2, 'ZAR')",
                "INSERT INTO tblTenderTypes (strName, strDescription, intGLNumber, bitInActive, bitAccount, intDisplayOrder, bitSalesInvoice) VALUES ('Card', 'Card', '1010', 0, 0, 2, 1)",
                "INSERT INTO tblPOSDrTenderTypes (strDrawerName, strTenderTypeName, bitUsed) VALUES ('TILL1', 'Card', 1)")
            Dim strChange As String = Nothing
            PlayTill(Sub(frm)
                         frm.txtInput.Text = "WIDGET"
                         GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm.txtInput, {New KeyPressEventArgs(ControlChars.Cr)})
                         frm.cmdRecord.PerformClick()
                         strChange = frm.lblChange.Text
                     End Sub, New Dictionary(Of String, Decimal) From {{"Card", 10D}, {"Cash", 20D}})
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Dim decTotal As Decimal = CDec(New SqlCommand("SELECT decTotal FROM tblInvoiceDoc WHERE strInvDocID = 'IN-000000001'", cn).ExecuteScalar())
                Assert.Equal(30D - decTotal, CDec(strChange))
                Assert.Equal(10D, CDec(New SqlCommand("SELECT decTotal FROM tblInvoiceDocSplitPmt WHERE strInvDocID = 'IN-000000001' AND strPaymentTypeName = 'Card'", cn).ExecuteScalar()))
                Assert.Equal(decTotal - 10D, CDec(New SqlCommand("SELECT decTotal FROM tblInvoiceDocSplitPmt WHERE strInvDocID = 'IN-000000001' AND strPaymentTypeName = 'Cash'", cn).ExecuteScalar()))
                Assert.Equal(10D, CDec(New SqlCommand("SELECT SUM(decDebits) FROM tblJournalEnt WHERE intGLNumber = '1010'", cn).ExecuteScalar()))
                Assert.Equal(0D, CDec(New SqlCommand("SELECT decBalDue FROM tblCustomers WHERE strCustName = 'Cash Customer'", cn).ExecuteScalar()))
                Assert.Equal(100D + decTotal - 10D, CDec(New SqlCommand("SELECT decCurrentVal FROM tblPOSDrs WHERE strDrawerName = 'TILL1'", cn).ExecuteScalar()))
            End Using
        End Sub

    End Class
End Namespace
