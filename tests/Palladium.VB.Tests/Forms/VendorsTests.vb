' 001's vendor list (frmVendors, the AP panel's Vendors item) and its card (frmVendor), against the
' sample company (CreateDB + InstallCompany) on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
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
            ' Vendor numbers typed in one field (the company's option), a vendor category and terms set up.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server, "UPDATE tblCoOpts SET intPayCodeConvention = 0",
                "INSERT INTO tblVendorCat (strVendCategory, strDesc, bitInactive) VALUES ('TRADE', 'Trade suppliers', 0)",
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

    End Class

End Namespace
