' Part of the journal entry form: it looks up currency exchange rates for revaluation and handles
' the Home, New, Record and Open toolbar buttons and their menu twins, which share one handler
' each. Recording is guarded against re-entry by blnRecordInProgress and the "Record" tag on
' btnRecord, and both are reset once the attempt finishes. The picker date range is kept in fields
' so each Open reuses the last range chosen. Several handlers refresh the attachment button from
' strTempGuid after the form state changes.
Option Explicit On

Imports Palladium.Common
Imports Palladium.Common.Enums.Sys.Enumerations

Imports System.Data.SqlClient

Imports GrapeCity.ActiveReports

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmJournalEntry
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A value of zero means the entry has not been filed yet, which the Record handler uses to
    ''' decide between filing directly and going through approval.
    ''' </summary>
    Friend lngJournalID As Long
    Private strREName As String

    ''' <summary>
    ''' Carried between Open clicks so the picker reopens on the range last used, even when it was
    ''' cancelled.
    ''' </summary>
    Private dtePickerStartDate As System.DateTime
    Private dtePickerEndDate As System.DateTime
    Public strTempGuid As String

    Private blnRecordInProgress As Boolean
    Private blnRevaluationClicked As Boolean

    Private blnFileRecordFailed
    Private strJEUserName As String

    ''' <summary>
    ''' Returns the rate with the latest date on or before the revaluation date, e.g. with rates on
    ''' days 1 and 10 and a date of day 8, day 1's rate is used; if no such rate exists or an error
    ''' occurs, the result is 0.
    ''' </summary>
    Private Function LoadExchangeCurrencyRate(ByVal strCurrencyCode As String, ByVal dtpRevaluationDate As Date) As Decimal
        Dim cmd As SqlCommand
        Dim decRate As Decimal = 0
        Try
            'open the connection object if closed
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            cmd = New SqlCommand("SELECT decRate FROM tblCurrencyExc " & _
                "WHERE strCurrency = @SQCurrency AND dteDate = (SELECT MAX(dteDate) FROM tblCurrencyExc " & _
                "WHERE strCurrency = @SQCurrency AND dteDate <= @SQTransDate)", mSystemVariables.cn)
            cmd.Parameters.AddWithValue("@SQCurrency", strCurrencyCode)
            cmd.Parameters.AddWithValue("@SQTransDate", dtpRevaluationDate)

            Using reader As DataTableReader = Global.Palladium.Controls.JSqlCommand.ExecuteReader(cmd)
                ' With no matching row, decRate stays at its initial 0.
                If reader.HasRows Then
                    reader.Read()
                    decRate = CDec(reader.Item(0))
                End If
                reader.Close()
            End Using
        Catch ex As Exception
            ' A new blank form is passed as the owner of the error dialog.
            Dim frmDummyWin As Form = New Form
            mSystemVariables.ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            mSystemVariables.ErrorDialog.Show(ex, frmDummyWin, False)
            Exit Function
        Finally
            ' The shared connection is closed after every lookup, and any error raised while
            ' closing is ignored so it cannot hide the outcome.
            Try : If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try
        LoadExchangeCurrencyRate = decRate
    End Function

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click, mnuNavHome.Click
        clCommon.BackToHome(Me)
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click, mnuFileNew.Click
        ClearForm(False, True)
        btnCurrencyRevaluation.Enabled = True
        ' Files
        Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, _
           NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString, btnFiles, _
           CType(My.Resources.Paperclip.ToBitmap, Image), CType(My.Resources.PaperclipHot.ToBitmap, Image))
    End Sub

    Private Sub btnRecord_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecord.EnabledChanged
        mnuFileRecord.Enabled = btnRecord.Enabled
        btnProject.Enabled = Not btnRecord.Enabled
        ' Files
        Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, _
           NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString, btnFiles, _
           CType(My.Resources.Paperclip.ToBitmap, Image), CType(My.Resources.PaperclipHot.ToBitmap, Image))
    End Sub


    Private Sub btnRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecord.Click, mnuFileRecord.Click
        ' A second click while a record is running is ignored; the tag is checked alongside the
        ' flag and both are cleared in Finally.
        If blnRecordInProgress Or btnRecord.Tag = "Record" Then
            Exit Sub
        Else
            Try
                blnAdjustClicked = False
                btnCurrencyRevaluation.Enabled = False
                blnRecordInProgress = True
                btnRecord.Tag = "Record"
                Me.Cursor = Cursors.WaitCursor
                ' Files directly when approvals are off or the entry already has an ID; a new
                ' entry under approvals goes to SaveRecordApproval instead.
                If Not (Global.Palladium.Common.[Shared].SystemVariables.PL_IsGeneralLedgerJournalApprovalsActivated) OrElse CDec(lngJournalID) <> 0 Then
                    FileRecord()
                    ' The revaluation flag is cleared only after a filing that did not fail.
                    If Not blnFileRecordFailed Then
                        blnRevaluationClicked = False
                    End If
                    btnDocInfoEdit.Enabled = True
                Else
                    ' If the current user created the entry and it already has a name, it is saved
                    ' under that name; otherwise a fresh approval number is fetched.
                    If mSystemVariables.PL_oCurrentUser.UserName = strJEUserName AndAlso Not String.IsNullOrWhiteSpace(strREName) Then
                        SaveRecordApproval(strREName, False)
                    Else
                        Dim strNewDocNumber As String = GetNextDocNumberApproval(0)
                        SaveRecordApproval(strNewDocNumber, False)
                    End If
                End If
            Catch
            Finally
                Me.Cursor = Cursors.Default
                blnRecordInProgress = False
                btnRecord.Tag = ""
            End Try
        End If
    End Sub
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click, mnuFileOpen.Click
        Dim frmJEPicker As frmJournalEntryPicker
        ' Continues only when ClearForm returns True.
        If ClearForm(False, True) Then
            ' Files
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, _
               NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString, btnFiles, _
               CType(My.Resources.Paperclip.ToBitmap, Image), CType(My.Resources.PaperclipHot.ToBitmap, Image))
            ' few records (Journal Entries Picker)
            frmJEPicker = New NorreLio.PalladiumEnterprise.frmJournalEntryPicker("")
            frmJEPicker.dtePickerStartDate = dtePickerStartDate
            frmJEPicker.dtePickerEndDate = dtePickerEndDate
            ' The chosen dates are stored even on cancel so the range persists, and the picker is
            ' disposed on both paths.
            If frmJEPicker.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
                dtePickerStartDate = frmJEPicker.dtpStart.Value
                dtePickerEndDate = frmJEPicker.dtpEnd.Value
                frmJEPicker.Dispose()
                Exit Sub
            End If
            dtePickerStartDate = frmJEPicker.dtpStart.Value
            dtePickerEndDate = frmJEPicker.dtpEnd.Value
            LoadDocument(frmJEPicker.strPickedDocID)
            frmJEPicker.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Keeps the Adjust menu item enabled exactly when the Adjust button is.
    ''' </summary>
    Private Sub btnAdjust_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdjust.EnabledChanged
        mnuEditAdjust.Enabled = btnAdjust.Enabled
    End Sub

End Class
End Namespace
