' On load, reads the form's screen DPI. Only when the horizontal DPI lies strictly between 100 and
' 125 does it shrink the fonts of all its controls, starting from a fresh name list.
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmAsset

    Private Sub frmAsset_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim dpiX As Integer
        Dim dpiY As Integer
        Using g As Drawing.Graphics = Me.CreateGraphics
            dpiX = g.DpiX
            dpiY = g.DpiY
        End Using
        ' For example, 120 passes, while 96 and 144 do not.
        If dpiX > 100 And dpiX < 125 Then
            Dim wpfCtrl As New List(Of String)
            Dim resizer As FontResize
            resizer = New FontResize
            Call resizer.ChangeFontSize(Me, wpfCtrl)
        End If
    End Sub

    ''' <summary>
    ''' The flag is passed straight to the designer setup call.
    ''' </summary>
    Public Sub New(Optional ByVal blnIsFromPIForm As Boolean = False)
        MyBase.New()
        ' This call is required by the designer.
        Call InitializeComponent(blnIsFromPIForm)
        ' Add any initialization after the InitializeComponent() call.
    End Sub

End Class
End Namespace
