' Shows a per-vendor reconciliation grid for a chosen date, with one editable numeric column per
' reconciling reason appended after the fixed columns. fillGridData loads the rows through the
' data layer and records the reason column names in strVenReconReasons. The cell-edit handler and
' CalculateTotal use that list to recompute the focused row's reconciled total and variance.
' Double-clicking a row opens a reconciliation dialog, then reloads the grid and re-flags the
' vendors recorded during this window's session. Changing the date or the inactive filter reloads
' the grid, and print and preview pass the date and a reconciled-only or all choice to a report
' class.
Imports NorreLio.Palladium.Common
Imports DevExpress.Export
Imports DevExpress.Spreadsheet
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Editors.Settings
Imports DevExpress.Xpf.Grid


Namespace NorreLio.PalladiumEnterprise
    Public Class winVendorReconWorksheet

        Dim dal As Global.Palladium.DAL.DAL
        Dim blnSelectAll As Boolean = False
        ''' <summary>
        ''' Comma-terminated list of vendor names recorded through the dialog, such as "A,B,". It
        ''' survives reloads and is reapplied after each refill. A repeated name only adds a
        ''' duplicate entry, which does not change whether a row matches.
        ''' </summary>
        Dim strSelectedVendors As String = ""
        Dim blnAllowProcessing As Boolean = False
        Private intTotalSelected As Integer = 0
        ''' <summary>
        ''' Names of the reason columns, taken from query columns at index 9 onward. It stays
        ''' Nothing until a fill returns rows.
        ''' </summary>
        Private strVenReconReasons As List(Of String)
        ''' <summary>
        ''' Setting dtpReconDate.DateTime in Window_Loaded raises EditValueChanged before the first
        ''' load. Without this flag, that earlier load would add the reason columns because the list
        ''' is still Nothing, and fillGridData(True) would then add them a second time.
        ''' </summary>
        Dim blnInitialized As Boolean = False
        Private blnIsInactive As Boolean = False

#Region "Loading"
        ''' <summary>
        ''' The picker bounds and the data layer are set up before the first load, which is the only
        ''' call that passes True to build the reason columns.
        ''' </summary>
        Private Sub Window_Loaded(sender As Object, e As System.Windows.RoutedEventArgs)
            Try
                dtpReconDate.DateTime = Settings.mSysVariables.dteSessionDate
                dtpReconDate.MinValue = Settings.mSysVariables.dteEarliestAllowed
                dtpReconDate.MaxValue = Settings.mSysVariables.dteMaximumAllowed

                dal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)

                Me.Title = mSystemVariables.PL_NameVendors & " Reconciling Worksheet"
                fillGridData(True)
                blnInitialized = True

            Catch ex As Exception
                ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                ErrorDialog.Show(ex, New Form, False)
            End Try

        End Sub


#End Region



        ''' <summary>
        ''' Opens cn if it is closed and queries by the picker date and the inactive flag. Columns 0
        ''' to 8 of the result are fixed, and every later column becomes a reason column. When no
        ''' rows are returned, the thrown exception is caught below and shown, and the grid's
        ''' ItemsSource is left as it was.
        ''' </summary>
        Public Function fillGridData(Optional bitAddColumns As Boolean = False)

            Try
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                If dal Is Nothing Then
                    dal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
                End If

                Dim datable As DataTable = dal.VenRecon_SelectAll(dtpReconDate.DateTime, blnIsInactive)

                If datable.Rows.Count > 0 Then
                    ' Reason columns are added only on the first fill that returns rows. Later refreshes keep the
                    ' existing columns and reason list, so a refresh returning different reason
                    ' columns adds no new ones.
                    If bitAddColumns = True OrElse strVenReconReasons Is Nothing Then
                        strVenReconReasons = New List(Of String)

                        ' Each pass appends an editable, right-aligned N2 numeric grid column
                        ' bound to that field. For example, a result with 12 columns gives indexes
                        ' 9, 10 and 11, which is three reason columns.
                        For i As Integer = 9 To datable.Columns.Count - 1
                            Dim newcol As New GridColumn
                            Me.dgDetails.Columns.Add(newcol)
                            newcol.FieldName = datable.Columns(i).ColumnName
                            newcol.AllowEditing = DevExpress.Utils.DefaultBoolean.True
                            newcol.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right
                            newcol.Header = datable.Columns(i).ColumnName

                            Dim Texteditsetting As New TextEditSettings
                            Texteditsetting.Mask = "N2"
                            Texteditsetting.MaskType = MaskType.Numeric
                            Texteditsetting.MaskUseAsDisplayFormat = True

                            newcol.EditSettings = Texteditsetting
                            strVenReconReasons.Add(datable.Columns(i).ColumnName)

                            ' Each reason column also gets a grid-wide Sum total.
                            Dim oSumm As GridSummaryItem = Me.dgDetails.TotalSummary.Add(DevExpress.Data.SummaryItemType.Sum, datable.Columns(i).ColumnName)

                            oSumm.DisplayFormat = "N"

                        Next
                    End If

                    Me.dgDetails.ItemsSource = datable
                    ' Headers are renamed after binding by position in the grid's column
                    ' collection, using the configured vendor term.
                    Me.dgDetails.Columns(1).Header = mSystemVariables.PL_NameVendors
                    Me.dgDetails.Columns(4).Header = mSystemVariables.PL_NameVendors & " Balance"
                Else
                    ' Thrown so that an empty result reaches the same catch and error dialog as
                    ' other failures.
                    Throw New InvalidOperationException("No " & mSystemVariables.PL_NameVendors & "s exists. Please add " & mSystemVariables.PL_NameVendors & "s first to Reconcile.")
                End If

            Catch ex As Exception
                ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                ErrorDialog.Show(ex, New Form, False)
            End Try

        End Function

#Region "Events"
        ''' <summary>
        ''' Recalculates only when the statement balance or a reason column changed, and ignores
        ''' every other column. Afterwards it selects all text in the active editor so the next
        ''' keystroke replaces the value.
        ''' </summary>
        Private Sub tableView1_CellValueChanged_1(sender As Object, e As DevExpress.Xpf.Grid.CellValueChangedEventArgs)
            Try
                If e.Column Is Nothing Then
                    Return
                Else
                    If e.Column.FieldName <> "decStatementBal" And Array.IndexOf(strVenReconReasons.ToArray, e.Column.FieldName) < 0 Then
                        Return
                    End If

                End If

                Dim datable As DataTable = CType(Me.dgDetails.ItemsSource, DataTable)
                CalculateTotal()
                Dim te As TextEdit = TryCast(Me.tableView1.ActiveEditor, TextEdit)
                If te IsNot Nothing Then

                    te.SelectionStart = 0
                    te.SelectionLength = CType(Me.tableView1.ActiveEditor, TextEdit).Text.Length
                End If

            Catch ex As Exception
                ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                ErrorDialog.Show(ex, New Form, False)
            End Try

        End Sub
        ''' <summary>
        ''' Sums the focused row's reason cells into decReconcilied, then sets decVariance to
        ''' decBalDue minus that sum. For example, reasons of 100.00 and 25.50 with a balance due of
        ''' 200.00 give a reconciled total of 125.50 and a variance of 74.50. The formula does not
        ''' read decStatementBal, even though edits to it trigger the calculation.
        ''' </summary>
        Private Sub CalculateTotal()
            Dim Decreconcilied As Decimal = 0

            If strVenReconReasons.Count > 0 Then

                For i As Integer = 0 To strVenReconReasons.Count - 1

                    Decreconcilied = Decreconcilied + CDec(Me.dgDetails.GetFocusedRowCellValue(strVenReconReasons(i)))

                Next
                Me.dgDetails.SetFocusedRowCellValue("decReconcilied", Decreconcilied)


                ' decReconcilied is read back from the grid after it was just written, so the
                ' variance uses the stored value.
                Dim decVariance = CDec(Me.dgDetails.GetFocusedRowCellValue("decBalDue")) - CDec(dgDetails.GetFocusedRowCellValue("decReconcilied"))

                Me.dgDetails.SetFocusedRowCellValue("decVariance", decVariance)
            End If


        End Sub

        ''' <summary>
        ''' Runs only when the current user's APVendorReconciliation flag is set and a row is
        ''' selected.
        ''' </summary>
        Private Sub tableView1_RowDoubleClick(sender As Object, e As DevExpress.Xpf.Grid.RowDoubleClickEventArgs)
            If mSystemVariables.PL_oCurrentUser.APVendorReconciliation Then
                If Me.dgDetails.SelectedItems.Count > 0 Then

                    Dim oReconciliationMessage As New winVendorrecon(CStr(Me.dgDetails.GetFocusedRowCellValue("strVendName")), CStr(Me.dgDetails.GetFocusedRowCellValue("strVendDesc")), CDec(Me.dgDetails.GetFocusedRowCellValue("decBalDue")), True, dtpReconDate.DateTime, CStr(Me.dgDetails.GetFocusedRowCellValue("strCurrency")))
                    ' The name is captured before the dialog because the grid is cleared and
                    ' refilled afterwards, and the focused row may then differ.
                    Dim strVendName = CStr(Me.dgDetails.GetFocusedRowCellValue("strVendName"))
                    oReconciliationMessage.ShowDialog()


                    ' Unbinding before the refill means ItemsSource stays Nothing if fillGridData
                    ' fails, and the check below relies on that.
                    Me.dgDetails.ItemsSource = Nothing
                    fillGridData()

                    ' Only a dialog that reports a recorded reconciliation adds the vendor to the
                    ' session list.
                    If oReconciliationMessage.bitIsrecorded = True Then
                        strSelectedVendors &= strVendName & ","
                    End If
                    If strSelectedVendors.Length > 0 AndAlso Me.dgDetails.ItemsSource IsNot Nothing Then
                        ' Substring drops the trailing comma before splitting, so "A,B," becomes
                        ' {"A","B"}. Rows whose column 0 matches a listed name get column 7 set to
                        ' True.
                        Dim Vendors() As String = strSelectedVendors.Substring(0, strSelectedVendors.Length - 1).Split(",")
                        For i As Integer = 0 To Me.dgDetails.ItemsSource.Rows.Count - 1
                            If Array.IndexOf(Vendors, Me.dgDetails.ItemsSource.Rows(i)(0)) > -1 Then

                                Me.dgDetails.ItemsSource.Rows(i)(7) = True
                            End If
                        Next
                    End If


                End If



            End If

        End Sub
        ''' <summary>
        ''' Reloads for a new date only after the initial load, so the reason columns are built only
        ''' once.
        ''' </summary>
        Private Sub dtpReconDate_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs) Handles dtpReconDate.EditValueChanged
            If blnInitialized = True Then
                fillGridData()
            End If
        End Sub

        Private Sub btnHome_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles mnuNavHome.Click, btnHome.Click
            clCommon.BackToHome(Me)
        End Sub
#End Region

        Private Sub mnuFileClose_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles mnuFileClose.Click
            Try
                Me.Close()
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Yes prints reconciled vendors only, No prints all of them, and Cancel exits without
        ''' printing. The copy count comes from txtNoCopies through CInt, so non-numeric text throws
        ''' and is shown in the error dialog.
        ''' </summary>
        Private Sub bmnuPrint_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles mnuFilePrint.Click, bmnuPrint.Click
            Try

                Dim blnPInt As Boolean = False

                ' The WPF MessageBoxResult is cast to the WinForms DialogResult. Yes, No and
                ' Cancel have the same numeric values in both enums, and closing the box returns
                ' Cancel.
                Dim result As DialogResult = CType(System.Windows.MessageBox.Show(String.Format("Would you like to print the Reconciled {0}s (Yes) or all the {0}s (No)?", mSystemVariables.PL_NameVendors), "Print", System.Windows.MessageBoxButton.YesNoCancel, System.Windows.MessageBoxImage.Question), DialogResult)

                Select Case result

                    Case System.Windows.Forms.DialogResult.Yes
                        blnPInt = True
                    Case System.Windows.Forms.DialogResult.No
                        blnPInt = False
                    Case System.Windows.Forms.DialogResult.Cancel
                        Exit Sub

                End Select

                Dim intCopies As Integer = CInt(Me.txtNoCopies.Text)

                Dim frmPreview As New Form

                Dim frm As New clFormVendorReconReport(dtpReconDate.DateTime, frmPreview, "", True, blnPInt, intCopies)

            Catch ex As Exception
                ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                ErrorDialog.Show(ex, New Form, False)
            End Try
        End Sub

        ''' <summary>
        ''' Same choice as printing, but the report object gets False instead of True and a fixed
        ''' count of 1.
        ''' </summary>
        Private Sub bmnuPreview_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles mnuFilePreview.Click, bmnuPreview.Click
            Try

                Dim blnPInt As Boolean = False

                Dim result As DialogResult = CType(System.Windows.MessageBox.Show(String.Format("Would you like to print the Reconciled {0}s (Yes) or all the {0}s (No)?", mSystemVariables.PL_NameVendors), "Print", System.Windows.MessageBoxButton.YesNoCancel, System.Windows.MessageBoxImage.Question), DialogResult)

                Select Case result

                    Case Windows.Forms.DialogResult.Yes
                        blnPInt = True
                    Case Windows.Forms.DialogResult.No
                        blnPInt = False
                    Case Windows.Forms.DialogResult.Cancel
                        Exit Sub

                End Select

                Dim frmPreview As New Form


                Dim frm As New clFormVendorReconReport(dtpReconDate.DateTime, frmPreview, "", False, blnPInt, 1)

            Catch ex As Exception
                ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                ErrorDialog.Show(ex, New Form, False)
            End Try
        End Sub

        ''' <summary>
        ''' Keeps the toolbar and menu as wide as the window whenever it is resized.
        ''' </summary>
        Private Sub Window_SizeChanged(sender As Object, e As System.Windows.SizeChangedEventArgs)
            Me.tbtMain.Width = Me.Width
            Me.Menu11.Width = Me.Width
        End Sub


        ''' <summary>
        ''' Both checkbox handlers copy the current checked state into blnIsInactive before
        ''' reloading, because fillGridData passes that flag to the query.
        ''' </summary>
        Private Sub chkShowInactive_Checked(sender As Object, e As System.Windows.RoutedEventArgs)
            blnIsInactive = Me.chkShowInactive.IsChecked.Value
            fillGridData()
        End Sub

        Private Sub chkShowInactive_Unchecked(sender As Object, e As System.Windows.RoutedEventArgs)
            blnIsInactive = Me.chkShowInactive.IsChecked.Value
            fillGridData()
        End Sub
    End Class
End Namespace
