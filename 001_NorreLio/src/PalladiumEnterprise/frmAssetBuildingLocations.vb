' On load, shows the current company's name in the status label; nothing else is set up here.
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmAssetBuildingLocations

    Private Sub frmAssetBuildingLocations_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tslCoName.Text = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
    End Sub
End Class
End Namespace
