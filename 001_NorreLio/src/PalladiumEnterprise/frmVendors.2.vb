' Fills a vendor form's payables and prepayment account boxes with linked default accounts read
' from tblAccounts, recording each filled value in this class's public fields.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmVendors
    Inherits Form

    ''' <summary>
    ''' Updated only when LoadDefaultAccounts fills the payables box, so it otherwise keeps its
    ''' earlier value.
    ''' </summary>
    Public intOldAPAcc As String
    Public intOldPrepay As String
#Region "Methods Region"

    Private Sub LoadDefaultAccounts(myForm As frmVendor)
        Dim myCommand As New SqlClient.SqlCommand("SELECT intGLNumber,strDesc,bitLinkAP,bitLinkPrePay " &
                                                  "FROM tblAccounts " &
                                                  "WHERE (bitLinkAP = 1 OR bitLinkPrePay = 1) " &
                                                  "AND bitIsLinkedAccount = 1", cn)
        Using myReader As SqlClient.SqlDataReader = myCommand.ExecuteReader
            While myReader.Read()
                ' Only the first payables-flagged row fills the box, because it is no longer blank
                ' afterwards; a box already holding text is never overwritten.
                If CBool(myReader(2)) AndAlso String.IsNullOrWhiteSpace(myForm.txtAcctAPc.Text) Then
                    myForm.txtAcctAPc.Text = myReader.Item(0)
                    myForm.txtDescAPc.Text = myReader.Item(1)
                    intOldAPAcc = myForm.txtAcctAPc.Text
                End If
                ' Checked separately, so a row flagged for both payables and prepayment can fill
                ' both boxes.
                If CBool(myReader(3)) AndAlso String.IsNullOrWhiteSpace(myForm.txtAcctPrePayc.Text) Then
                    myForm.txtAcctPrePayc.Text = myReader.Item(0)
                    myForm.txtDescPrePayc.Text = myReader.Item(1)
                    intOldPrepay = myForm.txtAcctPrePayc.Text
                End If
            End While
            myReader.Close()
        End Using
    End Sub

#End Region
End Class
End Namespace
