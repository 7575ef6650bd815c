' Form whose result for the caller is set on closing from the reserve button's state, not by the
' button clicked. On load it checks the horizontal DPI and may resize fonts.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmSalesReserve

    Public lngNextInvoiceNumber As Long
    Public lngNextCNNumber As Long
    Public blnPODRequired As Boolean

    Public Sub New()

        InitializeComponent()
        AddHandler cmdReserve.Click, AddressOf cmdReserve_Click

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.Close()

    End Sub

    Private Sub frmSalesReserve_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Every close path, Cancel_Button included, ends here, so a disabled reserve button yields
        ' OK.
        If Me.cmdReserve.Enabled = False Then

            Me.DialogResult = Windows.Forms.DialogResult.OK

        Else

            Me.DialogResult = Windows.Forms.DialogResult.Cancel

        End If

    End Sub

    Private Sub frmSalesReserve_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        'Change fonts if monitor resolution is higher than 100% scaling
        Dim iDPI As Integer
        Using LayoutGraphics As Graphics = Me.CreateGraphics()
            iDPI = LayoutGraphics.DpiX
            Dim y As Integer = LayoutGraphics.DpiY
        End Using

        ' Both bounds are exclusive, so 120 DPI triggers resizing, while 96 or 144 DPI leave fonts
        ' unchanged.
        If 100 < iDPI And 125 > iDPI Then

            Dim FontChanges As New List(Of String)
            Dim MyFont As New FontResize
            FontResize.ChangeFontSize(Me, FontChanges)

        End If

    End Sub
End Class
End Namespace
