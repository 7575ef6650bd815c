' Lets the user search active employees by one chosen field and pick one from the results.
' Pressing Search, or Enter in the search box, runs RefreshForm, which builds a parameterised
' SELECT on tblEmployees from the checked option, fills lvwMaster and leaves OK disabled.
' Selecting a row enables OK, and activating a row presses it, closing the form with
' DialogResult.OK. The shared connection cn is opened for each search and closed again afterwards.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmEmployeeAdvSearch
    ''' <summary>
    ''' Fonts are resized only when the horizontal DPI lies strictly between 100 and 125; for
    ''' example 120 DPI qualifies, while 96 and 144 do not.
    ''' </summary>
    Private Sub frmEmployeeAdvSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim DpiXValue As Int32
        Using ScreenTest = Me.CreateGraphics()
            DpiXValue = CInt(ScreenTest.DpiX)
            Dim DpiYValue As Int32 = CInt(ScreenTest.DpiY)

        End Using

        'Possible higher DPI/Larger Fonts, adjust accordingly
        If 100 < DpiXValue And 125 > DpiXValue Then
            Dim ControllsCol As New List(Of String)
            Dim FS As New FontResize
            FontResize.ChangeFontSize(Me, ControllsCol)
        End If

    End Sub

    ''' <summary>
    ''' Replaces the list contents with the results for the current text and option; an empty search
    ''' box shows a warning and leaves the list as it was.
    ''' </summary>
    Private Sub RefreshForm()

        If Len(txtSearch.Text) = 0 Then
            MessageBox.Show("Please enter characters to search for.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Try

            ' cn is shared and may already be open, so it is opened only when not in the Open
            ' state.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' BeginUpdate stops redrawing while rows are added; EndUpdate in the Finally block
            ' ends it on success and on error alike.
            lvwMaster.BeginUpdate()
            lvwMaster.Items.Clear()

            Dim cmBase As New SqlCommand
            cmBase.Connection = cn

            Dim sBase As String
            ' Column order matters: the reader below puts column 0 into the item text and columns
            ' 1 to 18 into sub-items, in this order. Only rows with bitInactive = 0 are searched.
            sBase = "SELECT strEmpNumber, strEmpName, strSurname, strTagNo, strTelNo, strEmail, strDefaultApprover, strField1, strField2, strField3, strField4, strField5, strField6, strField7, strField8, " & _
                    "strField9, strField10, strField11, strField12 FROM tblEmployees WHERE bitInactive = 0"

            ' One branch adds the filter, chosen by the first checked option in this order. The
            ' text is wrapped in %, so 'mit' becomes '%mit%' and matches 'Smith'; any % or _ the
            ' user types keeps its LIKE meaning. With no option checked, no filter or ORDER BY is
            ' added and every active employee is listed.
            If optForName.Checked = True And Len(txtSearch.Text) > 0 Then
                'SEARCHING NUMBER/SURNAME/NAME/TAG
                sBase = sBase & " AND (strEmpNumber LIKE @SQName OR strSurname LIKE @SQName OR strEmpName LIKE @SQName OR strTagNo LIKE @SQName) ORDER BY strEmpNumber"
                cmBase.Parameters.AddWithValue("@SQName", "%" & txtSearch.Text & "%")
            ElseIf optForPhoneEmail.Checked = True Then
                'SEARCHING PHONE/EMAIL
                sBase = sBase & " AND (strTelNo LIKE @SQPhone OR strEmail LIKE @SQPhone) ORDER BY strEmpNumber"
                cmBase.Parameters.AddWithValue("@SQPhone", "%" & txtSearch.Text & "%")
            ElseIf optForProfitCenter.Checked = True Then
                'SEARCHING APPROVER
                sBase = sBase & " AND (strDefaultApprover LIKE @SQPC) ORDER BY strEmpNumber"
                cmBase.Parameters.AddWithValue("@SQPC", "%" & txtSearch.Text & "%")
            ElseIf optFilt1.Checked = True Then
                'SEARCHING FIELD1
                sBase = sBase & " AND strField1 LIKE @SQOptField ORDER BY strField1"
                cmBase.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt2.Checked = True Then
                'SEARCHING FIELD2
                sBase = sBase & " AND strField2 LIKE @SQOptField ORDER BY strField2"
                cmBase.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt3.Checked = True Then
                'SEARCHING FIELD3
                sBase = sBase & " AND strField3 LIKE @SQOptField ORDER BY strField3"
                cmBase.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt4.Checked = True Then
                'SEARCHING FIELD4
                sBase = sBase & " AND strField4 LIKE @SQOptField ORDER BY strField4"
                cmBase.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt5.Checked = True Then
                'SEARCHING FIELD5
                sBase = sBase & " AND strField5 LIKE @SQOptField ORDER BY strField5"
                cmBase.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt6.Checked = True Then
                'SEARCHING FIELD6
                sBase = sBase & " AND strField6 LIKE @SQOptField ORDER BY strField6"
                cmBase.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt7.Checked = True Then
                'SEARCHING FIELD7
                sBase = sBase & " AND strField7 LIKE @SQOptField ORDER BY strField7"
                cmBase.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt8.Checked = True Then
                'SEARCHING FIELD8
                sBase = sBase & " AND strField8 LIKE @SQOptField ORDER BY strField8"
                cmBase.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt9.Checked = True Then
                'SEARCHING FIELD9
                sBase = sBase & " AND strField9 LIKE @SQOptField ORDER BY strField9"
                cmBase.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt10.Checked = True Then
                'SEARCHING FIELD10
                sBase = sBase & " AND strField10 LIKE @SQOptField ORDER BY strField10"
                cmBase.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt11.Checked = True Then
                'SEARCHING FIELD11
                sBase = sBase & " AND strField11 LIKE @SQOptField ORDER BY strField11"
                cmBase.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt12.Checked = True Then
                'SEARCHING FIELD12
                sBase = sBase & " AND strField12 LIKE @SQOptField ORDER BY strField12"
                cmBase.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            End If

            cmBase.CommandText = sBase
            Using sdr As SqlDataReader = cmBase.ExecuteReader
                While sdr.Read
                    ' Each row has 19 columns, so the loop covers indexes 1 to 18. NULLs become
                    ' empty sub-items, so every row keeps the same column count.
                    Dim lvwItem As ListViewItem = lvwMaster.Items.Add(CStr(sdr.Item(0)))
                    For InX = 1 To 18
                        If Not sdr.Item(InX) Is DBNull.Value Then
                            lvwItem.SubItems.Add(CStr(sdr.Item(InX)))
                        Else
                            lvwItem.SubItems.Add("")
                        End If
                    Next
                End While
                sdr.Close()
            End Using

            ' New rows start unselected, so OK stays disabled until SelectedIndexChanged sees a
            ' selection.
            OK_Button.Enabled = False

        Catch Excep As Exception
            ' On any failure the partly filled list is emptied, so no incomplete result can be
            ' chosen.
            lvwMaster.Items.Clear()
            ErrorDialog.Show(Excep, Me, False)
        Finally
            lvwMaster.EndUpdate()
            Try
                ' ConnectionState.Closed is zero, so any other state counts as True and triggers
                ' Close. Errors while closing are swallowed so they cannot replace the search
                ' outcome.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click

        RefreshForm()

    End Sub

    ''' <summary>
    ''' Enter in the search box goes to the box itself, not to the form's AcceptButton (Select), so
    ''' that KeyDown below sees it.
    ''' </summary>
    Private Sub txtSearch_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles txtSearch.PreviewKeyDown
        If e.KeyCode = Keys.Enter Then e.IsInputKey = True
    End Sub

    Private Sub txtSearch_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown

        If e.KeyCode = Keys.Enter Then
            ' SuppressKeyPress keeps the Enter from also reaching the text box as a key press.
            e.SuppressKeyPress = True
            e.Handled = True
            RefreshForm()
        End If

    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        DialogResult = Windows.Forms.DialogResult.OK
        Close()

    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()

    End Sub

    ''' <summary>
    ''' Resets the text and the results and returns the cursor to the search box for a new search.
    ''' </summary>
    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click

        txtSearch.Clear()
        lvwMaster.BeginUpdate()
        lvwMaster.Items.Clear()
        lvwMaster.EndUpdate()
        txtSearch.Focus()

    End Sub
    Private Sub lvwMaster_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMaster.ItemActivate

        ' Activating a row acts like pressing OK, accepting the dialog with that row selected.
        OK_Button.PerformClick()

    End Sub

    Private Sub lvwMaster_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMaster.SelectedIndexChanged

        ' OK is enabled only while a row is selected, so the dialog cannot be accepted without a
        ' chosen employee.
        If lvwMaster.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If

    End Sub

End Class
End Namespace
