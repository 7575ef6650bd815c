' Formats one report section's quantity, unit weight and total weight before each print, showing
' each value with only as many decimals as it needs. On every Format of Section1, each field is
' tested against rounding to 0, 1 and 2 places, and the first exact match sets both the text box's
' output format and its rounded value. Anything finer is rounded to three places. Zero results are
' then shown as a dash.
Namespace NorreLio.PalladiumEnterprise
Public Class arInvRepackaging
    Public Sub New()
        ' InitializeComponent creates the text boxes that Section1_Format writes to, so it has to
        ' run before the report formats any section.
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub Section1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section1.Format
        ' The value is exact at a given precision only if rounding to that many places leaves it
        ' unchanged. For example, 12.5 fails at 0 places but passes at 1, so it prints as 12.5. A
        ' value like 1.23456 fails every test and prints as 1.235.
        If Math.Round(Me.Fields("decQty").Value, 0) = Me.Fields("decQty").Value Then
            txtdecQty1.OutputFormat = "#,##0"
            Me.txtdecQty1.Value = System.Math.Round(Me.Fields("decQty").Value, 0)
        Else
            If Math.Round(Me.Fields("decQty").Value, 1) = Me.Fields("decQty").Value Then
                txtdecQty1.OutputFormat = "#,##0.0"
                Me.txtdecQty1.Value = System.Math.Round(Me.Fields("decQty").Value, 1)
            Else
                If Math.Round(Me.Fields("decQty").Value, 2) = Me.Fields("decQty").Value Then
                    txtdecQty1.OutputFormat = "#,##0.00"
                    Me.txtdecQty1.Value = System.Math.Round(Me.Fields("decQty").Value, 2)
                Else
                    txtdecQty1.OutputFormat = "#,##0.000"
                    Me.txtdecQty1.Value = System.Math.Round(Me.Fields("decQty").Value, 3)
                End If
            End If
        End If


        ' The weight uses the same cascade as the quantity, independently, so each column can show
        ' a different number of decimals.
        If Math.Round(Me.Fields("decWeight").Value, 0) = Me.Fields("decWeight").Value Then
            txtdecWeight1.OutputFormat = "#,##0"
            Me.txtdecWeight1.Value = System.Math.Round(Me.Fields("decWeight").Value, 0)
        Else
            If Math.Round(Me.Fields("decWeight").Value, 1) = Me.Fields("decWeight").Value Then
                txtdecWeight1.OutputFormat = "#,##0.0"
                Me.txtdecWeight1.Value = System.Math.Round(Me.Fields("decWeight").Value, 1)
            Else
                If Math.Round(Me.Fields("decWeight").Value, 2) = Me.Fields("decWeight").Value Then
                    txtdecWeight1.OutputFormat = "#,##0.00"
                    Me.txtdecWeight1.Value = System.Math.Round(Me.Fields("decWeight").Value, 2)
                Else
                    txtdecWeight1.OutputFormat = "#,##0.000"
                    Me.txtdecWeight1.Value = System.Math.Round(Me.Fields("decWeight").Value, 3)
                End If
            End If
        End If

        If Math.Round(Me.Fields("decTotalWeight").Value, 0) = Me.Fields("decTotalWeight").Value Then
            txtdecTotalWeight1.OutputFormat = "#,##0"
            Me.txtdecTotalWeight1.Value = System.Math.Round(Me.Fields("decTotalWeight").Value, 0)
        Else
            If Math.Round(Me.Fields("decTotalWeight").Value, 1) = Me.Fields("decTotalWeight").Value Then
                txtdecTotalWeight1.OutputFormat = "#,##0.0"
                Me.txtdecTotalWeight1.Value = System.Math.Round(Me.Fields("decTotalWeight").Value, 1)
            Else
                If Math.Round(Me.Fields("decTotalWeight").Value, 2) = Me.Fields("decTotalWeight").Value Then
                    txtdecTotalWeight1.OutputFormat = "#,##0.00"
                    Me.txtdecTotalWeight1.Value = System.Math.Round(Me.Fields("decTotalWeight").Value, 2)
                Else
                    txtdecTotalWeight1.OutputFormat = "#,##0.000"
                    Me.txtdecTotalWeight1.Value = System.Math.Round(Me.Fields("decTotalWeight").Value, 3)
                End If
            End If
        End If

        ' This runs after rounding, so a value below half of 0.001 also prints as a dash. Setting
        ' Text after Value replaces the formatted number.
        If Me.txtdecQty1.Value = 0 Then Me.txtdecQty1.Text = "-"
        If Me.txtdecWeight1.Value = 0 Then Me.txtdecWeight1.Text = "-"
        If Me.txtdecTotalWeight1.Value = 0 Then Me.txtdecTotalWeight1.Text = "-"
    End Sub
End Class
End Namespace
