' Dialog for saving or recalling vendor reconciliation entries, shown either in save mode (user
' types a name) or in recall mode (user picks an existing entry). On load and on each search, the
' grid is refilled from the data layer's entry list. The choice reaches the caller through the
' Friend fields btnClicked, strPickedREName and txtName. Those are set just before the window
' hides itself, so they stay readable after it disappears. Delete removes the focused entry inside
' a SQL transaction and then reloads the grid.
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Editors
Imports System.Data.SqlClient


Namespace NorreLio.PalladiumEnterprise
Public Class winVendorReconRE
    Dim dal As New Global.Palladium.DAL.DAL(Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
    ''' <summary>
    ''' Set only by a grid double-click, so it stays empty when the user confirms with OK.
    ''' </summary>
    Friend strPickedREName As String
    Dim blnSaveMode As Boolean
    ''' <summary>
    ''' Holds "Ok" or "Cancel", or Nothing if the window was closed without either button.
    ''' </summary>
    Friend btnClicked As String

    ''' <summary>
    ''' The constructor stores the mode before Window_Loaded reads it, and strName prefills the name
    ''' box for save mode.
    ''' </summary>
    Public Sub New(ModeIsSave As Boolean, Optional ByVal strName As String = "")

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        blnSaveMode = ModeIsSave
        txtName.Text = strName


    End Sub
    
    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
        ''This where initialization happens
        If blnSaveMode = False Then 'Recall Mode
            ' In recall mode OK is disabled and the name box is hidden, so a double-click on a row
            ' is the only way to pick.
            ButtonOK.IsEnabled = False
            lblName.Visibility = Windows.Visibility.Hidden
            txtName.Visibility = Windows.Visibility.Hidden
            Me.Title = "Recall Saved Entry..."
        Else
            Me.Title = "Save Entry..."
        End If
        ' The third column's header comes from a settings value instead of fixed text.
        dgDetails.Columns(2).Header = mSystemVariables.PL_NameVendors    'Custom column naming from settings table
        Call fillGridData()
        If blnSaveMode = False Then
            txtSearch.Focus()
        Else
            txtName.Focus()
        End If
    End Sub

    Function fillGridData()
        'load account data to grid
        Dim RECodeInfo As List(Of Global.Palladium.DAL.VendorReconRE)
        Try
            ' Passes an empty filter here, while cmdSearch and the search box pass the typed text.
            RECodeInfo = dal.VenReconRE_SelectAll("")
            dgDetails.ItemsSource = RECodeInfo

        Catch ex As Exception
            Dim frmDummy As New System.Windows.Forms.Form
            mSystemVariables.ErrorDialog.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            mSystemVariables.ErrorDialog.Show(ex, frmDummy)
        End Try
    End Function


    Private Sub btnDelete_Click(sender As Object, e As RoutedEventArgs) Handles btnDelete.Click
        'execute delete button when user click it
        If dgDetails.SelectedItems.Count < 1 Then 'Exit early if no col header rows were selected
            Exit Sub
        End If

        Dim strREName As String
        Dim SelectedRowIndex As Integer

        ' The focused row handle, not the selection, decides which entry's strREName is deleted.
        SelectedRowIndex = Convert.ToInt16(tableView1.FocusedRowHandle.ToString)
        strREName = dgDetails.GetCellValue(SelectedRowIndex, dgDetails.Columns("strREName")).ToString

        Dim transaction As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            transaction = cn.BeginTransaction(IsolationLevel.ReadUncommitted)


            '1. Delete REName from table
            dal.VendorReconRE_Delete(strREName, transaction, cn)

            ' Other forms are refreshed before the commit, so an exception there also rolls the
            ' delete back.
            MainForm.RefreshAllForms()
            'everything worked, commit transaction
            transaction.Commit()

        Catch ex As Exception
            Try
                ' A rollback failure is swallowed so that the error dialog reports the original
                ' exception.
                If transaction IsNot Nothing Then transaction.Rollback()
            Catch ex1 As Exception
                'ok if fails
            End Try

            Dim frmDummy As New System.Windows.Forms.Form
            mSystemVariables.ErrorDialog.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            mSystemVariables.ErrorDialog.Show(ex, frmDummy)
        Finally


            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
                ' The grid is reloaded after success and failure alike, and errors from closing or
                ' reloading are ignored.
                Call fillGridData()

            Catch Ex As Exception

            End Try
        End Try
    End Sub


    Private Sub dgDetails_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs) Handles dgDetails.MouseDoubleClick
        If dgDetails.SelectedItem Is Nothing Then Exit Sub

        Dim SelectedRowIndex As Integer

        ' Both outputs get the picked name, so the caller finds it whether it reads
        ' strPickedREName or txtName.
        btnClicked = "Ok"
        SelectedRowIndex = Convert.ToInt16(tableView1.FocusedRowHandle.ToString)

        strPickedREName = dgDetails.GetCellValue(SelectedRowIndex, dgDetails.Columns("strREName")).ToString
        txtName.Text = dgDetails.GetCellValue(SelectedRowIndex, dgDetails.Columns("strREName")).ToString

        Me.Hide()

    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As RoutedEventArgs) Handles ButtonCancel.Click
        btnClicked = "Cancel"
        Me.Hide()
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As RoutedEventArgs) Handles ButtonOK.Click
        btnClicked = "Ok"

        ' Whitespace-only names count as empty. The window stays open, but btnClicked has already
        ' been set to "Ok".
        If String.IsNullOrWhiteSpace(txtName.Text) = True Then
            Try
                ' The throw is caught right away, only to show the message through the shared
                ' error dialog.
                Throw New Palladium.Common.Settings.InvalidUserOperationException("Enter Name to Save this Record.")

            Catch ex As Exception
                Dim frmDummy As New System.Windows.Forms.Form
                mSystemVariables.ErrorDialog.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
                mSystemVariables.ErrorDialog.Show(ex, frmDummy)
            End Try
            Exit Sub
        End If

        Me.Hide()
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As RoutedEventArgs) Handles cmdSearch.Click
        'load account data to grid
        Dim RECodeInfo As List(Of Global.Palladium.DAL.VendorReconRE)
        Try
            RECodeInfo = dal.VenReconRE_SelectAll(txtSearch.Text)
            dgDetails.ItemsSource = RECodeInfo

        Catch ex As Exception
            Dim frmDummy As New System.Windows.Forms.Form
            mSystemVariables.ErrorDialog.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            mSystemVariables.ErrorDialog.Show(ex, frmDummy)
        End Try
    End Sub

    Private Sub txtSearch_EditValueChanged(sender As Object, e As EditValueChangedEventArgs)
        Dim RECodeInfo As List(Of Global.Palladium.DAL.VendorReconRE)

        ' Each edit of the search text clears the grid and requeries with the current text.
        dgDetails.ItemsSource = Nothing
        RECodeInfo = dal.VenReconRE_SelectAll(txtSearch.Text)
        dgDetails.ItemsSource = RECodeInfo
    End Sub
End Class
End Namespace
