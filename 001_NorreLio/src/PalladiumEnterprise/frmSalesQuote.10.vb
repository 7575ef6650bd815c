' Sales quote form helpers that look up the customer description, gate the Convert AP menu, build
' the contract-pricing and trade-discount objects, and reset the grid's salesperson layout. The
' lookup uses the shared connection cn and stores its result in strCustomerName. The menu check
' and the layout reset both work on the flxSales grid. The pricing and discount objects are built
' from the current document date.
Imports System.Data.SqlClient
Imports NorreLio.PalladiumEnterprise
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export.Pdf.Section
Imports Palladium.Controls
Imports Palladium.ViewModels
Imports C1.Win.C1FlexGrid
Imports PallComLibSt
Imports PallComLibTx
Imports PallComLibDB
Imports System.Net.Mail
Imports System.Net.Mime
Imports System.Drawing.Imaging
Imports MimeKit
Imports DevExpress.Pdf
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports PalServicePlanStatus = Palladium.Common.ServicePlanStatus

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesQuote
    Inherits System.Windows.Forms.Form

#Region "Form Variables"

#End Region


    Private Sub GetCustomerDescription()


        ' With no customer name, the query is skipped and strCustomerName keeps its previous
        ' value.
        If Len(txtCustNumber.Text) = 0 Then
            Exit Sub
        End If

        Try


            ' The shared connection is opened only if it isn't already open, and the Finally block
            ' closes it again.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim sqlCommand As New SqlCommand
            Dim strSQL As String

            Dim CustomerQueryValue As String

            sqlCommand.Connection = cn


            strSQL = "select strCustDesc " _
            & "from tblCustomers where strCustName = @SQstrName"


            sqlCommand.CommandText = strSQL
            sqlCommand.Parameters.AddWithValue("@SQstrName", txtCustNumber.Text)

            Using sdr As SqlDataReader = sqlCommand.ExecuteReader

                ' If several rows match, each one overwrites strCustomerName, so the last row
                ' wins. If none match, the field is left unchanged.
                While sdr.Read

                    ' A NULL description makes CStr throw, which goes to the Catch below.
                    CustomerQueryValue = CStr(sdr.Item(0))
                    strCustomerName = CustomerQueryValue

                End While


                sdr.Close()


            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)

        Finally


            Try

                ' ConnectionState.Closed is zero, so any other state counts as true here.
                If cn.State Then
                    cn.Close()
                End If

            Catch
            End Try

        End Try

    End Sub

    Private Sub AllowConvertToAP()

        Dim blnAllowConvertToAP As Boolean = False

        Try

            ' The loop starts at 1 to skip the header row and stops at the first row whose column
            ' 35 has text.
            For intCount As Integer = 1 To flxSales.Rows.Count - 1

                If Len(CStr(flxSales(intCount, 35))) > 0 Then
                    blnAllowConvertToAP = True
                    Exit For

                End If
            Next

            If Not blnAllowConvertToAP Then
                mnuConvertAP.Enabled = False
                mnuConvertAP.ToolTipText = "At least one " & PL_NameVendors & " must be selected in order to create Purchase Documents"


            Else
                mnuConvertAP.ToolTipText = "Convert AP"

            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' A failure here clears the whole form, not just the menu state.
            ClearForm(True)

        End Try
    End Sub

    Private Sub LoadContractPricing()

        Try

            ' If the constructor throws, oContractPricing keeps its previous object.
            oContractPricing = New clContractPricing(strContractPricing, dtpDocDate.Value)

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    Private Sub LoadTradeDiscountMatrixTypes()

        Try

            oTradeDiscounts = New clTradeDiscounts(strMatrixType, dtpDocDate.Value)

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    Private Sub GridResetSalesPerson()
        flxSales.Cols(40).Visible = True
        flxSales.Cols(3).Width = 140
    End Sub

End Class
End Namespace
