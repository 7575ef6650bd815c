' Records an unrecorded journal entry before printing it, then previews the printed report. The
' in-progress flag and the Record button's tag are shared guard state: the handler does nothing
' while either shows a record under way. Recording uses FileRecord when approvals are off or the
' journal already has an ID, and the approval save path otherwise.
#Region "Imports"

Imports Excel = Microsoft.Office.Interop.Excel
Imports DevExpress.Pdf
Imports DevExpress.XtraRichEdit
Imports System.Windows.Forms

Imports Palladium.Common
Imports Palladium.Common.Shared
Imports Palladium.Entities

#End Region

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmJournalEntry
    Inherits System.Windows.Forms.Form

#Region "Events"

    Private Sub bmnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bmnuPrintMain.ButtonClick, bmnuPrint.Click
        ' Blocks printing while a record operation is running, whether from this handler or the
        ' Record button.
        If Not (blnRecordInProgress Or btnRecord.Tag = "Record") Then
            ' A disabled Record button skips recording and goes straight to printing.
            If btnRecord.Enabled Then

                Try

                    If MessageBox.Show("This action will record the transaction. Do you wish to continue?",
                                       Application.ProductName, MessageBoxButtons.YesNo,
                                       MessageBoxIcon.Question) <> DialogResult.Yes Then
                        Return
                    End If

                    ' Sets the guard before any work; the Finally block always clears it,
                    ' including on the early Returns.
                    blnRecordInProgress = True
                    btnRecord.Tag = "Record"
                    Me.Cursor = Cursors.WaitCursor

                    If Not SystemVariables.PL_IsGeneralLedgerJournalApprovalsActivated OrElse lngJournalID <> 0 Then

                        FileRecord()
                        ' A failed record returns, so nothing is printed.
                        If blnFileRecordFailed Then Return

                    Else
                        ' The creator reuses an existing approval number; any other user gets a
                        ' new one.
                        If PL_oCurrentUser.UserName = strJEUserName AndAlso Not String.IsNullOrWhiteSpace(strREName) Then
                            SaveRecordApproval(strREName, False)
                        Else
                            Dim strDocNumber As String = GetNextDocNumberApproval(0)
                            SaveRecordApproval(strDocNumber, False)
                        End If

                    End If

                Catch ex As Exception
                    Call mSystemVariables.ErrorDialog.Show(ex, Me, False)
                    Return
                Finally
                    Me.Cursor = Cursors.Default
                    blnRecordInProgress = False
                    btnRecord.Tag = ""
                End Try

            End If

            ' Uses the same condition to choose between the recorded-journal report and a
            ' pre-approval preview.
            Try
                If Not SystemVariables.PL_IsGeneralLedgerJournalApprovalsActivated OrElse lngJournalID <> 0 Then

                    Dim frmSource As New clFormJEReport(lngJournalID, dtpDate.Value, Me, txtDocNumber.Text, True, True)
                Else
                    PreviewJEBeforeApprove(True, True)
                End If

            Catch ex As Exception
                Call mSystemVariables.ErrorDialog.Show(ex, Me, False)
            End Try
        End If

    End Sub

#End Region

End Class
End Namespace
