' Lists the files stored against the current document number in an attachment picker and returns
' the file paths the user selects. Each file's bytes are written to the internet cache folder so
' Windows can supply its icon, and the list view items are added in the same order as the search
' results. After the dialog closes, the selected items are matched back to the documents by index,
' and each selected file is written out again.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports NorreLio.Palladium.Common.Settings
Imports C1.C1Excel
Imports CrystalDecisions.ReportSource
Imports NorreLio.Palladium.Common.UIApplicationService
Imports NorreLio.Palladium.Common.UIDomainService
Imports System.IO
Imports Palladium.Controls
Imports NorreLio.Palladium.Common.BusinessDomainService

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales

    Private Function GetAttachedFiles() As List(Of String)
        Dim ReturnList As New List(Of String)
        Dim TempDocumentManager As New Global.Palladium.Controls.FileIcons(mSysVariables.PL_CurrentConnectionString, Me.txtDocNumber.Text, mSystemVariables.PL_oCurrentUser.UserName, "")

        Dim TempDocument As New Global.Palladium.Controls.Document
        ' Only the document number is set on this search template.
        TempDocument.strDocumentNumber = txtDocNumber.Text

        Dim TempDocumentList As List(Of Global.Palladium.Controls.Document) = TempDocumentManager.Documents_Search(TempDocument)
        Dim frmAttachments As New frmEmailDocumentAttachments
        ' Clearing first keeps each item's index equal to its position in TempDocumentList, which
        ' the selection loop relies on.
        frmAttachments.lvwAttachments.Items.Clear()

        For Each TempDocument In TempDocumentList
            'populate the list view control on the frmAttachments form with the files
            'stored against the document
            Dim NewDocItem As New ListViewItem(Path.GetFileName(TempDocument.strFileName))

            Dim strStartPath As String = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache)
            Dim strTempFilePath As String = strStartPath + "\" + Path.GetFileName(TempDocument.strFileName)
            ' ExtractAssociatedIcon needs an existing file, so the stored bytes are saved under
            ' their bare file name before the icon is read.
            File.WriteAllBytes(strTempFilePath, TempDocument.varFile)

            'get the associated icon
            Dim ico As Icon = Icon.ExtractAssociatedIcon(strTempFilePath)

            ' The icon is keyed by file name, and the item's ImageKey uses the same key to show
            ' it.
            frmAttachments.ImageList1.Images.Add(Path.GetFileName(TempDocument.strFileName), ico)


            NewDocItem.ImageKey = Path.GetFileName(TempDocument.strFileName)

            'replace original file path with associated file path
            TempDocument.strFileName = strTempFilePath

            frmAttachments.lvwAttachments.Items.Add(NewDocItem)
        Next

        ' If the dialog is cancelled, no files are written and an empty list is returned.
        If frmAttachments.ShowDialog(Me) = DialogResult.OK Then
            For Each i As ListViewItem In frmAttachments.lvwAttachments.Items
                If i.Selected = True Then

                    ' The item's Index selects the document that matches the row.
                    File.WriteAllBytes(TempDocumentList(i.Index).strFileName, TempDocumentList(i.Index).varFile)
                    ReturnList.Add(TempDocumentList(i.Index).strFileName)
                End If
            Next
        End If

        Return ReturnList
    End Function

End Class
End Namespace
