' Formats an ActiveReports journal-transaction report. Group headings combine the date, journal,
' source and comment. Debit and credit amounts, and their sums, use two decimals or whole numbers
' depending on the DecimalPlaces value.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section

Namespace NorreLio.PalladiumEnterprise
Public Class arGLTransactions

    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        ' The journal number gets a leading J, so journal 42 is shown as J42.
        GroupNameJournal1.Text = String.Format("{0}   J{1}   {2}, {3}", Me.Fields("Date").Value, Me.Fields("Journal").Value, Me.Fields("Source").Value, Me.Fields("Comment").Value)
    End Sub

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' Any value other than 2 falls back to whole numbers, so 0 or 3 both give #,##0.
        If DecimalPlaces.Value = 2 Then
            Debits1.OutputFormat = "#,##0.00"
            Credits1.OutputFormat = "#,##0.00"
        Else
            Debits1.OutputFormat = "#,##0"
            Credits1.OutputFormat = "#,##0"
        End If
        ' Each value is assigned back to itself after its OutputFormat is set.
        Debits1.Value = Debits1.Value
        Credits1.Value = Credits1.Value
        ' Nonzero amounts link to their journal. A zero amount gets no link and shows a dash, so a
        ' credit-only line shows "-" under debits.
        If CDec(Debits1.Value) <> 0 Then
            Debits1.HyperLink = Me.Fields("Journal").Value
        Else
            Debits1.HyperLink = Nothing
            Debits1.Text = "-"
        End If
        If CDec(Credits1.Value) <> 0 Then
            Credits1.HyperLink = Me.Fields("Journal").Value
        Else
            Credits1.HyperLink = Nothing
            Credits1.Text = "-"
        End If
    End Sub

    ''' <summary>
    ''' Sums use the same decimal rule as the amounts but get no links or dashes.
    ''' </summary>
    Private Sub Section4_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section4.Format
        If DecimalPlaces.Value = 2 Then
            SumofDebits2.OutputFormat = "#,##0.00"
            SumofCredits2.OutputFormat = "#,##0.00"
        Else
            SumofDebits2.OutputFormat = "#,##0"
            SumofCredits2.OutputFormat = "#,##0"
        End If
        SumofDebits2.Value = SumofDebits2.Value
        SumofCredits2.Value = SumofCredits2.Value
    End Sub
End Class
End Namespace
