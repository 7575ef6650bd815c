' Lets the user pick journal entries to reverse, filtered by a date range and optional search
' text, and hands the chosen document numbers back to the caller. Loading fills the sort list,
' sets a default one-month range, and fills the grid from the DAL query. Later changes to dates,
' sort or search reload the grid, but only once the window is marked loaded. Rows are ticked
' through an added Boolean column, and OK joins the first-column values of the ticked rows into a
' comma-separated string. The caller then reads btnClicked and strJourDocNums.
Imports System.Text.RegularExpressions
Imports System.Windows
Imports System.Windows.Input
Imports NorreLio.Obberen
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
    Public Class frmJournalEntWizard

        Dim dal As Global.Palladium.DAL.DAL
        ''' <summary>
        ''' "Ok" after a successful OK, "Cancel" after the Cancel button or any close of the window.
        ''' </summary>
        Public btnClicked As String
        Private dtTable1 As DataTable

        ''' <summary>
        ''' Toggle state for Select All: True means the next press clears every tick; LoadGrid
        ''' resets it to False on each reload.
        ''' </summary>
        Dim blnSelectAll As Boolean = False
        Dim mdtpReversingDate As Date
        ''' <summary>
        ''' Column 0 values of the ticked rows, comma-separated with no trailing comma, filled by
        ''' ButtonOK_Click.
        ''' </summary>
        Public strJourDocNums As String = ""

        ''' <summary>
        ''' Maps query sort keys to the captions shown in cboSort; GetGridData maps the chosen
        ''' caption back to its key.
        ''' </summary>
        Private comboSource As Dictionary(Of String, String) = New Dictionary(Of String, String)()
        ''' <summary>
        ''' Stays False until Window_Loaded finishes, so setting the first sort item and the default
        ''' dates does not set off extra reloads from the change handlers.
        ''' </summary>
        Private blnIsLoaded As Boolean = False

        Public Sub New(ByVal dteReversingDate As Date)
            dal = New Global.Palladium.DAL.DAL(Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
            mdtpReversingDate = dteReversingDate
            InitializeComponent()
        End Sub

        Private Sub Window_Loaded(ByVal sender As Object, ByVal e As RoutedEventArgs)
            comboSource.Add("strJEDocID", "Document Number")
            comboSource.Add("dteJournalDate", "Journal Date")

            For i As Integer = 0 To comboSource.Count - 1
                cboSort.Items.Add(comboSource.Values(i))
            Next

            cboSort.SelectedIndex = 0

            ' Defaults are set while blnIsLoaded is still False, so the date handlers skip
            ' reloading and the grid loads once, below.
            SetDefaultRevaluationDate()
            LoadGrid()

            blnIsLoaded = True
        End Sub

        Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As RoutedEventArgs)

            btnClicked = "Cancel"
            Me.Close()

        End Sub

        Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As RoutedEventArgs)

            btnClicked = "Ok"
            Try
                ' Column 7 is read as the tick flag; LoadGrid appends blnIsReversed after the
                ' query's columns, so it sits at index 7 when the query returns seven columns.
                ' With no rows found, ItemsSource is Nothing and the loop throws; the Catch then
                ' empties the string, so the check below reports that nothing was chosen.
                For i As Integer = 0 To dgJournalEnt.ItemsSource.Rows.Count - 1
                    If dgJournalEnt.ItemsSource.Rows(i)(7) = True Then
                        strJourDocNums &= dgJournalEnt.ItemsSource.Rows(i)(0) & ","
                    End If
                Next
            Catch
                strJourDocNums = ""
            End Try

            Try
                ' The error is shown in the shared dialog and the window stays open for another
                ' try.
                If strJourDocNums.Length = 0 Then
                    Throw New Settings.InvalidUserOperationException("Select at least one journal to reverse.")
                End If
            Catch ex As Exception
                mSystemVariables.ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                mSystemVariables.ErrorDialog.Show(ex, New System.Windows.Forms.Form, False)
                Exit Sub
            End Try

            ' Drops the comma added after the last value, e.g. "JE1,JE2," becomes "JE1,JE2".
            strJourDocNums = strJourDocNums.Substring(0, strJourDocNums.Length - 1)
            ' The window is hidden, not closed, so Window_Closed does not overwrite btnClicked
            ' with "Cancel" before the caller reads it.
            Me.Hide()

        End Sub

        Private Sub Window_Closed(ByVal sender As Object, ByVal e As EventArgs)
            btnClicked = "Cancel"
        End Sub

        Private Sub cboSort_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles cboSort.SelectionChanged
            If blnIsLoaded Then
                LoadGrid()
            End If
        End Sub

        Private Sub NumericTextBoxInput(ByVal sender As Object, ByVal e As TextCompositionEventArgs)
            ' Accepts digits with at most one decimal point: the regex allows digits with one
            ' optional dot, and a lone "." is refused if the box already holds one. Typing "."
            ' into "15" is allowed, but into "1.5" it is blocked.
            If (New Regex("^[0-9]*(?:\.[0-9]*)?$").IsMatch(e.Text)) AndAlso ((e.Text <> ".") OrElse (Not CType(sender, System.Windows.Controls.TextBox).Text.Contains(e.Text))) Then
                e.Handled = False
            Else
                e.Handled = True
            End If
        End Sub

        Private Sub SetDefaultRevaluationDate()
            dtpStartDate.DateTime = Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate

            ' The end date is the earlier of the current year end and the session date.
            If Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds <= Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate Then
                dtpEndDate.DateTime = Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
            Else
                dtpEndDate.DateTime = Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate
            End If

            ' The start is one month before the end plus one day, e.g. end 15 June gives start 16
            ' May; the session date set above is always replaced.
            dtpStartDate.DateTime = DateAdd(DateInterval.Day, 1, DateAdd(DateInterval.Month, -1, dtpEndDate.DateTime))
            dtpStartDate.DisplayFormatString = "D"
            dtpEndDate.DisplayFormatString = "D"
            dtpEndDate.Mask = "D"
            dtpStartDate.Mask = "D"
        End Sub

        Private Function GetGridData(ByVal strinvToFind As String, ByVal dteStartDate As Date, ByVal dteEndDate As Date, ByVal strSortOn As String) As DataTable
            Try
                Dim dataTable As New DataTable()
                ' The passed sort value is ignored; the key starts as strJEDocID and is replaced
                ' by the key whose caption contains the selected caption, e.g. "Journal Date"
                ' gives dteJournalDate.
                strSortOn = "strJEDocID"

                ' With no caption selected, or after an error, the function returns Nothing;
                ' LoadGrid's row check then throws, and its empty Catch leaves the grid blank.
                If cboSort.SelectedValue IsNot Nothing Then
                    Dim kvp = From pair In comboSource Where pair.Value.Contains(cboSort.SelectedValue)
                    strSortOn = kvp.Select(Function(pair) pair.Key).ToList()(0)
                    ' Both bounds are sent as text with the time 23:58:59, after a round trip
                    ' through the current culture's date string.
                    Return dal.GetGridJournalsForReversing(strinvToFind, Convert.ToDateTime(dteStartDate.ToString).ToString("yyyy-MM-dd 23:58:59"), Convert.ToDateTime(dteEndDate.ToString).ToString("yyyy-MM-dd 23:58:59"), strSortOn)
                End If

            Catch ex As Exception
                mSystemVariables.ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                mSystemVariables.ErrorDialog.Show(ex, New System.Windows.Forms.Form, False)
            End Try
        End Function

        Private Sub LoadGrid()
            Try
                ' Nothing for a Date is its default value, so loading is skipped while either
                ' picker is empty.
                If dtpStartDate.DateTime <> Nothing And dtpEndDate.DateTime <> Nothing Then
                    dgJournalEnt.ItemsSource = Nothing
                    dtTable1 = GetGridData(txtSearch.Text, dtpStartDate.DateTime, dtpEndDate.DateTime, cboSort.SelectedValue)
                    blnSelectAll = False

                    ' An empty result leaves the grid cleared; the tick column is added only to a
                    ' table that has rows.
                    If dtTable1.Rows.Count > 0 Then
                        Dim column As New DataColumn("blnIsReversed")
                        With column
                            .DataType = System.Type.GetType("System.Boolean")
                            ' The default gives every existing row an unticked False value.
                            .DefaultValue = False
                            .Unique = False
                        End With
                        dtTable1.Columns.Add(column)
                        dgJournalEnt.ItemsSource = dtTable1
                    End If
                End If
            Catch ex As Exception
            End Try
        End Sub

        Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles cmdSearch.Click
            dgJournalEnt.ItemsSource = Nothing
            LoadGrid()
        End Sub

        Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As RoutedEventArgs) Handles cmdSelectAll.Click
            ' With no visible rows, ItemsSource may be Nothing, so the loops below are not
            ' reached.
            If dgJournalEnt.VisibleRowCount = 0 Then
                Exit Sub
            End If

            If blnSelectAll = True Then
                For i As Integer = 0 To dgJournalEnt.ItemsSource.Rows.Count - 1
                    dgJournalEnt.ItemsSource.Rows(i)(7) = False
                Next
                blnSelectAll = False
            Else
                For i As Integer = 0 To dgJournalEnt.ItemsSource.Rows.Count - 1
                    dgJournalEnt.ItemsSource.Rows(i)(7) = True
                Next
                blnSelectAll = True
            End If
        End Sub

        Private Sub dtpStartDate_SelectedDateChanged(ByVal sender As Object, ByVal e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
            ' Reloads only for a valid range once loaded; a start later than the end is put back
            ' to its previous value and reported.
            If dtpStartDate.DateTime <> Nothing And dtpEndDate.DateTime <> Nothing And blnIsLoaded Then
                Try
                    If dtpStartDate.DateTime <= dtpEndDate.DateTime Then
                        LoadGrid()
                    Else
                        dtpStartDate.DateTime = e.OldValue
                        Throw New Settings.InvalidUserOperationException("End Date must be greater than Start Date")
                    End If
                Catch ex As Exception
                    mSystemVariables.ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                    mSystemVariables.ErrorDialog.Show(ex, New System.Windows.Forms.Form, False)
                End Try
            End If
        End Sub

        Private Sub dtpEndDate_SelectedDateChanged(ByVal sender As Object, ByVal e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
            ' Same rule as the start picker: an end earlier than the start is put back to its old
            ' value and an error is shown.
            If dtpStartDate.DateTime <> Nothing And dtpEndDate.DateTime <> Nothing And blnIsLoaded Then
                Try
                    If dtpStartDate.DateTime <= dtpEndDate.DateTime Then
                        LoadGrid()
                    Else
                        dtpEndDate.DateTime = e.OldValue
                        Throw New Settings.InvalidUserOperationException("End Date must be greater than Start Date")
                    End If
                Catch ex As Exception
                    mSystemVariables.ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                    mSystemVariables.ErrorDialog.Show(ex, New System.Windows.Forms.Form, False)
                End Try
            End If
        End Sub

        Private Sub txtSearch_EditValueChanged(ByVal sender As Object, ByVal e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
            ' Every edit of the search text queries the database again with the new text.
            dgJournalEnt.ItemsSource = Nothing
            LoadGrid()
        End Sub
    End Class
End Namespace
