' Event handlers that adjust a banded report at run time. ReportStart saves the designed left
' positions of the two customer-name boxes and picks a number format; then each band's Format
' event sets visibility, positions or links. GroupHeaderSection1.Visible is the state they share:
' its own handler sets it, and the footer, the second group's bands and Section4 read whatever
' value it last held.
Namespace NorreLio.PalladiumEnterprise
Public Class arCustTran

    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        ' An empty group name hides this header, and GroupFooterSection1 copies that visibility.
        If GroupNameCurrency1.Text = "" Then
            GroupHeaderSection1.Visible = False
        Else
            GroupHeaderSection1.Visible = True
        End If

    End Sub

    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format
        GroupFooterSection1.Visible = GroupHeaderSection1.Visible
    End Sub

    Private Sub GroupHeaderSection2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection2.Format
        ' With the first header hidden, the name moves to the left edge (0.0). Otherwise it goes
        ' back to the position saved in ReportStart, which undoes an earlier shift.
        If GroupHeaderSection1.Visible = False Then
            GroupNameCustomername1.Left = 0.0
        Else
            GroupNameCustomername1.Left = mCustomerNameLeft
        End If
    End Sub

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' An amount links to the row's Document only when both Document and that amount are
        ' non-null. Otherwise the link is cleared, so an earlier row's link is not carried over.
        If Me.Fields("Document").Value IsNot DBNull.Value Then
            If Debit1.Value IsNot DBNull.Value Then
                Debit1.HyperLink = Fields("Document").Value
            Else
                Debit1.HyperLink = Nothing
            End If
            If Credit1.Value IsNot DBNull.Value Then
                Credit1.HyperLink = Fields("Document").Value
            Else
                Credit1.HyperLink = Nothing
            End If
        Else
            Debit1.HyperLink = Nothing
            Credit1.HyperLink = Nothing
        End If

    End Sub

    ''' <summary>
    ''' These hold the designed Left offsets, read once in ReportStart before any band formats.
    ''' </summary>
    Private mCustomerNameLeft As Single
    Private mTotalCustomerNameLeft As Single

    Private Sub arCustTran_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        mCustomerNameLeft = GroupNameCustomername1.Left
        mTotalCustomerNameLeft = TotalCustomername1.Left
        ' With 2 decimal places, 1234.5 prints as "1,234.50". Any other value, such as 0 or 3,
        ' prints it as "1,235".
        If DecimalPlaces.Value = 2 Then
            Debit1.OutputFormat = "#,##0.00"
            Credit1.OutputFormat = "#,##0.00"
            Balance2.OutputFormat = "#,##0.00"
            TextBox1.OutputFormat = "#,##0.00"
            TextBox2.OutputFormat = "#,##0.00"
            TextBox3.OutputFormat = "#,##0.00"
            TextBox4.OutputFormat = "#,##0.00"
            TextBox5.OutputFormat = "#,##0.00"
            TextBox6.OutputFormat = "#,##0.00"
        Else
            Debit1.OutputFormat = "#,##0"
            Credit1.OutputFormat = "#,##0"
            Balance2.OutputFormat = "#,##0"
            TextBox1.OutputFormat = "#,##0"
            TextBox2.OutputFormat = "#,##0"
            TextBox3.OutputFormat = "#,##0"
            TextBox4.OutputFormat = "#,##0"
            TextBox5.OutputFormat = "#,##0"
            TextBox6.OutputFormat = "#,##0"
        End If

    End Sub

    Private Sub GroupFooterSection2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection2.Format
        If GroupHeaderSection1.Visible = False Then
            TotalCustomername1.Left = 0.0
        Else
            TotalCustomername1.Left = mTotalCustomerNameLeft
        End If
    End Sub

    Private Sub Section4_Format(sender As Object, e As EventArgs) Handles Section4.Format
        ' Once hidden here, Section4 is never made visible again by this code.
        If GroupHeaderSection1.Visible = True Then
            Section4.Visible = False
        End If

    End Sub
End Class
End Namespace
