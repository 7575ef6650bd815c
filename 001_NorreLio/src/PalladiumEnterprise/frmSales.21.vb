' Rebuilds a sales grid row's tax calculation object from its tax code, its line amount, the
' customer's exemptions and the part's exemptions read from tblInvEx, then writes the object and
' the resulting tax back into the row. The buyout helpers share the field intBuyoutItemsSelected:
' GridContainsBuyout recounts it by scanning column 15, and EnableDisableBOCostBtn reads it to set
' the buyout-cost button. GetCreatedSerialNumbers collects the serial-number objects kept as row
' UserData for every row sharing the given row's column 1 value.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Linq
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports NorreLio.PalladiumEnterprise.mdlSpecialPriceMethods
Imports NorreLio.PalladiumEnterprise.clInventory
Imports NorreLio.Palladium.CustomerDAL
Imports NorreLio.Palladium.DAL
Imports NorreLio.Palladium.InvSales
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.InvControls
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Controls
Imports NorreLio.Palladium.CustomerService
Imports NorreLio.Palladium.POService
Imports NorreLio.Palladium.Entities
Imports NorreLio.Palladium.BusinessService
Imports System.Data.SqlDbType
Imports C1.Win.C1Ribbon
Imports NorreLio.Palladium.ViewModels
Imports NorreLio.Palladium.InvEnums
Imports NorreLio.Palladium.InvServices
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.DataAccess.Repository
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports NorreLio.Palladium.QuoteService
Imports Microsoft.Web.WebView2.WinForms


Namespace NorreLio.PalladiumEnterprise

Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

#Region "Tax Object"
    Private Sub ReCalcuateTaxObject(ByVal row As Integer, ByVal colPartNumber As Integer, ByVal colTaxCode As Integer, ByVal colTaxObject As Integer, ByVal colLineAmount As Integer, ByVal colTax As Integer)
        Try
            ' When tax is not set up, or the code is unknown, the row keeps its existing tax
            ' object and tax amount.
            If Not oTaxCodes.TaxNotSetup Then
                Dim sTaxCode As String
                sTaxCode = CStr(flxSales.Item(row, colTaxCode))
                If oTaxCodes.CodeExists(sTaxCode) Then
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    Dim taxExempt As New NorreLio.Palladium.Common.Tax.clTaxExemptions
                    ' Each matching tblInvEx row adds one tax name to the part's exemption list;
                    ' no rows means no part-level exemptions.
                    Dim cmdSQLPart As New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx (NOLOCK) WHERE strPartNumber = @SQPart", cn)
                    cmdSQLPart.Parameters.AddWithValue("@SQPart", CStr(flxSales.Item(row, colPartNumber)))
                    Using TaxReader As SqlClient.SqlDataReader = cmdSQLPart.ExecuteReader
                        While TaxReader.Read
                            taxExempt.Add(CStr(TaxReader.Item(0)))
                        End While
                        TaxReader.Close()
                    End Using

                    Dim taxLine As New NorreLio.Palladium.Common.Tax.clTaxLine(oTaxCodes, oCustomerExemptions, taxExempt)
                    taxLine.InputTaxCode = sTaxCode
                    taxLine.InputLineAmount = CDec(flxSales.Item(row, colLineAmount))
                    flxSales.Item(row, colTaxObject) = taxLine
                    ' A nonzero tax already in the row is handed to the only detail line as an
                    ' entered amount before the total is read back; with several lines or zero tax
                    ' the total is recomputed.
                    If taxLine.Count = 1 And CDec(flxSales.Item(row, colTax)) <> CDec(0) Then
                        taxLine.DetailLine(0).EnterTaxAmount = CDec(flxSales.Item(row, colTax))
                        flxSales.Item(row, colTax) = taxLine.ReturnTotalTax
                    Else
                        flxSales.Item(row, colTax) = taxLine.ReturnTotalTax
                    End If
                End If
            End If
        Catch ex As Exception
            ' Errors are shown, not rethrown, so the row can be left with the new tax object but
            ' the old tax amount.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' The connection is closed here even if it was already open on entry, and any
                ' close error is ignored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

#End Region

#Region "Functions"

    Private Sub EnableDisableBOCostBtn()
        ' Both conditions are needed; disabling also greys the button.
        If intBuyoutItemsSelected > 0 And btnRecord.Enabled = True Then
            btnEditBuyoutCost.Enabled = True
        Else
            btnEditBuyoutCost.Enabled = False
            btnEditBuyoutCost.BackColor = Color.FromArgb(235, 235, 235)
        End If
    End Sub
    Private Function GridContainsBuyout()
        Dim bolReturn As Boolean = False
        Dim intYo As Integer = 0
        ' Reset first so each call counts from scratch, e.g. two buyout rows out of five gives 2
        ' and True.
        intBuyoutItemsSelected = 0
        If flxSales.Rows.Count > 0 Then
            ' Row 0 is skipped.
            For intYo = 1 To flxSales.Rows.Count - 1
                If flxSales.Item(intYo, 15) = mEnums.PL_InvItemType.Buyout Then
                    bolReturn = True
                    intBuyoutItemsSelected += 1
                End If
            Next
        End If
        Return bolReturn
    End Function

    Private Function GetCreatedSerialNumbers(Row As Integer) As List(Of String)

        Dim list As New List(Of String)
        Dim SONumber As String = CStr(flxSales.Item(Row, 1))
        For i = 1 To flxSales.Rows.Count - 1
            ' The given row matches itself, so its own serials are included; with no flagged rows
            ' the list is empty.
            If SONumber = flxSales.Item(i, 1) Then

                If flxSales.Item(i, 43) = True Then
                    If Not IsNothing(flxSales.Rows(i).UserData) Then
                        ' DirectCast throws if UserData holds any other type.
                        Dim serials As clSerialNumbers = DirectCast(flxSales.Rows(i).UserData, clSerialNumbers)
                        For Q As Integer = 0 To serials.Count - 1
                            list.Add(serials(Q).SerialNumber)
                        Next
                    End If
                End If

            End If
        Next

        Return list

    End Function

#End Region

End Class
End Namespace
