' Formats an ActiveReports balance sheet. Each group header turns the numeric Type field into a
' section title, and the group footer reuses that title for its total label. Each detail row
' chooses which balance control is visible, shows or hides the subsidiary total, sets a drill-down
' link and adds to the LiabEquity running total. ReportStart sets every number format from
' DecimalSpaces, and LiabEquity is zeroed whenever Section1 formats.
Namespace NorreLio.PalladiumEnterprise
Public Class arBalSheet

    Private Sub GroupHeaderSection1_Format(ByVal sender As System.Object, e As System.EventArgs) Handles GroupHeaderSection1.Format
        ' Type values 1 to 5 map to the five account classes; any other value, such as 0 or 6,
        ' shows UNKNOWN.
        If Fields.Item("Type").Value = 1 Then
            GroupNameType1.Text = "ASSETS"
        ElseIf Fields.Item("Type").Value = 2 Then
            GroupNameType1.Text = "LIABILITIES"
        ElseIf Fields.Item("Type").Value = 3 Then
            GroupNameType1.Text = "EQUITY"
        ElseIf Fields.Item("Type").Value = 4 Then
            GroupNameType1.Text = "REVENUE"
        ElseIf Fields.Item("Type").Value = 5 Then
            GroupNameType1.Text = "EXPENSE"
        Else
            GroupNameType1.Text = "UNKNOWN"
        End If
    End Sub

    Private Sub Section3_Format(ByVal sender As System.Object, e As System.EventArgs) Handles Section3.Format

        ' Exactly one of the two balance controls is visible per row, with Balance2 used only when
        ' GroupCode is 2.
        If Fields.Item("GroupCode").Value <> 2 Then
            Balance2.Visible = False
            Balance1.Visible = True
        Else
            Balance2.Visible = True
            Balance1.Visible = False
        End If

        ' A solid bottom border under Balance2 appears only when SubAccTotal is 1, so it sits
        ' above the subsidiary total shown on that row.
        If Fields.Item("SubAccTotal").Value <> 1 Then
            SubAccBalance1.Visible = False
            Balance2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
        Else
            SubAccBalance1.Visible = True
            Balance2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        End If


        'Lets get the balance sheet to show the Subsidary accounts with their details in a drill down. 
        Balance1.HyperLink = (Fields.Item("GLNumber2").Value.ToString + ";") + Fields.Item("Description").Value
        ' The link joins the GL number and description with a semicolon, so GL number 1000 with
        ' description Cash gives "1000;Cash".
        Balance2.HyperLink = (Fields.Item("GLNumber2").Value.ToString + ";") + Fields.Item("Description").Value

        ' VB's And evaluates all three tests. For example, a row with Type 2, GroupCode 1 and
        ' Balance 500 adds 500, while a row with Type 1 adds nothing.
        If Fields.Item("Type").Value <> 1 And Fields.Item("GroupCode").Value <> 3 And Fields.Item("GroupCode").Value <> 5 Then
            LiabEquity.Value = LiabEquity.Value + Fields.Item("Balance").Value
        End If
    End Sub

    Private Sub GroupFooterSection1_Format(ByVal sender As System.Object, e As System.EventArgs) Handles GroupFooterSection1.Format
        ' The label depends on the group header having already set GroupNameType1 for this group,
        ' giving text such as "TOTAL ASSETS".
        Text7.Text = "TOTAL " + GroupNameType1.Text
    End Sub

    Private Sub Section1_Format(ByVal sender As System.Object, e As System.EventArgs) Handles Section1.Format
        ' Zeroing here stops earlier rows' balances from carrying into the sum that the detail
        ' rows build.
        LiabEquity.Value = 0
    End Sub

    Private Sub arBalSheet_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Only a DecimalSpaces value of exactly 2 shows cents; 0, 3 or any other value falls back
        ' to whole numbers.
        If DecimalSpaces.Value = 2 Then
            Balance1.OutputFormat = "#,##0.00"
            Balance2.OutputFormat = "#,##0.00"
            SubAccBalance1.OutputFormat = "#,##0.00"
            Grouptotal1.OutputFormat = "#,##0.00"
            LiabEquity1.OutputFormat = "#,##0.00"

        Else
            Balance1.OutputFormat = "#,##0"
            Balance2.OutputFormat = "#,##0"
            SubAccBalance1.OutputFormat = "#,##0"
            Grouptotal1.OutputFormat = "#,##0"
            LiabEquity1.OutputFormat = "#,##0"
        End If

    End Sub


    Private Sub Section2_Format(ByVal sender As System.Object, e As System.EventArgs) Handles Section2.Format
    End Sub
End Class
End Namespace
