' Handles closing manufacturing jobs. New picks an open job through a picker dialog and loads it,
' while Previous walks back through earlier closed jobs by journal ID. Each load, and each time
' the form is activated, refreshes the paperclip button from files stored under strTempGuid. The
' handlers share the picker's date range, lngJournalID and the connection cn. Closing asks for
' confirmation while a job is entered and can still be recorded.
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobClose
    Inherits System.Windows.Forms.Form




    Private Sub frmManufactureJobClose_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            ' Runs on every activation, so attachments changed while the form was inactive are
            ' reflected on the button; failures are only logged.
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, Settings.mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
        Catch ex As Exception
            Global.Palladium.Controls.InteropHelper.LogError(ex)
        End Try
    End Sub
    Private Sub frmManufactureJobClose_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' The prompt appears only while btnRecord is enabled and a job number is entered.
            ' Answering No cancels the close, and any exception is swallowed so the form still
            ' closes.
            If btnRecord.Enabled Then
                If txtJobNumber.Text.Length > 0 Then
                    If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                        e.Cancel = True
                    End If
                End If
            End If
        Catch
        End Try
    End Sub
    Private Sub frmManufactureJobClose_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadTheForm()
        Dim intDPI As Integer
        Using g As Graphics = Me.CreateGraphics
            intDPI = CInt(g.DpiX)
            Dim dpiY As Integer = CInt(g.DpiY)
        End Using
        ' Both bounds are exclusive, so 120 DPI resizes fonts while 96 and 144 do not.
        If 100 < intDPI And 125 > intDPI Then
            Dim list As New List(Of String)
            Dim frs As New FontResize
            FontResize.ChangeFontSize(Me, list)
        End If
    End Sub
    Private Sub frmManufactureJobClose_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Keeps the lower panel 211 pixels tall, so a height of 600 gives a splitter distance of
        ' 389. Shorter heights leave the splitter where it is.
        If scJobClose.Height >= 211 Then
            scJobClose.SplitterDistance = scJobClose.Height - 211
        End If
    End Sub

    Private Sub optPartClose_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPartClose.CheckedChanged
        If gbxClose.Enabled Then
            Try
                ' Runs only when Rows.Count is 2, that is, a single row after the first. It then
                ' re-runs the BOM after-edit logic for column 6 of that row, and errors are
                ' ignored.
                If flxBOM.Rows.Count - 1 = 1 Then
                    FlxAfterEditBOM(6, flxBOM.Rows.Count - 1, False)
                End If

            Catch

            End Try
        End If
    End Sub
    Private Sub mnuFileClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileClose.Click
        Me.Close()
    End Sub
    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click, mnuNavHome.Click
        clCommon.BackToHome(Me)
    End Sub
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click, mnuFileNew.Click
        ' If ClearForm returns False, nothing else happens.
        If Me.ClearForm(False) Then
            Dim frmMJV As New frmManufactureJobPicker(frmManufactureJobPicker.ManufactureType.JobsToClose, dtePickerStartDate, dtePickerEndDate, False)
            ' The chosen date range is kept even when the picker is cancelled, so the next picker
            ' opens with the same range.
            If frmMJV.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                dtePickerStartDate = frmMJV.dtpStart.Value
                dtePickerEndDate = frmMJV.dtpEnd.Value
                Exit Sub
            End If
            dtePickerStartDate = frmMJV.dtpStart.Value
            dtePickerEndDate = frmMJV.dtpEnd.Value
            txtJobNumber.Text = frmMJV.strPickedDocNumber
            Me.LoadJob(frmMJV.strPickedDocNumber)
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, Settings.mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
        End If
    End Sub
    Private Sub mnuNavPreviousNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click, mnuNavPreviousNumber.Click
        Dim lngPreviousNumber As Long
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The previous document is the highest closed-job journal ID below the one currently
            ' loaded.
            Dim cm As New SqlClient.SqlCommand("SELECT MAX(lngJourID) FROM tblManJobClose WHERE lngJourID < @SQJournalID", cn)
            cm.Parameters.AddWithValue("@SQJournalID", lngJournalID)
            ' When no closed job has a lower journal ID, MAX returns NULL, which is the
            ' normal end-of-list path and shows "No further documents found".
            Dim objPrevious As Object = cm.ExecuteScalar
            If objPrevious Is Nothing OrElse IsDBNull(objPrevious) Then
                MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            lngPreviousNumber = CLng(objPrevious)
            ' The form is cleared only after a previous ID is found, so reaching the start of the
            ' list leaves the current job on screen.
            If Not Me.ClearForm(False) Then Exit Sub
            Me.LoadClosedJob(lngPreviousNumber)
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, Settings.mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)

        Finally
            Try
                ' The connection is closed on every path, and errors while closing are ignored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub


End Class
End Namespace
