' Replaces empty report values with a dash whenever Section3 formats, so blank fields print as "-"
' instead of nothing.
Namespace NorreLio.PalladiumEnterprise
Public Class arListPOSDrawers

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Each box is checked on its own, so several can show dashes at once.
    ''' </summary>
    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        'disples "-" if value not present
        If TextBox8.Value = String.Empty Then
            TextBox8.Text = "-"
        End If

        If TextBox9.Value = String.Empty Then
            TextBox9.Text = "-"
        End If

        If TextBox11.Value = String.Empty Then
            TextBox11.Text = "-"
        End If

        If TextBox10.Value = String.Empty Then
            TextBox10.Text = "-"
        End If

        If TextBox12.Value = String.Empty Then
            TextBox12.Text = "-"
        End If

        ' TextBox7 is compared with zero rather than an empty string, so a zero also prints as
        ' "-".
        If TextBox7.Value = 0 Then
            TextBox7.Text = "-"
        End If
    End Sub

End Class
End Namespace
