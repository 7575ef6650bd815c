''' <summary>
''' Titles the dialog with the application's product name on load, and scales its fonts through
''' FontResize.ChangeFontSize, given an empty font-name list, when horizontal DPI lies strictly
''' between 100 and 125.
''' </summary>
Public Class frmProgressDialog

    Private Sub frmProgressDialog_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = Application.ProductName
        Dim X_DPI As Integer
        Using g As Graphics = Me.CreateGraphics
            X_DPI = CInt(g.DpiX)
            Dim Y_DPI As Integer = CInt(g.DpiY)
        End Using
        ' Both bounds are exclusive: 120 DPI triggers resizing, while 96 and 125 do not.
        If (100 < X_DPI And 125 > X_DPI) Then
            Dim fntNames As List(Of String) = New List(Of String)
            Dim f As FontResize = New FontResize
            Call FontResize.ChangeFontSize(Me, fntNames)
        End If
    End Sub


End Class
