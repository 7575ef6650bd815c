' Lists manufacturing bill-of-materials records in the flxItems grid and accepts the dialog only
' once some row has a positive value in column 5. RefreshForm rebuilds the grid from the database
' whenever the form loads, the search text changes or the inactive-items box is toggled. It
' filters by that search text, by the inactive flag and, unless MainForm.blnBPToolsMode is set, by
' the current user's category security. It borrows the shared connection cn and closes it again
' before returning.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptManMRPSetup

#Region "Form Events"
    Private Sub frmRptManMRPSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The grid is filled before the font check, so resizing also applies to the loaded rows.
        RefreshForm()

        Dim iDPI As Integer
        Using graphics1 As Graphics = Me.CreateGraphics
            iDPI = CInt(graphics1.DpiX)
            Dim iDPIY As Integer = CInt(graphics1.DpiY)
        End Using

        ' Only a horizontal DPI strictly between 100 and 125 triggers resizing: 120 does, while 96
        ' and 144 do not.
        If iDPI > 100 And iDPI < 125 Then
            Dim excludeControls As New List(Of String)
            Dim fr As New FontResize
            FontResize.ChangeFontSize(Me, excludeControls)
        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim j As Boolean = False

        ' Row 0 is the header, so scanning starts at 1; if the grid holds only the header, j stays
        ' False and the warning is shown.
        For i As Integer = 1 To flxItems.Rows.Count - 1
            If flxItems(i, 5) > 0 Then
                j = True
            End If
        Next

        If j = False Then
            MessageBox.Show("No Item Selected. Please select an Item to Continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        ' Each keystroke runs a new query against the database.
        RefreshForm()
    End Sub

    Private Sub chkInactiveItems_CheckedChanged(sender As Object, e As EventArgs) Handles chkInactiveItems.CheckedChanged
        RefreshForm()
    End Sub
#End Region

#Region "Form Functions"
    Private Sub RefreshForm()
        Try

            ' cn is shared and may already be open; the Finally block closes it either way.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand
            cmd.Connection = cn

            Dim strSQL As String = ""

            ' When inactive items are included, the base query has no WHERE clause, so the search
            ' filter must add one. Otherwise the search extends the existing bitInactive filter
            ' with AND.
            If chkInactiveItems.Checked = True Then
                strSQL = "SELECT tblManBOM.strPartNumber, tblManBOM.strDesc, tblManBOM.strLocation, tblManBOM.dteRevDate, tblManBOM.lngManBOMID FROM tblManBOM INNER JOIN tblInv ON tblInv.strPartNumber = tblManBOM.strPartNumber"

                If txtSearch.Text.Length > 0 Then
                    strSQL = strSQL & " WHERE (tblManBOM.strPartNumber LIKE '%' + @SQstrSearch + '%' OR tblManBOM.strDesc LIKE '%' + @SQstrSearch + '%' OR tblManBOM.strLocation LIKE '%' + @SQstrSearch + '%' OR tblManBOM.dteRevDate LIKE '%' + @SQstrSearch + '%')"
                    ' The parameter is added only when the SQL text actually references it.
                    cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                End If
            Else
                strSQL = "SELECT tblManBOM.strPartNumber, tblManBOM.strDesc, tblManBOM.strLocation, tblManBOM.dteRevDate, tblManBOM.lngManBOMID FROM tblManBOM INNER JOIN tblInv ON tblInv.strPartNumber = tblManBOM.strPartNumber WHERE tblManBOM.bitInactive = 0 "

                If txtSearch.Text.Length > 0 Then
                    strSQL = strSQL & " AND (tblManBOM.strPartNumber LIKE '%' + @SQstrSearch + '%' OR tblManBOM.strDesc LIKE '%' + @SQstrSearch + '%' OR tblManBOM.strLocation LIKE '%' + @SQstrSearch + '%' OR tblManBOM.dteRevDate LIKE '%' + @SQstrSearch + '%')"
                    cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                End If
            End If

            ' For example, with inactive items shown and an empty search there is no " WHERE "
            ' yet, so the category filter starts one. Categories with no tblInvCatSec rows are
            ' visible to everyone; others only if a row names the current user.
            If MainForm.blnBPToolsMode = False Then
                'Show Records Based on Users Category Security
                strSQL &= IIf(strSQL.Contains(" WHERE "), " AND", " WHERE") & " tblManBOM.strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            End If

            cmd.CommandText = strSQL

            ' This drops every data row and keeps the header before the reload.
            flxItems.Rows.Count = 1

            Using dr As SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    With flxItems
                        Dim lrow As C1.Win.C1FlexGrid.Row = .Rows.Add
                        lrow(1) = CStr(dr(0))
                        lrow(2) = CStr(dr(1))
                        lrow(3) = CStr(dr(2))
                        lrow(4) = CDate(dr(3))
                        ' Column 5 starts at 0 for every row, so OK stays rejected until a value
                        ' here is raised above zero.
                        lrow(5) = 0D
                        ' Column 6 carries the lngManBOMID of the row.
                        lrow(6) = CLng(dr(4))
                    End With
                Loop
                dr.Close()
            End Using

        Catch ex As Exception
            ' A failure partway through the read leaves the rows added so far in the grid.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Errors while closing are swallowed so they cannot hide the outcome of the
                ' refresh.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
    End Sub

#End Region

End Class
End Namespace
