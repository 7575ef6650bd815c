' After the start, a module panel (as the landing page shows it) opens the form of the item the
' user double-clicks: the panels' session check walks the WPF application object the start makes;
' the WPF views get the session's values.
Imports System.Windows.Forms
Imports NorreLio.PalladiumEnterprise
Imports Palladium.Common.Shared
Imports Palladium.VB.Tests.Forms
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Start

    <Collection("VBSqlServer")>
    Public Class ModulePanelsTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub PanelItemsDoubleClickedAfterTheStartOpenTheirForms()
            Using main As frmMain = StartSession.Start(server, AccountsTests.CreateSampleCompany(server))
                DialogPlay.Play(Sub() StartSession.DoubleClick(StartSession.OpenPanel(main, "frmMain_AR"), "Customers"), Function(dlg) False)
                Application.OpenForms.OfType(Of frmCustomers)().Single().Dispose()
                DialogPlay.Play(Sub() StartSession.DoubleClick(StartSession.OpenPanel(main, "frmMain_Manufacture"), "Work Centres"), Function(dlg) False)
                Application.OpenForms.OfType(Of frmManufactureWorkCentres)().Single().Dispose()
            End Using
        End Sub

        ''' <summary>
        ''' The start hands the session's values to the WPF views (SystemVariables); Control Panel ▸
        ''' Terms, which copies SystemVariables back before its dialog, leaves the session's own, and
        ''' an invoice still records.
        ''' </summary>
        <Fact>
        Public Sub WPFViewsHaveTheSessionsValuesAndTheTermsItKeepsThem()
            Using main As frmMain = StartSession.Start(server, server.CreateSampleCompany())
                Assert.Equal({"ZAR", mSystemVariables.PL_NameCustomer}, {SystemVariables.PL_HomeCurrencyCode, SystemVariables.PL_NameCustomer})
                DialogPlay.Play(Sub() StartSession.DoubleClick(StartSession.OpenPanel(main, "frmMain_Control"), "Terms"),
                    Function(dlg)
                        If Not TypeOf dlg Is frmTerms Then Return False
                        dlg.DialogResult = DialogResult.Cancel
                        Return True
                    End Function)
                Assert.Equal("ZAR", mSystemVariables.PL_HomeCurrencyCode)
                Assert.Equal("IN-000000001", SalesTests.RecordInstallationInvoice(StartSession.OpenPanel(main, "frmMain_AR")))
            End Using
        End Sub

    End Class

End Namespace
