Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesQuote
    Inherits System.Windows.Forms.Form

#Region "Constructor Variable"

#End Region

#Region "Variable Declarations"

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Runs each time the form gets focus, so files attached from another window show on the
    ''' paperclip button when the user returns. Attachments are looked up by strTempGuid. Errors are
    ''' logged rather than raised, so a lookup failure never interrupts a focus change.
    ''' </summary>
    Private Sub frmSalesQuote_Activated(sender As Object, e As EventArgs)
        Try

            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, Settings.mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)

        Catch ex As Exception
            Global.Palladium.Controls.InteropHelper.LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Checks if the transaction has been posted before closing the application, if not, asks the user if
    ''' he wants to discard the transaction. If so, then closes the form.
    ''' </summary>
    Private Sub frmSales_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs)
        Dim lngCounter As Integer

        Try
            ' Set before the prompt and cleared again if the user cancels, so the tag reads
            ' "Closing" only while the close is going ahead.
            Me.Tag = "Closing"

            If blnPosted = False Then
                ' The loop starts at 1 to skip the grid's first row. Any row with text in column 1
                ' counts as a quote line. The prompt is shown once, at the first such row.
                For lngCounter = 1 To flxSales.Rows.Count - 1
                    If Len(CStr(flxSales.Item(lngCounter, 1))) > 0 Then
                        ' Button2 (No) is the default, so pressing Enter keeps the quote open.
                        If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                            Me.Tag = ""
                            e.Cancel = True
                            Exit Sub
                        Else
                            Exit For
                        End If
                    End If
                Next
            End If

            ' While Record is still enabled, the quote was never recorded, so its attachments are
            ' removed. This check does not depend on blnPosted or on the prompt above. It is
            ' skipped while blnAdjusting is set.
            If Me.btnRecord.Enabled = True And Me.blnAdjusting = False Then
                'Deletes all the documents for this transaction
                Dim objDAL As New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)

                Dim objSearchCriteria As New Global.Palladium.DAL.Document()
                Dim objSearchResults As List(Of Global.Palladium.DAL.Document)

                ' Attachments are stored under the quote's temporary GUID, so searching on it
                ' matches only this quote's files.
                objSearchCriteria.strDocumentNumber = strTempGuid

                objSearchResults = objDAL.Documents_Search(objSearchCriteria)

                ' Files are deleted one at a time. If one delete throws, the error is logged,
                ' the rest are left, and the form still closes.
                For Each objSearch As Global.Palladium.DAL.Document In objSearchResults
                    objDAL.Documents_Delete(objSearch.lngDocumentID.Value)
                Next
            End If

        Catch ex As Exception
            Global.Palladium.Controls.InteropHelper.LogError(ex)
        End Try
    End Sub

#End Region

End Class
End Namespace
