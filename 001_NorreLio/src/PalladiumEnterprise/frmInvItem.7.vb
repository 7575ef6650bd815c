' Looks up the rate of the selected overriding tax code and derives a recommended retail price
' from the minimum tax amount. A new selection recalculates it. The shared connection cn is opened
' only when needed and closed afterwards, and errors go to an error dialog.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvItem
    Inherits System.Windows.Forms.Form

    Private Sub CalculateRRP()

        Try
            If cboOverridingTaxCode.SelectedIndex < 0 Then
                txtRRP.Value = 0D
                Return
            End If

            Dim decRRP As Decimal = 0D
            Dim decVATRate As Decimal = 0D
            Dim strTaxCode As String = Convert.ToString(cboOverridingTaxCode.SelectedItem)


            If strTaxCode.Contains("-") Then
                ' Keeps the text before the dash and also drops the character just before it, so
                ' "V16 - Std" gives "V16".
                strTaxCode = strTaxCode.Substring(0, strTaxCode.IndexOf("-") - 1)
            End If

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Dim cmd As New SqlClient.SqlCommand("select decRate from tblTaxCodeExt where strTaxCode= @SQstrTaxCode", cn)
            cmd.Parameters.AddWithValue("@SQstrTaxCode", strTaxCode)

            Using dr = cmd.ExecuteReader()
                ' If several rows match, the last rate wins; no match leaves 0, so the RRP becomes
                ' 0.
                While dr.Read()
                    decVATRate = dr.Item(0)
                End While
                dr.Close()
            End Using

            If decVATRate > 0 Then
                ' Example: a minimum tax of 16 at a rate of 16 gives 16 / 16 * 116 = 116.
                decRRP = txtMinTaxAmount.Value / decVATRate * (100D + decVATRate)
            End If
            txtRRP.Value = decRRP

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' State is treated as a number here, so any state other than Closed counts as
                ' true.
                If cn.State Then
                    cn.Close()
                End If
            Catch

            End Try
        End Try

    End Sub

    Private Sub cboOverridingTaxCode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboOverridingTaxCode.SelectedIndexChanged

        CalculateRRP()

    End Sub

    Private Sub cboKenyaTaxCode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboKenyaTaxCode.SelectedIndexChanged

    End Sub

    Private Enum fgAcctSetLocCol As Integer
        AccountSet = 5
        BinLocation = 6
        Active = 14
    End Enum

End Class
End Namespace
