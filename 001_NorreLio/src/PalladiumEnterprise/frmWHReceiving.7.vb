Imports C1.Win.C1FlexGrid
Imports System.IO.FileStream
Imports System.Data.SqlClient
Imports C1.C1Excel
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Purchasing
Imports NorreLio.PalladiumEnterprise.Packaging
Imports NorreLio.Palladium.Common.Sales
Imports NorreLio.Palladium.Common.Accounting
Imports System.Math

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHReceiving
    Inherits System.Windows.Forms.Form

#Region "Declares"
#End Region

#Region " Code "

    ''' <summary>
    ''' Rebuilds the tax object for one grid row and writes the new tax. The row is left unchanged
    ''' when tax is not set up or its code is unknown.
    ''' </summary>
    Private Sub ReCalcuateTaxObject(ByVal row As Integer _
                              , ByVal colPartNumber As Integer _
                              , ByVal colTaxCode As Integer _
                              , ByVal colTaxObject As Integer _
                              , ByVal colLineAmount As Integer _
                              , ByVal colTax As Integer
                              )
        Try
            If Not oTaxCodes.TaxNotSetup Then
                'Pull the tax code and see if it is setup.
                Dim strTaxCode As String
                strTaxCode = CType(flxPurchases(row, colTaxCode), String)
                ' An unknown code keeps the row's previous tax object and tax.
                If oTaxCodes.CodeExists(strTaxCode) = True Then
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    'Get the List of taxes that can be applied to this Inventory Item
                    Dim oTaxExemptions As New clTaxExemptions
                    ' NOLOCK reads without waiting on locks, so rows from uncommitted transactions
                    ' can be returned.
                    Dim cmTaxExemptions As New SqlCommand("SELECT strTaxName FROM tblInvEx (NOLOCK) WHERE strPartNumber = @SQPart", cn)
                    cmTaxExemptions.Parameters.AddWithValue("@SQPart", CType(flxPurchases(row, colPartNumber), String))
                    Using oDr As SqlDataReader = cmTaxExemptions.ExecuteReader
                        While oDr.Read
                            oTaxExemptions.Add(CType(oDr(0), String))
                        End While
                        oDr.Close()
                    End Using
                    'create an object and save it to the grid.
                    Dim oNewTax As New clTaxLine(oTaxCodes, oVendorExemptions, oTaxExemptions)
                    oNewTax.InputTaxCode = strTaxCode
                    oNewTax.InputLineAmount = CType(flxPurchases(row, colLineAmount), Decimal)
                    ' The object is stored before the tax is set, so the cell holds it even if the
                    ' tax update throws.
                    flxPurchases(row, colTaxObject) = oNewTax

                    'Update the tax for the line
                    If oNewTax.Count = 1 And CType(flxPurchases(row, colTax), Decimal) <> 0 Then
                        'set the original required amount as the enter amount.  Thats because its items like 
                        'manual discounts that the engine may not create (since thats the only item associated).
                        oNewTax.DetailLine(0).EnterTaxAmount = CType(flxPurchases(row, colTax), Decimal)
                        flxPurchases(row, colTax) = oNewTax.ReturnTotalTax
                    Else
                        flxPurchases(row, colTax) = oNewTax.ReturnTotalTax
                    End If
                End If
            End If
        Catch ex As Exception
            ' Errors are shown, not rethrown, so the caller carries on.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Runs even after an error. The shared connection is closed whatever its state was
                ' before the call. Close errors are ignored so they cannot replace the error
                ' already shown.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try
    End Sub


#End Region

End Class
End Namespace
