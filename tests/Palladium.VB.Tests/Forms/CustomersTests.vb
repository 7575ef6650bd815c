' 001's customer list (frmCustomers, the Accounts Receivable panel's Customers item) with its card
' (frmCustomer), against the sample company as the program installs it (CreateDB + InstallCompany,
' run by CASSBAS), so the list works on the options a new company starts with.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Palladium.VB.Tests.Start
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class CustomersTests
        ''' <summary>
        ''' The fixture shared by the "VBSqlServer" collection, passed in by xUnit; each test asks
        ''' it for its own company database.
        ''' </summary>
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub NewCustomerNeedsItsNumberIsSavedAndListed()
            ' The returned connection string is used three times: for the data layers, for the
            ' shared connection and for the direct check after the forms close.
            Dim strCompany As String = server.CreateSampleCompany()
            ' As the program opens a company: its connection goes to the data layers too.
            mSysVariables.PL_CurrentConnectionString = strCompany
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}

            Using main As New frmMain
                ' MainForm is shared state, so it is cleared before the main form is disposed to
                ' keep later tests from seeing a disposed form.
                mSystemVariables.MainForm = main
                OpenModuleForm("frmCustomers")
                ' OpenModuleForm shows the list rather than returning it, so it is found among the
                ' open forms; Single fails if none or more than one is open.
                Using frm As frmCustomers = Application.OpenForms.OfType(Of frmCustomers)().Single()
                    Dim blnRefused As Boolean
                    Dim blnSaved As Boolean
                    ' Each dialog raised by the New click is passed to the function, which returns
                    ' True only for a dialog it handled.
                    DialogPlay.Play(AddressOf frm.btnNew.PerformClick,
                        Function(dialog As Form)
                            ' blnSaved makes the card handled once: after OK is clicked, any later
                            ' offer is declined.
                            If blnSaved OrElse TypeOf dialog IsNot frmCustomer Then Return False
                            Dim card As frmCustomer = DirectCast(dialog, frmCustomer)
                            card.txtCustomerName.Text = "Harbour Foods"
                            card.txtCustNumber.Text = ""
                            ' With a name but an empty number, OK must be disabled and the
                            ' required label must end with "Number Required"; this is read before
                            ' the number is filled in.
                            blnRefused = Not card.cmdOk.Enabled AndAlso card.lblRequired.Text.EndsWith("Number Required")
                            card.txtCustNumber.Text = "HARBOUR"
                            blnSaved = True
                            card.cmdOk.PerformClick()
                            Return True
                        End Function)
                    Assert.True(blnRefused)
                    ' The list's item text is the customer number, so the saved card must show up
                    ' under it.
                    Assert.Contains("HARBOUR", frm.lvwCustomers.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
                End Using
                mSystemVariables.MainForm = Nothing
            End Using

            ' A separate connection reads the row back, checking that the card's name field was
            ' stored as strCustDesc under the number in strCustName.
            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT strCustDesc FROM tblCustomers WHERE strCustName = 'HARBOUR'", cn)
                cn.Open()
                Assert.Equal("Harbour Foods", CStr(cmd.ExecuteScalar()))
            End Using
        End Sub

        <Fact>
        Public Sub ContactEditedOnANewCustomerIsSavedUnderTheCustomer()
            ' A job title to give the contact (the card lists contacts with theirs).
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server, "INSERT INTO tblJobTitles (strJobTitle) VALUES ('Buyer')")
            ' Collects the contact names the card lists just before OK, to check the edit replaced
            ' the first name rather than adding a second contact.
            Dim lstListed As New List(Of String)
            Dim strFailed As String = Nothing
            Using main As frmMain = StartSession.Start(server, strCompany)
                Dim panel As Form = StartSession.OpenPanel(main, "frmMain_AR")
                ' Double-clicking the panel's Customers item opens the list; no dialog is
                ' expected, so the function declines every one.
                DialogPlay.Play(Sub() StartSession.DoubleClick(panel, "Customers"), Function(dlg) False)
                Using frm As frmCustomers = Application.OpenForms.OfType(Of frmCustomers)().Single()
                    DialogPlay.Play(AddressOf frm.btnNew.PerformClick,
                        Function(dlg)
                            Dim card As frmCustomer = TryCast(dlg, frmCustomer)
                            ' Once the number is set, later offers of the card are declined, so
                            ' the card is filled and closed only once.
                            If card Is Nothing OrElse card.txtCustNumber.Text = "HARBOUR" Then Return False
                            card.txtCustNumber.Text = "HARBOUR"
                            card.txtCustomerName.Text = "Harbour Foods"
                            ' The contact added as Ann Lee, then its name corrected, each in its dialog once.
                            Dim enter = Function(strName As String) As Func(Of Form, Boolean)
                                            Dim blnTaken As Boolean = False
                                            Return Function(contact)
                                                       If blnTaken OrElse TypeOf contact IsNot frmContact Then Return False
                                                       blnTaken = True
                                                       DirectCast(contact, frmContact).txtName.Text = strName
                                                       DirectCast(contact, frmContact).ddlJobTitle.Text = "Buyer"
                                                       DirectCast(contact, frmContact).btnOK.PerformClick()
                                                       Return True
                                                   End Function
                                        End Function
                            Try
                                DialogPlay.Play(AddressOf card.btnContactAdd.PerformClick, enter("Ann Lee"))
                                Dim h As IntPtr = card.lvwContacts.Handle ' Mono selects a list's item once the list has its window
                                ' The edit button works on the selected contact, so the only
                                ' contact, the one just added, is selected first.
                                card.lvwContacts.Items(0).Selected = True
                                DialogPlay.Play(AddressOf card.btnContactEdit.PerformClick, enter("Anne Lee"))
                            Catch ex As InvalidOperationException
                                ' Caught inside the callback so the card is still closed with OK;
                                ' the message fails the test after the session ends.
                                strFailed = ex.Message ' an unexpected dialog, read once the card is closed
                            End Try
                            ' Column 1 of the contacts list holds the contact name.
                            lstListed.AddRange(card.lvwContacts.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text))
                            card.cmdOk.PerformClick()
                            Return True
                        End Function)
                End Using
            End Using
            ' strFailed is the failure message, so an unexpected dialog is reported by its text.
            Assert.True(strFailed Is Nothing, strFailed)
            Assert.Equal({"Anne Lee"}, lstListed)
            ' The edited contact must be stored with the new customer's number.
            Assert.Equal("HARBOUR", PurchasesTests.Scalar(strCompany, "SELECT strCustName FROM tblCustomerContacts WHERE strName = 'Anne Lee'"))
        End Sub

        <Fact>
        Public Sub ItemLinkedOnANewCustomerIsSavedWithHistoryOff()
            ' The sample company keeps no sales history; an item linked on a new customer is saved all the same.
            Dim strCompany As String = server.CreateSampleCompany()
            Dim strFailed As String = Nothing
            Using main As frmMain = StartSession.Start(server, strCompany)
                Dim panel As Form = StartSession.OpenPanel(main, "frmMain_AR")
                ' Opens the customer list from the panel; no dialog is expected here.
                DialogPlay.Play(Sub() StartSession.DoubleClick(panel, "Customers"), Function(dlg) False)
                Using frm As frmCustomers = Application.OpenForms.OfType(Of frmCustomers)().Single()
                    DialogPlay.Play(AddressOf frm.btnNew.PerformClick,
                        Function(dlg)
                            Dim card As frmCustomer = TryCast(dlg, frmCustomer)
                            If card Is Nothing OrElse card.txtCustNumber.Text = "HARBOUR" Then Return False
                            card.txtCustNumber.Text = "HARBOUR"
                            card.txtCustomerName.Text = "Harbour Foods"
                            Try
                                ' The price button opens the item picker; the function keeps being
                                ' offered the card and the picker until an item is chosen.
                                DialogPlay.Play(AddressOf card.btnCustomerPriceNew.PerformClick,
                                    Function(pick)
                                        Dim picker = TryCast(pick, frmInvPickerNew)
                                        If picker Is Nothing Then Return pick Is card ' the card, until the picker shows
                                        ' The list comes in once the picker's refresh has run.
                                        Dim grid = picker.pnlInventory.Controls.OfType(Of Global.Palladium.Controls.WinPickerControl)().SingleOrDefault()
                                        ' Until the picker's grid exists and has rows, the picker
                                        ' is taken without acting on it.
                                        If grid Is Nothing OrElse grid.thisView.RowCount = 0 Then Return True
                                        ' Single fails unless exactly one row has part number
                                        ' WIDGET; focusing that row makes it the one OK picks.
                                        grid.thisView.FocusedRowHandle = Enumerable.Range(0, grid.thisView.RowCount).Single(Function(r) CStr(grid.thisView.GetRowCellValue(r, "strPartNumber")) = "WIDGET")
                                        picker.OK_Button.PerformClick()
                                        Return True
                                    End Function)
                            Catch ex As InvalidOperationException
                                strFailed = ex.Message ' an unexpected dialog, read once the card is closed
                            End Try
                            ' Row 1 is taken as the linked item's row, and column 4 as the
                            ' customer's own code for it, which is read back from strItemCode
                            ' below.
                            card.flxItemCustomers(1, 4) = "C1"
                            card.cmdOk.PerformClick()
                            Return True
                        End Function)
                End Using
            End Using
            Assert.True(strFailed Is Nothing, strFailed)
            ' The link must be stored for this part and customer even though the company keeps no
            ' sales history.
            Assert.Equal("C1", PurchasesTests.Scalar(strCompany, "SELECT strItemCode FROM tblInvCustomer WHERE strPartNumber = 'WIDGET' AND strCustName = 'HARBOUR'"))
        End Sub

    End Class

End Namespace
