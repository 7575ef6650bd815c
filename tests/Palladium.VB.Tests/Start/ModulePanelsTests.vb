' After the start, a module panel (as the landing page shows it) opens the form of the item the
' user double-clicks: the panels' session check walks the WPF application object the start makes.
Imports System.Windows.Forms
Imports NorreLio.PalladiumEnterprise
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

    End Class

End Namespace
