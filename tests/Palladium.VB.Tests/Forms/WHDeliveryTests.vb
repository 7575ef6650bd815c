' 001's delivery method card (frmWHDelivery, the Warehouse panel's Delivery item): it opens from the
' panel and its rates tab follows the billing method, against the sample company on the SQL Server
' stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class WHDeliveryTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub RatesFollowTheBillingMethod()
            Dim strCompany As String = server.CreateSampleCompany()
            mSysVariables.PL_CurrentConnectionString = strCompany
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}

            Using main As New frmMain
                mSystemVariables.MainForm = main
                Using panel As New frmMain_Warehouse
                    OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Delivery").Tag))
                End Using
                Using frm As frmWHDelivery = Application.OpenForms.OfType(Of frmWHDelivery)().Single()
                    frm.UpdateRates("Fixed Rate")
                    Assert.Equal({True, True, False, False}, {frm.optFixedRate.Checked, frm.nudFixedRate.Enabled, frm.optFixedCost.Enabled, frm.tcBillingFactor.Enabled})
                    frm.UpdateRates("Weight")
                    Assert.Equal({True, True, "Weight"}, {CObj(frm.optFixedCost.Enabled), frm.optCostPerUnit.Enabled, frm.tpBillingFactor.Text})
                End Using
                mSystemVariables.MainForm = Nothing
            End Using
        End Sub

    End Class

End Namespace
