' 001's item import of the sales form (frmSalesItemImport, 'Import items'): a comma-separated file of
' item numbers (or bar codes) and quantities, chosen in frmOrderItemImport, is read and each line
' matched against the stock items; against a company database made by CreateDB on the SQL Server
' stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class SalesItemImportTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub LinesAreMatchedByNumberOrBarCode()
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblCoOpts (bitReadReceipt, bitHighPriority, bitSendDirect, bitSendOutlook, strEmailFrom, strSMTP, bitSMTPAuth, strSMTPUser, strSMTPPwd, bitSMTPRequireSSL, intSMTPPort, bitAddSignature) VALUES (0, 0, 0, 0, '', '', 0, '', '', 0, 25, 0)",
                "INSERT INTO tblInv (strPartNumber, strDesc, strBarCode) VALUES ('KETTLE', 'Kettle', '600100'), ('TOASTER', 'Toaster', '600200')"))
            Dim strFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "h42items" & Guid.NewGuid().ToString("N") & ".txt")
            ' Three lines: a part number, TOASTER's bar code and an unknown KNIFE. The result
            ' should be 2 matched and 1 unmatched.
            IO.File.WriteAllLines(strFile, {"KETTLE,2", "600200,3.5", "KNIFE,1"})
            Try
                Using frm As New frmSalesItemImport
                    ' Showing frmSalesItemImport brings up frmOrderItemImport. The handler picks
                    ' the choose-file option, sets the file name and confirms with OK.
                    DialogPlay.Play(Sub() frm.Show(),
                        Function(dlg)
                            Dim picker = TryCast(dlg, frmOrderItemImport)
                            If picker Is Nothing Then Return False
                            picker.optChooseFile.Checked = True
                            picker.strFileName = strFile
                            picker.OK_Button.PerformClick()
                            Return True
                        End Function)

                    Dim grid = frm.flxItemImport
                    ' Column 1 keeps the text as read, so the bar code stays "600200". The
                    ' invariant culture prints 3.5 with a point. Equals(…, True) counts an empty
                    ' match cell as False.
                    Assert.Equal({"KETTLE|2|True", "600200|3.5|True", "KNIFE|1|False"},
                                 Enumerable.Range(1, grid.Rows.Count - 1).Select(Function(r) CStr(grid(r, 1)) & "|" & CDec(grid(r, 2)).ToString(Globalization.CultureInfo.InvariantCulture) & "|" & Equals(grid(r, 3), True).ToString()).ToArray())
                    Assert.Equal(2D, frm.nudMatched.Value)
                    Assert.Equal(1D, frm.nudUnmatched.Value)
                End Using
            Finally
                ' The temporary item file is deleted even if an assertion fails.
                IO.File.Delete(strFile)
            End Try
        End Sub

    End Class

End Namespace
