' Formats a vendor transaction report grouped by currency and then by customer name. The currency
' group header is hidden when its currency text is blank, and its footer follows the same
' visibility. Each customer name header and footer checks that visibility: it moves its name to
' the left edge when the header is hidden, or restores the design position saved at report start.
' Detail rows carry a "type;document" hyperlink on their debit and credit cells. A decimal-places
' value picks whole-number or two-decimal formatting for every amount field.
Imports GrapeCity.ActiveReports.Document.Section
Imports System.Windows.Forms

Namespace NorreLio.PalladiumEnterprise
Public Class arVendorTran

    ''' <summary>
    ''' Design-time Left positions, saved at report start so the customer name controls can return
    ''' to them after being moved to 0.
    ''' </summary>
    Private mCustomerNameLeft As Single
    Private mTotalCustomerNameLeft As Single

    Private Sub GroupHeaderSection1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        'hide this header if currency Is blank
        If GroupNameCurrency1.Text = "" Then
            Me.GroupHeaderSection1.Visible = False
        Else
            Me.GroupHeaderSection1.Visible = True
        End If

    End Sub

    Private Sub GroupFooterSection1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format

        ' The footer copies the header's visibility, so the currency header must be formatted
        ' before this footer.
        Me.GroupFooterSection1.Visible = Me.GroupHeaderSection1.Visible

    End Sub

    Private Sub GroupHeaderSection2_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupHeaderSection2.Format
        ' With no currency header, the name moves to Left 0; otherwise it goes back to its saved
        ' position.
        If Me.GroupHeaderSection1.Visible = False Then
            Me.GroupNameCustomername1.left = 0.0
        Else
            Me.GroupNameCustomername1.Left = mCustomerNameLeft
        End If


    End Sub

    Private Sub Section3_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' For TransType "INV" and Document "123", both links become "INV;123". A null document
        ' clears both links.
        If IsDBNull(Fields.Item("Document").Value) = False Then
            Me.Debit1.HyperLink = CStr(Fields.Item("TransType").Value) + ";" + Fields.Item("Document").Value
            Me.Credit1.HyperLink = CStr(Fields.Item("TransType").Value) + ";" + Fields.Item("Document").Value
        Else
            Me.Debit1.HyperLink = Nothing
            Me.Credit1.HyperLink = Nothing
        End If

    End Sub

    Private Sub arCustTran_ReportStart(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ReportStart
        ' These must be saved before any group formats, because the group handlers overwrite Left.
        mCustomerNameLeft = Me.GroupNameCustomername1.Left
        mTotalCustomerNameLeft = Me.TotalCustomername1.Left
        ' Only a value of 2 gives two decimals, so 1234.5 shows as "1,234.50". Any other value
        ' shows "1,235".
        If Me.DecimalPlaces.Value = 2 Then
            Me.Debit1.OutputFormat = "#,##0.00"
            Me.Credit1.OutputFormat = "#,##0.00"
            Me.Balance2.OutputFormat = "#,##0.00"
            Me.TextBox1.OutputFormat = "#,##0.00"
            Me.TextBox2.OutputFormat = "#,##0.00"
            Me.TextBox3.OutputFormat = "#,##0.00"
            Me.TextBox4.OutputFormat = "#,##0.00"
            Me.TextBox5.OutputFormat = "#,##0.00"
            Me.TextBox6.OutputFormat = "#,##0.00"

        Else
            Me.Debit1.OutputFormat = "#,##0"
            Me.Credit1.OutputFormat = "#,##0"
            Me.Balance2.OutputFormat = "#,##0"
            Me.TextBox1.OutputFormat = "#,##0"
            Me.TextBox2.OutputFormat = "#,##0"
            Me.TextBox3.OutputFormat = "#,##0"
            Me.TextBox4.OutputFormat = "#,##0"
            Me.TextBox5.OutputFormat = "#,##0"
            Me.TextBox6.OutputFormat = "#,##0"
        End If

    End Sub

    Private Sub GroupFooterSection2_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupFooterSection2.Format
        If Me.GroupHeaderSection1.Visible = False Then
            Me.TotalCustomername1.left = 0.0
        Else
            Me.TotalCustomername1.Left = mTotalCustomerNameLeft
        End If

    End Sub

    Private Sub Section4_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Section4.Format
        'hide this footer when currency header is visible
        If GroupHeaderSection1.Visible = True Then
            Section4.Visible = False
        End If
    End Sub
End Class
End Namespace
