' A picker window lists vendor reconciliation rows that match a search text and a date range, and
' hands the chosen vendor name and reconciliation date back to its caller. On load it sets the
' date range, creates the data access object and fills the grid. Search, text edits and refresh
' all run the same VendorRecon_SelectAll query with the current filter values. OK and a row
' double-click store the result, and Cancel stores "Cancel". The window hides instead of closing,
' so the caller can still read btnClicked and the selected fields afterwards.
Imports Palladium.DAL
Imports NorreLio.Palladium.Common
Imports System.Windows
Namespace NorreLio.PalladiumEnterprise
Public Class winVendorReconPicker
    Dim oDal As DAL
    ''' <summary>
    ''' Holds "Ok" or "Cancel" once a handler sets it, and stays Nothing until then.
    ''' </summary>
    Friend btnClicked As String
    Friend strSelectedVendName As String
    Friend dteSelectedReconDate As Date

    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
        Try

            ' The default range runs from one month before the session date to the current year
            ' end. DateAdd clamps to the month's end, so 31 March becomes the last day of
            ' February.
            dtpStart.DateTime = DateAdd(DateInterval.Month, -1, Settings.mSysVariables.dteSessionDate)
            dtpFinish.DateTime = Settings.mSysVariables.dteCurrentYearEnds
            oDal = New DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            fillGridData(True)
        Catch ex As Exception
            Dim fdummy As New Form
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, fdummy, False)
        End Try
    End Sub

    ''' <summary>
    ''' Opens cn only if it is not already open, and the Finally block closes it only in that case,
    ''' so a connection the caller opened stays open.
    ''' </summary>
    Public Function fillGridData(Optional bitAddColumns As Boolean = False)
        Dim bitOpenedHere As Boolean = False
        If cn.State <> ConnectionState.Open Then
            cn.Open()
            bitOpenedHere = True
        End If
        Try
            If oDal Is Nothing Then oDal = New DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            Dim t As DataTable = oDal.VendorRecon_SelectAll(txtSearch.Text, dtpStart.DateTime, dtpFinish.DateTime)
            ' The grid is rebound only when rows come back, so an empty result leaves the earlier
            ' rows in place. The header renames use column positions 1 and 5 of the returned
            ' table.
            If t.Rows.Count > 0 Then
                dgDetails.ItemsSource = t
                dgDetails.Columns(1).Header = mSystemVariables.PL_NameVendors
                dgDetails.Columns(5).Header = mSystemVariables.PL_NameVendors & " Balance"
            End If
        Catch ex As Exception
            Dim fdummy As New Form
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, fdummy, False)
        Finally
            If bitOpenedHere Then cn.Close()
        End Try
    End Function

    Private Sub ButtonCancel_Click(sender As Object, e As RoutedEventArgs) Handles ButtonCancel.Click
        btnClicked = "Cancel"
        Me.Hide()
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As RoutedEventArgs) Handles ButtonOK.Click
        ' A selection is returned only when the current user has the vendor reconciliation right
        ' and at least one row is selected. Otherwise the click does nothing and the window stays
        ' open.
        If mSystemVariables.PL_oCurrentUser.APVendorReconciliation = True Then
            If dgDetails.SelectedItems.Count > 0 Then
                btnClicked = "Ok"
                ' Both values are read from the focused row by column name.
                strSelectedVendName = dgDetails.GetFocusedRowCellValue("strVendName")
                dteSelectedReconDate = dgDetails.GetFocusedRowCellValue("dteReconDate")
                Me.Hide()
            End If
        End If


    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As RoutedEventArgs) Handles cmdSearch.Click
        Try
            Dim t As DataTable
            t = oDal.VendorRecon_SelectAll(txtSearch.Text, dtpStart.DateTime, dtpFinish.DateTime)
            dgDetails.ItemsSource = t
        Catch ex As Exception
            Dim fdummy As New Form
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, fdummy, False)
        End Try
    End Sub


    ''' <summary>
    ''' Runs the query again on every edit of the search text, using the oDal that Window_Loaded
    ''' created.
    ''' </summary>
    Private Sub txtSearch_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
        dgDetails.ItemsSource = Nothing
        Dim t As DataTable = oDal.VendorRecon_SelectAll(txtSearch.Text, dtpStart.DateTime, dtpFinish.DateTime)
        dgDetails.ItemsSource = t
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As RoutedEventArgs) Handles btnRefresh.Click
        Try
            ' Stops before querying when the start date is later than the finish date, so the grid
            ' keeps its current rows.
            If dtpStart.EditValue > dtpFinish.EditValue Then
                System.Windows.Forms.MessageBox.Show("Start date can't be after ending date.", System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)

                Exit Sub
            End If
            dgDetails.ItemsSource = Nothing
            Dim t As DataTable = oDal.VendorRecon_SelectAll(txtSearch.Text, dtpStart.DateTime, dtpFinish.DateTime)
            dgDetails.ItemsSource = t
        Catch ex As Exception
            Dim child As New DXChildErrorDialog()
            child.Show(ex, False)
            child.ShowDialog()
        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking a row follows the same rights and selection checks as OK and returns the
    ''' same values.
    ''' </summary>
    Private Sub tableView1_RowDoubleClick(sender As Object, e As DevExpress.Xpf.Grid.RowDoubleClickEventArgs)
        If mSystemVariables.PL_oCurrentUser.APVendorReconciliation = True Then
            If dgDetails.SelectedItems.Count > 0 Then
                btnClicked = "Ok"
                strSelectedVendName = dgDetails.GetFocusedRowCellValue("strVendName")
                dteSelectedReconDate = dgDetails.GetFocusedRowCellValue("dteReconDate")

                Me.Hide()
            End If
        End If
    End Sub


End Class
End Namespace
