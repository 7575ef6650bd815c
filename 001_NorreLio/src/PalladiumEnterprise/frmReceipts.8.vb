' Lets the user choose which documents stored under the receipt's source document number to
' attach, and returns their local file paths. Each document is written to the internet cache
' folder to get its shell icon and is listed in a dialog. Only rows selected when the dialog
' closes with OK are collected.
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Constants
Imports Palladium.Controls

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmReceipts
    Inherits System.Windows.Forms.Form

#Region "Attachments Code"
    Private Function GetAttachedFiles() As List(Of String)
        Dim lstFilesAttached = New List(Of String)
        Dim oFileIcons As New Global.Palladium.Controls.FileIcons(mSysVariables.PL_CurrentConnectionString, txtSourceDoc.Text, mSystemVariables.PL_oCurrentUser.UserName, "")
        Dim oDoc As New Global.Palladium.Controls.Document
        oDoc.strDocumentNumber = txtSourceDoc.Text
        Dim oDocs As List(Of Global.Palladium.Controls.Document) = oFileIcons.Documents_Search(oDoc)
        Dim frmAttachments As New frmEmailDocumentAttachments
        frmAttachments.lvwAttachments.Items.Clear()
        For Each doc In oDocs
            Dim oLstWrk As New ListViewItem(Path.GetFileName(doc.strFileName))
            ' The copy is named by file name alone, so two documents with the same name overwrite
            ' each other and share one icon key.
            Dim lpTempFileName As String = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\" & Path.GetFileName(doc.strFileName)
            IO.File.WriteAllBytes(lpTempFileName, doc.varFile)
            Dim lpIcon As Icon = Icon.ExtractAssociatedIcon(lpTempFileName)
            frmAttachments.ImageList1.Images.Add(Path.GetFileName(doc.strFileName), lpIcon)
            oLstWrk.ImageKey = Path.GetFileName(doc.strFileName)
            ' From here on, strFileName points at the cache copy, which is what gets saved and
            ' returned.
            doc.strFileName = lpTempFileName
            frmAttachments.lvwAttachments.Items.Add(oLstWrk)
        Next

        If frmAttachments.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            For Each lpItem As ListViewItem In frmAttachments.lvwAttachments.Items
                If lpItem.Selected Then
                    ' Save file
                    IO.File.WriteAllBytes(oDocs(lpItem.Index).strFileName, oDocs(lpItem.Index).varFile)
                    lstFilesAttached.Add(oDocs(lpItem.Index).strFileName)
                End If
            Next
        End If
        ' The list is empty if the dialog is cancelled or no row is selected.
        Return lstFilesAttached
    End Function

#End Region

End Class
End Namespace
