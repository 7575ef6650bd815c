' Upsell items dialog: after each grid edit, the quantity in column 3 of that row is rounded to
' the decimal places recorded in tblInv for the part number in column 0. The lookup uses a
' parameterised query helper that fills a DataTable through the current connection string. A
' second, unparameterised helper rethrows errors instead. OK and Cancel only set DialogResult and
' close, leaving the grid as edited.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports System
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports NorreLio.Palladium.DAL
Namespace NorreLio.PalladiumEnterprise
Public Class frmUpsellAddMultiItems
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        DialogResult = DialogResult.OK
        Close()

    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rounds the row's quantity cell in place. For example, a part with intDecimalQuantity 1 and
    ''' quantity 2.346 gives 2.3. Math.Round uses banker's rounding, so 2.25 becomes 2.2. An unknown
    ''' part, or any failure, falls back to two decimals. That includes a Nothing result from the
    ''' lookup.
    ''' </summary>
    Private Sub SetDecimal(ByVal Row As Integer)
        Try
            Dim PartNumber As String = CStr(flxUpsellItems.Item(Row, 0))
            ' A Nothing part number is sent as an empty string, so the parameter always carries a
            ' value.
            Dim InvDataset As DataTable = GetDBRecordsasDataset("SELECT intDecimalQuantity FROM tblInv WHERE strPartNumber = @PartNumber", New SqlParameter("@PartNumber", If(PartNumber, String.Empty)))

            If InvDataset.Rows.Count > 0 Then
                Dim DecimalQuantity As Integer = InvDataset.Rows(0).Item("intDecimalQuantity")

                flxUpsellItems.Item(Row, 3) = Math.Round(flxUpsellItems.Item(Row, 3), DecimalQuantity)


            Else

                flxUpsellItems.Item(Row, 3) = Math.Round(flxUpsellItems.Item(Row, 3), 2)

            End If
        Catch ex As Exception
            flxUpsellItems.Item(Row, 3) = Math.Round(flxUpsellItems.Item(Row, 3), 2)
        End Try
    End Sub
    Shared Function GetDBRecordsasDataset(ByVal sqlString As String) As DataTable
        Try
            Dim dt As New DataTable()
            Dim sqlConnectionString As String = Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString


            ' Create a connection object
            Dim sqlConn As New SqlConnection(sqlConnectionString)
            'Open the connection
            sqlConn.Open()

            ' Use SQL command as string
            Dim da As New SqlDataAdapter(sqlString, sqlConn)
            ' Close the connection
            sqlConn.Close()
            da.Fill(dt)
            Return dt
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns Nothing instead of throwing when anything fails, so callers must cope with a missing
    ''' table.
    ''' </summary>
    Private Shared Function GetDBRecordsasDataset(ByVal sqlString As String, ByVal parameter As SqlParameter) As DataTable
        Try
            Dim dt As New DataTable()
            Dim sqlConnectionString As String = Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString

            ' Create a connection object
            Dim sqlConn As New SqlConnection(sqlConnectionString)
            'Open the connection
            sqlConn.Open()

            ' Use SQL command with its parameter
            Dim da As New SqlDataAdapter(sqlString, sqlConn)
            da.SelectCommand.Parameters.Add(parameter)
            ' Close the connection
            sqlConn.Close()
            ' Fill opens the closed connection itself and closes it again afterwards.
            da.Fill(dt)
            Return dt
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Runs for edits in any column, so changing a part number re-rounds the existing quantity to
    ''' that part's precision.
    ''' </summary>
    Private Sub flxUpsellItems_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxUpsellItems.AfterEdit

        SetDecimal(e.Row)
    End Sub
End Class
End Namespace
