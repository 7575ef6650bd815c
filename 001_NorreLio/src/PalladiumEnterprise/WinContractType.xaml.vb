' Edits the list of contract types in a grid window. On load it builds the data layer from the
' current connection string and fills the grid from a search-filtered query. Every refresh, edit
' or delete ends by making sure one blank row is there for new entries. Saving walks the grid rows
' inside one transaction, checking for duplicates and saving non-empty rows, and closes the window
' with a true dialog result only after the commit. The shared DataTable field is reset from the
' grid's ItemsSource before each handler uses it.
Imports System.Windows
Imports Palladium.DAL
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
Public Class winContractType
    Dim dal As DAL
    Dim dt As New DataTable

    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
        Try
            'added for DAL cn string
            dal = New DAL(Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)

            RefreshForm()

        Catch ex As Exception
            ErrorDialog.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try
    End Sub
    Sub RefreshForm()
        dt = New DataTable

        dt = dal.ListContractType(txtSearch.Text)

        dgDetails.ItemsSource = dt
        ValidateGridAddNewIfNeeded()
    End Sub

    ''' <summary>
    ''' Returns as soon as any row has a blank strContractType. Otherwise it appends a row with an
    ''' empty type and lngId 0. For example, three filled rows get a fourth blank one, and filling
    ''' that row in triggers CellValueChanged, which adds another.
    ''' </summary>
    Friend Sub ValidateGridAddNewIfNeeded()

        Try
            dt = dgDetails.ItemsSource
            If Not dt Is Nothing Then
                For i = 0 To dt.Rows.Count - 1
                    If String.IsNullOrWhiteSpace(dt.Rows(i)("strContractType")) Then
                        Return
                    End If
                Next i
            End If
            ' If dt is Nothing, this line throws and the empty Catch swallows the error, so no row
            ' is added.
            dt.Rows.Add()
            dt.Rows(dt.Rows.Count - 1)("strContractType") = ""
            dt.Rows(dt.Rows.Count - 1)("lngId") = 0
            dgDetails.ItemsSource = dt
        Catch
        End Try
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As RoutedEventArgs) Handles btnCancel.Click
        Me.DialogResult = False
        Me.Close()
    End Sub

    Private Sub btnSave_Click(sender As Object, e As RoutedEventArgs) Handles btnSave.Click
        Dim sqlTrans As SqlTransaction = Nothing
        Try
            dt = dgDetails.ItemsSource

            Dim iPos As Integer
            Dim bolProceed As Boolean

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            ' All rows share one transaction, so a duplicate found at row 3 also undoes the saves
            ' already made for rows 0 to 2.
            sqlTrans = cn.BeginTransaction

            'Validate
            For iPos = 0 To dt.Rows.Count - 1 Step 1
                ' The check runs before each row's save and only compares the row with earlier
                ' rows.
                bolProceed = CheckDuplicateCodeContract(iPos)
                If bolProceed = False Then
                    sqlTrans.Rollback()
                    If cn.State = ConnectionState.Open Then cn.Close()
                    Return
                End If
                ' Column 1 holds the type text and column 0 the id. Blank rows, including the
                ' placeholder row, are skipped.
                If Not String.IsNullOrEmpty(dt.Rows(iPos).Item(1)) Then
                    dal.ContractsType_Save(dt.Rows(iPos).Item(0), dt.Rows(iPos).Item(1), cn, sqlTrans)
                End If
            Next
            sqlTrans.Commit()
            Me.DialogResult = True
            Me.Close()
        Catch ex As Exception
            If sqlTrans IsNot Nothing Then
                ' The rollback is wrapped in its own Try so that a failing rollback does not hide
                ' the original error.
                Try
                    sqlTrans.Rollback()
                Catch
                End Try
            End If
            If cn.State = ConnectionState.Open Then cn.Close()
            ErrorDialog.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try
    End Sub

    Private Sub tableView1_CellValueChanging(sender As Object, e As DevExpress.Xpf.Grid.CellValueChangedEventArgs)
        Try
            With tableView1
                .PostEditor()
            End With
        Catch ex As Exception
            ErrorDialog.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try
    End Sub

    Private Sub tableView1_CellValueChanged(sender As Object, e As DevExpress.Xpf.Grid.CellValueChangedEventArgs)
        Try
            ValidateGridAddNewIfNeeded()
        Catch ex As Exception
            ErrorDialog.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True for an empty row. Otherwise it compares the lower-cased text with each earlier
    ''' row. For example, with "Fixed" in row 0 and "fixed" in row 1, checking row 1 finds a match,
    ''' shows the message, clears row 1 and returns False, so the first occurrence is kept.
    ''' </summary>
    Private Function CheckDuplicateCodeContract(row As Integer) As Boolean
        Try
            Dim i As Integer
            Dim IsDuplicate As Integer = 0

            If String.IsNullOrEmpty(dt.Rows(row)(1).ToString) Then Return True

            'validate code, check if duplicate such that current row code must not be existing to the previous to current row
            For i = 0 To row
                If i <> row Then
                    If dt.Rows(i)(1).ToString.ToLower.Equals(dt.Rows(row)(1).ToString.ToLower) Then
                        IsDuplicate += 1
                        Exit For
                    End If
                End If
            Next

9999:       If IsDuplicate > 0 Then
                MessageBox.Show("Contract Type must be unique.", Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Error)
                dt.Rows(row)(1) = String.Empty
                Return False
            End If
        Catch ex As Exception
            ErrorDialog.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
            Return False
        End Try
        Return True
    End Function

    Private Sub tableView1_PreviewKeyDown(sender As Object, e As Input.KeyEventArgs)
        ' Sends Tab so that pressing Enter moves to the next cell instead of committing the row.
        If e.Key = Input.Key.Enter Then
            Forms.SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As Windows.Controls.TextChangedEventArgs)
        ' Each keystroke reloads from the database, which replaces dt and drops any unsaved grid
        ' edits.
        RefreshForm()
    End Sub

    Private Sub btnGo_Click(sender As Object, e As RoutedEventArgs)
        RefreshForm()
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As RoutedEventArgs)
        Try
            ' DBNull is turned into "" before the blank check. Blank rows skip the confirmation
            ' and the database delete and are only removed locally.
            If Not String.IsNullOrWhiteSpace(IIf(IsDBNull(dgDetails.GetFocusedRowCellValue("strContractType")), "", dgDetails.GetFocusedRowCellValue("strContractType"))) Then
                If MessageBox.Show("Are you sure you want to remove this item?", Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) <> MessageBoxResult.Yes Then Return
                dal.ContractsType_Delete(dgDetails.GetFocusedRowCellValue("lngId"))
            End If
            dt.Rows.Remove(dgDetails.GetFocusedRow.Row)
            dgDetails.ItemsSource = dt
            ' If the removed row was the blank placeholder, a new blank row is appended here.
            ValidateGridAddNewIfNeeded()
        Catch ex As Exception
            ErrorDialog.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try
    End Sub
End Class
End Namespace
