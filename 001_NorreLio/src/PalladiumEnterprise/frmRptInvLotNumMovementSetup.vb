' Setup dialog for a lot-number movement report, where the user picks a date range and one lot
' number, then closes with OK or Cancel. On load the dates default to the current year's bounds
' from mSysVariables. RefreshForm fills the lot list from tblInvLotExt and runs again on each
' search edit. GoodToGo enables OK only when start is not after finish and a lot is selected, and
' OK_Button checks the same two rules again.
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvLotNumMovementSetup

    Private Sub frmRptInvLotNumMovementSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.dtpStart.Value = mSysVariables.dteCurrentYearBegan
        Me.dtpFinish.Value = mSysVariables.dteCurrentYearEnds
        Me.RefreshForm()
        Dim s As Integer
        Using g As Graphics = Me.CreateGraphics
            s = CInt(g.DpiX) '96-100%  120-125%  144-150%
        End Using
        ' Only a DPI strictly between 100 and 125 resizes fonts, so 120 (125% scaling) qualifies,
        ' while 96 and 144 do not.
        If s > 100 And s < 125 Then
            Dim FontControl As New List(Of String)
            Dim f As New FontResize
            FontResize.ChangeFontSize(Me, FontControl)
        End If
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", _
            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        ElseIf Me.lvwLotNumbers.SelectedItems.Count = 0 Then
            MessageBox.Show("No Lot Number has been Selected.", _
            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Else
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub lvwLotNumbers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwLotNumbers.SelectedIndexChanged
        Me.GoodToGo()
    End Sub
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        Me.RefreshForm()
    End Sub
    Private Sub dtp_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpStart.ValueChanged, _
     dtpFinish.ValueChanged
        ' Raising finish to start keeps the range ordered, and the change fires this handler
        ' again, but the condition is then false, so it stops.
        If Me.dtpStart.Value > Me.dtpFinish.Value Then Me.dtpFinish.Value = Me.dtpStart.Value
        Me.GoodToGo()
    End Sub
    Private Sub RefreshForm()
        Try
            ' The shared connection is opened only when needed and closed in Finally, even when
            ' the query fails.
            If cn.State <> ConnectionState.Open Then cn.Open() '******** Open sql Connection ******** 
            Me.lvwLotNumbers.BeginUpdate()
            Me.lvwLotNumbers.Items.Clear()
            Dim cm As New SqlCommand
            cm.Connection = cn
            Dim SQL As String = ""
            ' The filter applies only from three characters, so "AB" still lists every lot.
            If Len(Me.txtSearch.Text) > 2 Then
                SQL = "SELECT DISTINCT strLotNumber FROM tblInvLotExt WHERE (strLotNumber LIKE @SQSearchBy)"
                ' Wrapping the text in % matches it anywhere in the lot number.
                cm.Parameters.AddWithValue("@SQSearchBy", "%" & Me.txtSearch.Text & "%")
            Else
                SQL = "SELECT DISTINCT strLotNumber FROM tblInvLotExt"
            End If
            SQL = SQL & " ORDER BY strLotNumber"
            cm.CommandText = SQL
            Using drRecords As SqlDataReader = cm.ExecuteReader
                While drRecords.Read
                    Me.lvwLotNumbers.Items.Add(CStr(drRecords.Item(0)))
                End While
                drRecords.Close()
            End Using
            ' Clearing the list removed any selection, so this normally disables OK until a lot is
            ' chosen again.
            Me.GoodToGo()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' EndUpdate sits in Finally so that it always pairs with BeginUpdate, even if an
            ' exception is raised.
            Me.lvwLotNumbers.EndUpdate()
            ' A state other than 0 means the connection is not Closed, and any error while closing
            ' it is ignored.
            Try : If cn.State <> 0 Then cn.Close() '******** Close Connection ********
            Catch : End Try
        End Try
    End Sub
    Private Sub GoodToGo()
        If Me.dtpFinish.Value < Me.dtpStart.Value Then
            Me.OK_Button.Enabled = False
        ElseIf Me.lvwLotNumbers.SelectedItems.Count = 0 Then
            Me.OK_Button.Enabled = False
        Else
            Me.OK_Button.Enabled = True
        End If
    End Sub
End Class
End Namespace
