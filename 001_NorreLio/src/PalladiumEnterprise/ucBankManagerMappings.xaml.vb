' Lists the bank manager mappings from tblBankManagerMappings in a DevExpress grid hosted inside a
' Windows Forms window, and lets the user add, edit or delete them. SetItemSources rebuilds the
' grid's BindingList from a single joined query, and it runs on load and after any OK result from
' the shared frmBankManagerMapping dialog. New and edit fill that dialog's UcBankManagerMapping1
' editor before showing it modally. Delete removes a row in the database and then in the bound
' list. Every database method opens the shared cn connection only if needed and closes it in a
' Finally block.
Imports DevExpress
Imports DevExpress.Xpf.Grid
Imports Palladium.DAL
Imports System.ComponentModel
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Linq
Imports System.Windows
Imports System.Windows.Interop
Namespace NorreLio.PalladiumEnterprise
Public Class ucBankManagerMappings

    ''' <summary>
    ''' Holds the Windows Forms form that owns the ElementHost hosting this WPF control; it stays
    ''' Nothing when the control has no HwndSource yet.
    ''' </summary>
    Dim parentForm As System.Windows.Forms.Form = Nothing

#Region "User Control Form and Navigation"
    Private Sub ucUserControl_Loaded(sender As Object, e As RoutedEventArgs) Handles ucUserControl.Loaded
        Try
            ' A WPF control inside an ElementHost has an HwndSource, so FromChildHandle on its
            ' handle returns the hosting ElementHost, whose Parent is taken as the form.
            Dim source = TryCast(PresentationSource.FromVisual(Me), HwndSource)
            If source IsNot Nothing Then
                Dim elementHost = TryCast(System.Windows.Forms.Control.FromChildHandle(source.Handle), System.Windows.Forms.Integration.ElementHost)
                parentForm = TryCast(elementHost.Parent, System.Windows.Forms.Form)
            End If

            ' ---------------------------- Set ItemSources ------------------------------------
            SetItemSources()
            ' ------------------------------------------------------------------------------------------------

        Catch ex As Exception

        End Try
    End Sub
    Private Sub Open_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)

    End Sub

    ''' <summary>
    ''' Prepares the shared mapping dialog for a new record, shows it modally and reloads the grid
    ''' only if the user confirms with OK.
    ''' </summary>
    Private Sub New_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
        Dim strMappingName As String = ""
        Dim strComment As String = ""
        Dim strAccountType As String = ""
        Dim strDocumentType As String = ""
        Dim strAcctName As String = ""
        Dim strTaxCode As String = ""
        Dim lngPriority As Integer = 1

        ' -------------------------- Set all the values on the form to empty ----------------------------------

        frmBankManagerMapping.UcBankManagerMapping1.blnIsLoading = True
        ' Load(False) is the new-record variant; EditMappings calls Load(True) before filling the
        ' same fields from an existing row.
        frmBankManagerMapping.UcBankManagerMapping1.Load(False)
        frmBankManagerMapping.UcBankManagerMapping1.txtMappingName.Text = strMappingName
        frmBankManagerMapping.UcBankManagerMapping1.txtComment.Text = strComment
        frmBankManagerMapping.UcBankManagerMapping1.cboAccountTypes.SelectedItem = strAccountType
        frmBankManagerMapping.UcBankManagerMapping1.cboDocumentTypes.SelectedItem = strDocumentType
        frmBankManagerMapping.UcBankManagerMapping1.txtAccountName.Text = strAcctName
        frmBankManagerMapping.UcBankManagerMapping1.txtAccountDesc.Text = ""
        ' strAcctName and strTaxCode are always empty here, so the account and tax lookups are
        ' skipped and their description boxes stay blank.
        If strAcctName <> "" Then
            frmBankManagerMapping.UcBankManagerMapping1.AccountNameButtonClick(False)
        End If
        frmBankManagerMapping.UcBankManagerMapping1.txtTaxDesc.Text = ""
        frmBankManagerMapping.UcBankManagerMapping1.txtTaxCode.Text = strTaxCode
        If strTaxCode <> "" Then
            frmBankManagerMapping.UcBankManagerMapping1.TaxCodeButtonClick(False)
        End If
        ' The new mapping's priority starts at 1, and the Integer is converted implicitly to the
        ' TextBox's string.
        frmBankManagerMapping.UcBankManagerMapping1.txtPriority.Text = lngPriority

        '-----------------------------------------------------------------------------------------------------------

        frmBankManagerMapping.UcBankManagerMapping1.txtMappingName.Focus()
        ' blnIsLoading stays True for all the field assignments above and is cleared only after
        ' focus is set, just before the dialog is shown.
        frmBankManagerMapping.UcBankManagerMapping1.blnIsLoading = False

        Dim result As System.Windows.Forms.DialogResult
        ' ShowDialog blocks until the dialog closes; any result other than OK leaves the grid as
        ' it was.
        result = frmBankManagerMapping.ShowDialog()
        If result = System.Windows.Forms.DialogResult.OK Then
            SetItemSources()
        End If
    End Sub


    ''' <summary>
    ''' The add command is always enabled, whatever row is focused.
    ''' </summary>
    Private Sub CommandBinding_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
        e.CanExecute = True
    End Sub
#End Region

#Region "Import, Edit, and Delete Mappings"
    Private Sub ImportMapping_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)

    End Sub


    Private Sub ImportMapping_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
        e.CanExecute = True
    End Sub

    Private Sub DeleteMappings_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
        e.CanExecute = True
    End Sub

    Private Sub DeleteMappings_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
        If gcMappings.GetFocusedRowCellValue("strMappingName") Is Nothing Then Exit Sub
        ' BeginDataUpdate suspends grid refreshes while the list changes; the Finally block
        ' guarantees the matching EndDataUpdate even when the delete fails.
        gcMappings.BeginDataUpdate()
        Dim item As BMMappings = gcMappings.CurrentItem
        ' This cast relies on ItemsSource still being the BindingList of BMMappings that
        ' SetItemSources assigned.
        Dim bindinglist As BindingList(Of BMMappings) = gcMappings.ItemsSource

        ' This needs a focused row. Without one, the command returns before BeginDataUpdate.
        Dim strName As String = gcMappings.GetFocusedRowCellValue("strMappingName").ToString

        Try
            ' cn is shared with the other database methods, so it is opened only if it is not
            ' already open, and the Finally block closes it again.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim strSQL As String
            ' The filter is on strMappingName and not on lngId, so every row sharing the focused
            ' row's name is deleted.
            strSQL = "DELETE FROM tblBankManagerMappings WHERE strMappingName = @strMappingName"
            Dim sqlComm As SqlCommand = New SqlCommand(strSQL, cn)
            sqlComm.Parameters.AddWithValue("@strMappingName", strName)
            sqlComm.ExecuteNonQuery()
            ' The item is removed from the list only after the DELETE succeeds. Any error is
            ' shown to the user and leaves the row on screen.
            bindinglist.Remove(item)
        Catch ex As Exception
            ' frmBankManager is passed as the owner window of the error dialog.
            ErrorDialog.Show(ex, frmBankManager, False)
        Finally
            gcMappings.EndDataUpdate()
            ' The nested Try keeps an exception raised while closing from replacing the outcome of
            ' the delete.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception

            End Try
        End Try

    End Sub

    Private Sub EditMappings_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
        EditMappings()
    End Sub

    ''' <summary>
    ''' Public so callers outside this control, such as the grid double-click, can open the focused
    ''' mapping for editing; it does nothing when no row is focused.
    ''' </summary>
    Public Sub EditMappings()
        If gcMappings.GetFocusedRowCellValue("strMappingName") Is Nothing Then Exit Sub
        ' ------------------------------- Get the selected Name --------------------------------------
        Dim strName As String = gcMappings.GetFocusedRowCellValue("strMappingName").ToString
        Dim strComment As String = gcMappings.GetFocusedRowCellValue("strComment").ToString
        Dim strAccountType As String = gcMappings.GetFocusedRowCellValue("strAccountType").ToString.Trim
        Dim strDocumentType As String = gcMappings.GetFocusedRowCellValue("strDocumentType").ToString.Trim
        Dim strAcctName As String = gcMappings.GetFocusedRowCellValue("strAccountName").ToString
        Dim strTaxCode As String = gcMappings.GetFocusedRowCellValue("strTaxCode").ToString
        ' The cell value is turned into a string and then implicitly converted to Integer, so a
        ' non-numeric priority would throw here before the dialog opens.
        Dim lngPriority As Integer = gcMappings.GetFocusedRowCellValue("lngPriority").ToString
        ' The bit column's string form ("True" or "False") is converted implicitly to Boolean for
        ' the check box.
        Dim blnIsImportComment As Boolean = gcMappings.GetFocusedRowCellValue("bitImportComment").ToString
        ' ----------------------------------------------------------------------------------------------

        '-------------------------- Set all the values on the form --------------------------------------
        frmBankManagerMapping.UcBankManagerMapping1.blnIsLoading = True
        frmBankManagerMapping.UcBankManagerMapping1.Load(True)
        frmBankManagerMapping.UcBankManagerMapping1.txtMappingName.Text = strName
        frmBankManagerMapping.UcBankManagerMapping1.txtComment.Text = strComment
        frmBankManagerMapping.UcBankManagerMapping1.cboAccountTypes.SelectedItem = strAccountType
        frmBankManagerMapping.UcBankManagerMapping1.cboDocumentTypes.SelectedItem = strDocumentType
        frmBankManagerMapping.UcBankManagerMapping1.txtAccountName.Text = strAcctName
        frmBankManagerMapping.UcBankManagerMapping1.txtAccountDesc.Text = ""
        ' For an existing mapping, AccountNameButtonClick(False) runs only when an account name is
        ' stored, after txtAccountDesc has been cleared.
        If strAcctName <> "" Then
            frmBankManagerMapping.UcBankManagerMapping1.AccountNameButtonClick(False)
        End If
        frmBankManagerMapping.UcBankManagerMapping1.txtTaxDesc.Text = ""
        frmBankManagerMapping.UcBankManagerMapping1.txtTaxCode.Text = strTaxCode
        If strTaxCode <> "" Then
            frmBankManagerMapping.UcBankManagerMapping1.TaxCodeButtonClick(False)
        End If
        frmBankManagerMapping.UcBankManagerMapping1.txtPriority.Text = lngPriority
        ' Only the edit path sets the import-comment check box; New_Executed leaves it as
        ' Load(False) leaves it.
        frmBankManagerMapping.UcBankManagerMapping1.chkIsImportComment.IsChecked = blnIsImportComment

        ' -------------------------------------------------------------------------------------------------------

        frmBankManagerMapping.UcBankManagerMapping1.txtMappingName.Focus()
        frmBankManagerMapping.UcBankManagerMapping1.blnIsLoading = False

        Dim result As System.Windows.Forms.DialogResult
        result = frmBankManagerMapping.ShowDialog()
        If result = System.Windows.Forms.DialogResult.OK Then
            SetItemSources()
        End If
    End Sub

    Private Sub EditMappings_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
        e.CanExecute = True
    End Sub

    Private Sub TableView_ShowingEditor(sender As Object, e As ShowingEditorEventArgs)

    End Sub
#End Region

    Private Sub TableView_HiddenEditor(sender As Object, e As EditorEventArgs)

    End Sub

    Private Sub TableView_ValidateRow(sender As Object, e As GridRowValidationEventArgs)

    End Sub

    Private Sub btnTaxCode_DefaultButtonClick(sender As Object, e As RoutedEventArgs)

    End Sub

    Private Sub btnAccountName_DefaultButtonClick(sender As Object, e As RoutedEventArgs)

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the database: a fresh BindingList is bound first, so on a query error
    ''' the grid shows an empty list rather than stale rows.
    ''' </summary>
    Sub SetItemSources()
        gcMappings.BeginDataUpdate()
        ' ------------------------------ Fill the Mappings Grid -----------------------------------------
        Dim Mapping As BMMappings = New BMMappings
        Dim lstMappings As BindingList(Of BMMappings) = New BindingList(Of BMMappings)
        gcMappings.ItemsSource = lstMappings

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim strSQL As String
            ' The nested dbo.IsNullOrEmpty calls are ordered customer name, then vendor name, then
            ' GL number, then '' for strAccountName, and customer, vendor and account descriptions
            ' in the same order for strAccountDesc. The LEFT OUTER JOINs keep mappings that have
            ' no matching customer, vendor or account.
            strSQL = "SELECT lngId ,strMappingName,strDocumentType, tblBankManagerMappings.strAccountType ,dbo.IsNullOrEmpty( tblBankManagerMappings.strCustName,  dbo.IsNullOrEmpty(tblBankManagerMappings.strVendName, dbo.IsNullOrEmpty(tblBankManagerMappings.intGLNumber, ''))) as strAccountName, dbo.IsNullOrEmpty(tblCustomers.strCustDesc, dbo.IsNullOrEmpty(tblvendors.strVendDesc,  dbo.IsNullOrEmpty(tblAccounts.strDesc, ''))) AS strAccountDesc,strComment,tblBankManagerMappings.strTaxCode,lngPriority,bitImportComment FROM tblBankManagerMappings LEFT OUTER JOIN tblCustomers ON tblBankManagerMappings.strCustName = tblCustomers.strCustName LEFT OUTER JOIN tblVendors ON tblBankManagerMappings.strVendName = tblVendors.strVendName LEFT OUTER JOIN tblAccounts ON tblBankManagerMappings.intGLNumber = tblAccounts.intGLNumber"
            Dim cmd As New SqlCommand(strSQL, cn)

            Dim dtr As SqlDataReader
            dtr = cmd.ExecuteReader()
            ' When the query returns no rows, the grid keeps the empty list bound above.
            If dtr.HasRows() Then
                While dtr.Read()
                    Dim objMapping As BMMappings = New BMMappings

                    ' The ordinals 0 to 9 follow the SELECT column order exactly, so reordering
                    ' the columns in strSQL requires changing these indexes. GetInt64 expects
                    ' lngId and lngPriority to be bigint columns.
                    objMapping.lngId = dtr.GetInt64(0)
                    objMapping.strMappingName = dtr.GetString(1)
                    objMapping.strDocumentType = dtr.GetString(2)
                    objMapping.strAccountType = dtr.GetString(3)
                    objMapping.strAccountName = dtr.GetString(4)
                    objMapping.strAccountDesc = dtr.GetString(5)
                    objMapping.strComment = dtr.GetString(6)
                    objMapping.strTaxCode = dtr.GetString(7)
                    objMapping.lngPriority = dtr.GetInt64(8)
                    objMapping.bitImportComment = dtr.GetBoolean(9)

                    lstMappings.Add(objMapping)
                End While

            End If
            gcMappings.ItemsSource = lstMappings
        Catch ex As Exception
            ErrorDialog.Show(ex, frmBankManager, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception

            End Try

        End Try
        ' ------------------------------------------------------------------------------------------------
        gcMappings.EndDataUpdate()
    End Sub

    ''' <summary>
    ''' Double-clicking the grid opens the same editing path as the Edit command.
    ''' </summary>
    Private Sub gcMappings_MouseDoubleClick(sender As Object, e As Input.MouseButtonEventArgs)
        EditMappings()
    End Sub


End Class
End Namespace
