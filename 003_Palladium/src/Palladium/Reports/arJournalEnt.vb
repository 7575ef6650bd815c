' Formats a journal-entry report as it prints. ReportStart sets the number format once from the
' DecimalPlaces parameter. Each group header then builds a journal caption, and each detail row
' decides whether its comment shows and whether its debit and credit amounts carry a drill-down
' link. The DisplayComment parameter drives both the header label and the detail text box, so the
' heading and its values show or hide together.
Namespace Palladium.Reports
Partial Public Class arJournalEnt

    Private Sub Section2_Format(sender As Object, e As EventArgs) Handles Section2.Format
        lblComment.Visible = DisplayComment.Value
    End Sub

    ''' <summary>
    ''' Runs for each detail row. The debit and credit links follow the same rules, applied to each
    ''' amount on its own.
    ''' </summary>
    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
        txtComment.Visible = DisplayComment.Value

        ' A null EntryType or a zero amount gives no link. Any nonzero EntryType gets a link.
        ' EntryType 0 gets one only when Module is 0 and Source contains "JE-". For example,
        ' Source "JE-12", Module 0 and Journal 45 give the link "JE-12,0,0,45".
        If Not IsDBNull(Fields("EntryType").Value) Then
            If Debits1.Value = 0 Then
                Debits1.HyperLink = Nothing
            ElseIf Fields("EntryType").Value <> 0 Then
                If Fields("EntryType").Value = 6 And Debits1.Value = 0 And Fields("Source").Value = "Bank Transfer" Then
                    Debits1.HyperLink = Nothing
                Else
                    Debits1.HyperLink = Fields("Source").Value & "," & Fields("Module").Value & "," & Fields("EntryType").Value & "," & Fields("Journal").Value.ToString
                End If
            ElseIf Fields("EntryType").Value = 0 And Fields("Module").Value = 0 And CType(Fields("Source").Value, String).Contains("JE-") Then
                Debits1.HyperLink = Fields("Source").Value & "," & Fields("Module").Value & "," & Fields("EntryType").Value & "," & Fields("Journal").Value.ToString
            Else
                Debits1.HyperLink = Nothing
            End If
        Else
            Debits1.HyperLink = Nothing
        End If

        If Not IsDBNull(Fields("EntryType").Value) Then
            If Credits1.Value = 0 Then
                Credits1.HyperLink = Nothing
            ElseIf Fields("EntryType").Value <> 0 Then
                If Fields("EntryType").Value = 6 And Credits1.Value = 0 And Fields("Source").Value = "Bank Transfer" Then
                    Credits1.HyperLink = Nothing
                Else
                    Credits1.HyperLink = Fields("Source").Value & "," & Fields("Module").Value & "," & Fields("EntryType").Value & "," & Fields("Journal").Value.ToString
                End If
            ElseIf Fields("EntryType").Value = 0 And Fields("Module").Value = 0 And CType(Fields("Source").Value, String).Contains("JE-") Then
                Credits1.HyperLink = Fields("Source").Value & "," & Fields("Module").Value & "," & Fields("EntryType").Value & "," & Fields("Journal").Value.ToString
            Else
                Credits1.HyperLink = Nothing
            End If
        Else
            Credits1.HyperLink = Nothing
        End If
    End Sub

    Private Sub GroupHeaderSection1_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection1.Format
        ' The caption is the date, then "J" with the journal number, then the source and comment
        ' separated by a comma.
        GroupNameJournal1.Text = Fields("Date").Value + "   J" + Fields("Journal").Value.ToString + "   " + Fields("Source").Value + ", " + Fields("Comment").Value
    End Sub

    Private Sub arJournalEnt_ReportStart(sender As Object, e As EventArgs) Handles MyBase.ReportStart
        ' A value of 2 shows two decimals. Any other value shows whole numbers only. The detail
        ' amounts and the sums always share one format.
        If CDbl(DecimalPlaces.Value) = 2 Then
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
