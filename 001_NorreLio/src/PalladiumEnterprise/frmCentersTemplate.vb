' Dialog that builds a template dividing 100 percent among centers in a flex grid, where each data
' row holds a center path in column 1, a percentage in column 2 and the picked tree node's Tag in
' column 3. A cell button opens one shared picker dialog, writes the chosen center into the row,
' drops rows with no path and gives the last row whatever balance brings the total to 100. Edits
' clamp percentages to 0–100, and ValidateGridAddNewIfNeeded keeps one spare row at the bottom.
' Every grid or text change reruns CalcForm, which shows the total and enables OK only at exactly
' 100 with item text present.
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Public Class frmCentersTemplate
    ''' <summary>
    ''' Created on the first button click and kept, so later clicks reuse the same picker and its
    ''' loaded tree instead of calling LoadTheForm again.
    ''' </summary>
    Dim myForm As frmCentersPicker

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtItem_KeyDown(sender As Object, e As KeyEventArgs) Handles txtItem.KeyDown
        If e.KeyCode = Keys.Space Then
            e.Handled = True
            e.SuppressKeyPress = True
            Beep()
        End If
    End Sub

    Private Sub flxAllocations_AfterEdit(sender As Object, e As RowColEventArgs) Handles flxAllocations.AfterEdit
        If e.Col = 2 Then
            ' Keeps percentages in range, for example 130 becomes 100 and -5 becomes 0.
            If flxAllocations(e.Row, 2) < 0 Then
                flxAllocations(e.Row, 2) = 0
            ElseIf flxAllocations(e.Row, 2) > 100 Then
                flxAllocations(e.Row, 2) = 100
            End If
        End If

        ValidateGridAddNewIfNeeded()
    End Sub

    Private Sub flxAllocations_BeforeEdit(sender As Object, e As RowColEventArgs) Handles flxAllocations.BeforeEdit
        If e.Row = 0 Then
            Exit Sub
        End If
        If e.Col <> 2 Then
            Exit Sub
        End If
        ' A percentage can only be typed once the row has a center path, so blank spare rows
        ' cannot carry a value; the header row and other columns are left alone.
        If flxAllocations(e.Row, 1) Is Nothing Then
            e.Cancel = True
            Exit Sub
        End If
        If Len(CStr(flxAllocations(e.Row, 1))) = 0 Then
            e.Cancel = True
            Exit Sub
        End If

    End Sub


    Private Sub flxAllocations_CellButtonClick(sender As Object, e As RowColEventArgs) Handles flxAllocations.CellButtonClick
        Dim i As Integer
        Dim myCount As Integer
        Dim myNode As TreeNode
        Dim TheText As String

        If myForm Is Nothing Then
            myForm = New frmCentersPicker(False, False, "")
            myForm.LoadTheForm()
        Else
            ' On reuse, the top-level nodes are expanded again before the picker is shown.
            For Each myNode In myForm.trvCenters.Nodes
                myNode.Expand()
            Next
        End If

        If myForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If Not myForm.trvCenters.SelectedNode Is Nothing Then
                TheText = myForm.trvCenters.SelectedNode.FullPath

                ' StrComp with mode 1 compares without case, so a center already in any row is not
                ' added twice; its percentage cell is selected instead.
                For i = 1 To flxAllocations.Rows.Count - 1
                    If StrComp(TheText, flxAllocations(i, 1), 1) = 0 Then
                        flxAllocations.Select(i, 2)
                        Exit Sub
                    End If
                Next i

                flxAllocations(e.Row, 1) = myForm.trvCenters.SelectedNode.FullPath
                flxAllocations(e.Row, 3) = myForm.trvCenters.SelectedNode.Tag

                ' delete any "Extra" empty rows.
                For i = flxAllocations.Rows.Count - 1 To 1 Step -1
                    ' Walks from the bottom so removing a row does not shift rows not yet checked.
                    If Len(CStr(flxAllocations(i, 1))) = 0 Then
                        flxAllocations.Rows.Remove(i)
                    End If
                Next i

                myCount = flxAllocations.Rows.Count - 1
                If myCount > 0 Then
                    Dim myTotalPer As Decimal = 0
                    Dim myBalPer As Decimal
                    ' Sums every data row except the last, which then receives the balance. For
                    ' example 40 and 35 above it give 25, while a sum of 120 gives 0.
                    For i = 1 To myCount - 1
                        myTotalPer += CDec(flxAllocations(i, 2))
                    Next i
                    myBalPer = 0
                    If myTotalPer < 100 Then
                        myBalPer = 100 - myTotalPer
                    End If

                    ' Rounded to two decimals to match the total's format.
                    myBalPer = Math.Round(myBalPer, 2)
                    ' set the "Last" entry to the "Balance"
                    flxAllocations(myCount, 2) = myBalPer
                End If

                flxAllocations.Select(e.Row, 1)
                ValidateGridAddNewIfNeeded()
            End If
        End If
    End Sub

    Private Sub flxAllocations_GridChanged(sender As Object, e As GridChangedEventArgs) Handles flxAllocations.GridChanged
        CalcForm()
    End Sub

    Private Sub CalcForm()
        'CALC the TOTAL %
        Dim myTotal As Decimal = 0
        Dim x As Integer
        For x = 1 To flxAllocations.Rows.Count - 1
            ' Starts at 1 to skip the header row.
            myTotal += CDec(flxAllocations.Item(x, 2))
        Next
        lblTotal.Text = Format(myTotal, "0.00")
        lblTotal.Text += "%"
        ' Exact comparison, so a total such as 99.99 shows red and keeps OK disabled.
        If myTotal = 100 Then
            lblTotal.ForeColor = Color.Black
        Else
            lblTotal.ForeColor = Color.Red
        End If

        If myTotal = 100 Then
            If Len(txtItem.Text) > 0 Then
                OK_Button.Enabled = True
            Else
                OK_Button.Enabled = False
            End If
        Else
            OK_Button.Enabled = False
        End If
    End Sub

    Private Sub ValidateGridAddNewIfNeeded()
        ' if no BLANK rows then add a new row
        Dim i As Integer
        For i = 1 To flxAllocations.Rows.Count - 1
            ' A row without a path or with a zero percentage counts as the spare row, so nothing
            ' is added. A row is appended and scrolled into view only when every row is complete.
            If Len(CStr(flxAllocations(i, 1))) = 0 Or CDec(flxAllocations(i, 2)) = 0 Then
                Exit Sub
            End If
        Next i
        flxAllocations.Rows.Count += 1
        flxAllocations.ShowCell(flxAllocations.Rows.Count - 1, 0)
    End Sub

    Private Sub txtItem_TextChanged(sender As Object, e As EventArgs) Handles txtItem.TextChanged
        CalcForm()
    End Sub

    Private Sub txtDesc_TextChanged(sender As Object, e As EventArgs) Handles txtDesc.TextChanged
        CalcForm()
    End Sub

    Private Sub frmCentersTemplate_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' fix 100% (96 dpi) and 125% (120 dpi) windows display scaling.
        ' set screen resolution
        Dim res As Integer
        Using graphics As Graphics = CreateGraphics()
            ' DpiX is 96 at 100% scaling and 120 at 125%.
            res = CInt(graphics.DpiX)
        End Using

        ' 1920x1080, 14-inch screen, 125% scaling. (typical laptop display)
        ' dpi resolution can be checked from.. http://dpi.lv/

        If res > 100 And res < 125 Then
            Dim userControlsList As New List(Of String)
            Dim myFontResize As New FontResize()
            ' Runs only for a DPI from 101 to 124, so 120 qualifies but 96 and 125 do not. The
            ' form is passed with an empty list of names.
            FontResize.ChangeFontSize(Me, userControlsList)
        End If

    End Sub
End Class
End Namespace
