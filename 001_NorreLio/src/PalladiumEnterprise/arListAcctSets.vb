' Fills each detail row of an account-set listing as the row is formatted, turning flags into
' labels and stacking four account numbers and their descriptions into two matching multi-line
' boxes.
Imports System.ComponentModel
Imports GrapeCity.ActiveReports
Imports Palladium.VIEWS
Imports Palladium.DAL
Imports Palladium.BUSINESSSERVICE
Imports VBReport = GrapeCity.ActiveReports.SectionReport

Namespace NorreLio.PalladiumEnterprise
''' <summary>
'''Summary description for arListAcctSets.
''' </summary>
Partial Public Class arListAcctSets
    Inherits VBReport

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
        ' The checks run in order, so a row flagged as both service and buyout shows "Service".
        If Fields("IsService").Value Then
            ServiceInv1.Text = "Service"
        ElseIf Fields("IsBuyout").Value Then
            ServiceInv1.Text = "Buyout"
        Else
            ServiceInv1.Text = "Inventory"
        End If
        If Fields("Inactive").Value = True Then Inactive1.Text = "Yes" Else Inactive1.Text = "No"
        ' An empty account number prints as "-", keeping four lines here to line up with the four
        ' description lines in Text18.
        Text17.Text = IIf(Fields("AssetAcct").Value <> String.Empty, Fields("AssetAcct").Value, "-") & vbCrLf &
                      IIf(Fields("RevenueAcct").Value <> String.Empty, Fields("RevenueAcct").Value, "-") & vbCrLf &
                      IIf(Fields("ExpenseAcct").Value <> String.Empty, Fields("ExpenseAcct").Value, "-") & vbCrLf &
                      IIf(Fields("VarianceAcct").Value <> String.Empty, Fields("VarianceAcct").Value, "-")
        Text18.Text = Fields("AssetDesc").Value & vbCrLf &
                      Fields("RevenueDesc").Value & vbCrLf &
                      Fields("ExpenseDesc").Value & vbCrLf &
                      Fields("VarianceDesc").Value
    End Sub

End Class
End Namespace
