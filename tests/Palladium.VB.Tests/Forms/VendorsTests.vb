' 001's vendor list (frmVendors, the AP panel's Vendors item) and its card (frmVendor), against the
' sample company (CreateDB + InstallCompany) on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class VendorsTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub PayablesPanelsVendorsItemAddsTheTypedVendorAndRefusesOneWithoutName()
            ' Vendor numbers typed in one field (the company's option), terms set up.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server, "UPDATE tblCoOpts SET intPayCodeConvention = 0",
                "INSERT INTO tblTerms (strTerm, intAllowedIn, intNetDue, intNetCalcBy, bitCOD, bitDefCustomers, bitDefVendors) VALUES ('Net 30', 2, 30, 0, 0, 0, 0)")
            Dim strRefusal As String = Nothing
            Using main As New frmMain, panel As New frmMain_AP
                mSystemVariables.MainForm = main
                OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Vendors").Tag))
                Using frm As frmVendors = Application.OpenForms.OfType(Of frmVendors)().Single()
                    Dim intBefore As Integer = frm.lvwVendors.Items.Count
                    Dim blnTyped As Boolean = False
                    DialogPlay.Play(Sub() frm.btnNew.PerformClick(),
                        Function(dlg)
                            Dim card As frmVendor = TryCast(dlg, frmVendor)
                            If card Is Nothing OrElse blnTyped Then Return False
                            blnTyped = True
                            card.txtVendorNumber.Text = "HARD01"
                            card.txtVendorName.Text = ""
                            strRefusal = If(card.cmdOk.Enabled, "", card.lblRequired.Text)
                            card.txtVendorName.Text = "Hardware Wholesalers"
                            card.cboTerms.SelectedItem = "Net 30"
                            card.cmdOk.PerformClick()
                            Return True
                        End Function)
                    Assert.Equal("Hardware Wholesalers", frm.VendorNameAdded)
                    Assert.Equal(intBefore + 1, frm.lvwVendors.Items.Count)
                    Assert.Equal("Hardware Wholesalers", frm.lvwVendors.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "HARD01").SubItems(1).Text)
                End Using
                mSystemVariables.MainForm = Nothing
            End Using

            Assert.Equal("* Vendor Name Required", strRefusal)
            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT strVendDesc, bitInactive FROM tblVendors WHERE strVendName = 'HARD01'", cn)
                cn.Open()
                Using dr As SqlDataReader = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    Assert.Equal("Hardware Wholesalers|False", dr(0) & "|" & dr(1))
                End Using
            End Using
        End Sub

        <Fact>
        Public Sub EditedVendorKeepsItsChangesAndItsItemPrices()
            ' The sample company's own vendor, as InstallCompany makes it.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server)
            ' The company's years, currency format and user, as the program sets them on opening it.
            mSysVariables.dteLYStarted = #1/1/2025#
            mSysVariables.dteCurrentYearEnds = #12/31/2026#
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}
            Dim strPrices As String = Nothing
            Using main As New frmMain, frm As New frmVendors
                mSystemVariables.MainForm = main
                frm.Show()
                DialogPlay.Play(Sub()
                                    frm.lvwVendors.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Acme Supplies").Selected = True
                                    frm.btnEdit.PerformClick()
                                End Sub,
                    Function(dlg)
                        Dim card As frmVendor = TryCast(dlg, frmVendor)
                        If card Is Nothing Then Return False
                        If strPrices Is Nothing Then
                            ' The vendor's item prices are on its card; the user changes its city.
                            strPrices = String.Join(";", Enumerable.Range(1, card.flxItemVendors.Rows.Count - 1).Select(Function(r) card.flxItemVendors(r, 1) & "|" & card.flxItemVendors(r, 3)))
                            card.txtCity.Text = "Pretoria"
                            card.cmdOk.PerformClick()
                        End If
                        Return True
                    End Function)
                mSystemVariables.MainForm = Nothing
            End Using

            Assert.Equal("GADGET|AC-G1;WIDGET|AC-W1", strPrices)
            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT strVendDesc, strCity FROM tblVendors WHERE strVendName = 'Acme Supplies'", cn)
                cn.Open()
                Using dr As SqlDataReader = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    Assert.Equal("Acme Supplies|Pretoria", dr(0) & "|" & dr(1))
                End Using
            End Using
        End Sub

    End Class

End Namespace
