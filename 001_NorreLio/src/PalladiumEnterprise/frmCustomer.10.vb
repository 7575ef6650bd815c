' Builds one clFile record from a file on disk, taking its name, date, type, size and bytes from
' the file itself.
Imports System.IO

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmCustomer

    ''' <summary>Adds a file from disk to the customer's files (oFileList; the list saves them).</summary>
    Friend Sub AddFile(ByVal PathAndName As String)
        Dim fi As New FileInfo(PathAndName)
        ' The record uses txtCustNumber, or mtbCustNumber when that is empty; "report.pdf" gives
        ' type PDF.
        oFileList.Add(New clFile With {.strVendName = If(txtCustNumber.Text <> "", txtCustNumber.Text, mtbCustNumber.Text), .strFileName = fi.Name, .dteModified = fi.LastWriteTime,
                                       .strType = fi.Extension.Replace(".", "").ToUpper(), .intSize = CInt(fi.Length),
                                       .strUserName = mSystemVariables.PL_oCurrentUser.UserName, .bitEnc = False, .imgFile = File.ReadAllBytes(PathAndName)})
    End Sub

End Class
End Namespace
