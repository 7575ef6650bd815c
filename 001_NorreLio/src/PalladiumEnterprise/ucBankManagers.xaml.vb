' Lets the user pick a bank-manager batch from a grid inside a dialog. On load and on every
' refresh or filter change, LoadBM queries tblBankManagerBatch for batches whose system date falls
' in the chosen day range and binds the result to the grid. Double-clicking a row or pressing OK
' copies that row's strBMDocID into strDocumentNumber and then sets the host form's DialogResult
' to OK, so the caller can read the field once the dialog closes.
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Editors
Imports System.Windows.Input
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManagers
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' Read by the caller after an OK result. It is set to an empty string when no row is focused,
    ''' and then the dialog stays open.
    ''' </summary>
    Friend strDocumentNumber As String

    Private Sub gcBankManagers_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Try
            ' A DBNull strBMDocID fails the conversion to String, and the empty Catch swallows the
            ' error, so the dialog stays open.
            strDocumentNumber = IIf(IsNothing(gcBankManagers.GetFocusedRowCellValue("strBMDocID")) = True, "", gcBankManagers.GetFocusedRowCellValue("strBMDocID"))
            If strDocumentNumber.Length <> 0 Then
                frmBankManagers.DialogResult = Windows.Forms.DialogResult.OK
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ucBankManagers_Loaded(sender As Object, e As Windows.RoutedEventArgs)
        ' The default range is the last month in whole days. For example, on 15 March it runs from
        ' 15 February 00:00 to 15 March 00:00.
        dteStart.DateTime = Date.Now.AddMonths(-1).Date
        dteEnd.DateTime = Date.Now.Date

        LoadBM(dteStart.DateTime.Date, dteEnd.DateTime.Date)
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As Windows.RoutedEventArgs)
        LoadBM(dteStart.DateTime.Date, dteEnd.DateTime.Date)
    End Sub

    Public Sub LoadBM(ByVal dateStart As DateTime, ByVal dateEnd As DateTime)
        Try
            Dim cmd As SqlCommand

            ' DATEADD/DATEDIFF strips the time, so a batch stamped 15 March 17:30 compares as 15
            ' March 00:00 and still passes the end bound. Status comes from the first detail row's
            ' bitPosted: 0 gives Open, while any other value or no detail row gives Processed.
            Dim strSQL As String = "SELECT DATEADD(dd, DATEDIFF(dd, 0, dteSystemDate), 0) AS dteSystemDate ,tblBankManagerBatch.strBMDocID ,intGLNumber ,strComment ,CASE WHEN(SELECT Top 1 tblBankManagerBatchDT.bitPosted FROM tblBankManagerBatchDT WHERE tblBankManagerBatchDT.strBMDocID = tblBankManagerBatch.strBMDocID) = 0 THEN 'Open' ELSE 'Processed' END AS [Status] FROM tblBankManagerBatch WHERE DATEADD(dd, DATEDIFF(dd, 0, dteSystemDate), 0) >= @SQDateStart AND DATEADD(dd, DATEDIFF(dd, 0, dteSystemDate), 0) <= @SQDateEnd"

            If cmbFilter.SelectedIndex = 0 Then
                ' Filter index 0 wraps the same query and keeps only Open batches. Any other index
                ' shows every status.
                strSQL = "SELECT * FROM(SELECT DATEADD(dd, DATEDIFF(dd, 0, dteSystemDate), 0) AS dteSystemDate ,tblBankManagerBatch.strBMDocID ,intGLNumber ,strComment ,CASE WHEN (SELECT Top 1 tblBankManagerBatchDT.bitPosted FROM tblBankManagerBatchDT WHERE tblBankManagerBatchDT.strBMDocID = tblBankManagerBatch.strBMDocID) = 0 THEN 'Open' ELSE 'Processed' END AS [Status] FROM tblBankManagerBatch WHERE DATEADD(dd, DATEDIFF(dd, 0, dteSystemDate), 0) >= @SQDateStart AND DATEADD(dd, DATEDIFF(dd, 0, dteSystemDate), 0) <= @SQDateEnd) AS Result1 WHERE [Status] = 'Open'"
            End If

            ' The connection is opened only when needed, and the Finally block closes it again
            ' after each load.
            If cn.State <> ConnectionState.Open Then cn.Open()


            cmd = New SqlClient.SqlCommand(strSQL, cn)
            cmd.Parameters.AddWithValue("@SQDateStart", dateStart)
            cmd.Parameters.AddWithValue("@SQDateEnd", dateEnd)

            Dim dt As New DataTable
            ' Each call fills a new DataTable, so the grid is rebound rather than updated in
            ' place.
            dt.Load(cmd.ExecuteReader)

            gcBankManagers.ItemsSource = dt
        Catch ex As Exception
            ErrorDialog.Show(ex, frmBankManager, False)

        Finally
            Try
                If cn.State Then cn.Close()
            Catch ex As Exception

            End Try
        End Try

    End Sub

    Private Sub btnOK_Click(sender As Object, e As Windows.RoutedEventArgs)
        Try
            strDocumentNumber = IIf(IsNothing(gcBankManagers.GetFocusedRowCellValue("strBMDocID")) = True, "", gcBankManagers.GetFocusedRowCellValue("strBMDocID"))
            If strDocumentNumber.Length <> 0 Then
                frmBankManagers.DialogResult = Windows.Forms.DialogResult.OK
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As Windows.RoutedEventArgs)
        ' Cancel leaves strDocumentNumber unchanged.
        frmBankManagers.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub cmbFilter_SelectedIndexChanged(sender As Object, e As Windows.RoutedEventArgs)
        ' A negative index means no item is selected, so no reload happens.
        If cmbFilter Is Nothing Or cmbFilter.SelectedIndex < 0 Then Exit Sub

        LoadBM(dteStart.DateTime.Date, dteEnd.DateTime.Date)
    End Sub
End Class
End Namespace
