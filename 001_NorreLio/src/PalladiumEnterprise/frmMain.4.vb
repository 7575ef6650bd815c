' Handles the main window's close: it asks for confirmation, saves layout and user settings behind
' a progress dialog, then runs several checks that can still cancel the close. After that it
' offers to release exclusive company mode, closes child forms and closes the shared connection.
' The second routine re-encrypts existing data over the current connection and exits the
' application if that fails.
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.ViewModels.HelperClasses

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' A Windows shutdown skips the confirmation, the settings save and all cleanup below.
        If e.CloseReason = CloseReason.WindowsShutDown Then Return
        If MessageBox.Show("Are you sure you want to Quit?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
            e.Cancel = True
            Exit Sub
        End If
        Dim frm As New frmProgressDialog
        Try
            frm.lblStatus.Text = "Saving Settings, Please Wait..."
            frm.Show()
            ' DoEvents lets the progress dialog paint before the save blocks the UI thread.
            Application.DoEvents()
            Dim clSet As New clGlobalSet(clGlobalSet.PalladiumApplication.PalladiumMainProgram)

            ' Panel size is stored only when the window is not maximized, so maximized dimensions
            ' never replace the normal size.
            If Me.WindowState = FormWindowState.Maximized Then
                clSet.MainState = FormWindowState.Maximized
            Else
                clSet.MainState = FormWindowState.Normal
                clSet.MainHeight = pnlMain.Height
                clSet.MainWidth = pnlMain.Width
            End If
            clSet.MainPanelLeftWidth = pnlLeft.Width
            clSet.MainPanelRigthWidth = pnlRight.Width
            clSet.MainPanelBottomHeight = pnlBottom.Height
            clSet.MainDisplayCriteriaAP = cboDisplayCriteriaAP.SelectedIndex
            clSet.MainDisplayCriteriaAR = cboDisplayCriteriaAR.SelectedIndex
            clSet.SaveSettings()
            mSysVariables.PL_UserSettings.SaveSettingsOnAppClose()
        Catch
        Finally
            frm.Close()
        End Try

        ' Settings are already saved here, so each cancelled attempt saves them again on the next
        ' close.
        If mThreadB.ThreadBCrystalLoaded = False Then
            e.Cancel = True
            Exit Sub
        End If

        If blnCompanyIsExclusiveMode Then
            Select Case MessageBox.Show("Exclusive user mode is still active on this company. " & _
                        "No other users will be able to gain access to the company until you release it. " & _
                        "Would you like to release exclusive user mode before you exit?", Application.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                ' Yes releases the mode, No exits while keeping it, and Cancel aborts the close.
                Case System.Windows.Forms.DialogResult.Yes
                    ToggleExclusiveMode(False)
                Case System.Windows.Forms.DialogResult.No

                Case System.Windows.Forms.DialogResult.Cancel
                    e.Cancel = True
                    Exit Sub
            End Select
        End If

        Try
            CloseAllForms()

            ' If forms remain open, answering Yes lets the exit continue anyway.
            If OpenFormsCount() > 0 Then
                If MessageBox.Show("All open Palladium Windows could not be closed. Do you wish to force them closed and exit?", Application.ProductName, _
                    MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Question) _
                    = System.Windows.Forms.DialogResult.No Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        Catch
        End Try
        Try
            ' The connection is closed last, and only when it is not already closed.
            If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
        Catch
        End Try

    End Sub

    Private Sub EncryptOldRecords()

        Try
            Dim en As New EncryptExistingData
            ' MultipleActiveResultSets=True is appended to allow several active result sets on one
            ' connection.
            en.EncyptOldData(mSysVariables.PL_CurrentConnectionString & ";MultipleActiveResultSets=True")
        Catch ex As Exception
            ' Any error is reported and then ends the application.
            mSystemVariables.ErrorDialog.ShowDialog(ex, Me, False)
            Application.Exit()
        End Try
    End Sub
End Class
End Namespace
