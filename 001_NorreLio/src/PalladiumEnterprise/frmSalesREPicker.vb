' Lets the user pick a saved sales entry to recall, or name one to save, from rows of tblSalesRE
' joined to their customers. RefreshForm loads every row into two list views: lvwREEntriesCopy
' keeps the full set, and lvwREEntries is the visible list that DoSearch rebuilds from it.
' Selecting a row or typing in the name box updates strPickedREName, which the caller reads after
' an OK result. The constructor's mode decides the dialog's title, whether the save panel shows,
' which box takes focus and how OK validates.
Namespace NorreLio.PalladiumEnterprise
Public Class frmSalesREPicker

    ''' <summary>
    ''' Name handed back to the caller; the list's SelectedIndexChanged and the name box's
    ''' TextChanged both write it, so it follows whichever changed last.
    ''' </summary>
    Friend strPickedREName As String
    ''' <summary>
    ''' Set once in the constructor; False means recall mode, True means save mode.
    ''' </summary>
    Private blnSaveMode As Boolean

    Public Sub New(ByVal ModeIsSave As Boolean)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        blnSaveMode = ModeIsSave

    End Sub

    Private Sub frmSalesREPicker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If blnSaveMode = False Then
            pnlSave.Visible = False
            Me.Text = "Recall Saved Entry..."
        Else
            Me.Text = "Save Entry..."

        End If

        'NameCustomer LABEL
        ColumnHeader3.Text = PL_NameCustomer

        ' Loads the lists before focus is set, so the first search keystroke filters a populated
        ' copy list.
        Call Me.RefreshForm()

        If blnSaveMode = False Then
            txtSearch.TextBox.[Select]()

        Else
            txtName.[Select]()
        End If
    End Sub

    Private Sub RefreshForm()
        Try
            ' The connection is opened here only if needed, and the Finally block always closes
            ' it, so no connection stays open between dialog actions.
            If cn.State <> ConnectionState.Open Then cn.Open()

            lvwREEntries.BeginUpdate()
            lvwREEntries.Items.Clear()

            lvwREEntriesCopy.BeginUpdate()
            lvwREEntriesCopy.Items.Clear()

            Dim oCmd As New SqlClient.SqlCommand
            oCmd.Connection = cn

            Dim strSQL As String = ""
            strSQL = "SELECT tblSalesRE.strREName, tblSalesRE.dteLastProcDate, tblSalesRE.strCustName FROM tblSalesRE INNER JOIN tblCustomers ON tblSalesRE.strCustName = tblCustomers.strCustName"

            ' Outside that mode, only entries whose customer category has no rows in
            ' tblCustomerCatSec, or has a row for the current user, are kept. For example, a
            ' category with security rows for two other users hides its entries from this user.
            If MainForm.blnBPToolsMode = False Then
                strSQL += " AND (tblCustomers.strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)))"
                oCmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            End If

            strSQL = strSQL & " ORDER BY tblSalesRE.strREName"

            oCmd.CommandText = strSQL
            Using oRsX As SqlClient.SqlDataReader = oCmd.ExecuteReader
                Do While oRsX.Read
                    ' Each row is added to both lists with the same three columns, so DoSearch can
                    ' copy SubItems(1) and SubItems(2) back without checking.
                    Dim oItem As ListViewItem = lvwREEntries.Items.Add(oRsX.Item(0))
                    If oRsX.IsDBNull(1) Then
                        ' A missing last-processed date shows as " --- ", and DoSearch matches
                        ' against this display text, not the raw value.
                        oItem.SubItems.Add(" --- ")
                    Else
                        oItem.SubItems.Add(Format(CDate(oRsX.Item(1)), "GENERAL DATE"))
                    End If
                    oItem.SubItems.Add(oRsX.Item(2))

                    Dim oItem2 As ListViewItem = lvwREEntriesCopy.Items.Add(oRsX.Item(0))
                    If oRsX.IsDBNull(1) Then
                        oItem2.SubItems.Add(" --- ")
                    Else
                        oItem2.SubItems.Add(Format(CDate(oRsX.Item(1)), "GENERAL DATE"))
                    End If
                    oItem2.SubItems.Add(oRsX.Item(2))
                Loop
                oRsX.Close()
            End Using

            ' Nothing is selected after a reload, so OK stays off until a row is picked or a name
            ' is typed.
            OK_Button.Enabled = False

        Catch ex As Exception
            ' After a failed load the dialog can only be cancelled.
            OK_Button.Visible = False
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwREEntries.EndUpdate()
            lvwREEntriesCopy.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If blnSaveMode = False Then
            If lvwREEntries.SelectedItems.Count = 0 Then
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If

        Else
            If Len(txtName.Text) = 0 Then
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
            Else
                ' Checks the full copy list, not the filtered view, so an existing entry hidden by
                ' the search still triggers the overwrite prompt. The match ignores case, so
                ' "Weekly" matches "WEEKLY".
                For Each oItem As ListViewItem In lvwREEntriesCopy.Items
                    If StrComp(oItem.Text, txtName.Text, CompareMethod.Text) = 0 Then
                        If MessageBox.Show("Overwrite existing entry?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                            Exit Sub
                        End If
                    End If
                Next
            End If

        End If

        ' In recall mode a selection is required by this point; in save mode a non-empty name is
        ' required and any overwrite is confirmed.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Double-click or Enter goes through OK_Button_Click, so the same mode checks apply as when
    ''' clicking OK.
    ''' </summary>
    Private Sub lvwREEntries_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwREEntries.ItemActivate
        '-----------------------------------------------------------------------
        'DESCR: ENTER KEY SELECTS
        '-----------------------------------------------------------------------
        OK_Button.PerformClick()
    End Sub

    Private Sub lvwREEntries_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwREEntries.SelectedIndexChanged
        If lvwREEntries.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
            strPickedREName = ""
            ' Clearing the name box also raises its TextChanged, which blanks strPickedREName
            ' again and leaves OK disabled.
            txtName.Clear()

        Else
            strPickedREName = lvwREEntries.SelectedItems(0).Text
            txtName.Text = strPickedREName
            OK_Button.Enabled = True

        End If
    End Sub

    Private Sub txtName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress
        ' Typing a name clears the list selection, so the typed text is used rather than a picked
        ' entry. The name box keeps its text and caret so the picked name can be edited.
        Dim intStart As Integer = txtName.SelectionStart
        Dim intLength As Integer = txtName.SelectionLength
        Dim strKeep As String = txtName.Text
        ' Clearing the selection raises SelectedIndexChanged, which empties txtName, so the text
        ' and selection range are saved before this call and restored after it.
        lvwREEntries.SelectedItems.Clear()
        txtName.Text = strKeep
        txtName.Select(intStart, intLength)
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        If Len(txtName.Text) > 0 Then
            strPickedREName = txtName.Text
            OK_Button.Enabled = True
        Else
            strPickedREName = ""
            OK_Button.Enabled = False
        End If

    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Call DoSearch()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        Call DoSearch()
    End Sub

    ''' <summary>
    ''' Rebuilds the visible list from the full copy on every keystroke or button click. A row is
    ''' kept when the search text is empty or appears, ignoring case, in the name, the displayed
    ''' date or the customer name. For example, "smi" keeps a row whose customer is "Smith Ltd" even
    ''' if the entry name does not contain it.
    ''' </summary>
    Private Sub DoSearch()
        Dim bolMoveMe As Boolean = False
        Dim strData As String = ""
        Dim lvwMyList As ListView = Nothing

        strData = txtSearch.Text

        lvwMyList = lvwREEntriesCopy

        lvwREEntries.BeginUpdate()

        lvwREEntries.Items.Clear()

        Try

            For icv = 0 To lvwMyList.Items.Count - 1
                bolMoveMe = False

                Dim oItemFound As ListViewItem = lvwMyList.Items(icv)

                If Len(strData) = 0 Then
                    bolMoveMe = True
                Else
                    If InStr(oItemFound.Text, strData, CompareMethod.Text) > 0 Then
                        bolMoveMe = True
                    End If
                    If InStr(oItemFound.SubItems(1).Text, strData, CompareMethod.Text) > 0 Then
                        bolMoveMe = True
                    End If
                    If InStr(oItemFound.SubItems(2).Text, strData, CompareMethod.Text) > 0 Then
                        bolMoveMe = True
                    End If


                End If

                If bolMoveMe = True Then
                    Dim oItem As ListViewItem = lvwREEntries.Items.Add(oItemFound.Text)
                    oItem.SubItems.Add(oItemFound.SubItems(1).Text)
                    oItem.SubItems.Add(oItemFound.SubItems(2).Text)

                End If
            Next
        Catch

        Finally
            ' Selecting the first match raises SelectedIndexChanged, which fills txtName and
            ' strPickedREName and enables OK, so Enter after typing a search picks the top result.
            If lvwREEntries.Items.Count > 0 Then
                lvwREEntries.Items(0).Selected = True
            End If
            lvwREEntries.EndUpdate()
        End Try

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lvwREEntries.SelectedItems.Count = 0 Then Exit Sub
        If MessageBox.Show("Delete " & lvwREEntries.SelectedItems(0).Text & "?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Removes every row with this exact name. The reload that follows shows the full list
            ' again, without the current search filter.
            Dim oCmd As New SqlClient.SqlCommand("DELETE FROM tblSalesRE WHERE strREName = @SQREName", cn)
            oCmd.Parameters.AddWithValue("@SQREName", lvwREEntries.SelectedItems(0).Text)
            oCmd.ExecuteNonQuery()

            ' RefreshForm closes the connection in its own Finally block, so the state check below
            ' usually finds it already closed.
            Call Me.RefreshForm()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try
    End Sub
End Class
End Namespace
