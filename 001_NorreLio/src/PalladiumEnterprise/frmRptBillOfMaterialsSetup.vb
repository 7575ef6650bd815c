' Lets the user choose parts from tblInv that have tblInvBOM entries and give each one a quantity,
' then returns the choices in dtSelectedItems. The Load handler creates that table and fills the
' grid through RefreshFormItems. The same refresh runs again whenever the search text or the
' inactive-items checkbox changes. The OK handler copies rows with a positive quantity into the
' table and closes with OK, so the caller should read dtSelectedItems only after that result. The
' shared connection cn is opened for each refresh and closed in its Finally block.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptBillOfMaterialsSetup
    Private selCol As Integer = 0
    Private selItem As ListViewItem = Nothing
    Public dtSelectedItems As DataTable

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Dim selected As Long = 0

        Dim iRow As Integer
        ' Row 0 is the header, so the scan starts at 1. Column 1 holds the part number and column
        ' 3 the quantity, which the refresh sets to 0.
        For iRow = 1 To flxItems.Rows.Count - 1
            If flxItems(iRow, 3) > 0 Then
                selected = selected + 1
                Dim row As DataRow
                row = dtSelectedItems.NewRow()
                row(0) = flxItems(iRow, 1)
                row(1) = flxItems(iRow, 3)
                dtSelectedItems.Rows.Add(row)
            End If
        Next

        ' If no quantity is positive, the dialog stays open with DialogResult unset.
        If selected = 0 Then
            MessageBox.Show("No Item Selected. Please select an Item to Continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub chkInactiveItems_CheckedChanged(sender As Object, e As EventArgs) Handles chkInactiveItems.CheckedChanged
        RefreshFormItems()
    End Sub
    Private Sub RefreshFormItems()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim sqlComm As New SqlCommand
            sqlComm.Connection = cn

            Dim q As String = ""
            ' With the checkbox ticked there is no bitInactive filter, so the search clause begins
            ' the WHERE. Otherwise the query already has a WHERE and the search is joined with
            ' AND. The search text is bound as a parameter and wrapped in % wildcards, so it
            ' matches anywhere in the part number or description.
            If chkInactiveItems.Checked Then
                q = "SELECT DISTINCT tblInv.strPartNumber, tblInv.strDesc FROM tblInvBOM INNER JOIN tblInv ON tblInv.strPartNumber = tblInvBOM.strPartNumber "
                If txtSearch.Text.Length > 0 Then
                    q &= "WHERE (tblInvBOM.strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    sqlComm.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                End If
            Else
                q = "SELECT DISTINCT tblInv.strPartNumber, tblInv.strDesc FROM tblInvBOM INNER JOIN tblInv ON tblInv.strPartNumber = tblInvBOM.strPartNumber WHERE tblInv.bitInactive = 0 "
                If txtSearch.Text.Length > 0 Then
                    q &= "AND (tblInvBOM.strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    sqlComm.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                End If
            End If

            ' GROUP
            If MainForm.blnBPToolsMode = False Then
                ' This limits rows to categories with no tblInvCatSec rows, or to categories where
                ' the current user is listed. For example, with the checkbox clear and an empty
                ' search, q already contains " WHERE ", so " AND" is used.
                q &= IIf(q.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                sqlComm.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            End If


            sqlComm.CommandText = q

            ' Setting the count to 1 keeps only the header. Each refresh therefore discards any
            ' quantities already typed.
            flxItems.Rows.Count = 1
            Using myReader As SqlDataReader = sqlComm.ExecuteReader
                While myReader.Read
                    Dim i = flxItems.Rows.Add
                    i(1) = CStr(myReader.Item(0))
                    i(2) = CStr(myReader.Item(1))
                    i(3) = 0
                End While
                myReader.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Errors from closing are ignored so they cannot hide the error dialog shown
                ' above.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try

    End Sub
    Private Sub GoodToGo()
        OK_Button.Enabled = True
    End Sub

    Private Sub txtSearch_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshFormItems()
    End Sub

    Private Sub frmRptBillOfMaterials_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.dtSelectedItems = New DataTable
        dtSelectedItems.Columns.Add("Part")
        ' Qty is typed Int32, and the OK handler fills it from grid column 3.
        dtSelectedItems.Columns.Add("Qty", Type.GetType("System.Int32"))

        RefreshFormItems()

        ' High DPI Screen handling
        Dim ScreenScale As Integer = 0
        Using MeasuringGraphics As Graphics = Me.CreateGraphics()
            ScreenScale = CInt(MeasuringGraphics.DpiX)
            Dim ScreenScaleY As Integer = CInt(MeasuringGraphics.DpiY)
        End Using
        ' Fonts are adjusted only when horizontal DPI is strictly between 100 and 125. For
        ' example, 120 qualifies, while 96 and 125 do not.
        If 100 < ScreenScale And ScreenScale < 125 Then
            Dim NoScallingControlList As New List(Of String)
            Dim NoFontScallingClass As New FontResize
            FontResize.ChangeFontSize(Me, NoScallingControlList)
        End If
    End Sub
End Class
End Namespace
