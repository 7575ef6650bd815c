' Shows the rows of a general ledger dataset in a grid, works out a display account number and
' account type for each row from the account legend, and lets the user pick an account class per
' row before choosing Import. The caller must set myGLDataSet before the form loads, and can read
' blnImportSelected after it closes. Load fills the legend list and then calls RefreshFiles. Every
' change to the grid (load, account edit, class pick, row delete) ends in GoodToGo, which enables
' Import only while every data row has both an account type legend and an account class.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmImportPastelGL

    ''' <summary>
    ''' Read at load from its first table, using the columns AccNumber, AccDesc, FinDesc,
    ''' NumberSubAccs and Blocked.
    ''' </summary>
    Friend myGLDataSet As DataSet
    ''' <summary>
    ''' Set to True only by the Import button just before closing, so any other way of closing
    ''' leaves it False.
    ''' </summary>
    Friend blnImportSelected As Boolean = False

    ''' <summary>
    ''' If building the legend list throws, the error is shown and the grid is never filled.
    ''' </summary>
    Private Sub frmImportPastelGL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim lvwItems As ListViewItem
        Dim clLegend As clAcctLegend

        Try
            tslCoName.Text = mSysVariables.PL_CurrentCompanyName

            lvwLegend.Items.Clear()

            clLegend = New clAcctLegend(False, Nothing)

            ' Each legend entry shows its start number, its "from - to" range and the name of its
            ' account type.
            For i As Integer = 0 To clLegend.Count - 1
                lvwItems = lvwLegend.Items.Add(CStr(clLegend.Item(i).GLNumberFrom))
                lvwItems.SubItems.Add(CStr(clLegend.Item(i).GLNumberFrom) & " - " & CStr(clLegend.Item(i).GLNumberTo))
                lvwItems.SubItems.Add(mSysFunctions.AccountLegend(clLegend.Item(i).AccType))
            Next i
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try

        RefreshFiles()

    End Sub

    Private Sub RefreshFiles()

        Dim lngRecords As Integer
        Dim curRow As C1.Win.C1FlexGrid.Row
        Dim intRowLoop As Integer
        Dim intSubAccsIn As Integer
        Dim intSubAccsFound As Integer
        Dim intSubAccsCount As Integer
        Dim clLegend As clAcctLegend

        Try
            flxImport.Redraw = False
            ' Keeps only the fixed header row, row 0, so that a refresh replaces the data rows
            ' rather than adding to them.
            flxImport.Rows.Count = 1

            lngRecords = 0
            intSubAccsIn = 0
            intSubAccsFound = 0
            intSubAccsCount = 0

            lngRecords = myGLDataSet.Tables(0).Rows.Count

            For intRowLoop = 0 To myGLDataSet.Tables(0).Rows.Count - 1

                curRow = flxImport.Rows.Add
                curRow(1) = CStr(myGLDataSet.Tables(0).Rows(intRowLoop).Item("AccNumber"))
                curRow(2) = CStr(myGLDataSet.Tables(0).Rows(intRowLoop).Item("AccDesc"))
                curRow(3) = CStr(myGLDataSet.Tables(0).Rows(intRowLoop).Item("FinDesc"))

                ' A row with NumberSubAccs above zero opens a parent, and the rows with zero that
                ' follow it are marked as sub accounts in column 4. For example, a parent with 2
                ' marks the next two rows.
                If CInt(myGLDataSet.Tables(0).Rows(intRowLoop).Item("NumberSubAccs")) > 0 Then
                    intSubAccsIn = CInt(myGLDataSet.Tables(0).Rows(intRowLoop).Item("NumberSubAccs"))
                ElseIf intSubAccsIn > 0 Then
                    curRow(4) = True
                    intSubAccsFound += 1
                End If

                ' Once the expected number of sub accounts has been found, both counters reset so
                ' that later rows are not marked.
                If intSubAccsFound > 0 And intSubAccsIn = intSubAccsFound Then
                    intSubAccsIn = 0
                    intSubAccsFound = 0
                End If

                ' Any non-empty Blocked value marks the row as blocked.
                curRow(5) = IIf(myGLDataSet.Tables(0).Rows(intRowLoop).Item("Blocked") = "", False, True)

                ' Appends a "0" to the imported number before converting it, so "1000" becomes
                ' 10000. A non-numeric number throws, and the refresh stops at that row.
                curRow(6) = mSysFunctions.GetAccountNumberForDisplay(CInt(CStr(curRow(1)) & "0"))

                clLegend = New clAcctLegend(False, Nothing)

                ' Types 1 to 5 are tried in order and the first match wins. If none matches, the
                ' legend is left empty and the type is set to 99, which keeps Import disabled and
                ' blocks the class picker.
                If clLegend.IsCorrectAccount(mSysFunctions.GetAccountNumber(CStr(curRow(6))), 1) Then
                    curRow(7) = mSysFunctions.AccountLegend(1)
                    curRow(8) = mEnums.PL_AccountType.pltAsset
                ElseIf clLegend.IsCorrectAccount(mSysFunctions.GetAccountNumber(CStr(curRow(6))), 2) Then
                    curRow(7) = mSysFunctions.AccountLegend(2)
                    curRow(8) = mEnums.PL_AccountType.pltLiability
                ElseIf clLegend.IsCorrectAccount(mSysFunctions.GetAccountNumber(CStr(curRow(6))), 3) Then
                    curRow(7) = mSysFunctions.AccountLegend(3)
                    curRow(8) = mEnums.PL_AccountType.pltIncome
                ElseIf clLegend.IsCorrectAccount(mSysFunctions.GetAccountNumber(CStr(curRow(6))), 4) Then
                    curRow(7) = mSysFunctions.AccountLegend(4)
                    curRow(8) = mEnums.PL_AccountType.pltExpense
                ElseIf clLegend.IsCorrectAccount(mSysFunctions.GetAccountNumber(CStr(curRow(6))), 5) Then
                    curRow(7) = mSysFunctions.AccountLegend(5)
                    curRow(8) = mEnums.PL_AccountType.pltFinancing
                Else
                    curRow(7) = ""
                    curRow(8) = 99
                End If

                intSubAccsCount += 1

            Next intRowLoop

            GoodToGo()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            Exit Sub
        Finally
            ' Drawing is switched back on even when a row fails part way through the grid.
            flxImport.Redraw = True
        End Try

    End Sub

    Private Sub flxImport_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxImport.AfterEdit
        FlxAfterEdit(e.Col, e.Row)
    End Sub

    ''' <summary>
    ''' Only edits to the account number column are processed. The value is parsed and formatted
    ''' again so that it is shown in the standard layout, and then it is reclassified against the
    ''' legend in the same way as during loading.
    ''' </summary>
    Friend Function FlxAfterEdit(ByVal Col As Integer, ByVal Row As Integer) As Boolean

        'perform validation here as the user edits the grid cell
        Dim clLegend As clAcctLegend

        Try
            If Col = 6 Then
                flxImport(Row, 6) = mSysFunctions.GetAccountNumberForDisplay(mSysFunctions.GetAccountNumber(CStr(flxImport(Row, 6))))

                clLegend = New clAcctLegend(False, Nothing)

                If clLegend.IsCorrectAccount(mSysFunctions.GetAccountNumber(CStr(flxImport(Row, 6))), 1) Then
                    flxImport(Row, 7) = mSysFunctions.AccountLegend(1)
                    flxImport(Row, 8) = mEnums.PL_AccountType.pltAsset
                ElseIf clLegend.IsCorrectAccount(mSysFunctions.GetAccountNumber(CStr(flxImport(Row, 6))), 2) Then
                    flxImport(Row, 7) = mSysFunctions.AccountLegend(2)
                    flxImport(Row, 8) = mEnums.PL_AccountType.pltLiability
                ElseIf clLegend.IsCorrectAccount(mSysFunctions.GetAccountNumber(CStr(flxImport(Row, 6))), 3) Then
                    flxImport(Row, 7) = mSysFunctions.AccountLegend(3)
                    flxImport(Row, 8) = mEnums.PL_AccountType.pltIncome
                ElseIf clLegend.IsCorrectAccount(mSysFunctions.GetAccountNumber(CStr(flxImport(Row, 6))), 4) Then
                    flxImport(Row, 7) = mSysFunctions.AccountLegend(4)
                    flxImport(Row, 8) = mEnums.PL_AccountType.pltExpense
                ElseIf clLegend.IsCorrectAccount(mSysFunctions.GetAccountNumber(CStr(flxImport(Row, 6))), 5) Then
                    flxImport(Row, 7) = mSysFunctions.AccountLegend(5)
                    flxImport(Row, 8) = mEnums.PL_AccountType.pltFinancing
                Else
                    flxImport(Row, 7) = ""
                    flxImport(Row, 8) = 99
                End If

                GoodToGo()

            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)

        End Try

        ' Runs after every edit in any column, including one that raised an error.
        flxImport.AutoSizeRows()

    End Function

    ''' <summary>
    ''' The button in column 9 opens the class picker, filtered by the row's account type. Rows of
    ''' type 99 and a cancelled picker change nothing.
    ''' </summary>
    Private Sub flxImport_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxImport.CellButtonClick

        Dim frmAccPicker As frmAccountClassPicker
        Dim i As Integer

        Try
            If e.Col <> 9 Then Exit Sub

            If CInt(flxImport(e.Row, 8)) = 99 Then
                Exit Sub
            End If

            frmAccPicker = New frmAccountClassPicker
            frmAccPicker.intAccType = CInt(flxImport(e.Row, 8))
            If frmAccPicker.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            ' Takes the first selected class: its text goes to column 9 and its first subitem to
            ' column 10. If nothing is selected, this throws and the error is shown.
            flxImport(e.Row, 9) = frmAccPicker.lvwAccountClass.SelectedItems.Item(0).Text
            flxImport(e.Row, 10) = frmAccPicker.lvwAccountClass.SelectedItems.Item(0).SubItems(1).Text

            ' Copies the chosen class to every other row that has the same FinDesc (column 3) and
            ' the same type legend (column 7), so rows that match need only one pick.
            If flxImport(e.Row, 9) <> "" Then
                For i = flxImport.Rows.Count - 1 To 1 Step -1
                    If i <> e.Row Then
                        If CStr(flxImport(i, 3)) = flxImport(e.Row, 3) And CStr(flxImport(i, 7)) = flxImport(e.Row, 7) Then
                            flxImport(i, 9) = frmAccPicker.lvwAccountClass.SelectedItems.Item(0).Text
                            flxImport(i, 10) = frmAccPicker.lvwAccountClass.SelectedItems.Item(0).SubItems(1).Text
                        End If
                    End If
                Next i
            End If

            GoodToGo()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try

    End Sub

    Private Sub DeleteRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteRowToolStripMenuItem.Click
        'single row delete from the import list

        If flxImport.AllowEditing = False Then Exit Sub
        ' Row 0 is the header, so a value below 1 means no data row is current.
        If flxImport.Row < 1 Then Exit Sub

        flxImport.Rows.Remove(flxImport.Row)

        ' Removing the last incomplete row can enable Import.
        GoodToGo()

    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click

        blnImportSelected = True
        Me.Close()

    End Sub

    ''' <summary>
    ''' Scans the data rows from the bottom up and disables Import at the first row with no legend
    ''' or no class. A grid with no data rows leaves Import enabled.
    ''' </summary>
    Private Sub GoodToGo()

        'function checks if import can be activated or not. No record
        'may be selected for import where a corresponding account has not
        'yet been selected

        Try
            For intRowLoop As Integer = flxImport.Rows.Count - 1 To 1 Step -1
                If flxImport.Item(intRowLoop, 7) = "" Or flxImport.Item(intRowLoop, 9) = "" Then
                    btnImport.Enabled = False
                    Exit Sub
                End If
            Next

            btnImport.Enabled = True

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            ' Any error here leaves Import disabled.
            btnImport.Enabled = False
            Exit Sub
        End Try

    End Sub

End Class
End Namespace
