' Dialog partial of a data-check form: the OK button closes it with an OK result, and loading
' refreshes the form, then rescales fonts when the screen's horizontal DPI is between 100 and 125.
Imports NorreLio.Palladium.DAL
Imports NorreLio.Palladium.Entities
Imports Palladium.Common
Imports Palladium.DataAccess.Repository
Imports Palladium.ViewModels
Imports PallComLibDB


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmDataCheck
    Inherits System.Windows.Forms.Form

    Private WithEvents fgLocations1 As C1FlexDataTree
    Private WithEvents fgLocations As C1FlexDataTree
    Private WithEvents C1FlexDataTree1 As C1FlexDataTree

#Region "Members"
#Region "Construct"
#Region "Event Handlers - Functions to deal with events"

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Setting DialogResult before Close lets a ShowDialog caller read OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmDataCheck_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.RefreshForm()
        Dim dpiX As Integer
        Using g As Graphics = Me.CreateGraphics()
            dpiX = CInt(g.DpiX)
            Dim dpiY As Integer = CInt(g.DpiY)
        End Using
        ' Both bounds are exclusive, so 96 or 125 DPI skip resizing while 120 DPI resizes; the
        ' empty list excludes no controls.
        If dpiX > 100 And dpiX < 125 Then
            Dim alExcludeControls As New List(Of String)()
            Dim oFontResize As New FontResize
            FontResize.ChangeFontSize(Me, alExcludeControls)

        End If

    End Sub
#End Region
#End Region
#End Region
End Class
End Namespace
