' Dialog for choosing entries in the lvwExpense list. OK closes with an OK result only when at
' least one entry is checked, Cancel closes with a Cancel result, and cmdChkAll checks or unchecks
' every entry at once.
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmInvJournalCodeBuilder
    ''' <summary>
    ''' Flag flipped by each cmdChkAll click. It starts False, so the first click checks everything.
    ''' Manual checking never updates it, so a click can uncheck all.
    ''' </summary>
    Dim blnCheckAll As Boolean = False
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' With nothing checked, only the error is shown and the dialog stays open.
        If lvwExpense.CheckedItems.Count = 0 Then
            mSystemVariables.ErrorDialog.Show(New Settings.InvalidUserOperationException("Please check at least 1 item to continue."), Me, False)
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdChkAll_Click(sender As Object, e As EventArgs) Handles cmdChkAll.Click
        blnCheckAll = Not blnCheckAll
        For Each lviItem As System.Windows.Forms.ListViewItem In lvwExpense.Items
            lviItem.Checked = blnCheckAll
        Next
    End Sub
End Class
End Namespace
