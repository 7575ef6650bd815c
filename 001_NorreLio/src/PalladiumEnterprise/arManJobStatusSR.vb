' Report section whose data source is the public ds field; as each detail row is formatted, it
' shows or hides the dimension control and prints the quantity with only the decimals it needs.
Option Strict Off
Option Explicit On

Namespace NorreLio.PalladiumEnterprise
Public Class arManJobStatusSR
    Public ds As NorreLio.PalladiumEnterprise.dsManJobStatus
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.DataSource = ds
    End Sub


    Private Sub Detail1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail1.Format
        If Not CBool(Me.Fields("bitDimensionExist").Value) Then
            Dimension1.Visible = False
        Else
            Dimension1.Visible = True
        End If

        ' Tries 0, 1, 2, then 3 decimals and keeps the first rounding equal to the value, e.g. 2.5
        ' prints as 2.5 and 1.23456 falls through to 1.235.
        If Math.Round(Fields("decQty").Value, 0) = Me.Fields("decQty").Value Then
            Qty1.Value = Math.Round(Fields("decQty").Value, 0)
        Else
            If Math.Round(Fields("decQty").Value, 1) = Me.Fields("decQty").Value Then
                Qty1.Value = Math.Round(Fields("decQty").Value, 1)
            Else
                If Math.Round(Fields("decQty").Value, 2) = Me.Fields("decQty").Value Then
                    Qty1.Value = Math.Round(Fields("decQty").Value, 2)
                Else
                    Qty1.Value = Math.Round(Fields("decQty").Value, 3)
                End If
            End If
        End If


        ' A zero quantity prints as a dash.
        If Qty1.Value = 0 Then
            Qty1.Text = "-"
        End If

        Qty1.Visible = True
    End Sub
End Class
End Namespace
