' Handles the form's activation and closing: activation hands the temporary GUID, connection
' string and files button to SetExistingFiles, while closing asks before discarding unposted
' entries and then deletes any documents numbered with that GUID.
Imports NorreLio.Palladium.DataAccess
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.BusinessService
Imports System.Windows.Forms.ToolTip
Imports NorreLio.Palladium.ViewModels
Imports NorreLio.Palladium.Entities

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmPurchasesBulkRFQ
    Inherits System.Windows.Forms.Form

    Private Sub frmPurchasesBulkRFQ_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Try
            ' This is called on every activation, not only the first one.
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap(), My.Resources.PaperclipHot.ToBitmap())
        Catch ex As Exception
            Global.Palladium.Controls.InteropHelper.LogError(ex)
        End Try
    End Sub

    Private Sub frmPurchasesBulkRFQ_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The empty Catch below swallows any failure, so the form still closes even if the
        ' document cleanup throws.
        Try
            Me.Tag = "Closing" 'to prevent running code when an object is triggered to respond to an event in code without clicking it
            Dim x As Integer
            If Not blnPosted Then
                ' Only indexes below the required-items row count are checked in both grids, and
                ' blank or Nothing cells count as empty.
                For x = 1 To flxRequiredItems.Rows.Count - 1
                    If Len(CStr(flxRequiredItems(x, 1))) > 0 Or (x < flxVendors.Rows.Count AndAlso Len(CStr(flxVendors(x, 1))) > 0) Then
                        ' The prompt appears once, at the first filled row; No cancels the close
                        ' and clears Tag, and Yes stops the scan.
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
            ' Documents whose number equals the temporary GUID are searched and each is deleted by
            ' ID; this is skipped while adjusting or once Record is disabled.
            If btnRecord.Enabled And (Me.blnAdjusting = False) Then
                Dim dal As New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
                Dim pdoc As New Global.Palladium.DAL.Document
                pdoc.strDocumentNumber = Me.strTempGuid
                Dim plistDocument As List(Of Global.Palladium.DAL.Document) = dal.Documents_Search(pdoc)
                For Each doc In plistDocument
                    dal.Documents_Delete(doc.lngDocumentID.Value)
                Next
            End If

        Catch
        End Try

    End Sub
End Class
End Namespace
