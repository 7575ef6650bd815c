' Fills a report's page header from company data: city, province and postal code are joined with
' single spaces into one text box, and stored logo bytes are loaded as a bitmap into the picture;
' each detail section sets a text box to a fixed string.
#Region "Imports"

#End Region

Namespace NorreLio.PalladiumEnterprise
Public Class arCustStatOrdersSummary

    Private Sub PageHeader1_BeforePrint(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageHeader1.BeforePrint
        TextBox16.Value = CoCity.Value.ToString & " " & CoProvince.Value.ToString & " " & CoPostal.Value.ToString

        Dim itm As Data.DataRow
        ' Each row with a non-null logo replaces the picture, so when several rows have one, the
        ' last one wins.
        For Each itm In DsSalesOrdersSUM1.tblCompany
            If Not IsDBNull(itm.Item("imgLogo")) Then
                Dim imgData() As Byte = CType(itm.Item("imgLogo"), Byte())
                Picture1.Image = New System.Drawing.Bitmap(New System.IO.MemoryStream(imgData))
            End If
        Next
    End Sub

    Private Sub Detail1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detail1.Format
        TextBox17.Text = "R 12,345,678.90"
    End Sub

    Private Sub PageHeader1_AfterPrint(sender As Object, e As EventArgs) Handles PageHeader1.AfterPrint
        ' Writes the same joined text again after the header has printed.
        TextBox16.Value = CoCity.Value.ToString & " " & CoProvince.Value.ToString & " " & CoPostal.Value.ToString
    End Sub
End Class
End Namespace
