Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The inventory items list as the item picker and the WPF options open it: hidden, its New
''' button pressed. New takes the part number/description (and vendor) the caller passed over,
''' lets the user confirm them, and in freehand quotes hands them back unsaved (an empty number
''' means nothing was added); otherwise it adds the item to tblInv and names it in ItemPartNumberAdded.
''' </summary>
Public Class frmInvItems
    Public blnSalesFreehandQuotes As Boolean
    Public strNewPart As String = ""
    Public strNewPartDesc As String = ""
    Public strNewVendNumber As String = ""
    Public ItemPartNumberAdded As String = ""

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim strPart As String = Trim(InputBox("Item number:", "New Item", strNewPart))
        If Len(strPart) = 0 Then
            strNewPart = ""
            Exit Sub
        End If
        Dim strDesc As String = Trim(InputBox("Description:", "New Item", strNewPartDesc))
        If blnSalesFreehandQuotes Then
            strNewPart = strPart
            strNewPartDesc = strDesc
            Exit Sub
        End If
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim Command As New SqlCommand("SELECT COUNT(*) FROM tblInv WHERE strPartNumber = @SQPart", cn)
            Command.Parameters.AddWithValue("@SQPart", strPart)
            If CInt(Command.ExecuteScalar()) > 0 Then
                MessageBox.Show("Item " & strPart & " already exists.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            Command = New SqlCommand("INSERT INTO tblInv (strPartNumber, strDesc, bitInactive, dteLastUpdated) VALUES (@SQPart, @SQDesc, 0, @SQDate)", cn)
            Command.Parameters.AddWithValue("@SQPart", strPart)
            Command.Parameters.AddWithValue("@SQDesc", strDesc)
            Command.Parameters.AddWithValue("@SQDate", Now)
            Command.ExecuteNonQuery()
            ItemPartNumberAdded = strPart
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Sub
End Class
End Namespace
