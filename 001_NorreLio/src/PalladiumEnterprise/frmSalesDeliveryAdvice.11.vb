' Rebuilds the tax object for one sales grid row from its tax code, line amount and part number,
' then writes the row's tax total back into the grid. It reads the part's tax exemptions from the
' database through the shared connection cn. That connection is closed at the end whether or not
' it was open on entry.
Option Explicit On

Imports NorreLio.Palladium.Common

Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports System.Data.SqlClient
Imports DevExpress.XtraRichEdit
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.ViewModels
Imports NorreLio.Palladium.Controls
Imports NorreLio.Palladium.Entities

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesDeliveryAdvice
    Inherits System.Windows.Forms.Form

    Private Sub ReCalcuateTaxObject(ByVal row As Integer, ByVal colPartNumber As Integer, ByVal colTaxCode As Integer, ByVal colTaxObject As Integer, ByVal colLineAmount As Integer, ByVal colTax As Integer)

        Try
            ' When tax isn't set up or the row's code is unknown, nothing is recalculated and the
            ' row's tax cells keep their old values.
            If oTaxCodes.TaxNotSetup = False Then
                Dim strTaxCode As String = flxSales(row, colTaxCode)
                If oTaxCodes.CodeExists(strTaxCode) = True Then
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If


                    Dim oTaxex As New clTaxExemptions
                    ' Each tblInvEx row for this part names one tax the part is exempt from, and
                    ' each name is added to oTaxex.
                    Dim sqlCmdP As New Data.SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                    sqlCmdP.Parameters.AddWithValue("@SQPart", CType(flxSales(row, colPartNumber), String))
                    Using rdrP As SqlDataReader = sqlCmdP.ExecuteReader
                        Do While rdrP.Read
                            oTaxex.Add(CType(rdrP.Item(0), String))
                        Loop
                        rdrP.Close()
                    End Using

                    ' The line combines the shared tax codes, the customer exemptions and this
                    ' part's exemptions.
                    Dim objTaxline As New clTaxLine(oTaxCodes, oCustomerExemptions, oTaxex)
                    objTaxline.InputTaxCode = strTaxCode
                    objTaxline.InputLineAmount = flxSales(row, colLineAmount)
                    flxSales(row, colTaxObject) = objTaxline
                    ' With exactly one detail line and a non-zero tax already in the grid, that
                    ' amount is passed to the detail as entered tax before the total is read. For
                    ' example, a tax cell holding 12.50 is carried into the line rather than
                    ' dropped.
                    If objTaxline.Count = 1 And CType(flxSales(row, colTax), Decimal) <> 0 Then
                        objTaxline.DetailLine(0).EnterTaxAmount = CType(flxSales(row, colTax), Decimal)
                        flxSales(row, colTax) = objTaxline.ReturnTotalTax
                    Else
                        flxSales(row, colTax) = objTaxline.ReturnTotalTax
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Any error from closing is swallowed, so it cannot replace an error that was
                ' already shown to the user.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

End Class
End Namespace
