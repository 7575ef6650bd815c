' Collects the settings for a point-of-sale drawer: a name, a customer, accounts chosen through
' picker dialogs, a profit center, and up to twelve tender types whose EFT terminal identifiers
' are gathered into a combo box. Each picker handler writes its result into a text box pair and
' then calls GoodToGo, which works out from the current field contents whether OK may be pressed.
' Checking or unchecking a tender type queries tblTenderTypes over the shared connection in
' mSystemVariables, which is opened on demand and not closed here. Errors in the tender and
' profit-center handlers go to the shared error dialog instead of propagating.
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mEnums
Imports System.Data.SqlClient


Namespace NorreLio.PalladiumEnterprise
Public Class frmPOSDrawer
    ''' <summary>
    ''' Fills the expense account pair. GoodToGo does not inspect txtAcct4, so this choice never
    ''' enables OK by itself.
    ''' </summary>
    Private Sub cmdFind4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind4.Click

        Dim frm As New frmAccountPicker(frmAccountPicker.AcctToFind.Expense, False, False, "", "", mEnums.PL_DepartmentReq.NotRequired, DateTime.MinValue, False, "", Nothing, False)
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtAcct4.Text = frm.strPickedAcctDeptString
            txtDesc4.Text = frm.strPickedAccountDesc
            GoodToGo()
        End If
    End Sub

    ''' <summary>
    ''' Picks the transfer-from account. txtAcctFrom is one of the fields GoodToGo requires.
    ''' </summary>
    Private Sub cmdFindFrom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindFrom.Click
        Dim frm As New frmAccountPicker(frmAccountPicker.AcctToFind.BankTransfer, False, False, "", "", mEnums.PL_DepartmentReq.NotRequired, DateTime.MinValue, False, "", Nothing, False)
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtAcctFrom.Text = frm.strPickedAcctDeptString
            txtDescFrom.Text = frm.strPickedAccountDesc
            GoodToGo()
        End If
    End Sub


    ''' <summary>
    ''' OK is enabled only when the name, the from-account and the customer are all non-empty, at
    ''' least one tender type is checked, and a department is selected if departments are enabled.
    ''' Every other combination disables it. For example, with departments enabled and
    ''' cboDepartment.SelectedIndex at -1, OK stays disabled even when every text box is filled. The
    ''' receipt account, the expense account and the profit center play no part.
    ''' </summary>
    Friend Sub GoodToGo()
        If Len(txtName.Text) > 0 Then
            If lvwTenderTypes.CheckedItems.Count > 0 Then
                If Len(txtAcctFrom.Text) > 0 Then
                    If Len(txtCustName.Text) > 0 Then
                        If mSystemVariables.PL_DepartmentsEnabled = True And cboDepartment.SelectedIndex >= 0 Then
                            OK_Button.Enabled = True
                        Else
                            If mSystemVariables.PL_DepartmentsEnabled = False Then
                                OK_Button.Enabled = True
                            Else
                                OK_Button.Enabled = False
                            End If
                        End If
                    Else
                        OK_Button.Enabled = False
                    End If
                Else
                    OK_Button.Enabled = False
                End If
            Else
                OK_Button.Enabled = False
            End If
        Else
            OK_Button.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The picker fields are written only by their handlers, which call GoodToGo themselves. The
    ''' name is typed by the user, so it needs this hook to re-check OK.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' The receipt account comes from the bank-account list. GoodToGo does not check it.
    ''' </summary>
    Private Sub cmdFindReceipt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindReceipt.Click
        Dim frm As New frmAccountPicker(frmAccountPicker.AcctToFind.Bank, False, False, "", "", mEnums.PL_DepartmentReq.NotRequired, DateTime.MinValue, False, "", Nothing, False)
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtAcctReceipt.Text = frm.strPickedAcctDeptString
            txtDescReceipt.Text = frm.strPickedAccountDesc
            GoodToGo()
        End If
    End Sub

    Private Sub lvwTenderTypes_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwTenderTypes.ItemChecked
        Try
            ' ItemChecked fires after the check has been applied, so reaching 13 means the 13th
            ' item was just checked. It is unchecked again without running this handler, which
            ' leaves at most 12 checked.
            If Me.lvwTenderTypes.CheckedItems.Count = 13 Then
                RemoveHandler lvwTenderTypes.ItemChecked, AddressOf lvwTenderTypes_ItemChecked
                e.Item.Checked = False
                AddHandler lvwTenderTypes.ItemChecked, AddressOf lvwTenderTypes_ItemChecked
                Throw New InvalidUserOperationException("The Maximum Amount Of Tender Types Have Been Selected.")
            Else
                ' Checking a tender adds its terminal IDs to cboPEDId. Only tenders with EFT
                ' integration return rows, so other tenders add nothing.
                If e.Item.Checked = True Then
                    If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                    Dim dt As New DataTable
                    Dim ad As New System.Data.SqlClient.SqlDataAdapter("select strPEDId from tblTenderTypes where bitEFTIntegration = 1 and strName = @strName", mSystemVariables.cn)
                    ad.SelectCommand.Parameters.AddWithValue("@strName", e.Item.Text)
                    ad.Fill(dt)
                    If dt IsNot Nothing And dt.Rows.Count > 0 Then
                        For i = 0 To dt.Rows.Count - 1
                            If Not String.IsNullOrEmpty(dt.Rows(i)(0)) Then
                                ' strPEDId holds a comma-separated list. For example, "A1,,B2"
                                ' yields A1 and B2, and the empty piece is skipped below.
                                Dim words As String() = dt.Rows(i)(0).ToString.Split(New Char() {","c})
                                For Each word As String In words
                                    If Not String.IsNullOrEmpty(word) Then
                                        ' Items.Add does not skip duplicates, so two checked
                                        ' tenders that share an ID list it twice. That keeps one
                                        ' copy per checked tender, which the removal path below
                                        ' relies on.
                                        cboPEDId.Items.Add(word)
                                    End If

                                Next
                            End If
                        Next
                    End If
                    If cboPEDId.Items.Count > 0 Then
                        cboPEDId.Enabled = True
                        lblPEDId.Enabled = True
                    End If
                Else
                    If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                    Dim dt As New DataTable
                    Dim ad As New System.Data.SqlClient.SqlDataAdapter("select strPEDId from tblTenderTypes where bitEFTIntegration = 1 and strName = @strName", mSystemVariables.cn)
                    ad.SelectCommand.Parameters.AddWithValue("@strName", e.Item.Text)
                    ad.Fill(dt)
                    If dt IsNot Nothing And dt.Rows.Count > 0 Then
                        For i = 0 To dt.Rows.Count - 1
                            If Not String.IsNullOrEmpty(dt.Rows(i)(0)) Then
                                Dim words As String() = dt.Rows(i)(0).ToString.Split(New Char() {","c})
                                For Each word As String In words

                                    If Not String.IsNullOrEmpty(word) Then

                                        cboPEDId.Items.Remove(word)
                                    End If
                                Next
                            End If
                        Next
                    End If

                    ' The combo and its label are disabled only when no checked tender contributes
                    ' an ID.
                    If cboPEDId.Items.Count = 0 Then
                        cboPEDId.Enabled = False
                        lblPEDId.Enabled = False
                    End If

                End If

            End If
        Catch ex As Exception
            ' This also receives the message thrown when a 13th item is checked, so the user sees
            ' it as a dialog.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' This runs after both success and error, so OK reflects the new checked count,
            ' including when the limit has just unchecked an item.
            GoodToGo()
        End Try
    End Sub
    Private Sub frmPOSDrawer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dpiX As Integer
        Dim dpiY As Integer
        Using formGraphics As Graphics = Me.CreateGraphics()
            dpiX = CInt(formGraphics.DpiX)
            dpiY = CInt(formGraphics.DpiY)
        End Using
        ' The font resize runs only when the DPI is strictly between 100 and 125. For example, 120
        ' DPI (125% scaling) triggers it, while 96 and 144 do not.
        If 100 < dpiX And 125 > dpiX Then
            Dim nameList As New List(Of String)
            Dim resizer As New FontResize
            resizer.ChangeFontSize(CType(Me, Form), nameList)
        End If

    End Sub
    Private Sub cmdCustLookup_Click(sender As Object, e As EventArgs) Handles cmdCustLookup.Click
        ' The customer number, not a name, is written into txtCustName, which GoodToGo requires to
        ' be non-empty.
        Dim frm As New frmCustomerPickerNew(False, "", False, "", "", DateTime.MinValue, False, Nothing)

        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtCustName.Text = frm.strCustNumberPicked
            GoodToGo()
        End If
    End Sub
    Private Sub cmdProfitCenter_Click(sender As Object, e As EventArgs) Handles cmdProfitCenter.Click
        Try

            Dim frm As New frmCentersPicker(False, True, "")
            ' LoadTheForm is called before ShowDialog so the tree is populated when the dialog
            ' opens.
            frm.LoadTheForm()
            If frm.ShowDialog(Me) = DialogResult.OK Then
                ' Pressing OK with no node selected leaves the current profit center unchanged.
                If frm.trvCenters.SelectedNode Is Nothing Then Exit Sub

                ' The "- None -" node is matched case-insensitively and clears both Text and Tag.
                ' Any other node stores its full path for display and its own Tag.
                If StrComp(frm.trvCenters.SelectedNode.FullPath, "- None -", CompareMethod.Text) = 0 Then
                    Me.txtProfitCenter.Text = CType("", String)
                    Me.txtProfitCenter.Tag = CType("", String)
                Else
                    Me.txtProfitCenter.Text = frm.trvCenters.SelectedNode.FullPath
                    Me.txtProfitCenter.Tag = frm.trvCenters.SelectedNode.Tag
                End If

            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub
End Class
End Namespace
