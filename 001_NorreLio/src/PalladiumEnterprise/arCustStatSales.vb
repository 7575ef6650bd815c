' Fills a report's page header with the company's city, province and postal line, the first
' customer's address block and the company logo, then sets each detail row's quantity to show only
' the decimals it needs. The header handler reads row 0 of the customers table, so that table must
' hold a row before the header prints.
Imports System.IO

Namespace NorreLio.PalladiumEnterprise
Public Class arCustStatSales

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub PageHeader1_BeforePrint(sender As Object, e As EventArgs) Handles PageHeader1.BeforePrint
        TextBox16.Value = CoCity.Value.ToString + " " + CoProvince.Value.ToString + " " + CoPostal.Value.ToString

        ' Each part but the postal code adds a line break only when it is non-empty, so a blank
        ' street line leaves no empty line in the block.
        txtToDetails.Text = DsCustStatSales1.tblCustomers(0).strCustDesc & If(DsCustStatSales1.tblCustomers(0).strCustDesc = "", "", ControlChars.CrLf) & DsCustStatSales1.tblCustomers(0).strStreet1 & If(DsCustStatSales1.tblCustomers(0).strStreet1 = "", "", ControlChars.CrLf) & DsCustStatSales1.tblCustomers(0).strStreet2 & If(DsCustStatSales1.tblCustomers(0).strStreet2 = "", "", ControlChars.CrLf) & DsCustStatSales1.tblCustomers(0).strCity & If(DsCustStatSales1.tblCustomers(0).strCity = "", "", ControlChars.CrLf) & DsCustStatSales1.tblCustomers(0).strProvince & If(DsCustStatSales1.tblCustomers(0).strProvince = "", "", ControlChars.CrLf) & DsCustStatSales1.tblCustomers(0).strPostal

        For Each myRow As DataRow In DsCustStatSales1.tblCompany
            ' Each company row with a logo replaces the picture, so the last such row is the one
            ' shown.
            If Not IsDBNull(myRow("imgLogo")) Then

                Dim myImage As Byte() = myRow("imgLogo")
                Picture1.Image = New Bitmap(New IO.MemoryStream(myImage))

            End If

        Next


    End Sub

    Private Sub Detail1_Format(sender As Object, e As EventArgs) Handles Detail1.Format
        ' Tries 0 to 3 decimals and keeps the first rounding that leaves the value unchanged, so
        ' 2.5 prints as "2.5" and 1.25 as "1.25".
        If Math.Round(Me.Fields("Qty").Value, 0) = Me.Fields("Qty").Value Then
            Me.txtQty1.OutputFormat = "#,##0"
            Me.txtQty1.Value = Math.Round(Me.Fields("Qty").Value, 0)
        ElseIf Math.Round(Me.Fields("Qty").Value, 1) = Me.Fields("Qty").Value Then
            Me.txtQty1.OutputFormat = "#,##0.0"
            Me.txtQty1.Value = Math.Round(Me.Fields("Qty").Value, 1)
        ElseIf Math.Round(Me.Fields("Qty").Value, 2) = Me.Fields("Qty").Value Then
            Me.txtQty1.OutputFormat = "#,##0.00"
            Me.txtQty1.Value = Math.Round(Me.Fields("Qty").Value, 2)
        ElseIf Math.Round(Me.Fields("Qty").Value, 3) = Me.Fields("Qty").Value Then
            Me.txtQty1.OutputFormat = "#,##0.000"
            Me.txtQty1.Value = Math.Round(Me.Fields("Qty").Value, 3)
        Else
            ' Values that need more than three decimals are rounded to four, so 1.23456 prints as
            ' "1.2346".
            Me.txtQty1.OutputFormat = "#,##0.0000"
            Me.txtQty1.Value = Math.Round(Me.Fields("Qty").Value, 4)
        End If

    End Sub

End Class
End Namespace
