' Edits one customer category in a modal dialog: its item code, description, inactive flag, a user
' access list and optional HP settings. GoodToGo sets whether OK is enabled, and the text,
' checkbox and list-move handlers all call it. The access lists work as a pair: items move between
' lstNoAccess and lstAllowed and are never copied into both. LoadTaxCodes fills the tax code
' combos from the database through the shared connection cn. OK also runs CheckHPCompleteCat, so
' the dialog only closes with OK once both HP fields are filled.
Imports System.Data.SqlClient
Imports C1.Win.C1Chart
Imports System.Data.OleDb
Namespace NorreLio.PalladiumEnterprise
Public Class frmCustomerCat

#Region "Properties"

    ''' <summary>
    ''' The caption starts with the configurable customer label held in PL_NameCustomer.
    ''' </summary>
    Private Sub frmCustomerCat_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = PL_NameCustomer & " Category"
        Dim DPI As Integer
        '-------------------------------------------------------------
        ' Work out the DPI settings of the screen
        '-------------------------------------------------------------
        Using g As Graphics = Me.CreateGraphics()
            DPI = g.DpiX
            Dim dpiy As Integer = g.DpiY
        End Using
        ' Fonts are resized only when the horizontal DPI is 101 to 124, so 96 and 125 both keep
        ' the designed sizes.
        If (DPI > 100) And (DPI < 125) Then
            'Resize Fonts
            Dim usercontrols As New List(Of String)
            Dim resizecls As New FontResize
            FontResize.ChangeFontSize(Me, usercontrols)
        End If
    End Sub

#End Region

#Region "Functions"
    ''' <summary>
    ''' Fills two parallel combos row by row, so index n of cboInstallTaxCodeHidden holds the bare
    ''' code for the "code - description" text at index n of cboInstallTaxCode. Only codes with a
    ''' tblTaxCodeExt row whose rate is zero pass the WHERE clause, because a missing row gives a
    ''' null decRate.
    ''' </summary>
    Friend Sub LoadTaxCodes()
        'Tax Code for stamp duty
        Try

            ' cn is opened only if needed, but the Finally block below closes it either way, so a
            ' caller that had it open gets it back closed.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Dim cm As New SqlCommand("SELECT t1.strTaxCode + ' - ' + t1.strDescription, t1.strTaxCode, t1.bitDefCustomers from tblTaxCodes t1 " & _
                                     "left join tblTaxCodeExt t2 ON t1.strTaxCode = t2.strTaxCode " & _
                                     "WHERE (t1.intAllowedJournals = 0 OR t1.intAllowedJournals = 1) AND t2.decRate = 0 ORDER BY t1.strTaxCode", cn)
            Using rd As SqlDataReader = cm.ExecuteReader
                While rd.Read
                    Me.cboInstallTaxCode.Items.Add(CStr(rd.Item(0)))
                    Me.cboInstallTaxCodeHidden.Items.Add(CStr(rd.Item(1)))
                End While
                rd.Close()
            End Using
        Catch ex As Exception
            ' A failed read can leave the combos partly filled, holding the rows read before the
            ' error.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Always returns True when chkHPCat is unchecked. When it is checked, the first empty field is
    ''' named and the tax code is not checked until the finance charge item is filled. For example,
    ''' with both empty the message names only "Finance Charge".
    ''' </summary>
    Private Function CheckHPCompleteCat()
        Dim message As String = ""
        Dim result As Boolean = True
        If chkHPCat.Checked Then
            If txtInstallFCItem.Text = "" Then
                message = "Finance Charge"
                result = False
            ElseIf cboInstallTaxCode.Text = "" Then
                message = "Finance Charge Tax Code"
                result = False
            End If
            If result = False Then
                MessageBox.Show("The HP enabled category should be completely populated. Please populate the " & message & " field.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
        Return result
    End Function
#End Region

#Region "Button Events"
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim isComplete = CheckHPCompleteCat()
        ' Comparison binds tighter than Not, so this reads Not (isComplete = False). The dialog
        ' stays open when the HP check fails.
        If Not isComplete = False Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region "Control Events"
    Private Sub txtItem_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItem.TextChanged
        GoodToGo()
    End Sub

    Private Sub txtDesc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDesc.TextChanged
        GoodToGo()
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Security takes priority: with chkEnableSecurity ticked and no allowed entries, OK stays
    ''' disabled even with an item code filled in. Otherwise OK is enabled only when txtItem is not
    ''' empty. The description and inactive flag do not change the result.
    ''' </summary>
    Private Sub GoodToGo()
        If chkEnableSecurity.Checked = True And lstAllowed.Items.Count = 0 Then
            OK_Button.Enabled = False
        ElseIf Len(txtItem.Text) > 0 Then
            OK_Button.Enabled = True
        Else
            OK_Button.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Only spaces typed at the keyboard are blocked; the text can still gain spaces in other ways.
    ''' </summary>
    Private Sub txtItem_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItem.KeyDown
        'ignore spaces
        If e.KeyCode = Keys.Space Then
            e.Handled = True
            e.SuppressKeyPress = True
            Beep()
        End If

    End Sub
    Private Sub cmdInstallFCItem_Click(sender As Object, e As EventArgs) Handles cmdInstallFCItem.Click
        ' Opens the picker for service items with multiple selection hidden, so only one part can
        ' be returned.
        Dim myFrmInvPicker = New frmInvPickerNew(frmInvPickerNew.InvTypeFind.Service, "", "", False, "REGULAR", "", True, False, "", False, "")
        myFrmInvPicker.tssMultipleSelect.Visible = False
        myFrmInvPicker.cboMultipleSelect.Visible = False

        ' txtInstallFCItem changes only when the picker closes with OK.
        If myFrmInvPicker.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Me.txtInstallFCItem.Text = myFrmInvPicker.strPickedPart
        End If

    End Sub

#End Region

#Region "Security"

    ''' <summary>
    ''' Every security control follows the checkbox. GoodToGo runs again because its
    ''' empty-allowed-list rule depends on this checkbox.
    ''' </summary>
    Private Sub chkEnableSecurity_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnableSecurity.CheckedChanged
        lstAllowed.Enabled = chkEnableSecurity.Checked
        lstNoAccess.Enabled = chkEnableSecurity.Checked
        cmdSecAdd.Enabled = chkEnableSecurity.Checked
        cmdSecAddAll.Enabled = chkEnableSecurity.Checked
        cmdSecRemove.Enabled = chkEnableSecurity.Checked
        cmdSecRemoveAll.Enabled = chkEnableSecurity.Checked
        lblNoAccess.Enabled = chkEnableSecurity.Checked
        lblAllowed.Enabled = chkEnableSecurity.Checked
        GoodToGo()
    End Sub

    Private Sub cmdSecAdd_Click(sender As Object, e As EventArgs) Handles cmdSecAdd.Click
        If lstNoAccess.SelectedItem IsNot Nothing Then
            lstAllowed.Items.Add(lstNoAccess.SelectedItem)

            ' The index is taken before removal so the selection can stay at the same position.
            ' For example, removing index 4 from five items leaves four; 4 is past the last index
            ' 3, so index 3 is selected.
            Dim selectedIndex = lstNoAccess.SelectedIndex
            lstNoAccess.Items.Remove(lstNoAccess.SelectedItem)

            If lstNoAccess.Items.Count > 0 Then
                If selectedIndex <= lstNoAccess.Items.Count - 1 Then
                    lstNoAccess.SelectedIndex = selectedIndex
                ElseIf selectedIndex <= lstNoAccess.Items.Count Then
                    lstNoAccess.SelectedIndex = selectedIndex - 1
                Else
                    lstNoAccess.SelectedIndex = 0
                End If
            End If
            GoodToGo()
        End If
    End Sub

    Private Sub cmdSecAddAll_Click(sender As Object, e As EventArgs) Handles cmdSecAddAll.Click
        ' Runs from the end so RemoveAt does not shift items not yet moved. As a result they
        ' arrive in lstAllowed in reverse order.
        For count = lstNoAccess.Items.Count - 1 To 0 Step -1
            lstAllowed.Items.Add(lstNoAccess.Items(count))
            lstNoAccess.Items.RemoveAt(count)
        Next
        GoodToGo()
    End Sub

    Private Sub cmdSecRemove_Click(sender As Object, e As EventArgs) Handles cmdSecRemove.Click
        If lstAllowed.SelectedItem IsNot Nothing Then
            ' Mirrors cmdSecAdd_Click, moving an entry back to lstNoAccess and keeping the
            ' selection in the same position.
            lstNoAccess.Items.Add(lstAllowed.SelectedItem)

            Dim selectedIndex = lstAllowed.SelectedIndex
            lstAllowed.Items.Remove(lstAllowed.SelectedItem)

            If lstAllowed.Items.Count > 0 Then
                If selectedIndex <= lstAllowed.Items.Count - 1 Then
                    lstAllowed.SelectedIndex = selectedIndex
                ElseIf selectedIndex <= lstAllowed.Items.Count Then
                    lstAllowed.SelectedIndex = selectedIndex - 1
                Else
                    lstAllowed.SelectedIndex = 0
                End If
            End If
            GoodToGo()
        End If
    End Sub

    Private Sub cmdSecRemoveAll_Click(sender As Object, e As EventArgs) Handles cmdSecRemoveAll.Click
        ' Runs backwards for the same reason as cmdSecAddAll_Click.
        For count = lstAllowed.Items.Count - 1 To 0 Step -1
            lstNoAccess.Items.Add(lstAllowed.Items(count))
            lstAllowed.Items.RemoveAt(count)
        Next
        GoodToGo()
    End Sub

    Private Sub lstNoAccess_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles lstNoAccess.MouseDoubleClick
        cmdSecAdd.PerformClick()
        ' The button handler selects a nearby item; this clears that selection, so nothing stays
        ' highlighted after a double-click move.
        lstNoAccess.SelectedIndex = -1
    End Sub

    Private Sub lstAllowed_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles lstAllowed.MouseDoubleClick
        cmdSecRemove.PerformClick()
        lstAllowed.SelectedIndex = -1
    End Sub
    Private Sub chkHPCat_CheckedChanged(sender As Object, e As EventArgs) Handles chkHPCat.CheckedChanged
        If chkHPCat.Checked = True Then
            ' The HP settings page is only part of the tab control while the checkbox is ticked.
            ' Adding it back puts it after the pages already there.
            Me.TabControl1.Controls.Add(tpgIS)
        Else
            Me.TabControl1.Controls.Remove(tpgIS)
        End If
    End Sub

#End Region

End Class
End Namespace
