' Handles the repacking form's events and hands each one to helper methods of the same partial
' class. Loading the form, changing the comment or reason code, and checking the unit-cost box
' each call one helper. New and Open clear the form through ClearForm. Open then picks a document
' in a dialog that reuses the shared date-range fields. Activation, New and a successful Open each
' refresh the attachment button from strTempGuid and the current connection string.
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.BusinessService

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvRepacking
    Inherits System.Windows.Forms.Form

    Private Sub frmInvRepacking_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        LoadTheForm()

    End Sub

    Private Sub txtComment_TextChanged(sender As Object, e As EventArgs) Handles txtComment.TextChanged

        GoodToGo()

    End Sub

    Private Sub cboReasonCode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboReasonCode.SelectedIndexChanged

        GoodToGo()

    End Sub

    Private Sub chkUnitCost_CheckedChanged(sender As Object, e As EventArgs) Handles chkUnitCost.CheckedChanged

        ' UnitCostChange runs only when the box becomes checked, and unchecking it does nothing
        ' here.
        If chkUnitCost.Checked Then
            UnitCostChange()
        End If

    End Sub

    Private Sub frmInvRepacking_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Any exception from the attachment refresh is caught and discarded, so activating the
        ' form does not raise it.
        Try
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, Settings.mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap(), My.Resources.PaperclipHot.ToBitmap())
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnNew_Click(sender As System.Object, e As System.EventArgs) Handles btnNew.Click

        ClearForm(False, True)

        Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, Settings.mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap(), My.Resources.PaperclipHot.ToBitmap())

    End Sub

    Private Sub btnOpen_Click(sender As System.Object, e As System.EventArgs) Handles btnOpen.Click

        ' The picker opens only when ClearForm returns True.
        If ClearForm(False, True) Then

            Using frmb As New frmInvDocPicker(frmInvDocPicker.DocTypeToFind.Repacking, dtePickerStartDate, dtePickerEndDate, True, False, False)

                ' The chosen dates are stored on both paths because the next picker is built from
                ' them. A cancelled dialog exits before loading or refreshing attachments.
                If frmb.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                    dtePickerStartDate = frmb.dtpStart.Value
                    dtePickerEndDate = frmb.dtpEnd.Value
                    Exit Sub
                End If

                dtePickerStartDate = frmb.dtpStart.Value
                dtePickerEndDate = frmb.dtpEnd.Value

                LoadDocument(frmb.strPickedDocNumber)
            End Using

            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, Settings.mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap(), My.Resources.PaperclipHot.ToBitmap())

        End If

    End Sub

    Private Sub btnPrev_Click(sender As Object, e As EventArgs) Handles btnPrev.Click
        PreviousDocument()
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        NextDocument()
    End Sub

    Private Sub btnLoadBOM_EnabledChanged(sender As Object, e As EventArgs) Handles btnLoadBOM.EnabledChanged
        ' The menu item copies the button's Enabled state on every change, so both stay in step.
        mnuAssemblyLoadBOM.Enabled = btnLoadBOM.Enabled
    End Sub

End Class
End Namespace
