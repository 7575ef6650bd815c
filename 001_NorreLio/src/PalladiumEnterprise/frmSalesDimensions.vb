' A dialog that collects the measurements for one dimension profile as grid rows and turns each
' row into a rounded quantity. On load, RefreshForm reads the profile from the database or from a
' profile passed in through oDimensions, then builds the columns, sizes the form and fills the
' rows. Column 0 is the fixed header column, columns 1 to Cols.Count-2 hold dimensions, and the
' last column holds each row's quantity. A row's quantity is the product of its dimension cells,
' rounded up by FetchSellQuantity, and GetTotal sums these into nudTotal. OK joins all dimension
' cells into strDimensions for the caller to read.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Public Class frmSalesDimensions
    ''' <summary>
    ''' Profile key for every query on the form. The caller sets it before the form loads.
    ''' </summary>
    Friend strDimProCode As String = String.Empty
    ''' <summary>
    ''' When set, RefreshForm rebuilds the grid from these items instead of from the profile's
    ''' default lines.
    ''' </summary>
    Friend oDimensions As LineDimensionProfile = Nothing
    ''' <summary>
    ''' Shown in nudPrice, rounded to 2 places, each time GetTotal runs.
    ''' </summary>
    Friend decPrice As Decimal = Nothing
    ''' <summary>
    ''' Result read by the caller after OK. It stays empty on cancel or when building it fails.
    ''' </summary>
    Friend strDimensions As String = ""
    Dim blnAccountsPayable As Boolean = False
    Dim blnSerialNumber As Boolean = False

    ''' <summary>
    ''' Both flags must be passed here because the Load handler reads them before any caller could
    ''' change them.
    ''' </summary>
    Public Sub New(Optional AccountsPayable As Boolean = False, Optional SerialNumber As Boolean = False)
        InitializeComponent()
        blnAccountsPayable = AccountsPayable
        blnSerialNumber = SerialNumber
    End Sub

    Private Sub frmSalesDimensions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' In payables mode the price cannot be edited, and the quantity labels change from sell to
        ' buy.
        If blnAccountsPayable Then
            lblPrice.Enabled = False
            nudPrice.Enabled = False
            lblTotal.Text = "Total Buy Qty:"
        End If

        If blnSerialNumber Then
            lblSerialNumber.Visible = True
            txtSerialNumber.Visible = True
        End If

        ' The grid is built before DPI scaling, so the font change also applies to the grid
        ' columns just created.
        RefreshForm()

        'SCALE FORM TO DPI
        Dim intDpi As Integer
        Using graphics = Me.CreateGraphics()
            intDpi = CInt(graphics.DpiX)
            Dim intDpiY As Integer = CInt(graphics.DpiY)
        End Using

        ' Fonts are only rescaled for horizontal DPI from 101 to 124. An empty control list is
        ' passed to the resizer.
        If intDpi > 100 And intDpi < 125 Then
            Dim arrCtrls As New List(Of String)
            Dim FontChanger As New FontResize
            FontChanger.ChangeFontSize(Me, arrCtrls)
        End If
    End Sub

    ''' <summary>
    ''' Clears the grid, loads the profile and lays out the columns. Then it either adds one default
    ''' row or restores the rows from oDimensions, and finally sets the form width from the visible
    ''' column widths.
    ''' </summary>
    Private Sub RefreshForm()
        Try
            'Clear all data
            flxSalesDimensions.Cols.Count = 1
            ' Only the fixed row and column stay, so no earlier data or captions survive.
            flxSalesDimensions.Rows.Count = 1

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Stays 1 when no profile row matches, which still gives three columns.
            Dim Columns As Long = 1
            Dim SQcmd As New SqlCommand("SELECT strDescription, intRoundingDecimals, ISNULL((SELECT COUNT(tblDimProLines.intLineNo) FROM tblDimProLines WHERE tblDimProLines.strDimProCode = tblDimensionProfiles.strDimProCode),0) FROM tblDimensionProfiles WHERE strDimProCode = @SQstrDimProCode", cn)

            SQcmd.Parameters.AddWithValue("@SQstrDimProCode", strDimProCode)

            Using SQreader As SqlDataReader = SQcmd.ExecuteReader
                While SQreader.Read
                    Me.Text = Convert.ToString(SQreader(0))
                    nudTotal.DecimalPlaces = Convert.ToInt32(SQreader(1))

                    ' Counts the profile's lines; each line becomes one dimension column. Example:
                    ' 3 lines give 5 columns, 0 header, 1-3 dimensions and 4 quantity.
                    Columns = SQreader(2)
                End While

                SQreader.Close()
            End Using

            ' Adds 2: one for the fixed column 0 and one for the quantity column at the end.
            flxSalesDimensions.Cols.Count = Columns + 2
            Dim WidthOfFlexGrid As Long = 0

            If oDimensions Is Nothing Then
                Dim SQcmd2 As New SqlCommand("SELECT * FROM tblDimProLines WHERE strDimProCode = @SQstrDimProCode ORDER BY intLineNo", cn)
                SQcmd2.Parameters.AddWithValue("@SQstrDimProCode", strDimProCode)

                Dim intCount As Integer = 1

                Using SQreader As SqlDataReader = SQcmd2.ExecuteReader
                    While SQreader.Read
                        ' Reads by position, with caption from column 2, locked flag from column 4
                        ' (inverted into AllowEditing) and visibility from column 5. A change to
                        ' the table's column order breaks this.
                        flxSalesDimensions.Cols(intCount).Caption = SQreader(2)
                        flxSalesDimensions.Cols(intCount).AllowEditing = Not SQreader(4)
                        flxSalesDimensions.Cols(intCount).Visible = SQreader(5)
                        flxSalesDimensions.Cols(intCount).DataType = GetType(System.Decimal)
                        flxSalesDimensions.Cols(intCount).TextAlignFixed = TextAlignEnum.RightCenter
                        flxSalesDimensions.Cols(intCount).Width = 90
                        If flxSalesDimensions.Cols(intCount).Visible Then
                            ' Only visible columns add to the form width, 90 each.
                            WidthOfFlexGrid = WidthOfFlexGrid + 90
                        End If
                        intCount = intCount + 1
                    End While
                End Using

                ' After the loop, intCount points one past the last dimension column, which is the
                ' quantity column when the line count matches.
                If blnAccountsPayable Then
                    flxSalesDimensions.Cols(intCount).Caption = "Buy Qty"
                Else
                    flxSalesDimensions.Cols(intCount).Caption = "Sell Qty"
                End If
                flxSalesDimensions.Cols(intCount).AllowEditing = False
                flxSalesDimensions.Cols(intCount).Visible = True
                flxSalesDimensions.Cols(intCount).DataType = GetType(System.Decimal)
                flxSalesDimensions.Cols(intCount).TextAlignFixed = TextAlignEnum.RightCenter
                flxSalesDimensions.Cols(intCount).Format = "N" & nudTotal.DecimalPlaces
                flxSalesDimensions.Cols(intCount).Width = 120

                ' The quantity column adds 155 to the width, more than its own 120.
                WidthOfFlexGrid = WidthOfFlexGrid + 155

                ' The grid has no data rows yet, so this always adds the first row, filled with
                ' default values.
                NewRowIfNeeded()
            Else
                Dim intCurrentLine As Long = 0
                For Each odim As Dimensions In oDimensions.ProfileItems
                    ' Rows grow one at a time, so items must arrive ordered by LineNo with no gaps
                    ' for each value to find its row.
                    If flxSalesDimensions.Rows.Count - 1 < odim.LineNo Then
                        flxSalesDimensions.Rows.Count += 1
                    End If

                    ' Only the first line's items set the column headers. Later lines just supply
                    ' cell values.
                    If intCurrentLine = 0 Then intCurrentLine = odim.LineNo
                    If intCurrentLine = odim.LineNo Then
                        flxSalesDimensions.Cols(odim.ColNo).Caption = odim.ColHeading
                        flxSalesDimensions.Cols(odim.ColNo).AllowEditing = odim.AllowEditing
                        flxSalesDimensions.Cols(odim.ColNo).Visible = odim.Visible
                        flxSalesDimensions.Cols(odim.ColNo).DataType = GetType(System.Decimal)
                        flxSalesDimensions.Cols(odim.ColNo).TextAlignFixed = TextAlignEnum.RightCenter
                        flxSalesDimensions.Cols(odim.ColNo).Width = 90
                        If flxSalesDimensions.Cols(odim.ColNo).Visible Then
                            WidthOfFlexGrid = WidthOfFlexGrid + 90
                        End If
                    End If

                    flxSalesDimensions(odim.LineNo, odim.ColNo) = odim.Value
                Next

                flxSalesDimensions.Cols(flxSalesDimensions.Cols.Count - 1).Caption = If(blnAccountsPayable, "Buy Qty", "Sell Qty")
                flxSalesDimensions.Cols(flxSalesDimensions.Cols.Count - 1).AllowEditing = False
                flxSalesDimensions.Cols(flxSalesDimensions.Cols.Count - 1).Visible = True
                flxSalesDimensions.Cols(flxSalesDimensions.Cols.Count - 1).DataType = GetType(System.Decimal)
                flxSalesDimensions.Cols(flxSalesDimensions.Cols.Count - 1).TextAlignFixed = TextAlignEnum.RightCenter
                flxSalesDimensions.Cols(flxSalesDimensions.Cols.Count - 1).Format = "N" & nudTotal.DecimalPlaces
                flxSalesDimensions.Cols(flxSalesDimensions.Cols.Count - 1).Width = 120

                WidthOfFlexGrid = WidthOfFlexGrid + 155

                ' Quantities are recalculated from the restored cells rather than taken from the
                ' profile.
                For intNewLine As Integer = 1 To flxSalesDimensions.Rows.Count - 1
                    Dim decNewTotal As Decimal = 1

                    For intNewField As Integer = 1 To flxSalesDimensions.Cols.Count - 2
                        decNewTotal = decNewTotal * flxSalesDimensions(intNewLine, intNewField)
                    Next

                    flxSalesDimensions(intNewLine, flxSalesDimensions.Cols.Count - 1) = FetchSellQuantity(decNewTotal)
                Next

                GetTotal()
            End If

            ' Width example: 3 visible dimensions give 270+155=425. That stays 425 normally but
            ' becomes 525 when the serial number field is shown. Below 380 it rises to 380 (525
            ' with serial), and above 800 it is capped at 800.
            If WidthOfFlexGrid < 380 Then
                'CONTROL BOX
                If blnSerialNumber Then
                    WidthOfFlexGrid = 525
                Else
                    WidthOfFlexGrid = 380
                End If
            ElseIf WidthOfFlexGrid > 800 Then
                WidthOfFlexGrid = 800
            Else
                If blnSerialNumber Then
                    If WidthOfFlexGrid < 525 Then
                        WidthOfFlexGrid = 525
                    End If
                End If
            End If
            Me.Width = WidthOfFlexGrid
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Errors while closing are ignored, so a close failure never hides the error shown
                ' above.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception
            End Try
        End Try


        flxSalesDimensions.Focus()
        ' Puts the cursor on the first dimension of the last row, ready for typing.
        flxSalesDimensions.Select(flxSalesDimensions.Rows.Count - 1, 1, True)
    End Sub

    ''' <summary>
    ''' Adds a row only when every visible dimension cell in every row is non-zero, so at most one
    ''' incomplete row exists at a time. Hidden columns and the quantity column are not checked.
    ''' </summary>
    Private Sub NewRowIfNeeded()
        For intCount As Integer = 1 To flxSalesDimensions.Rows.Count - 1
            For Each CurrCol As C1.Win.C1FlexGrid.Column In flxSalesDimensions.Cols
                If CurrCol.Visible Then
                    If CurrCol.Index <> 0 And CurrCol.Index <> flxSalesDimensions.Cols.Count - 1 Then
                        ' One zero in a visible dimension cell of any row stops the add, leaving
                        ' the grid unchanged.
                        If flxSalesDimensions.Item(intCount, CurrCol.Index) = 0 Then
                            Return
                        End If
                    End If
                End If
            Next
        Next

        flxSalesDimensions.Rows.Count += 1

        ' All cells start at 1, so a column without a matching default value does not zero the
        ' product.
        For intCount As Integer = 1 To flxSalesDimensions.Cols.Count - 2
            flxSalesDimensions(flxSalesDimensions.Rows.Count - 1, intCount) = 1
        Next

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim SQcmd As New SqlCommand("SELECT decDefaultValue FROM tblDimProLines WHERE strDimProCode = @SQstrDimProCode ORDER BY intLineNo", cn)
            SQcmd.Parameters.AddWithValue("@SQstrDimProCode", strDimProCode)

            Dim intCount As Integer = 1
            Dim decNewTotal As Decimal = 1

            Using SQreader As SqlDataReader = SQcmd.ExecuteReader
                While SQreader.Read
                    ' Defaults are placed by line order into columns 1, 2 and so on, matching the
                    ' column layout RefreshForm built.
                    flxSalesDimensions(flxSalesDimensions.Rows.Count - 1, intCount) = CDec(SQreader(0))

                    intCount = intCount + 1
                End While
            End Using

            For intCount2 As Integer = 1 To flxSalesDimensions.Cols.Count - 2
                ' The product includes hidden columns, so their default values still scale the
                ' quantity.
                decNewTotal = decNewTotal * flxSalesDimensions(flxSalesDimensions.Rows.Count - 1, intCount2)
            Next

            flxSalesDimensions(flxSalesDimensions.Rows.Count - 1, flxSalesDimensions.Cols.Count - 1) = FetchSellQuantity(decNewTotal)
            GetTotal()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception
            End Try
        End Try

        flxSalesDimensions.Focus()
        flxSalesDimensions.Select(flxSalesDimensions.Rows.Count - 1, 1, True)
    End Sub

    ''' <summary>
    ''' Recomputes only the edited row's quantity from all its dimension cells, hidden ones
    ''' included, and then refreshes the total.
    ''' </summary>
    Private Sub flxSalesDimensions_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSalesDimensions.AfterEdit
        Dim decNewTotal As Decimal = 1
        For intCount As Integer = 1 To flxSalesDimensions.Cols.Count - 2
            decNewTotal = decNewTotal * flxSalesDimensions(e.Row, intCount)
        Next

        flxSalesDimensions(e.Row, flxSalesDimensions.Cols.Count - 1) = FetchSellQuantity(decNewTotal)
        GetTotal()
    End Sub

    ''' <summary>
    ''' Sums the quantity column of all data rows. With no rows the total is 0.
    ''' </summary>
    Private Sub GetTotal()
        Try
            Dim decTotal As Decimal = 0

            For intCount As Integer = 1 To flxSalesDimensions.Rows.Count - 1
                decTotal = decTotal + flxSalesDimensions(intCount, flxSalesDimensions.Cols.Count - 1)
            Next

            ' Rounded to the control's decimal places; the rounding rule is the same one
            ' RefreshForm set.
            nudTotal.Value = Math.Round(decTotal, nudTotal.DecimalPlaces)
            nudPrice.Value = Math.Round(decPrice, 2)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' The connection is closed here even though this method never opens it. This
                ' matters when GetTotal is reached from NewRowIfNeeded or RefreshForm.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception

            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        strDimensions = ""

        Try
            ' Every row's dimension cells, hidden ones included, go into one chain with no
            ' separator between rows. Example: rows (2,3) and (4,5) give "2 * 3 * 4 * 5".
            For intLine As Integer = 1 To flxSalesDimensions.Rows.Count - 1
                For intCol As Integer = 1 To flxSalesDimensions.Cols.Count - 2
                    If strDimensions.Length = 0 Then
                        strDimensions = flxSalesDimensions(intLine, intCol).ToString
                    Else
                        strDimensions &= " * " & flxSalesDimensions(intLine, intCol).ToString
                    End If
                Next
            Next
        Catch ex As Exception
            ' Any failure while building the text leaves the string empty and keeps the dialog
            ' open.
            strDimensions = ""
            ErrorDialog.Show(ex, Me, False)
            Return
        End Try

        ' Setting DialogResult tells the caller to read strDimensions and the grid state.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rows removed by the grid itself also need the total refreshed.
    ''' </summary>
    Private Sub flxSalesDimensions_AfterDeleteRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSalesDimensions.AfterDeleteRow
        GetTotal()
    End Sub

    Private Sub mnuNewLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewLine.Click
        NewRowIfNeeded()
    End Sub

    Private Sub mnuDeleteLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteLine.Click
        ' Removes the row at RowSel, which is the row the grid reports as selected.
        flxSalesDimensions.Rows.Remove(flxSalesDimensions.RowSel)
        ' When the last data row is gone, NewRowIfNeeded always adds a fresh default row, because
        ' it has no rows left to check.
        If flxSalesDimensions.Rows.Count - 1 = 0 Then
            NewRowIfNeeded()
        Else
            GetTotal()
            flxSalesDimensions.Focus()
            flxSalesDimensions.Select(flxSalesDimensions.Rows.Count - 1, 1, True)
        End If
    End Sub

    ''' <summary>
    ''' Rounds a row product up to nudTotal's decimal places. It first rounds to one extra digit so
    ''' that tiny overshoots do not bump the value. Example with 2 places: 1.2341 becomes 1.234,
    ''' then 123.4, which rounds up to 124, giving 1.24. Meanwhile 1.0001 becomes 1.000 and stays
    ''' 1.00.
    ''' </summary>
    Private Function FetchSellQuantity(decSellQty As Decimal) As Decimal
        FetchSellQuantity = 0

        Try
            Select Case nudTotal.DecimalPlaces
                ' With 0 places there is no prior rounding, so 1.0001 becomes 2.
                Case 0
                    FetchSellQuantity = Math.Ceiling(decSellQty)
                Case 1
                    FetchSellQuantity = Math.Ceiling(Math.Round(decSellQty, 2) * 10) / 10
                Case 2
                    FetchSellQuantity = Math.Ceiling(Math.Round(decSellQty, 3) * 100) / 100
                Case 3
                    FetchSellQuantity = Math.Ceiling(Math.Round(decSellQty, 4) * 1000) / 1000
                Case 4
                    ' More than 4 decimal places matches no case and returns 0, as does any error
                    ' caught below.
                    FetchSellQuantity = Math.Ceiling(Math.Round(decSellQty, 5) * 10000) / 10000
            End Select
        Catch
        End Try

    End Function
End Class
End Namespace
