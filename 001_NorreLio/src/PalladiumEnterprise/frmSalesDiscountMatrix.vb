' Shows and edits a grid of discount percentages, with active inventory categories as rows and
' active customer categories as columns, read from and written back to tblDiscountMatrix over the
' connection cn. On load the grid is rebuilt in three passes: customer columns, inventory rows
' filled with 0.00, then stored discounts placed into their cells; a hidden Boolean "ID" column is
' appended last. Editing clamps each value to 0–100 and sets that row's ID flag. OK then saves
' every flagged row in one transaction and closes only if that commit succeeded.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Public Class frmSalesDiscountMatrix

    ''' <summary>
    ''' Set True only after SaveSettings commits; OK_Button_Click reads it to decide whether to
    ''' close, so a failed save leaves the dialog open.
    ''' </summary>
    Private mSaved As Boolean = False

    Private Sub frmSalesDiscountMatrix_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        LoadTheForm()

    End Sub

    Private Sub LoadTheForm()

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim lngColCount As Integer = 0
            Dim lngColCount2 As Integer
            Dim colSizeWithoutLastCol As Integer
            Dim xW As Integer

            With Me.flxDiscountMatrix

                .Redraw = False

                ' Resetting to one column and one row keeps only header row 0 and name column 0,
                ' so a reload never stacks categories onto old ones.
                .Cols.Count = 1
                .Rows.Count = 1

                'page col hed and cols width
                Dim cmdCustCatDiscounts As SqlCommand = New SqlCommand("SELECT strCustCategory FROM tblCustomerCat WHERE bitInactive = 0 ORDER BY strCustCategory", cn)

                Using readerCustCatDiscounts As SqlDataReader = cmdCustCatDiscounts.ExecuteReader()
                    While readerCustCatDiscounts.Read
                        ' Column 0 holds inventory category names, so lngColCount is the index of
                        ' the column just added and ends as the number of customer category
                        ' columns.
                        lngColCount = lngColCount + 1
                        .Cols.Add()
                        .Cols(lngColCount).Caption = CStr(readerCustCatDiscounts(0))
                        ' Naming each column by its category lets the value pass below find it
                        ' with .Cols(name).
                        .Cols(lngColCount).Name = CStr(readerCustCatDiscounts(0))
                        .Cols(lngColCount).TextAlignFixed = TextAlignEnum.RightCenter
                    End While
                    readerCustCatDiscounts.Close()
                End Using

                'page row hed
                Dim cmdInvCatDiscounts As SqlCommand = New SqlCommand("SELECT strCategory FROM tblInvCat WHERE bitInactive = 0 ORDER BY strCategory", cn)

                Using readerInvCatDiscounts As SqlDataReader = cmdInvCatDiscounts.ExecuteReader()
                    While readerInvCatDiscounts.Read
                        Dim row = .Rows.Add
                        row(0) = CStr(readerInvCatDiscounts(0))
                        ' Every cell starts at 0.00, so pairs with no stored row show and save as
                        ' zero discount.
                        For count = 1 To lngColCount
                            row(count) = FormatNumber(CDec(0), 2)
                        Next
                    End While
                    readerInvCatDiscounts.Close()
                End Using

                'apply value to cells
                Dim cmdDiscountValues As SqlCommand = New SqlCommand("SELECT strCustCategory, strInvCategory, decDiscount FROM tblDiscountMatrix WHERE strCustCategory IN (SELECT strCustCategory FROM tblCustomerCat WHERE bitInactive = 0) AND strInvCategory " &
                            "IN (SELECT strCategory FROM tblInvCat WHERE bitInactive = 0) ORDER BY strInvCategory, strCustCategory", cn)

                Using readerDiscountValues As SqlDataReader = cmdDiscountValues.ExecuteReader()
                    While readerDiscountValues.Read
                        ' The row is found by an exact, case-sensitive match on column 0, starting
                        ' at row 1, and the column by its name. The query's subqueries limit
                        ' results to active categories on both axes, so each pair has a row and a
                        ' column built above.
                        .Item(.FindRow(CStr(readerDiscountValues(1)), 1, 0, True, True, False), .Cols(CStr(readerDiscountValues(0))).Index) = CDec(FormatNumber(readerDiscountValues(2), 2))
                    End While
                    readerDiscountValues.Close()
                End Using

                .Cols(0).TextAlign = TextAlignEnum.LeftCenter
                .Rows(0).TextAlign = TextAlignEnum.RightCenter

                .AutoSizeCols(0, 0, .Rows.Count, .Cols.Count, 4, AutoSizeFlags.None) 'cols width calc with padding
                .ExtendLastCol = True
                lngColCount2 = 4

                ' The loop sums every column's width, and the division runs before the
                ' subtraction: with the grid 800 wide, columns totalling 500 and 5 columns, xW =
                ' 290 and the padding becomes 4 + CInt(290 / 5 - 1) = 61.
                If .Cols.Count > 2 Then
                    colSizeWithoutLastCol = 0
                    For intCount = 0 To .Cols.Count - 1
                        colSizeWithoutLastCol = colSizeWithoutLastCol + .Cols(intCount).Width
                    Next
                    xW = Me.flxDiscountMatrix.Width - 10 - colSizeWithoutLastCol
                    If xW >= 0 Then lngColCount2 = lngColCount2 + CInt(xW / .Cols.Count - 1)
                End If

                If .Cols.Count > 1 Then
                    For intCount = 1 To .Cols.Count - 1
                        .Cols(intCount).DataType = GetType(Double)
                        .Cols(intCount).Format = "#,#0.00"
                    Next
                End If

                ' Only the discount columns are resized with the computed padding; column 0 keeps
                ' its earlier width.
                .AutoSizeCols(0, 1, .Rows.Count, .Cols.Count, lngColCount2, AutoSizeFlags.None)

            End With

            ' Added after sizing and formatting so it gets neither; as the last column it is what
            ' SaveSettings skips by stopping at Cols.Count - 2, and a True value marks a row
            ' edited since load.
            lngColCount = lngColCount + 1
            Me.flxDiscountMatrix.Cols.Add()
            Me.flxDiscountMatrix.Cols(lngColCount).Caption = "ID"
            Me.flxDiscountMatrix.Cols(lngColCount).Name = "ID"
            Me.flxDiscountMatrix.Cols(lngColCount).DataType = GetType(Boolean)
            Me.flxDiscountMatrix.Cols(lngColCount).TextAlignFixed = TextAlignEnum.CenterCenter
            Me.flxDiscountMatrix.Cols(lngColCount).Visible = False

            Exit Sub

        Catch ex As Exception
            ' A partial load is cut back to the empty header so no half-built matrix is shown.
            Me.flxDiscountMatrix.Cols.Count = 1
            Me.flxDiscountMatrix.Rows.Count = 1
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            Me.flxDiscountMatrix.Redraw = True
            Try
                ' Errors while closing are swallowed so they cannot replace the error already
                ' shown or undo the loaded grid.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub flxDiscountMatrix_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxDiscountMatrix.AfterEdit

        If Not Me.OK_Button.Enabled Then Me.OK_Button.Enabled = True
        ' Keeps the value a percentage: 150 becomes 100 and -5 becomes 0, then it is rounded to
        ' two decimals.
        If Me.flxDiscountMatrix(e.Row, e.Col) > 100 Then
            Me.flxDiscountMatrix(e.Row, e.Col) = 100D
        ElseIf Me.flxDiscountMatrix(e.Row, e.Col) < 0 Then
            Me.flxDiscountMatrix(e.Row, e.Col) = 0D
        End If
        Me.flxDiscountMatrix(e.Row, e.Col) = FormatNumber(Me.flxDiscountMatrix(e.Row, e.Col), 2)
        ' Flags the whole row, so saving writes every customer category cell of that row, not only
        ' the edited one.
        Me.flxDiscountMatrix(e.Row, "ID") = True

    End Sub

    Private Sub flxDiscountMatrix_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles flxDiscountMatrix.KeyPress
        ' Any keystroke enables OK, even before an edit completes.
        If Not Me.OK_Button.Enabled Then Me.OK_Button.Enabled = True
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.SaveSettings()
        ' After a failed save the dialog stays open with the user's edits intact.
        If Not mSaved Then Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub SaveSettings()

        Me.Cursor = Cursors.WaitCursor
        mSaved = False
        Dim sdbTran As SqlTransaction = Nothing

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' All writes share one transaction, so either every flagged row is stored or none is.
            sdbTran = cn.BeginTransaction

            For intRowCount = 1 To Me.flxDiscountMatrix.Rows.Count - 1
                ' Stops before the last column, the hidden ID flag, so only discount columns are
                ' written.
                For intColCount = 1 To Me.flxDiscountMatrix.Cols.Count - 2
                    ' For an existing pair whose value is unchanged, the UPDATE matches nothing
                    ' because of decDiscount <>, and the ELSE branch is still skipped, so no
                    ' duplicate is inserted.
                    If CBool(Me.flxDiscountMatrix(intRowCount, "ID")) Then
                        ' Pairs that already have a row in tblDiscountMatrix are updated;
                        ' pairs with no row are inserted.
                        Dim sdbcmd As New SqlCommand("IF EXISTS (SELECT 1 FROM tblDiscountMatrix WHERE strCustCategory = @SQstrCustCategory AND strInvCategory = @SQstrInvCategory) " &
                                "UPDATE tblDiscountMatrix SET decDiscount = @SQdecDiscount " &
                                "WHERE strCustCategory = @SQstrCustCategory AND strInvCategory = @SQstrInvCategory AND decDiscount <> @SQdecDiscount " &
                                "ELSE INSERT INTO tblDiscountMatrix (strCustCategory, strInvCategory, decDiscount) VALUES (@SQstrCustCategory, @SQstrInvCategory, @SQdecDiscount)", cn, sdbTran)

                        ' The customer category comes from the header row text and the inventory
                        ' category from column 0 of the row.
                        sdbcmd.Parameters.AddWithValue("@SQstrCustCategory", CStr(Me.flxDiscountMatrix(0, intColCount)))
                        sdbcmd.Parameters.AddWithValue("@SQstrInvCategory", CStr(Me.flxDiscountMatrix(intRowCount, 0)))
                        sdbcmd.Parameters.AddWithValue("@SQdecDiscount", CDec(Me.flxDiscountMatrix(intRowCount, intColCount)))
                        sdbcmd.ExecuteNonQuery()

                    End If
                Next
            Next
            sdbTran.Commit()
            mSaved = True

        Catch ex As Exception
            Try
                ' Rollback errors are ignored so the original exception is the one shown.
                If (sdbTran IsNot Nothing) Then sdbTran.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
            ' mSaved is still False here, so OK_Button_Click keeps the form open.
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
            Me.Cursor = Cursors.Default
        End Try

    End Sub

End Class
End Namespace
