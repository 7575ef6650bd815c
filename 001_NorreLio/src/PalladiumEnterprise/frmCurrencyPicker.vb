' Shows currencies from the database and lets the user pick one; the chosen code is left in
' strPickedCurrencyCode for the caller. RefreshForm loads the query result into two list views:
' lvwCurrency is the visible, filtered list, and lvwCurrencyCopy holds the full result. DoSearch
' rebuilds the visible list from that copy without querying again. The query depends first on
' blnPasConvDisplayAll and then on the constructor flag. btnNew adds a dictionary entry through
' frmCurrency, then reloads and filters to the new code, opening and closing the shared connection
' cn as it goes.
Namespace NorreLio.PalladiumEnterprise
Public Class frmCurrencyPicker

    ''' <summary>
    ''' Set once by the constructor. It selects the query for dictionary entries that are not yet
    ''' used, and it also helps decide whether btnNew stays enabled.
    ''' </summary>
    Private blnShowNotUsed As Boolean
    ''' <summary>
    ''' Holds the code of the selected row, or an empty string when nothing is selected.
    ''' </summary>
    Friend strPickedCurrencyCode As String
    ''' <summary>
    ''' Takes priority over blnShowNotUsed in RefreshForm. The list loads in the Load handler, so
    ''' this must be set before the form is shown.
    ''' </summary>
    Friend blnPasConvDisplayAll As Boolean = False

    Sub New(NotUsedOnly As Boolean)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        blnShowNotUsed = NotUsedOnly
    End Sub

    Private Sub frmCurrencyPicker_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' btnNew stays enabled only when there is no current user, or when company setup is true
        ' and the form shows unused currencies.
        If PL_oCurrentUser Is Nothing = False AndAlso (PL_oCurrentUser.CompanySetup = False Or blnShowNotUsed = False) Then
            btnNew.Enabled = False
        End If
        RefreshForm()
        txtSearch.TextBox.Select()
    End Sub

    Private Sub RefreshForm()
        Try
            ' The list refills in the Finally block below, which closes cn even if it was already
            ' open on entry.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            lvwCurrency.BeginUpdate()
            lvwCurrency.Items.Clear()
            lvwCurrencyCopy.BeginUpdate()
            lvwCurrencyCopy.Items.Clear()

            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = cn
            If blnPasConvDisplayAll Then
                cmd.CommandText = "SELECT strCurrency, strCurrName, strCurrSymbol FROM tblCurrencyDict ORDER BY strCurrency"
            ElseIf blnShowNotUsed Then
                ' Lists dictionary entries whose code is absent from tblCurrency, which are the
                ' currencies still available to add.
                cmd.CommandText = "SELECT strCurrency, strCurrName, strCurrSymbol FROM tblCurrencyDict WHERE strCurrency NOT IN " & _
                                  "(SELECT strCurrency FROM tblCurrency) ORDER BY strCurrency"
            Else
                cmd.CommandText = "SELECT strCurrency, strCurrName, strCurrSymbol FROM tblCurrency ORDER BY strCurrency"
            End If

            Using reader As SqlClient.SqlDataReader = cmd.ExecuteReader()
                Dim item As ListViewItem
                While reader.Read()
                    ' Each row goes into both lists with the code as item text, then name and
                    ' symbol as subitems. DoSearch relies on this column order.
                    item = lvwCurrency.Items.Add(CStr(reader(0)))
                    item.SubItems.Add(CStr(reader(1)))
                    item.SubItems.Add(CStr(reader(2)))

                    item = lvwCurrencyCopy.Items.Add(CStr(reader(0)))
                    item.SubItems.Add(CStr(reader(1)))
                    item.SubItems.Add(CStr(reader(2)))
                End While
                reader.Close()
            End Using
            ' Selecting the first row raises SelectedIndexChanged, which sets
            ' strPickedCurrencyCode and enables OK. With no rows, OK is disabled.
            If lvwCurrency.Items.Count > 0 Then
                lvwCurrency.Items(0).Selected = True
            Else
                OK_Button.Enabled = False
            End If
        Catch ex As Exception
            ' After a load failure OK is hidden, so the dialog can only be cancelled.
            OK_Button.Visible = False
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwCurrency.EndUpdate()
            lvwCurrencyCopy.EndUpdate()
            Try
                ' Errors from closing are swallowed so that cleanup does not raise a second error.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lvwCurrency_ItemActivate(ByVal sender As Object, ByVal e As EventArgs) Handles lvwCurrency.ItemActivate
        ' Activating an item, for example with a double-click, acts like pressing OK.
        OK_Button.PerformClick()
    End Sub

    Private Sub lvwCurrency_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvwCurrency.SelectedIndexChanged
        If lvwCurrency.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
            strPickedCurrencyCode = ""
        Else
            strPickedCurrencyCode = lvwCurrency.SelectedItems(0).Text  'Code
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        Using frm As New frmCurrency
            ' Index 0 is stored as bitTrailingSymb False, and any other index as True.
            frm.cboPosition.SelectedIndex = 0 'Leading symbol first. 
100:        While frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK
                ' A failed insert shows the error and loops, reopening the editor so the user can
                ' correct the entry. Exit While ends the loop after success, and the Finally block
                ' still runs.
                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    ' The INSERT has no column list, so the parameter order must match the column
                    ' order of tblCurrencyDict.
                    Dim cmd As New SqlClient.SqlCommand("INSERT INTO tblCurrencyDict VALUES (@SQstrCurrency,@SQstrCurrName,@SQstrCurrSymbol,@SQbitTrailingSymb," & _
                                                    "@SQstrThousSymb,@SQstrDecSymb,@SQintDecimals,@SQstrCentsName)", cn)
                    With frm
                        cmd.Parameters.AddWithValue("@SQstrCurrency", .txtCode.Text)
                        cmd.Parameters.AddWithValue("@SQstrCurrName", .txtName.Text)
                        cmd.Parameters.AddWithValue("@SQstrCurrSymbol", .txtSymbol.Text)
                        Dim bit As Boolean
                        If .cboPosition.SelectedIndex = 0 Then
                            bit = False
                        Else
                            bit = True
                        End If
                        cmd.Parameters.AddWithValue("@SQbitTrailingSymb", bit)
                        cmd.Parameters.AddWithValue("@SQstrThousSymb", .txtThousSep.Text)
                        cmd.Parameters.AddWithValue("@SQstrDecSymb", .txtDecimalSep.Text)
                        cmd.Parameters.AddWithValue("@SQintDecimals", CInt(.nudDecimalPlaces.Value))
                        cmd.Parameters.AddWithValue("@SQstrCentsName", .txtCentsName.Text)
                    End With
                    cmd.ExecuteNonQuery()
                    ' Reloads the lists and then filters the visible one to the new code. Passing
                    ' the code overrides whatever is in the search box.
                    RefreshForm()
                    Me.DoSearch(frm.txtCode.Text)
                    Exit While
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                Finally
                    ' Closes the editor after each attempt; ShowDialog shows it again on the next
                    ' pass.
                    frm.Close()

                    Try
                        If cn.State <> ConnectionState.Closed Then
                            cn.Close()
                        End If
                    Catch
                    End Try
                End Try
            End While
        End Using
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub

    Private Sub DoSearch(Optional SearchText As String = "")
        Dim blnFound As Boolean = False
        Dim strSearchFor As String = ""
        ' A non-empty argument overrides the search box text.
        If Len(SearchText) > 0 Then
            strSearchFor = SearchText
        Else
            strSearchFor = txtSearch.Text
        End If

        Dim objList As ListView = Nothing
        ' Filters from the unfiltered copy, so a shorter search text widens the list again.
        objList = lvwCurrencyCopy
        lvwCurrency.BeginUpdate()
        lvwCurrency.Items.Clear()
        Try
            For i As Integer = 0 To objList.Items.Count - 1
                blnFound = False
                With objList.Items.Item(i)
                    If Len(strSearchFor) = 0 Then
                        blnFound = True
                    Else
                        ' Case-insensitive substring match on the code or the name; symbols are
                        ' not searched. For example, "eur" matches the code "EUR" and any name
                        ' containing "euro".
                        If InStr(.Text, strSearchFor, CompareMethod.Text) > 0 Then
                            'found in code
                            blnFound = True
                        End If
                        If InStr(.SubItems(1).Text, strSearchFor, CompareMethod.Text) > 0 Then
                            'found in currency name
                            blnFound = True
                        End If

                    End If
                    If blnFound = True Then
                        'add it
                        Dim itmFound As ListViewItem = lvwCurrency.Items.Add(.Text)
                        itmFound.SubItems.Add(.SubItems(1).Text)
                        itmFound.SubItems.Add(.SubItems(2).Text)
                    End If
                End With
            Next i
        Catch

        Finally
            ' Selecting the first match updates strPickedCurrencyCode through
            ' SelectedIndexChanged. The Catch above ignores errors, and this step still runs.
            If lvwCurrency.Items.Count > 0 Then
                lvwCurrency.Items.Item(0).Selected = True
            End If
            lvwCurrency.EndUpdate()

        End Try

    End Sub
End Class
End Namespace
