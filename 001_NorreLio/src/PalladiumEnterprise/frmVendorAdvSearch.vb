' A vendor lookup dialog that searches active vendors and returns DialogResult OK once the user
' picks a row. On load it retitles the twelve optional-field radio buttons and list columns from
' tblOptFields and may shrink fonts on some DPI settings. The Search button and Enter in the text
' box both run RefreshForm, which builds one parameterized LIKE query from the checked option and
' fills lvwMaster. Each query opens the shared connection cn on demand and closes it in its
' Finally block. The OK button stays disabled until a row is selected, and activating a row clicks
' OK.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmVendorAdvSearch

    ''' <summary>
    ''' Sets captions from the PL_ name settings, then reads the optional-field titles. A title that
    ''' is an empty string leaves the designer text on both the radio button and the matching column
    ''' header. A failure anywhere in the read goes to ErrorDialog, and titles after the failing one
    ''' stay unchanged.
    ''' </summary>
    Private Sub frmVendorAdvSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim SDPI As Integer

        ColumnHeader5.Text = PL_NameStateProv
        ColumnHeader6.Text = PL_NamePostal
        Me.Text = "Advanced " & PL_NameVendors & " Search"
        lblVend.Text = PL_NameVendors & "s Marked Inactive Not Shown"

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim CMD As New SqlCommand("SELECT strPay1, strPay2, strPay3, strPay4, strPay5, strPay6, strPay7, strPay8, strPay9, strPay10, strPay11, strPay12 FROM tblOptFields", cn)
            Using myReader As SqlDataReader = CMD.ExecuteReader
                ' If tblOptFields holds several rows, each row is applied in turn, so for each
                ' column the last non-empty title wins.
                Do While myReader.Read()
                    'Field titles
                    If Len(CStr(myReader.Item(0))) > 0 Then
                        optFilt1.Text = myReader.Item(0)
                        clhF1.Text = myReader.Item(0)
                    End If
                    If Len(CStr(myReader.Item(1))) > 0 Then
                        optFilt2.Text = myReader.Item(1)
                        clhF2.Text = myReader.Item(1)
                    End If
                    If Len(CStr(myReader.Item(2))) > 0 Then
                        optFilt3.Text = myReader.Item(2)
                        clhF3.Text = myReader.Item(2)
                    End If
                    If Len(CStr(myReader.Item(3))) > 0 Then
                        optFilt4.Text = myReader.Item(3)
                        clhF4.Text = myReader.Item(3)
                    End If
                    If Len(CStr(myReader.Item(4))) > 0 Then
                        optFilt5.Text = myReader.Item(4)
                        clhF5.Text = myReader.Item(4)
                    End If
                    If Len(CStr(myReader.Item(5))) > 0 Then
                        optFilt6.Text = myReader.Item(5)
                        clhF6.Text = myReader.Item(5)
                    End If
                    If Len(CStr(myReader.Item(6))) > 0 Then
                        optFilt7.Text = myReader.Item(6)
                        clhF7.Text = myReader.Item(6)
                    End If
                    If Len(CStr(myReader.Item(7))) > 0 Then
                        optFilt8.Text = myReader.Item(7)
                        clhF8.Text = myReader.Item(7)
                    End If
                    If Len(CStr(myReader.Item(8))) > 0 Then
                        optFilt9.Text = myReader.Item(8)
                        clhF9.Text = myReader.Item(8)
                    End If
                    If Len(CStr(myReader.Item(9))) > 0 Then
                        optFilt10.Text = myReader.Item(9)
                        clhF10.Text = myReader.Item(9)
                    End If
                    If Len(CStr(myReader.Item(10))) > 0 Then
                        optFilt11.Text = myReader.Item(10)
                        clhF11.Text = myReader.Item(10)
                    End If
                    If Len(CStr(myReader.Item(11))) > 0 Then
                        optFilt12.Text = myReader.Item(11)
                        clhF12.Text = myReader.Item(11)
                    End If

                Loop

                'Close Connections/Readers
                myReader.Close()

            End Using

        Catch myException As Exception
            ErrorDialog.Show(myException, Me, False)
        Finally
            ' Closes cn only when it is not already closed, and ignores any error from Close, so
            ' the Load handler goes on to the DPI check.
            Try
                If cn.State = ConnectionState.Closed Then
                Else
                    cn.Close()
                End If
            Catch
            End Try

        End Try

        Using g As Graphics = CreateGraphics()
            SDPI = CInt(g.DpiX)
            Dim mm As Integer = CInt(g.DpiY)
        End Using
        ' Font resizing runs only for horizontal DPI strictly between 100 and 125. For example,
        ' 120 qualifies, but 96, 125 and 144 do not. An empty control-name list is passed to
        ' ChangeFontSize.
        If 100 < SDPI And 125 > SDPI Then
            Dim ctrlnames As New List(Of String)
            Dim fntsize As New FontResize()
            FontResize.ChangeFontSize(Me, ctrlnames)
        End If

    End Sub

    Private Sub RefreshForm()
        Dim SQLstr As String

        ' An empty search box shows a warning and runs no query, so the list keeps its previous
        ' results.
        If Len(txtSearch.Text) = 0 Then
            MessageBox.Show("Please enter characters to search for.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' BeginUpdate is paired with EndUpdate in the Finally block, so the list repaints even
            ' when the query fails.
            lvwMaster.BeginUpdate()
            lvwMaster.Items.Clear()

            Dim cmd As New SqlCommand()
            cmd.Connection = cn

            ' Column order here drives the list: column 0 becomes the item text and columns 1
            ' through 22 become subitems. The list columns must follow this order. Only rows with
            ' bitInactive = 0 are searched, which is why lblVend says inactive vendors are not
            ' shown.
            SQLstr = "SELECT strVendName, strVendDesc, strContact, strStreet1, strStreet2, strCity, strProvince, strPostal, strPhone, strCellPhone, strFax, strField1, strField2, strField3, strField4, strField5, strField6, strField7, strField8, strField9, strField10, strField11, strField12 FROM tblVendors WHERE bitInactive = 0"

            ' Only the first checked option adds a filter. If none is checked, the query returns
            ' every active vendor with no ORDER BY. The text is wrapped in % for a contains match,
            ' so "ab" becomes "%ab%". Any % or _ the user types still acts as a LIKE wildcard, but
            ' the text itself is passed as a parameter and is not spliced into the SQL.
            If optForName.Checked = True And Len(txtSearch.Text) > 0 Then
                SQLstr += " AND (strVendName LIKE @SQName OR strContact LIKE @SQName OR strVendDesc LIKE @SQName) ORDER BY strVendName"
                cmd.Parameters.AddWithValue("@SQName", "%" & txtSearch.Text & "%")
            ElseIf optForAllAddress.Checked Then
                SQLstr += " AND (strStreet1 LIKE @SQAddr OR strStreet2 LIKE @SQAddr OR strCity LIKE @SQAddr OR strProvince LIKE @SQAddr OR strPostal LIKE @SQAddr) ORDER BY strVendName"
                cmd.Parameters.AddWithValue("@SQAddr", "%" & txtSearch.Text & "%")
            ElseIf optForAllPhone.Checked Then
                SQLstr += " AND (strPhone LIKE @SQPhone OR strCellPhone LIKE @SQPhone OR strFax LIKE @SQPhone) ORDER BY strVendName"
                cmd.Parameters.AddWithValue("@SQPhone", "%" & txtSearch.Text & "%")
            ElseIf optFilt1.Checked Then
                SQLstr += " AND strField1 LIKE @SQOptField ORDER BY strField1"
                cmd.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt2.Checked Then
                SQLstr += " AND strField2 LIKE @SQOptField ORDER BY strField2"
                cmd.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt3.Checked Then
                SQLstr += " AND strField3 LIKE @SQOptField ORDER BY strField3"
                cmd.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt4.Checked Then
                SQLstr += " AND strField4 LIKE @SQOptField ORDER BY strField4"
                cmd.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt5.Checked Then
                SQLstr += " AND strField5 LIKE @SQOptField ORDER BY strField5"
                cmd.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt6.Checked Then
                SQLstr += " AND strField6 LIKE @SQOptField ORDER BY strField6"
                cmd.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt7.Checked Then
                SQLstr += " AND strField7 LIKE @SQOptField ORDER BY strField7"
                cmd.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt8.Checked Then
                SQLstr += " AND strField8 LIKE @SQOptField ORDER BY strField8"
                cmd.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt9.Checked Then
                SQLstr += " AND strField9 LIKE @SQOptField ORDER BY strField9"
                cmd.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt10.Checked Then
                SQLstr += " AND strField10 LIKE @SQOptField ORDER BY strField10"
                cmd.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt11.Checked Then
                SQLstr += " AND strField11 LIKE @SQOptField ORDER BY strField11"
                cmd.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt12.Checked Then
                SQLstr += " AND strField12 LIKE @SQOptField ORDER BY strField12"
                cmd.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            End If

            cmd.CommandText = SQLstr

            Using myReader As SqlDataReader = cmd.ExecuteReader
                Dim myItem As ListViewItem
                Do While myReader.Read()
                    'List Items
                    myItem = lvwMaster.Items.Add(CStr(myReader.Item(0)))
                    ' Copies the remaining 22 selected columns in query order, giving each row 23
                    ' cells in total.
                    For itms As Integer = 1 To 22
                        myItem.SubItems.Add(CStr(myReader.Item(itms)))
                    Next

                Loop

                'Close Connections/Readers
                myReader.Close()

            End Using

            ' The list was cleared before the reload, so no row is selected and OK must start
            ' disabled. Selecting a row enables it again through SelectedIndexChanged.
            OK_Button.Enabled = False

        Catch myException As Exception
            ' Clearing the list on error means rows read before the failure are not shown as if
            ' they were complete results.
            lvwMaster.Items.Clear()
            ErrorDialog.Show(myException, Me, False)
        Finally
            lvwMaster.EndUpdate()
            Try
                If cn.State = ConnectionState.Closed Then
                Else
                    cn.Close()
                End If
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
        ' Marking Enter as an input key stops the form from treating it as a dialog key, so
        ' KeyDown receives it.
        If e.KeyCode = Keys.Enter Then e.IsInputKey = True
    End Sub

    ''' <summary>
    ''' Enter runs the same search as the Search button.
    ''' </summary>
    Private Sub txtSearch_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True 'prevents nonsense ding soond
            e.Handled = True          'also prevents ding soond
            RefreshForm()

        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Setting DialogResult tells the caller that a row was chosen; the caller reads the result
        ' after the dialog closes.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        ' Resets both the search text and the results. Clearing a selected row raises
        ' SelectedIndexChanged, which disables OK.
        txtSearch.Clear()
        lvwMaster.BeginUpdate()
        lvwMaster.Items.Clear()
        lvwMaster.EndUpdate()
        txtSearch.Focus()
    End Sub

    ''' <summary>
    ''' Double-clicking a row, or pressing Enter on it, goes through the OK button's click, so both
    ''' paths close the dialog the same way. The activated row is selected, so OK is already
    ''' enabled.
    ''' </summary>
    Private Sub lvwMaster_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMaster.ItemActivate
        OK_Button.PerformClick()
    End Sub

    ''' <summary>
    ''' Keeps OK enabled only while at least one row is selected, which prevents an OK result with
    ''' no row picked.
    ''' </summary>
    Private Sub lvwMaster_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMaster.SelectedIndexChanged
        If lvwMaster.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub
End Class
End Namespace
