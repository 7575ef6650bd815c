' Lets the user pick a previously imported bank statement from a grid of imports, filtered by date
' range and optionally by the current user. LoadImports must be called first: it records the
' per-user flag, locates the hosting Windows Forms form, fills the date editors and binds the
' query result to the grid. The buttons and double-click then close the hosting dialog by setting
' its DialogResult. On OK the chosen ID is left in lngImportedID, and a new-import request sets
' IsNewImportClick before cancelling, so the caller reads these fields after the dialog returns.
Imports System.Data.SqlClient
Imports System.Windows
Imports System.Windows.Controls

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManagerStatementPreviews
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' Set from the focused row on OK or double-click; empty when that row has no ID.
    ''' </summary>
    Friend lngImportedID As String
    Dim parentForm As Forms.Form = Nothing
    Public IsNewImportClick As Boolean = False
    ''' <summary>
    ''' Remembered so that a refresh reruns the same user filter.
    ''' </summary>
    Private blnLoadedByUser As Boolean = False
    Private Sub ucBankManagers_Loaded(sender As Object, e As RoutedEventArgs)

    End Sub


    Public Sub LoadImports(dateStart As Date, dateEnd As Date, Optional ByVal blnByUser As Boolean = False)
        blnLoadedByUser = blnByUser

        Try
            ' Walks from this WPF control to its HwndSource, then to the ElementHost that owns
            ' that window handle, then to the host's parent form; any failure is swallowed and
            ' parentForm keeps its previous value.
            Dim hwndSource As System.Windows.Interop.HwndSource =
                        TryCast(CType(PresentationSource.FromVisual(Me), PresentationSource), Interop.HwndSource)

            If hwndSource IsNot Nothing Then
                'This will get the parent of the WPF UserControl
                Dim host As Forms.Integration.ElementHost =
                  TryCast(System.Windows.Forms.Control.FromChildHandle(hwndSource.Handle),
                          Forms.Integration.ElementHost)

                If host IsNot Nothing Then
                    'This will get the form that the UserControl is hosted in
                    parentForm = TryCast(host.Parent, Forms.Form)
                End If
            End If
        Catch ex As Exception

        End Try

        Try
            dteStart.DateTime = dateStart
            dteEnd.DateTime = dateEnd

            ' Time of day is stripped from dteDate before both comparisons, so a record stamped
            ' mid-afternoon counts as midnight of its day and still matches when dateEnd is that
            ' day at midnight. Only rows with lngId = 0 that are not described as 'Online Fetch'
            ' are listed.
            Dim strSQL As String = "SELECT DATEADD(dd, DATEDIFF(dd, 0, dteDate), 0) dteDate, lngImportedID, strUserName, " &
                "strStatementDescription " &
                "FROM  tblBankManagerImports " &
                "WHERE DATEADD(dd, DATEDIFF(dd, 0, dteDate), 0) >= @SQDateStart  and " &
                "DATEADD(dd, DATEDIFF(dd, 0, dteDate), 0) <= @SQDateEnd " &
                "AND lngId = 0  " &
                "AND strStatementDescription<>'Online Fetch'"

            ' Same query with an extra user-name condition, whose parameter is added below only in
            ' this case.
            If blnByUser Then
                strSQL = "SELECT DATEADD(dd, DATEDIFF(dd, 0, dteDate), 0) dteDate, lngImportedID, strUserName, " &
                "strStatementDescription " &
                "FROM  tblBankManagerImports " &
                "WHERE DATEADD(dd, DATEDIFF(dd, 0, dteDate), 0) >= @SQDateStart  and " &
                "DATEADD(dd, DATEDIFF(dd, 0, dteDate), 0) <= @SQDateEnd " &
                "AND lngId = 0 and strUserName = @strUserName " &
                "AND strStatementDescription<>'Online Fetch'"
            End If

            ' The shared connection is opened only if needed, and the Finally block closes it
            ' again, ignoring any error from the close.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim sqCmd As New SqlCommand(strSQL, cn)
            sqCmd.Parameters.AddWithValue("@SQDateStart", dateStart)
            sqCmd.Parameters.AddWithValue("@SQDateEnd", dateEnd)
            If blnByUser Then
                sqCmd.Parameters.AddWithValue("@strUserName", PL_oCurrentUser.UserName)
            End If

            Dim dt As New DataTable
            dt.Load(sqCmd.ExecuteReader())

            gcStatements.ItemsSource = dt

        Catch ex As Exception
            ErrorDialog.Show(ex, frmBankManager, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    Private Sub gcStatements_MouseDoubleClick(sender As Object, e As Input.MouseButtonEventArgs)
        Try

            ' A missing cell value becomes an empty string so the length test below can decide.
            lngImportedID = CType(IIf(IsNothing(gcStatements.GetFocusedRowCellValue("lngImportedID")), "", gcStatements.GetFocusedRowCellValue("lngImportedID")), String)

            ' Length is converted to Boolean: any non-zero length closes the dialog with OK, while
            ' an empty ID leaves it open.
            If lngImportedID.Length Then
                frmBankManagerStatementPreviews.DialogResult = Forms.DialogResult.OK
            End If
        Catch
        End Try
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As RoutedEventArgs)
        ' The per-user flag from the last load is passed again, so a refresh keeps the same filter.
        LoadImports(dteStart.DateTime.Date, dteEnd.DateTime.Date, blnLoadedByUser)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As RoutedEventArgs)
        Try
            lngImportedID = CType(IIf(IsNothing(gcStatements.GetFocusedRowCellValue("lngImportedID")), "", gcStatements.GetFocusedRowCellValue("lngImportedID")), String)

            If lngImportedID.Length Then
                frmBankManagerStatementPreviews.DialogResult = Forms.DialogResult.OK
            End If
        Catch
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As RoutedEventArgs)
        frmBankManagerStatementPreviews.DialogResult = Forms.DialogResult.Cancel
    End Sub

    Private Sub btnNewImport_Click(sender As Object, e As RoutedEventArgs) Handles btnNewImport.Click
        ' Set before cancelling so the caller can tell a new-import request from a plain cancel.
        IsNewImportClick = True
        frmBankManagerStatementPreviews.DialogResult = Forms.DialogResult.Cancel
    End Sub
End Class
End Namespace
