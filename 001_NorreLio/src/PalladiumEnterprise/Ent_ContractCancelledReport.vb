' Fills each detail row of a cancelled-contract report with price, discount, tax and line total
' from either the local-currency fields or the F-suffixed foreign fields. The same row handler
' also sets the report title from the document ID prefix.
Namespace NorreLio.PalladiumEnterprise
Public Class Ent_ContractCancelledReport

    Private Sub Detail1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail1.Format
        ' A False flag picks the unsuffixed fields, and any other value picks the F-suffixed ones,
        ' so all four shown amounts come from the same set.
        If Me.Fields.Item("bitIsForeign").Value = False Then
            strUnitPrice.Value = Me.Fields.Item("decPrice").Value
            LineDiscount.Value = Me.Fields.Item("decLineDiscAmt").Value
            LineTaxAmount.Value = Me.Fields.Item("decLineTaxAmt").Value
            LineTotal.Value = Me.Fields.Item("decLineTot").Value
        Else
            strUnitPrice.Value = Me.Fields.Item("decPriceF").Value
            LineDiscount.Value = Me.Fields.Item("decLineDiscAmtF").Value
            LineTaxAmount.Value = Me.Fields.Item("decLineTaxAmtF").Value
            LineTotal.Value = Me.Fields.Item("decLineTotF").Value
        End If

        ' This runs for every detail row, so the title follows each row's strContDocID; for
        ' example, an ID starting "CN" gives "Credit Note".
        If Left(Me.Fields.Item("strContDocID").Value, 2) = "CN" Then
            Me.txtTitle.Text = "Credit Note"
        Else
            Me.txtTitle.Text = "CONTRACT CANCELLED INVOICE"
        End If


    End Sub

    Private Sub PageFooter1_AfterPrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter1.AfterPrint

    End Sub

    Private Sub PageFooter1_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter1.BeforePrint

    End Sub
End Class
End Namespace
