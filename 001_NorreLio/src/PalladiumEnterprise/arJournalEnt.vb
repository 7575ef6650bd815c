' Formats a journal-entry report. At report start, the DecimalPlaces parameter picks the number
' format for the amount and total boxes. Each group header gets a title built from the row's date,
' journal number, source and comment. Each detail row shows or hides its comment and decides
' whether its debit and credit amounts carry a hyperlink made of Source, Module, EntryType and
' Journal joined by commas, in that order.
Namespace NorreLio.PalladiumEnterprise
Public Class arJournalEnt

  Private Sub Section2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section2.Format
    ' The column label follows the same DisplayComment parameter as the detail comment box, so the
    ' heading and its values appear or vanish together.
    lblComment.Visible = DisplayComment.Value
  End Sub
  Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format

    txtComment.Visible = DisplayComment.Value
    ' A null EntryType, or a zero debit amount, clears the link, so blank amounts are not
    ' clickable.
    If Not IsDBNull(Fields("EntryType").Value) Then
      If Debits1.Value = 0 Then
        Debits1.HyperLink = Nothing
      Else
        If Fields("EntryType").Value <> 0 Then
          If Fields("EntryType").Value = 6 And Debits1.Value = 0 And Fields("Source").Value = "Bank Transfer" Then
            Debits1.HyperLink = Nothing
          Else
            Debits1.HyperLink = Fields("Source").Value + "," + Fields("Module").Value + "," + Fields("EntryType").Value + "," + Fields("Journal").Value.ToString()
          End If
        ElseIf Fields("EntryType").Value = 0 And Fields("Module").Value = 0 And CType(Fields("Source").Value, String).Contains("JE-") Then
          Debits1.HyperLink = Fields("Source").Value + "," + Fields("Module").Value + "," + Fields("EntryType").Value + "," + Fields("Journal").Value.ToString()
        Else
          Debits1.HyperLink = Nothing

        End If
      End If
    Else
      Debits1.HyperLink = Nothing
    End If
    ' The credit box repeats the debit rules, tested against the credit amount.
    If Not IsDBNull(Fields("EntryType").Value) Then
      If Credits1.Value = 0 Then
        Credits1.HyperLink = Nothing
      Else
        If Fields("EntryType").Value <> 0 Then
          If (Fields("EntryType").Value = 6 And Credits1.Value = 0) And Fields("Source").Value = "Bank Transfer" Then

            Credits1.HyperLink = Nothing
          Else
            Credits1.HyperLink = Fields("Source").Value + "," + Fields("Module").Value + "," + Fields("EntryType").Value + "," + Fields("Journal").Value.ToString()
          End If
        ElseIf Fields("EntryType").Value = 0 And Fields("Module").Value = 0 And CType(Fields("Source").Value, String).Contains("JE-") Then
          Credits1.HyperLink = Fields("Source").Value + "," + Fields("Module").Value + "," + Fields("EntryType").Value + "," + Fields("Journal").Value.ToString()
        Else
          Credits1.HyperLink = Nothing

        End If
      End If
    Else
      Credits1.HyperLink = Nothing

    End If
  End Sub

  Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
    ' The title puts "J" before the journal number, with three spaces between date, journal and
    ' source.
    GroupNameJournal1.Text = Fields("Date").Value + "   J" + Fields("Journal").Value.ToString() + "   " + Fields("Source").Value + ", " + Fields("Comment").Value
  End Sub

  Private Sub arJournalEnt_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

    ' Any DecimalPlaces value other than 2 uses whole-number formats, so 1234.56 shows as 1,235
    ' rather than 1,234.56.
    If DecimalPlaces.Value = 2 Then
      Debits1.OutputFormat = "#,##0.00"
      Credits1.OutputFormat = "#,##0.00"
      SumofDebits2.OutputFormat = "#,##0.00"
      SumofCredits2.OutputFormat = "#,##0.00"
    Else
      Debits1.OutputFormat = "#,##0"
      Credits1.OutputFormat = "#,##0"
      SumofDebits2.OutputFormat = "#,##0"
      SumofCredits2.OutputFormat = "#,##0"
    End If
  End Sub
End Class
End Namespace
