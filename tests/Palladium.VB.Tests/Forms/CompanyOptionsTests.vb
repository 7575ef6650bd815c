' 001's company options (frmCompanyOptions) through its own load and save, against a company
' database made by CreateDB and InstallCompany on the SQL Server stand-in. (The control panel's
' Options item opens the WPF CompanyOptions window; nothing in 001 opens this form.)
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.PalladiumEnterprise
Imports NorreLio.PalladiumEnterprise.PalladiumCASSBAS
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class CompanyOptionsTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>
        ''' A changed option is saved and shown again; saving rewrites the document numbering from
        ''' what the form loaded, so the next invoice number stays as it was.
        ''' </summary>
        <Fact>
        Public Sub ChangedOptionIsSavedAndShownAgainAndNumberingIsKept()
            Dim strCompany As String = server.CreateSampleCompany()
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Using cmd As New SqlCommand("UPDATE tblLastIDs SET lngInvNumber = 1000", cn)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            mSystemVariables.cn = New SqlConnection(strCompany)
            Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString = strCompany

            Using frm As New frmCompanyOptions
                frm.Show()
                Assert.Equal(1001D, frm.nudInvoices.Value)
                ' What the save asks for and the sample company leaves to the user.
                frm.chkDisableSMS.Checked = False
                frm.chkDisablePOS.Checked = False
                frm.optPOSEQuantityOnly.Checked = True
                frm.optPayCodeConFreeFormat.Checked = True
                frm.optRecCodeConFreeFormat.Checked = True
                frm.nudP3.Value = 120
                DialogPlay.Play(AddressOf frm.OK_Button.PerformClick, Function(dialog As Form) False)
                Assert.Equal(DialogResult.OK, frm.DialogResult)
            End Using

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Using cmd As New SqlCommand("SELECT CAST(intPayPeriod3 AS nvarchar(10)) + '|' + CAST(lngInvNumber AS nvarchar(20)) FROM tblCoOpts, tblLastIDs", cn)
                    Assert.Equal("120|1000", CStr(cmd.ExecuteScalar()))
                End Using
            End Using

            Using frm As New frmCompanyOptions
                frm.Show()
                Assert.Equal(120D, frm.nudP3.Value)
                frm.Close()
            End Using
        End Sub

        <Fact>
        Public Sub ValueBasedCashBookDefaultIsSavedWithGRVAccrual()
            ' Value Based is saved as the cash-book default while payables accrue at the GRV cost.
            Dim strCompany As String = server.CreateSampleCompany()
            mSystemVariables.cn = New SqlConnection(strCompany)
            Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString = strCompany

            Using frm As New frmCompanyOptions
                frm.Show()
                frm.chkDisableSMS.Checked = False
                frm.chkDisablePOS.Checked = False
                frm.optPOSEQuantityOnly.Checked = True
                frm.optPayCodeConFreeFormat.Checked = True
                frm.optRecCodeConFreeFormat.Checked = True
                frm.optAPGRVAccrual.Checked = True
                frm.optCBItemInclusion.Checked = True
                DialogPlay.Play(AddressOf frm.OK_Button.PerformClick, Function(dialog As Form) False)
                Assert.Equal(DialogResult.OK, frm.DialogResult)
            End Using

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Using cmd As New SqlCommand("SELECT intCBDefaultItem FROM tblCoOpts", cn)
                    Assert.Equal(CInt(Global.NorreLio.Palladium.Common.Settings.mEntEnums.PL_ValueBased.Value_Based), CInt(cmd.ExecuteScalar()))
                End Using
            End Using
        End Sub

        <Fact>
        Public Sub AirtimePasswordWithAccentsIsShownAgainAsSaved()
            ' The airtime password "Pässwörd", stored encrypted, shows as typed when the options open again.
            Dim strCompany As String = server.CreateSampleCompany()
            mSystemVariables.cn = New SqlConnection(strCompany)
            Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString = strCompany

            Using frm As New frmCompanyOptions
                frm.Show()
                frm.chkDisableSMS.Checked = False
                frm.chkDisablePOS.Checked = False
                frm.optPOSEQuantityOnly.Checked = True
                frm.optPayCodeConFreeFormat.Checked = True
                frm.optRecCodeConFreeFormat.Checked = True
                frm.txtAirPassword.Text = "Pässwörd"
                DialogPlay.Play(AddressOf frm.OK_Button.PerformClick, Function(dialog As Form) False)
                Assert.Equal(DialogResult.OK, frm.DialogResult)
            End Using

            Using frm As New frmCompanyOptions
                frm.Show()
                Assert.Equal("Pässwörd", frm.txtAirPassword.Text)
                frm.Close()
            End Using
        End Sub

    End Class

End Namespace
