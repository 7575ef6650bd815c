' Rounds the two quantity columns of an edited grid row to the decimal places stored for that
' row's part number, and closes as a dialog with OK or Cancel. After each cell edit, SetDecimal
' reads the part number from column 0, looks up intDecimalQuantity in tblInv through the
' parameterized helper, and rounds columns 3 and 4. Both shared helpers run SQL on the current
' application connection string and return a DataTable.
Imports C1.Win.C1FlexGrid
Imports System.Math
Namespace NorreLio.PalladiumEnterprise
Public Class frmInvItemContainers
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub flxItemContainers_AfterEdit(sender As Object, e As RowColEventArgs) Handles flxItemContainers.AfterEdit
        SetDecimal(e.Row)
    End Sub

    ''' <summary>
    ''' Only columns 3 and 4 of the given row change, whichever cell in that row was edited.
    ''' </summary>
    Private Sub SetDecimal(Row As Integer)
        Try
            Dim partNumber As String = CStr(flxItemContainers(Row, 0))
            ' An empty part number is still queried; when no tblInv row matches, both values fall
            ' back to 2 places.
            If partNumber Is Nothing Then partNumber = ""
            Dim dtInventory = GetDBRecordsWithParameters("SELECT intDecimalQuantity FROM tblInv WHERE strPartNumber = @PartNumber", New System.Data.SqlClient.SqlParameter("@PartNumber", partNumber))
            Dim DecimalPlaces As Integer
            If dtInventory.Rows.Count > 0 Then
                ' For example, intDecimalQuantity 3 turns 2.34567 into 2.346.
                DecimalPlaces = dtInventory.Rows(0)("intDecimalQuantity")


                flxItemContainers(Row, 3) = Math.Round(flxItemContainers(Row, 3), DecimalPlaces)


                flxItemContainers(Row, 4) = Math.Round(flxItemContainers(Row, 4), DecimalPlaces)

            Else
                flxItemContainers(Row, 3) = Math.Round(flxItemContainers(Row, 3), 2)
                flxItemContainers(Row, 4) = Math.Round(flxItemContainers(Row, 4), 2)

            End If

        Catch ex As Exception
            ' Any failure, including the lookup helper returning Nothing after its own error, also
            ' rounds to 2 places.
            flxItemContainers(Row, 3) = Math.Round(flxItemContainers(Row, 3), 2)
            flxItemContainers(Row, 4) = Math.Round(flxItemContainers(Row, 4), 2)
        End Try
    End Sub

    Public Shared Function GetDBRecordsasDataset(ByVal sqlString As String) As DataTable
        Try
            Dim resultTable As DataTable = New DataTable()
            Dim conString As String = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString
            Dim myConnection As New System.Data.SqlClient.SqlConnection(conString)
            myConnection.Open()
            Dim dataAdapter As New System.Data.SqlClient.SqlDataAdapter(sqlString, myConnection)
            ' Fill reopens the closed connection to run the query and closes it again.
            myConnection.Close()
            dataAdapter.Fill(resultTable)
            Return resultTable
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Parameters are added to the select command before Fill, so values such as the part number go
    ''' to the server as SQL parameters; on an error the function returns Nothing.
    ''' </summary>
    Private Shared Function GetDBRecordsWithParameters(ByVal sqlString As String, ByVal ParamArray parameters() As System.Data.SqlClient.SqlParameter) As DataTable
        Try
            Dim resultTable As DataTable = New DataTable()
            Dim conString As String = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString
            Dim myConnection As New System.Data.SqlClient.SqlConnection(conString)
            myConnection.Open()
            Dim dataAdapter As New System.Data.SqlClient.SqlDataAdapter(sqlString, myConnection)
            dataAdapter.SelectCommand.Parameters.AddRange(parameters)
            myConnection.Close()
            dataAdapter.Fill(resultTable)
            Return resultTable
        Catch ex As Exception
        End Try
    End Function
End Class
End Namespace
