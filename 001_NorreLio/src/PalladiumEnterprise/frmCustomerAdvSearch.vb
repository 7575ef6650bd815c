' Provides a dialog for searching active customers across name, address, phone or one of eighteen
' user-defined fields. On load it renames some labels and column headers from the PL_ name
' settings and reads the user-defined field captions from tblOptFields onto the matching option
' buttons and list columns. A search builds one parameterized LIKE query according to the checked
' option and fills lvwMaster with the matching rows. OK is enabled only while a row is selected,
' and the dialog ends by setting DialogResult. Each database step opens the shared connection cn
' only if needed and closes it again in a Finally block.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmCustomerAdvSearch
    Private Sub frmCustomerAdvSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Captions come from the PL_ name settings, so headers and titles follow whatever the
        ' program calls a customer, a state or a postal code.
        ColumnHeader5.Text = PL_NameStateProv
        ColumnHeader6.Text = PL_NamePostal
        lblNotShown.Text = PL_NameCustomer & "s Marked Inactive Not Shown"
        Me.Text = "Advanced " & PL_NameCustomer & " Search"

        Try
            ' The connection is opened only when it is not already open, and the Finally below
            ' closes it whether or not the read succeeds.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Populate user defined fields
            Dim command As SqlCommand = New SqlCommand("SELECT strRec1, strRec2, strRec3, strRec4, strRec5, strRec6, strRec7, strRec8, strRec9, strRec10, strRec11, strRec12, strRec13, strRec14, strRec15, strRec16, strRec17, strRec18 FROM tblOptFields", cn)
            ' Each row read overwrites the captions, so if tblOptFields holds several rows, the
            ' last non-empty value in each column is the one shown.
            Using myReader As SqlDataReader = command.ExecuteReader
                Do While myReader.Read
                    ' Reader column i feeds optFilt(i+1) and clhF(i+1); for example, strRec1 at
                    ' index 0 labels optFilt1 and clhF1. An empty string leaves the designer
                    ' caption in place, and a NULL makes CStr throw into the Catch, which stops
                    ' the remaining captions.
                    If Len(CStr(myReader(0))) > 0 Then
                        optFilt1.Text = myReader(0)
                        clhF1.Text = myReader(0)
                    End If
                    If Len(CStr(myReader(1))) > 0 Then
                        optFilt2.Text = myReader(1)
                        clhF2.Text = myReader(1)
                    End If
                    If Len(CStr(myReader(2))) > 0 Then
                        optFilt3.Text = myReader(2)
                        clhF3.Text = myReader(2)
                    End If
                    If Len(CStr(myReader(3))) > 0 Then
                        optFilt4.Text = myReader(3)
                        clhF4.Text = myReader(3)
                    End If
                    If Len(CStr(myReader(4))) > 0 Then
                        optFilt5.Text = myReader(4)
                        clhF5.Text = myReader(4)
                    End If
                    If Len(CStr(myReader(5))) > 0 Then
                        optFilt6.Text = myReader(5)
                        clhF6.Text = myReader(5)
                    End If
                    If Len(CStr(myReader(6))) > 0 Then
                        optFilt7.Text = myReader(6)
                        clhF7.Text = myReader(6)
                    End If
                    If Len(CStr(myReader(7))) > 0 Then
                        optFilt8.Text = myReader(7)
                        clhF8.Text = myReader(7)
                    End If
                    If Len(CStr(myReader(8))) > 0 Then
                        optFilt9.Text = myReader(8)
                        clhF9.Text = myReader(8)
                    End If
                    If Len(CStr(myReader(9))) > 0 Then
                        optFilt10.Text = myReader(9)
                        clhF10.Text = myReader(9)
                    End If
                    If Len(CStr(myReader(10))) > 0 Then
                        optFilt11.Text = myReader(10)
                        clhF11.Text = myReader(10)
                    End If
                    If Len(CStr(myReader(11))) > 0 Then
                        optFilt12.Text = myReader(11)
                        clhF12.Text = myReader(11)
                    End If
                    If Len(CStr(myReader(12))) > 0 Then
                        optFilt13.Text = myReader(12)
                        clhF13.Text = myReader(12)
                    End If
                    If Len(CStr(myReader(13))) > 0 Then
                        optFilt14.Text = myReader(13)
                        clhF14.Text = myReader(13)
                    End If
                    If Len(CStr(myReader(14))) > 0 Then
                        optFilt15.Text = myReader(14)
                        clhF15.Text = myReader(14)
                    End If
                    If Len(CStr(myReader(15))) > 0 Then
                        optFilt16.Text = myReader(15)
                        clhF16.Text = myReader(15)
                    End If
                    If Len(CStr(myReader(16))) > 0 Then
                        optFilt17.Text = myReader(16)
                        clhF17.Text = myReader(16)
                    End If
                    If Len(CStr(myReader(17))) > 0 Then
                        optFilt18.Text = myReader(17)
                        clhF18.Text = myReader(17)
                    End If
                Loop
                myReader.Close()
            End Using
        Catch ex As Exception
            ' On failure the form still opens, keeping whatever captions were set before the
            ' error.
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' A failure while closing is swallowed so the Finally cannot raise a second exception
            ' over the first.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        'Resize to large fonts if required
        Dim dpiX As Integer
        ' A temporary Graphics object is used only to read the screen DPI, and the Using block
        ' disposes it.
        Using formGraphics As Graphics = Me.CreateGraphics
            dpiX = formGraphics.DpiX
            Dim dpiY As Integer = formGraphics.DpiY
        End Using
        ' Both bounds are exclusive, so 120 DPI (125% scaling) triggers the font change while 96
        ' and 144 DPI do not.
        If 100 < dpiX And dpiX < 125 Then
            ' A new empty list is passed to FontResize.ChangeFontSize on each load.
            Dim controlsDoneList As New List(Of String)
            Dim fontResizer As New FontResize
            FontResize.ChangeFontSize(Me, controlsDoneList)
        End If
    End Sub
    ''' <summary>
    ''' Runs one search from txtSearch and the checked option, then replaces the list contents. It
    ''' is shared by the Search button and by Enter in the search box. An empty search box is
    ''' rejected before the database is touched.
    ''' </summary>
    Private Sub RefreshForm()
        If Len(txtSearch.Text) = 0 Then
            MessageBox.Show("Please enter characters to search for.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' BeginUpdate stops repainting while rows are cleared and added, and the matching
            ' EndUpdate sits in Finally so the list always redraws, even after an error.
            lvwMaster.BeginUpdate()
            lvwMaster.Items.Clear()
            Dim Command As New SqlCommand()
            Command.Connection = cn
            ' The select list holds 29 columns: the name first, then 28 more in the order of the
            ' list view columns. Only customers with bitInactive = 0 are searched, matching the
            ' lblNotShown caption.
            Dim CommandText As String = "SELECT strCustName, strCustDesc, strContact, strStreet1, strStreet2, strCity, " _
                & "strProvince, strPostal, strPhone, strCellPhone, strFax, strField1, strField2, strField3, " _
                & "strField4, strField5, strField6, strField7, strField8, strField9, strField10, strField11, " _
                & "strField12, strField13, strField14, strField15, strField16,strField17,strField18 FROM tblCustomers " _
                & "WHERE bitInactive = 0"

            ' The first checked option wins. Name, address and phone searches sort by customer
            ' name, while a user-defined field search sorts by that field. If no option is
            ' checked, no filter is appended, so every active customer comes back in no stated
            ' order.
            If optForName.Checked And Len(txtSearch.Text) > 0 Then
                CommandText = CommandText & " AND (strCustName LIKE @SQName OR strContact LIKE @SQName OR strCustDesc LIKE @SQName) ORDER BY strCustName"
                ' The text is wrapped in % for a contains match; for example, "smi" becomes
                ' "%smi%" and matches both "Smith" and "Goldsmith". Any % or _ typed by the user
                ' still acts as a wildcard, because only the value is parameterized, not the
                ' pattern.
                Command.Parameters.AddWithValue("@SQName", "%" & txtSearch.Text & "%")
            ElseIf optForAllAddress.Checked Then
                CommandText = CommandText & " AND (strStreet1 LIKE @SQAddr OR strStreet2 LIKE @SQAddr OR strCity LIKE @SQAddr OR strProvince LIKE @SQAddr OR strPostal LIKE @SQAddr) ORDER BY strCustName"
                Command.Parameters.AddWithValue("@SQAddr", "%" & txtSearch.Text & "%")
            ElseIf optForAllPhone.Checked Then
                CommandText = CommandText & " AND (strPhone LIKE @SQPhone OR strCellPhone LIKE @SQPhone OR strFax LIKE @SQPhone) ORDER BY strCustName"
                Command.Parameters.AddWithValue("@SQPhone", "%" & txtSearch.Text & "%")
            ElseIf optFilt1.Checked Then
                ' Every user-defined field branch reuses the name @SQOptField, and since only one
                ' branch runs, the parameter is added once.
                CommandText = CommandText & " AND strField1 LIKE @SQOptField ORDER BY strField1"
                Command.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt2.Checked Then
                CommandText = CommandText & " AND strField2 LIKE @SQOptField ORDER BY strField2"
                Command.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt3.Checked Then
                CommandText = CommandText & " AND strField3 LIKE @SQOptField ORDER BY strField3"
                Command.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt4.Checked Then
                CommandText = CommandText & " AND strField4 LIKE @SQOptField ORDER BY strField4"
                Command.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt5.Checked Then
                CommandText = CommandText & " AND strField5 LIKE @SQOptField ORDER BY strField5"
                Command.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt6.Checked Then
                CommandText = CommandText & " AND strField6 LIKE @SQOptField ORDER BY strField6"
                Command.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt7.Checked Then
                CommandText = CommandText & " AND strField7 LIKE @SQOptField ORDER BY strField7"
                Command.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt8.Checked Then
                CommandText = CommandText & " AND strField8 LIKE @SQOptField ORDER BY strField8"
                Command.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt9.Checked Then
                CommandText = CommandText & " AND strField9 LIKE @SQOptField ORDER BY strField9"
                Command.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt10.Checked Then
                CommandText = CommandText & " AND strField10 LIKE @SQOptField ORDER BY strField10"
                Command.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt11.Checked Then
                CommandText = CommandText & " AND strField11 LIKE @SQOptField ORDER BY strField11"
                Command.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt12.Checked Then
                CommandText = CommandText & " AND strField12 LIKE @SQOptField ORDER BY strField12"
                Command.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt13.Checked Then
                CommandText = CommandText & " AND strField13 LIKE @SQOptField ORDER BY strField13"
                Command.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt14.Checked Then
                CommandText = CommandText & " AND strField14 LIKE @SQOptField ORDER BY strField14"
                Command.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt15.Checked Then
                CommandText = CommandText & " AND strField15 LIKE @SQOptField ORDER BY strField15"
                Command.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt16.Checked Then
                CommandText = CommandText & " AND strField16 LIKE @SQOptField ORDER BY strField16"
                Command.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt17.Checked Then
                CommandText = CommandText & " AND strField17 LIKE @SQOptField ORDER BY strField17"
                Command.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt18.Checked Then
                CommandText = CommandText & " AND strField18 LIKE @SQOptField ORDER BY strField18"
                Command.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            End If

            ' The text is assigned only after the branch has appended its filter and ORDER BY.
            Command.CommandText = CommandText
            Using myReader As SqlDataReader = Command.ExecuteReader
                Do While myReader.Read = True
                    ' Column 0 becomes the item text and columns 1 to 28 become subitems, so the
                    ' list must have 29 columns in the select-list order. A NULL in any column
                    ' makes CStr throw, and the Catch then discards every row already added.
                    With lvwMaster.Items.Add(CStr(myReader(0)))
                        For intCounter As Integer = 1 To 28
                            .SubItems.Add(CStr(myReader(intCounter)))
                        Next intCounter
                    End With
                Loop
                myReader.Close()
            End Using
            ' Fresh results start with no selection, so OK stays disabled until
            ' SelectedIndexChanged sees a selected row.
            OK_Button.Enabled = False
        Catch ex As Exception
            ' Partial results are cleared so the list never shows a half-finished search.
            lvwMaster.Items.Clear()
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwMaster.EndUpdate()
            Try
                ' Close errors are ignored so the original error report, if any, is the only one
                ' the user sees.
                If cn.State <> ConnectionState.Closed Then cn.Close()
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
    Private Sub txtSearch_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles txtSearch.PreviewKeyDown
        If e.KeyCode = Keys.Enter Then e.IsInputKey = True
    End Sub

    ''' <summary>
    ''' SuppressKeyPress keeps the Enter from reaching the text box itself, and the key runs the
    ''' same search as the Search button.
    ''' </summary>
    Private Sub txtSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            e.Handled = True
            RefreshForm()
        End If
    End Sub
    ''' <summary>
    ''' Setting DialogResult before Close returns OK to a caller that opened the dialog modally.
    ''' Picking the selected row is left to the caller.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Cancel is reported the same way, so the caller can tell an abandoned search from a
        ' choice.
        DialogResult = DialogResult.Cancel
        Close()
    End Sub
    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        ' Clears both the search text and the results, then puts focus back in the box for the
        ' next search.
        txtSearch.Clear()
        lvwMaster.BeginUpdate()
        lvwMaster.Items.Clear()
        lvwMaster.EndUpdate()
        txtSearch.Focus()
    End Sub
    Private Sub lvwMaster_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMaster.ItemActivate
        ' Activating a row, by double-click or Enter, behaves like pressing OK. The row is already
        ' selected at that point, so OK is enabled.
        OK_Button.PerformClick()
    End Sub
    Private Sub lvwMaster_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMaster.SelectedIndexChanged
        ' OK is enabled only while at least one row is selected, so the dialog cannot return OK
        ' without a choice.
        If lvwMaster.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub
End Class
End Namespace
