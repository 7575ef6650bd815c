' Shows the rows returned by the SPInvWOExplode stored procedure for a list of strings supplied by
' the caller, and lets the user adjust them before confirming. On load, the list is sent to the
' procedure and each result row becomes a grid row with an unchecked tick box. The user can tick
' or untick rows, pick a location or work centre through picker dialogs, and edit a quantity that
' is kept above zero. OK and Cancel only set DialogResult and close the form. The shared
' connection cn is opened for the load and closed again afterwards.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmInvWorkOrdersExplode
    ''' <summary>
    ''' Replaced by the constructor argument, so the empty list created here is only used if that
    ''' assignment is skipped.
    ''' </summary>
    Private strSQPartLocQty As List(Of String) = New List(Of String)

    Public Sub New(ByVal SQPartLocQty As List(Of String))
        Me.InitializeComponent()

        ' Keeps a reference to the caller's list, so changes the caller makes before Load are
        ' still seen by LoadTheForm.
        strSQPartLocQty = SQPartLocQty
    End Sub

    Private Sub frmInvWorkOrdersExplode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'Load the Form
        LoadTheForm()

        Dim DpiX As Integer
        Dim DpiY As Integer


        Using objGraphics As Graphics = Me.CreateGraphics()
            DpiX = CInt(objGraphics.DpiX)
            DpiY = CInt(objGraphics.DpiY)

        End Using
        ' Only a DPI strictly between 100 and 125 triggers resizing. For example, 120 does, while
        ' 96 or 144 do not. ChangeFontSize is given an empty list.
        If DpiX > 100 And DpiX < 125 Then

            Dim objFontResize As New FontResize
            Dim FormSize As New List(Of String)

            objFontResize.ChangeFontSize(Me, FormSize)

        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdSelectAll_Click(sender As Object, e As EventArgs) Handles cmdSelectAll.Click
        ' Row 0 is the header, so a count of 1 means there are no data rows to toggle.
        If flxWO.Rows.Count = 1 Then Exit Sub

        ' The button caption also holds the toggle state. Any caption other than the two expected
        ' ones does nothing.
        Select Case cmdSelectAll.Text
            Case "Select All"
                For intRow = 1 To flxWO.Rows.Count - 1
                    ' Only cells that already hold a value are changed. LoadTheForm sets column 0
                    ' to False on every row it adds.
                    If IsNothing(flxWO.Item(intRow, 0)) = False Then
                        flxWO.Item(intRow, 0) = True
                    End If
                Next

                cmdSelectAll.Text = "Remove All"
            Case "Remove All"
                For intRow = 1 To flxWO.Rows.Count - 1
                    If IsNothing(flxWO.Item(intRow, 0)) = False Then
                        flxWO.Item(intRow, 0) = False
                    End If
                Next

                cmdSelectAll.Text = "Select All"
            Case Else

        End Select
    End Sub

    Private Sub flxWO_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxWO.AfterEdit
        'Quantity cannot be zero or lesser than ZERO
        If e.Col = 6 Then
            ' Column 6 holds the quantity read from reader column 4. A zero or negative entry is
            ' reset to 1 before the warning is shown.
            If CDec(flxWO.Item(e.Row, e.Col)) = 0 Then
                flxWO.Item(e.Row, e.Col) = 1D
                MessageBox.Show("Quantity Cannot Be Zero.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ElseIf CDec(flxWO.Item(e.Row, e.Col)) < 0 Then
                flxWO.Item(e.Row, e.Col) = 1D
                MessageBox.Show("Quantity Cannot Be Lesser Than Zero.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub

    Private Sub flxWO_CellButtonClick(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxWO.CellButtonClick
        Try
            If e.Col = 3 Then
                ' The location picker is given the value in column 1 of the clicked row.
                Using frmInvLocPicker As New frmInvLocationPicker(CStr(flxWO.Item(e.Row, 1)), True, 1, False)

                    If frmInvLocPicker.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
                        Exit Sub
                    End If

                    'Update the Location to the Selected Item
                    flxWO.Item(e.Row, e.Col) = frmInvLocPicker.lvwInventory.SelectedItems.Item(0).Text
                End Using
            ElseIf e.Col = 4 Then
                Using frmWorkCentre As New frmInvWorkCentrePicker()

                    If frmWorkCentre.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
                        Exit Sub
                    End If

                    'Update the Work Centre to the Selected Item
                    If frmWorkCentre.lvwWorkCentre.SelectedItems.Item(0).Text.Contains("<< None >>") Then
                        flxWO.Item(e.Row, e.Col) = ""
                    Else
                        flxWO.Item(e.Row, e.Col) = frmWorkCentre.lvwWorkCentre.SelectedItems.Item(0).Text
                    End If
                End Using
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub LoadTheForm()
        Try
            ' The connection is opened only if it is not already open. The Finally block closes it
            ' whether or not loading succeeds.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            ' The grid is reset to just its header row, and painting is suspended while rows are
            ' added one by one.
            flxWO.Rows.Count = 1
            flxWO.Redraw = False

            Dim cmdLBuild As SqlCommand = New SqlCommand("SPInvWOExplode", cn)

            cmdLBuild.CommandType = CommandType.StoredProcedure
            cmdLBuild.CommandTimeout = PL_ReportTimeout
            ' All list entries are passed as one comma-joined parameter. For example, "A" and "B"
            ' become "A,B".
            cmdLBuild.Parameters.AddWithValue("@SQPartLocQty", String.Join(",", strSQPartLocQty.ToArray()))

            Using dr As SqlDataReader = cmdLBuild.ExecuteReader
                Dim r_WO As C1.Win.C1FlexGrid.Row

                While dr.Read

                    r_WO = flxWO.Rows.Add()

                    r_WO.Item(0) = False
                    r_WO.Item(1) = CStr(dr.Item(0))
                    r_WO.Item(2) = CStr(dr.Item(1))
                    r_WO.Item(3) = CStr(dr.Item(2))
                    r_WO.Item(4) = CStr(dr.Item(3))
                    ' Reader columns map out of order: grid column 5 comes from reader column 7,
                    ' columns 6 and 7 from reader columns 4 and 5, and column 8 from reader column
                    ' 6.
                    r_WO.Item(5) = CDec(dr.Item(7))
                    r_WO.Item(6) = CDec(dr.Item(4))
                    r_WO.Item(7) = CDec(dr.Item(5))
                    r_WO.Item(8) = CStr(dr.Item(6))

                End While

                dr.Close()
            End Using


        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' A failed load reports the error and closes the form.
            Me.Close()

        Finally
            ' Painting is restored even when loading failed, so the grid does not stay frozen.
            flxWO.Redraw = True

            ' Any error while closing the connection is ignored so that it does not hide an
            ' earlier one.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

End Class
End Namespace
