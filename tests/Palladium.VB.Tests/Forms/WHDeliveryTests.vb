' 001's delivery method card (frmWHDelivery, the Warehouse panel's Delivery item): it opens from the
' panel, its rates tab follows the billing method, and a method with a banded rate is added, saved
' and reopened, against the sample company on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' Opens the Warehouse panel's Delivery form through the panel's menu tag after setting the
    ''' connection and user globals it reads. The first test applies two billing methods through
    ''' UpdateRates and checks which rate controls each one enables. The second fills in a method
    ''' with one service line and one banded rate, saves it with OK, and reads it back through a new
    ''' form keyed by the method's code.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class WHDeliveryTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub RatesFollowTheBillingMethod()
            Dim strCompany As String = server.CreateSampleCompany()
            ' Unlike the receiving and container tests, no user settings or session dates are
            ' loaded here, only the connection and user.
            mSysVariables.PL_CurrentConnectionString = strCompany
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}

            Using main As New frmMain
                mSystemVariables.MainForm = main
                Using panel As New frmMain_Warehouse
                    OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Delivery").Tag))
                End Using
                Using frm As frmWHDelivery = Application.OpenForms.OfType(Of frmWHDelivery)().Single()
                    ' Both billing methods are applied in turn to the same open form, so the
                    ' second check also shows that the Weight call re-enables the fixed-cost
                    ' option that Fixed Rate disabled.
                    frm.UpdateRates("Fixed Rate")
                    Assert.Equal({True, True, False, False}, {frm.optFixedRate.Checked, frm.nudFixedRate.Enabled, frm.optFixedCost.Enabled, frm.tcBillingFactor.Enabled})
                    frm.UpdateRates("Weight")
                    ' CObj makes this an Object array so that the Booleans and the tab caption,
                    ' which takes the method name, compare in one assertion.
                    Assert.Equal({True, True, "Weight"}, {CObj(frm.optFixedCost.Enabled), frm.optCostPerUnit.Enabled, frm.tpBillingFactor.Text})
                End Using
                mSystemVariables.MainForm = Nothing
            End Using
        End Sub

        <Fact>
        Public Sub AMethodWithItsRateIsSavedAndReopened()
            Dim strCompany As String = server.CreateSampleCompany()
            mSysVariables.PL_CurrentConnectionString = strCompany
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}

            Using main As New frmMain
                mSystemVariables.MainForm = main
                Dim strTag As String
                Using panel As New frmMain_Warehouse
                    ' The tag is read and the panel disposed before OpenModuleForm is called; the
                    ' form is then held without a Using block because OK closes it.
                    strTag = CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Delivery").Tag)
                End Using
                OpenModuleForm(strTag)
                Dim frm As frmWHDelivery = Application.OpenForms.OfType(Of frmWHDelivery)().Single()
                frm.txtCode.Text = "COURIER"
                frm.txtDesc.Text = "Overnight courier"
                frm.txtField1.Text = "Zone A"
                frm.optDetail.Checked = True
                ' Two rows leave row 1 as the only line below row 0; it is made current before the
                ' no-argument UpdateRates call that prepares the rate grid.
                frm.flxRatesServices.Rows.Count = 2
                frm.flxRatesServices.Row = 1
                frm.flxRatesServices(1, 1) = "DELIVERY"
                frm.flxRatesServices(1, 3) = "Weight"
                frm.flxRatesServices(1, 4) = "VAT"
                frm.flxRatesServices(1, 6) = 5D
                frm.UpdateRates()
                frm.flxRateBilling.Rows.Count = 2
                frm.flxRateBilling(1, 1) = 0D
                frm.flxRateBilling(1, 2) = 10D
                frm.flxRateBilling(1, 3) = 2.5D
                ' One band from 0 to 10 at 2.5; FlxAfterEditRateBilling is called with 3 and 1 so
                ' the after-edit handling runs as if the amount had been typed.
                frm.FlxAfterEditRateBilling(3, 1)
                frm.OK_Button.PerformClick()
                ' OK saved the method and closed the form, so no frmWHDelivery remains open.
                Assert.False(Application.OpenForms.OfType(Of frmWHDelivery)().Any())

                ' The saved method is read back through a new instance keyed by its code rather
                ' than through the closed one.
                Using again As New frmWHDelivery With {.strDelMethodCode = "COURIER"}
                    again.Show()
                    Assert.Equal({"Overnight courier", "Zone A", "True"}, {again.txtDesc.Text, again.txtField1.Text, CStr(again.optDetail.Checked)})
                    Assert.Equal({"DELIVERY", "Weight", "VAT", 5D}, {again.flxRatesServices(1, 1), again.flxRatesServices(1, 3), again.flxRatesServices(1, 4), again.flxRatesServices(1, 6)})
                    ' The band comes back in dtRatesServices as upper bound 10, amount 2.5 and the
                    ' FixedCost rate type.
                    Assert.Equal({10D, 2.5D, CDec(PL_DeliveryRateType.FixedCost)}, {CDec(again.dtRatesServices.Rows(0)("decTo")), CDec(again.dtRatesServices.Rows(0)("decAmount")), CDec(again.dtRatesServices.Rows(0)("intDeliveryRateType"))})
                End Using
                mSystemVariables.MainForm = Nothing
            End Using
        End Sub

    End Class

End Namespace
