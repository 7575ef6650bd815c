' Each time Section3 formats, sets the DocNumber1 hyperlink to the first whitespace-separated part
' of the strShpDocID field.
Namespace NorreLio.PalladiumEnterprise
Public Class arShipmentSummary

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Section3_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Section3.Format

        ' Split() with no arguments splits on whitespace, so "INV 42" links to "INV".
        Me.DocNumber1.HyperLink = CStr(Me.Fields.Item("strShpDocID").Value).Split()(0)


    End Sub

End Class
End Namespace
