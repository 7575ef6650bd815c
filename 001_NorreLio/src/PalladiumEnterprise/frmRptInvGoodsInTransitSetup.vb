' Shows a setup dialog for the goods-in-transit report that collects a date range and either all
' inventory locations or chosen ones. Picking a location mode reloads the list view from tblInvLoc
' through RefreshForm, which opens and closes the shared connection cn on each call. GoodToGo is
' called after every list or mode change to decide whether OK is enabled. The caller reads the
' chosen values from the controls once the dialog returns OK.
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvGoodsInTransitSetup

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Only the date order is checked here, so the dialog stays open on a reversed range.
        ' Location rules are enforced earlier by GoodToGo disabling OK.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmRptInvGoodInTransitSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Defaults are applied only when neither option is checked, so an instance that is shown
        ' again keeps its earlier choices. Setting rbtAll also fires rbtAll_CheckedChanged, which
        ' loads the full location list.
        If optDetails.Checked = False And optSummary.Checked = False Then
            optSummary.Checked = True
            dtpStart.Value = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate
            dtpFinish.Value = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate
            rbtAll.Checked = True
        End If

        ' Resize form and controls based on DPI
        Dim newXDpi As Integer
        Using gfx As Graphics = Me.CreateGraphics()
            newXDpi = CInt(gfx.DpiX)
            Dim newYDpi As Integer = CInt(gfx.DpiY)
        End Using
        ' Rescaling runs only for horizontal DPI 101 to 124. For example, 120 DPI qualifies, while
        ' 96 and 125 do not.
        If newXDpi > 100 And newXDpi < 125 Then
            Dim alControls As List(Of String) = New List(Of String)
            Dim myFont As FontResize = New FontResize
            FontResize.ChangeFontSize(Me, alControls)
        End If

    End Sub

    Private Sub rbtTransferringStore_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtTransferringStore.CheckedChanged
        If rbtTransferringStore.Checked = True Then
            RefreshForm()
        End If
    End Sub

    Private Sub RefreshForm()
        Try
            ' The connection may already be open, so it is opened only when needed. The Finally
            ' block closes it again after every call.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            lvwLocationWiseData.BeginUpdate()
            lvwLocationWiseData.Items.Clear()

            Dim objCMD As System.Data.SqlClient.SqlCommand
            objCMD = New SqlClient.SqlCommand
            objCMD.Connection = cn

            ' The list is already cleared, so a search of fewer than three characters exits with
            ' an empty list. Finally still runs EndUpdate and closes the connection.
            If rbtSearch.Checked = True Then
                If Len(txtSearch.Text) > 2 Then
                    objCMD.CommandText = "SELECT DISTINCT strLocName,strDesc from tblInvLoc WHERE (strLocName LIKE @SQSearchBy OR strDesc LIKE @SQSearchBy)"
                    ' The term is matched anywhere in the name or description. For example, "abc"
                    ' becomes "%abc%". Passing it as a parameter keeps the typed text out of the
                    ' SQL string.
                    objCMD.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                Else
                    Exit Sub
                End If
            Else
                objCMD.CommandText = "SELECT DISTINCT strLocName,strDesc from tblInvLoc"
            End If

            Using objReader As SqlClient.SqlDataReader = objCMD.ExecuteReader
                While objReader.Read
                    ' Column 0, the location name, is the item text and column 1, the description,
                    ' is its subitem. A NULL value makes CStr throw, and the Catch below reports
                    ' it.
                    lvwLocationWiseData.Items.Add(CStr(objReader.Item(0))).SubItems.Add(CStr(objReader.Item(1)))
                End While
                objReader.Close()
            End Using

            GoodToGo()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwLocationWiseData.EndUpdate()
            Try
                ' Errors while closing are swallowed so that they cannot hide the error already
                ' shown.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        If lvwLocationWiseData.Items.Count <> 0 Then
            ' The button toggles: when every item is already selected it clears the selection, and
            ' otherwise it selects all items.
            If lvwLocationWiseData.SelectedItems.Count = lvwLocationWiseData.Items.Count Then
                For Each liv As ListViewItem In lvwLocationWiseData.Items
                    liv.Selected = False
                Next
            Else
                For Each liv As ListViewItem In lvwLocationWiseData.Items
                    liv.Selected = True
                Next
                lvwLocationWiseData.Focus()
            End If
            GoodToGo()
        End If
    End Sub

    Private Sub GoodToGo()
        ' In all-locations mode OK is always enabled. Otherwise at least one listed location must
        ' be selected.
        If rbtAll.Checked = False Then
            If lvwLocationWiseData.SelectedItems.Count = 0 Then
                OK_Button.Enabled = False
            Else
                OK_Button.Enabled = True
            End If
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub lvwLocationWiseData_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwLocationWiseData.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub rbtAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtAll.CheckedChanged
        If rbtAll.Checked = True Then
            GroupBox2.Enabled = False
            RefreshForm()
        Else
            GroupBox2.Enabled = True
        End If
        GoodToGo()
    End Sub

    Private Sub rbtSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtSearch.CheckedChanged
        txtSearch.Enabled = rbtSearch.Checked
        If rbtSearch.Checked = True Then
            RefreshForm()
        End If

    End Sub

    ''' <summary>
    ''' Every keystroke queries the database again.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub

End Class
End Namespace
