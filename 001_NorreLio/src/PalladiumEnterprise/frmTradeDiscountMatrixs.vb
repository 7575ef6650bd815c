' Lists the trade discount matrix types stored in tblTradeDiscMatrix and lets the user create,
' edit, copy or delete them. Each action opens frmTradeDiscountMatrix in the matching mode and
' then calls MainForm.RefreshAllForms; in VPN mode it also reloads this list directly through
' RefreshForm. Every method shares the connection cn: it opens cn if needed and closes it in a
' Finally block. The matrix type named DEFAULT is protected throughout: it cannot be deleted, its
' name and description cannot be edited, and it is always shown as Fixed.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common
Imports NorreLio.PalladiumEnterprise.clCommon
Imports NorreLio.PalladiumEnterprise.mSystemVariables

Namespace NorreLio.PalladiumEnterprise
Public Class frmTradeDiscountMatrixs


    ''' <summary>
    ''' Compared with StrComp in text mode, so any casing of this name counts as the default matrix
    ''' type.
    ''' </summary>
    Private Const DefaultMatrixType As String = "DEFAULT"

    Private Sub frmTradeDiscountMatrixs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tslCoName.Text = Settings.mSysVariables.PL_CurrentCompanyName

        ' Only Edit and Delete depend on user rights; New and Copy stay enabled for every user.
        btnEdit.Enabled = mSystemVariables.PL_oCurrentUser.ARMatrixTypeEdit
        btnDelete.Enabled = mSystemVariables.PL_oCurrentUser.ARMatrixTypeRemove
        RefreshForm()

    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim frmNewTradeDiscountMatrix As frmTradeDiscountMatrix = New frmTradeDiscountMatrix(frmTradeDiscountMatrix.MatrixType.MatrixNew)
        frmNewTradeDiscountMatrix.ShowDialog(Me)
        MainForm.RefreshAllForms()
        ' The list is reloaded only after the dialog closes, because ShowDialog blocks until then.
        If Settings.mSysVariables.PL_VPNModeOn Then RefreshForm()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If lvwMatrix.SelectedItems.Count = 0 Then Exit Sub

        Dim frmEditTradeDiscountMatrix As frmTradeDiscountMatrix = New frmTradeDiscountMatrix(frmTradeDiscountMatrix.MatrixType.MatrixEdit)

        Try
            ' For the default type the name and description are locked, and Inactive is forced off
            ' and disabled, so the default type can never be made inactive from this dialog.
            If StrComp(lvwMatrix.SelectedItems(0).Text, DefaultMatrixType, CompareMethod.Text) = 0 Then
                ' Can't change default matrix type
                frmEditTradeDiscountMatrix.txtName.Enabled = False
                frmEditTradeDiscountMatrix.txtDescription.Enabled = False
                frmEditTradeDiscountMatrix.chkInactive.Checked = False
                frmEditTradeDiscountMatrix.chkInactive.Enabled = False
            End If

            If cn.State <> ConnectionState.Open Then cn.Open()
            With New SqlCommand("SELECT * FROM tblTradeDiscMatrix WHERE strMatrixType = @SQstrMatrixType", cn)

                .Parameters.AddWithValue("@SQstrMatrixType", lvwMatrix.SelectedItems(0).Text)

                Using dr As SqlDataReader = .ExecuteReader
                    ' The fields are read by position in SELECT * order: 0 is the name, 1 the
                    ' description, 2 the inactive flag and 3 the apply-discount flag. A change in
                    ' the table's column order would shift these values.
                    dr.Read()
                    With frmEditTradeDiscountMatrix
                        .txtName.Text = dr(0)
                        .txtDescription.Text = dr(1)
                        .chkInactive.Checked = dr(2)
                        ' Both option buttons are set from the same flag so exactly one is
                        ' checked: True gives "included items only" and False gives "all items".
                        .optAllItems.Checked = Not CBool(dr(3))
                        .optInclItemsOnly.Checked = dr(3)
                    End With
                    dr.Close()
                End Using

            End With

            ' The values as loaded are kept in Tag properties, so the edit form has the originals
            ' next to whatever the user changes.
            frmEditTradeDiscountMatrix.txtName.Tag = frmEditTradeDiscountMatrix.txtName.Text
            frmEditTradeDiscountMatrix.txtDescription.Tag = frmEditTradeDiscountMatrix.txtDescription.Text
            frmEditTradeDiscountMatrix.chkInactive.Tag = frmEditTradeDiscountMatrix.chkInactive.Checked
            frmEditTradeDiscountMatrix.gbApplyDiscount.Tag = frmEditTradeDiscountMatrix.optInclItemsOnly.Checked
        Catch exp As Exception
            ErrorDialog.Show(exp, Me, False)
            ' On a load error the edit dialog is never shown.
            Exit Sub
        Finally
            ' ConnectionState.Closed is 0, so any other state converts to True and the connection
            ' is closed. Errors from Close are ignored.
            Try : If cn.State Then cn.Close()
            Catch : End Try
        End Try

        frmEditTradeDiscountMatrix.ShowDialog(Me)
        MainForm.RefreshAllForms()
        If Settings.mSysVariables.PL_VPNModeOn Then RefreshForm()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lvwMatrix.SelectedItems.Count = 0 Then Exit Sub

        Try
            If StrComp(lvwMatrix.SelectedItems(0).Text, DefaultMatrixType, CompareMethod.Text) = 0 Then
                ' This exception is caught by the Catch below and shown in the error dialog, so no
                ' DELETE is sent for the default type.
                Throw New Settings.InvalidUserOperationException("Unable to Delete Default Trade Discount Matrix Type.")
            End If

            If cn.State <> ConnectionState.Open Then cn.Open()
            With New SqlCommand("DELETE FROM tblTradeDiscMatrix WHERE strMatrixType = @SQstrMatrixType", cn)
                .Parameters.AddWithValue("@SQstrMatrixType", lvwMatrix.SelectedItems(0).Text)
                .ExecuteNonQuery()
            End With

            ' The refresh runs only when the delete succeeds; a failure skips straight to the
            ' error dialog.
            MainForm.RefreshAllForms()
            If Settings.mSysVariables.PL_VPNModeOn Then RefreshForm()
        Catch exp As Exception
            ErrorDialog.Show(exp, Me, False)
        Finally
            Try : If cn.State Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        If lvwMatrix.SelectedItems.Count = 0 Then Exit Sub

        Dim frmEditTradeDiscountMatrix As frmTradeDiscountMatrix = New frmTradeDiscountMatrix(frmTradeDiscountMatrix.MatrixType.MatrixCopy)
        ' Starts as Nothing so the Catch can tell whether a transaction was begun before the
        ' failure.
        Dim trn As SqlTransaction = Nothing

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            trn = cn.BeginTransaction()

            Dim intNoOfCopies As Integer
            ' Counts existing names that start with "<<COPY" to pick the next number. With none
            ' the name is "<<COPY>>"; with two it is "<<COPY3>>".
            intNoOfCopies = New SqlCommand("SELECT COUNT(strMatrixType) FROM tblTradeDiscMatrix WHERE strMatrixType LIKE '<<COPY%'", cn, trn).ExecuteScalar()
            Dim strNewMatrix As String = ""
            If intNoOfCopies = 0 Then
                strNewMatrix = "<<COPY>>"
            Else
                strNewMatrix = "<<COPY" & (intNoOfCopies + 1) & ">>"
            End If
            ' If that name is already taken, the number goes up until a free name is found.
            Do
                Dim cmdExists As New SqlCommand("SELECT COUNT(strMatrixType) FROM tblTradeDiscMatrix WHERE strMatrixType = @SQstrMatrixTypeCopy", cn, trn)
                cmdExists.Parameters.AddWithValue("@SQstrMatrixTypeCopy", strNewMatrix)
                ' Example: if "<<COPY3>>" already exists, the count rises to 3 and "<<COPY4>>" is
                ' tried next, until a name with no match is found.
                If CInt(cmdExists.ExecuteScalar()) = 0 Then Exit Do
                intNoOfCopies += 1
                strNewMatrix = "<<COPY" & (intNoOfCopies + 1) & ">>"
            Loop

            ' Creates the new header with an empty description and both inactive and apply flags
            ' at 0. VALUES is positional, so it depends on the table's column order.
            With New SqlCommand("INSERT INTO tblTradeDiscMatrix VALUES (@SQstrMatrixTypeCopy, '', 0, 0, GetDate())", cn, trn)
                .Parameters.AddWithValue("@SQstrMatrixTypeCopy", strNewMatrix)
                .ExecuteNonQuery()
            End With

            ' The source IDs are collected and the reader is closed before any insert runs. A
            ' SqlDataReader blocks other commands on the same connection unless multiple active
            ' result sets are enabled.
            Dim arrMatrixID As ArrayList = New ArrayList
            With New SqlCommand("SELECT uidMatrixID FROM tblTradeDiscMatrixTypes WHERE strMatrixType = @SQstrMatrixType", cn, trn)
                .Parameters.AddWithValue("@SQstrMatrixType", lvwMatrix.SelectedItems(0).Text)

                Using dr As SqlDataReader = .ExecuteReader
                    Do While dr.Read
                        arrMatrixID.Add(dr(0))
                    Loop
                    dr.Close()
                End Using
            End With

            Dim i As Integer
            For i = 0 To arrMatrixID.Count - 1
                ' Each source matrix gets a fresh Guid. Its header row, with dates and inactive
                ' flag, and all its detail rows, with type, line number, value range, discount and
                ' part number, are copied under the new ID and copy name.
                Dim uidMatrixIDNew As Guid = Guid.NewGuid

                With New SqlCommand("INSERT INTO tblTradeDiscMatrixTypes SELECT @SQuidMatrixIDNew, @SQstrMatrixTypeCopy, dteStartDate, dteFinishDate, bitInactive, GetDate() FROM tblTradeDiscMatrixTypes WHERE strMatrixType = @SQstrMatrixType AND uidMatrixID = @SQuidMatrixID", cn, trn)


                    .Parameters.AddWithValue("@SQstrMatrixTypeCopy", strNewMatrix)
                    .Parameters.AddWithValue("@SQstrMatrixType", lvwMatrix.SelectedItems(0).Text)
                    .Parameters.AddWithValue("@SQuidMatrixIDNew", uidMatrixIDNew)
                    .Parameters.AddWithValue("@SQuidMatrixID", arrMatrixID(i))
                    .ExecuteNonQuery()

                    With New SqlCommand("INSERT INTO tblTradeDiscMatrixTypesDT SELECT @SQuidMatrixIDNew, intType, intLineNo, decValueFrom, decValueTo, decDiscPerc, strPartNumber, GetDate() FROM tblTradeDiscMatrixTypesDT WHERE uidMatrixID = @SQuidMatrixID", cn, trn)
                        .Parameters.AddWithValue("@SQuidMatrixIDNew", uidMatrixIDNew)
                        .Parameters.AddWithValue("@SQuidMatrixID", arrMatrixID(i))
                        .ExecuteNonQuery()
                    End With

                End With
            Next

            ' Only the new name is passed to the copy dialog, through the Tag of txtName.
            frmEditTradeDiscountMatrix.txtName.Tag = strNewMatrix

            ' The copy is committed before the dialog opens, so it exists in the table whatever
            ' the user does in the dialog.
            trn.Commit()
        Catch exp As Exception
            ' Rollback errors are ignored so that the original error is the one reported.
            Try : If Not trn Is Nothing Then trn.Rollback()
            Catch : End Try
            ErrorDialog.Show(exp, Me, False)
            Exit Sub
        Finally
            Try : If cn.State Then cn.Close()
            Catch : End Try
        End Try

        frmEditTradeDiscountMatrix.ShowDialog(Me)
        MainForm.RefreshAllForms()
        If Settings.mSysVariables.PL_VPNModeOn Then RefreshForm()
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        clCommon.BackToHome(Me)
    End Sub

    Private Sub btnInactive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInactive.Click
        RefreshForm()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub

    Private Sub lvwMatrix_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMatrix.ItemActivate
        ' Activating an item, for example by double-click or Enter, opens it for editing.
        btnEdit.PerformClick()
    End Sub

    Private Sub lvwMatrix_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwMatrix.KeyDown
        ' The confirmation is asked only here; clicking the Delete button itself deletes without
        ' asking.
        If (e.KeyCode = Keys.Delete) And btnDelete.Enabled And (lvwMatrix.SelectedItems.Count <> 0) Then
            If MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName _
                    , MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

            btnDelete.PerformClick()
        End If
    End Sub


    ''' <summary>
    ''' Finds the first row where the search text is a case-insensitive prefix of the name,
    ''' description, apply-discount or status column, checked in that order, and selects it. For
    ''' example, "def" matches DEFAULT. SearchText, when given, takes priority over the text box.
    ''' </summary>
    Private Sub DoSearch(Optional ByVal SearchText As String = "")
        ' With no text to search, nothing changes, including the current selection.
        If (Len(txtSearch.Text) = 0) And (Len(SearchText) = 0) Then Exit Sub
        Dim sToSeek As String = ""
        If Len(SearchText) > 0 Then
            sToSeek = SearchText
        Else
            sToSeek = txtSearch.Text
        End If

        Try
            Dim i As Integer
            Dim itm As ListViewItem
            For i = 0 To lvwMatrix.Items.Count - 1
                itm = lvwMatrix.Items(i)
                ' Mid$ returns the whole string when the length is too long, so search text longer
                ' than a cell never matches it.
                If StrComp(sToSeek, Mid$(itm.Text, 1, Len(sToSeek)), CompareMethod.Text) = 0 Then
                    itm.Selected = True
                    ' Scrolling to the last item first and then back to the match tends to leave
                    ' the match near the top of the view.
                    lvwMatrix.EnsureVisible(lvwMatrix.Items.Count - 1)
                    itm.EnsureVisible()
                    Exit For
                ElseIf StrComp(sToSeek, Mid$(itm.SubItems(1).Text, 1, Len(sToSeek)), CompareMethod.Text) = 0 Then
                    itm.Selected = True
                    lvwMatrix.EnsureVisible(lvwMatrix.Items.Count - 1)
                    itm.EnsureVisible()
                    Exit For
                ElseIf StrComp(sToSeek, Mid$(itm.SubItems(2).Text, 1, Len(sToSeek)), CompareMethod.Text) = 0 Then
                    itm.Selected = True
                    lvwMatrix.EnsureVisible(lvwMatrix.Items.Count - 1)
                    itm.EnsureVisible()
                    Exit For
                ElseIf StrComp(sToSeek, Mid$(itm.SubItems(3).Text, 1, Len(sToSeek)), CompareMethod.Text) = 0 Then
                    itm.Selected = True
                    lvwMatrix.EnsureVisible(lvwMatrix.Items.Count - 1)
                    itm.EnsureVisible()
                    Exit For
                End If
            Next i
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Reloads the list and then restores the selection by position rather than by name. A row that
    ''' moves after an insert or delete can therefore leave a different matrix selected.
    ''' </summary>
    Public Sub RefreshForm()
        Dim intSelectedIndex As Integer = -1
        If lvwMatrix.SelectedItems.Count > 0 Then intSelectedIndex = lvwMatrix.SelectedItems(0).Index

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            lvwMatrix.BeginUpdate()
            lvwMatrix.Items.Clear()

            Dim cmdSQL As New SqlClient.SqlCommand
            cmdSQL.Connection = cn
            ' When btnInactive is checked, inactive types are listed as well; otherwise only
            ' active ones are shown.
            If Not btnInactive.Checked Then
                cmdSQL.CommandText = "SELECT strMatrixType, strDesc, bitInactive, bitApplyDisc FROM tblTradeDiscMatrix WHERE bitInactive = 0 ORDER BY strMatrixType"
            Else
                cmdSQL.CommandText = "SELECT strMatrixType, strDesc, bitInactive, bitApplyDisc FROM tblTradeDiscMatrix ORDER BY strMatrixType"
            End If

            Using dr As SqlClient.SqlDataReader = cmdSQL.ExecuteReader
                Do While dr.Read
                    Dim lItem As ListViewItem = lvwMatrix.Items.Add(CStr(dr(0)))
                    lItem.SubItems.Add(CStr(dr(1)))
                    ' bitApplyDisc decides the third column, matching how the edit dialog maps the
                    ' same flag to its option buttons.
                    If dr(3) Then
                        lItem.SubItems.Add("Included Items Only")
                    Else
                        lItem.SubItems.Add("All Items")
                    End If
                    ' DEFAULT is shown as Fixed with image 2 whatever its inactive flag, and this
                    ' check comes before the active/inactive test.
                    If StrComp(dr(0), DefaultMatrixType, CompareMethod.Text) = 0 Then
                        lItem.SubItems.Add("Fixed")
                        lItem.ImageIndex = 2
                    ElseIf Not CBool(dr(2)) Then
                        lItem.SubItems.Add("Active")
                        lItem.ImageIndex = 0
                    Else
                        lItem.SubItems.Add("Inactive")
                        lItem.ImageIndex = 1
                    End If
                Loop
                dr.Close()
            End Using

        Catch exp As Exception
            ' The list is emptied on error so a partly loaded list is never shown.
            lvwMatrix.Items.Clear()
            ErrorDialog.Show(exp, Me, False)
        Finally
            lvwMatrix.EndUpdate()
            Try : If cn.State Then cn.Close()
            Catch : End Try
        End Try

        Try
            If intSelectedIndex = -1 Then Exit Sub
            If lvwMatrix.Items.Count = 0 Then Exit Sub

            ' The index is clamped to the new item count. For example, with index 5 selected and
            ' only 4 rows left after a delete, row 3 is selected.
            If intSelectedIndex > lvwMatrix.Items.Count - 1 Then intSelectedIndex = lvwMatrix.Items.Count - 1
            lvwMatrix.Items.Item(intSelectedIndex).Selected = True
            lvwMatrix.EnsureVisible(lvwMatrix.Items.Count - 1)
            ' As in DoSearch, scrolling to the end and then back brings the restored row into view
            ' near the top.
            lvwMatrix.EnsureVisible(intSelectedIndex)
        Catch
        End Try
    End Sub

End Class
End Namespace
