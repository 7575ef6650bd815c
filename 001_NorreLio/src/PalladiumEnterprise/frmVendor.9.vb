Imports System.IO
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmVendor

    ''' <summary>Adds a file from disk to the vendor's files (oFileList; the vendor list saves them).</summary>
    Friend Sub AddFile(ByVal PathAndName As String)
        Dim fi As New FileInfo(PathAndName)
        oFileList.Add(New clFile With {.strVendName = If(txtVendorNumber.Text <> "", txtVendorNumber.Text, mtbVendorNumber.Text), .strFileName = fi.Name, .dteModified = fi.LastWriteTime,
                                       .strType = fi.Extension.Replace(".", "").ToUpper(), .intSize = CInt(fi.Length),
                                       .strUserName = mSystemVariables.PL_oCurrentUser.UserName, .bitEnc = False, .imgFile = File.ReadAllBytes(PathAndName)})
    End Sub

    ''' <summary>
    ''' Fills lvwContacts from tblVendorContacts (a new vendor's contacts are kept under
    ''' guidTempNumber until it is saved). cn must already be open.
    ''' </summary>
    Private Sub RefreshContacts()
        lvwContacts.Items.Clear()
        Dim cmd As New SqlCommand("SELECT c.lngID, c.strName, j.strJobTitle, c.strEmail, c.strTel, c.strFax, c.strCell " &
                                    "FROM tblVendorContacts as c " &
                                    "LEFT JOIN tblJobTitles as j ON c.intJobTitle = j.lngID " &
                                    "WHERE c.strVendName = @SQstrVendName", cn)
        cmd.Parameters.AddWithValue("@SQstrVendName", IIf(blnIsNew, guidTempNumber, strVendNameInDB))
        Using Data As SqlDataReader = cmd.ExecuteReader
            While Data.Read()
                Dim lvwContact As New ListViewItem(Data(0).ToString)
                For i As Integer = 1 To 6
                    lvwContact.SubItems.Add(Data(i).ToString)
                Next
                lvwContacts.Items.Add(lvwContact)
            End While
            Data.Close()
        End Using
    End Sub

End Class
End Namespace
