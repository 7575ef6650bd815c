' Points DocNumber1's hyperlink at the first word of the shipment document ID whenever Section3
' formats.
Namespace NorreLio.PalladiumEnterprise
Public Class arShipmentSummaryDR

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' Split() with no arguments splits on whitespace, so "A12 B7" links to "A12".
        Me.DocNumber1.HyperLink = CStr(Me.Fields("strShpDocID").Value).Split()(0)
    End Sub

End Class
End Namespace
