' Runs one parameterised LIKE query over tblInv for items that are not marked inactive and fills
' lvwMaster with part number, description and category, sorted by part number. The option button
' picks which columns are searched: the six user field columns, or the part number and
' description. Each new search leaves OK disabled until a row is selected, so OK only closes with
' a row the picker can read.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The item picker's advanced search: active items whose number, description or user defined
''' fields hold the text. It closes with OK through Select, enabled while a row is selected; the
''' picker reads the selected row's item number.
''' </summary>
Public Class frmInvAdvSearch
    Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        ' Empty text stops before any query runs; with the wildcards added below it would
        ' otherwise match every active item.
        If Len(txtSearch.Text) = 0 Then
            MessageBox.Show("Please enter characters to search for.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            lvwMaster.BeginUpdate()
            lvwMaster.Items.Clear()
            Dim strWhere As String
            If optForFields.Checked Then
                strWhere = "strField1 LIKE @SQText OR strField2 LIKE @SQText OR strField3 LIKE @SQText OR strField4 LIKE @SQText OR strField5 LIKE @SQText OR strField6 LIKE @SQText"
            Else
                strWhere = "strPartNumber LIKE @SQText OR strDesc LIKE @SQText"
            End If
            Dim Command As New SqlCommand("SELECT strPartNumber, ISNULL(strDesc, ''), ISNULL(strCategory, '') FROM tblInv WHERE ISNULL(bitInactive, 0) = 0 AND (" & strWhere & ") ORDER BY strPartNumber", cn)
            ' The text is wrapped in % so it may appear anywhere in a column. Any % or _ the user
            ' types keeps its LIKE meaning.
            Command.Parameters.AddWithValue("@SQText", "%" & txtSearch.Text & "%")
            Using myReader As SqlDataReader = Command.ExecuteReader
                Do While myReader.Read
                    With lvwMaster.Items.Add(CStr(myReader(0)))
                        .SubItems.Add(CStr(myReader(1)))
                        .SubItems.Add(CStr(myReader(2)))
                    End With
                Loop
            End Using
            ' The list has just been rebuilt and has no selection, so OK must wait for the user to
            ' pick a row.
            OK_Button.Enabled = False
        Catch ex As Exception
            ' On a failure the list is emptied so partial results are not offered.
            lvwMaster.Items.Clear()
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwMaster.EndUpdate()
            Try
                ' Closing is in its own Try so a failure here does not hide the search error.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub lvwMaster_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMaster.SelectedIndexChanged
        OK_Button.Enabled = lvwMaster.SelectedItems.Count > 0
    End Sub

    Private Sub lvwMaster_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMaster.DoubleClick
        If lvwMaster.SelectedItems.Count > 0 Then OK_Button.PerformClick()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
End Namespace
