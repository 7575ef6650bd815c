' Drives a setup dialog for a price-list tracking report: the user picks a date range and one or
' more inventory records before confirming. Load sets the date pickers from the span of
' tblInvPriceTracking and forces an option button on, whose handler fills the list.
' RefreshFormItems rebuilds lvwItems whenever the type option, the inactive check box or the
' search text changes. It then calls GoodToGo, which keeps OK disabled until at least one row is
' selected. Every database step opens and closes the shared connection cn itself.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvPricelistTrackingSetup

    Private Sub frmRptIncomeSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim objCommand As SqlCommand
        Dim GDIDPIX As Integer
        Dim GDIDPIY As Integer

        Try
            ' Checking optItems raises optItems_CheckedChanged, which clears the search and runs
            ' the first RefreshFormItems before the date query below.
            If (optItems.Checked = False) And (optService.Checked = False) Then
                optItems.Checked = True
            End If
            If Not (cn.State = ConnectionState.Open) Then cn.Open()

            ' MIN and MAX without GROUP BY always return exactly one row. On an empty table both
            ' values are NULL, so CDate throws and the inner Catch applies the year bounds
            ' instead.
            objCommand = New SqlCommand("SELECT MIN(dteUpdatedDate), MAX(dteUpdatedDate) FROM tblInvPriceTracking", cn)
            Try
                Using objReader As SqlDataReader = objCommand.ExecuteReader
                    If objReader.HasRows = True Then
                        objReader.Read()
                        ' MinDate is set before Value because a DateTimePicker rejects a Value
                        ' outside its MinDate..MaxDate range.
                        dtpStart.MinDate = CDate(objReader.Item(0))
                        dtpStart.Value = CDate(objReader.Item(0))
                        ' Only the start minimum and the finish maximum are bounded, so the
                        ' pickers can still cross. OK_Button_Click catches that case.
                        dtpFinish.MaxDate = CDate(objReader.Item(1))
                        dtpFinish.Value = CDate(objReader.Item(1))
                    Else
                        dtpStart.MinDate = mSysVariables.dteCurrentYearBegan
                        dtpStart.Value = mSysVariables.dteCurrentYearBegan
                        dtpFinish.MaxDate = mSysVariables.dteCurrentYearEnds
                        dtpFinish.Value = mSysVariables.dteCurrentYearEnds
                    End If
                    objReader.Close()
                End Using
            Catch
                dtpStart.MinDate = mSysVariables.dteCurrentYearBegan
                dtpStart.Value = mSysVariables.dteCurrentYearBegan
                dtpFinish.MaxDate = mSysVariables.dteCurrentYearEnds
                dtpFinish.Value = mSysVariables.dteCurrentYearEnds
            End Try

        Catch ex As Exception
            dtpStart.MinDate = mSysVariables.dteCurrentYearBegan
            dtpStart.Value = mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpFinish.Value = mSysVariables.dteCurrentYearEnds
        Finally
            Try
                If Not (cn.State = ConnectionState.Closed) Then cn.Close()
            Catch
            End Try

        End Try

        Using dimgGraphics As Graphics = Me.CreateGraphics()
            GDIDPIX = CInt(dimgGraphics.DpiX)
            GDIDPIY = CInt(dimgGraphics.DpiY)
        End Using

        ' Both bounds are exclusive: 120 DPI (125% scaling) triggers the resize, while 96 or 144
        ' DPI do not. FontResize is called with an empty list.
        If (100 < GDIDPIX) And (125 > GDIDPIX) Then
            Dim al As New List(Of String)
            Dim fr As New FontResize
            fr.ChangeFontSize(Me, al)
        End If
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' An equal start and finish is accepted, giving a one-day range.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' DialogResult is set before Close so the caller reading it after ShowDialog sees OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkInactiveItems_CheckedChanged(sender As Object, e As EventArgs) Handles chkInactiveItems.CheckedChanged
        RefreshFormItems()
    End Sub
    ''' <summary>
    ''' The list is cleared and rebuilt from scratch on every call. Previous selections are lost,
    ''' which is why GoodToGo runs again at the end.
    ''' </summary>
    Private Sub RefreshFormItems()
        Dim objCmd As SqlCommand
        Dim strSQL As String


        Try
            If Not (cn.State = ConnectionState.Open) Then cn.Open()

            ' BeginUpdate is paired with EndUpdate in the Finally block, so the list repaints even
            ' when the query fails.
            lvwItems.BeginUpdate()
            lvwItems.Items.Clear()

            objCmd = New SqlCommand
            objCmd.Connection = cn
            strSQL = ""
            ' Each option button picks a type filter: optItems keeps intType 1, optService keeps
            ' intType 4, and optAll excludes intType 5. Unless the inactive box is checked,
            ' bitInactive = 0 is added. bitOtherCmp = 0 applies in every case.
            If optItems.Checked Then
                If chkInactiveItems.Checked = False Then
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv" & _
                        " WHERE (intType = 1) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                Else
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv" & _
                        " WHERE (intType = 1) AND tblInv.bitOtherCmp = 0"
                End If
            ElseIf optService.Checked Then
                If chkInactiveItems.Checked = False Then
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv" & _
                        " WHERE (intType = 4) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                Else
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv" & _
                        " WHERE (intType = 4) AND tblInv.bitOtherCmp = 0"
                End If
            ElseIf optAll.Checked Then
                If chkInactiveItems.Checked = False Then
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv" & _
                        " WHERE (bitInactive = 0) AND (intType <> 5) AND tblInv.bitOtherCmp = 0"
                Else
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv" & _
                        " WHERE (intType <> 5) AND tblInv.bitOtherCmp = 0"
                End If
            End If
            'search filter
            If txtSearch.Text.Length > 0 Then
                ' This is a substring match on either column. One parameter is referenced twice,
                ' so "ab" matches a part number or description containing "ab" anywhere.
                strSQL += " AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                objCmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
            End If

            ' Outside BPTools mode, a category is allowed when it has no tblInvCatSec rows at all,
            ' or when one of its rows names the current user. The IIf adds AND or WHERE depending
            ' on whether a WHERE clause already exists.
            If MainForm.blnBPToolsMode = False Then
                'cat sec filter
                strSQL &= IIf(strSQL.Contains(" WHERE "), " AND", " WHERE") & _
                    " strCategory IN (SELECT tblInvCat.strCategory" & _
                        " FROM tblInvCat LEFT JOIN" & _
                            " tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory" & _
                        " WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory)" & _
                                " FROM tblInvCatSec" & _
                                " WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0" & _
                            " OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory)" & _
                                    " FROM tblInvCatSec" & _
                                    " WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0" & _
                                " AND tblInvCatSec.strUserName = @SQUserName))"
                objCmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            End If

            ' PL_InvSortDescription switches the ordering between part number and description.
            If PL_InvSortDescription = False Then
                strSQL += " ORDER BY strPartNumber"
            Else
                strSQL += " ORDER BY strDesc"
            End If
            objCmd.CommandText = strSQL
            Using objReader As SqlDataReader = objCmd.ExecuteReader
                Do While objReader.Read
                    ' Each row shows the part number, with the description as its first subitem.
                    lvwItems.Items.Add(CStr(objReader.Item(0))).SubItems.Add(CStr(objReader.Item(1)))
                Loop
                objReader.Close()
            End Using

            GoodToGo()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwItems.EndUpdate()
            Try
                If Not (cn.State = ConnectionState.Closed) Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub cmdSelectAllItems_Click(sender As Object, e As EventArgs) Handles cmdSelectAllItems.Click
        If lvwItems.Items.Count = 0 Then Exit Sub
        ' Select-all works as a toggle. With 3 of 3 rows selected, every row is deselected; with 2
        ' of 3 selected, all three become selected.
        If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
            For Each itmCurrent As ListViewItem In lvwItems.Items
                itmCurrent.Selected = False
            Next
        Else
            For Each itmCurrent As ListViewItem In lvwItems.Items
                itmCurrent.Selected = True
            Next
            lvwItems.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub lvwItems_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwItems.SelectedIndexChanged
        GoodToGo()
    End Sub
    Private Sub GoodToGo()
        If lvwItems.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False

        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub optItems_CheckedChanged(sender As Object, e As EventArgs) Handles optItems.CheckedChanged
        ' CheckedChanged fires on both the radio button being cleared and the one being set. This
        ' guard refreshes only for the newly checked one.
        If optItems.Checked Then
            ' Clearing a non-empty search box raises txtSearch_TextChanged, which also calls
            ' RefreshFormItems.
            txtSearch.Text = ""
            RefreshFormItems()
        End If
    End Sub

    Private Sub optService_CheckedChanged(sender As Object, e As EventArgs) Handles optService.CheckedChanged
        If optService.Checked Then
            txtSearch.Text = ""
            RefreshFormItems()
        End If
    End Sub

    Private Sub optAll_CheckedChanged(sender As Object, e As EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked Then
            txtSearch.Text = ""
            RefreshFormItems()
        End If
    End Sub

    ''' <summary>
    ''' The list is requeried on every keystroke in the search box.
    ''' </summary>
    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        RefreshFormItems()
    End Sub
End Class
End Namespace
