' Fills a customer form's blank receivable and deposit account boxes from linked GL accounts in
' tblAccounts, keeping each number it fills in a public field.
Imports System.Data.SqlClient
Imports Palladium.DAL
Imports Palladium.Common
Imports C1.Win.C1Report

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmCustomers
    Inherits Form

    ''' <summary>
    ''' Set only when LoadDefaultAccounts fills the AR box; otherwise keeps its prior value.
    ''' </summary>
    Public intOldARAcc As String
    Public intOldDeposit As String

    Private Sub LoadDefaultAccounts(ByVal myForm As frmCustomer)
        ' The connection is opened only if needed and is left open afterwards.
        If cn.State <> ConnectionState.Open Then
            cn.Open()
        End If

        Dim oComm As New SqlCommand("SELECT intGLNumber,strDesc,bitLinkAR,bitLinkDeposit FROM tblAccounts WHERE (bitLinkAR = 1 OR bitLinkDeposit = 1) AND bitIsLinkedAccount = 1", cn)

        Using oDr As SqlDataReader = oComm.ExecuteReader
            Do While oDr.Read
                ' Only the first AR-flagged row fills the box, because later rows find it
                ' non-blank; text already there is never overwritten.
                If CBool(oDr.Item(2)) = True AndAlso String.IsNullOrWhiteSpace(myForm.txtAcctARc.Text) Then
                    myForm.txtAcctARc.Text = CStr(oDr.Item(0))
                    myForm.txtDescARc.Text = CStr(oDr.Item(1))
                    intOldARAcc = myForm.txtAcctARc.Text
                End If

                ' A row flagged for both AR and deposit can fill both boxes.
                If CBool(oDr.Item(3)) = True AndAlso String.IsNullOrWhiteSpace(myForm.txtAcctDepositc.Text) Then
                    myForm.txtAcctDepositc.Text = CStr(oDr.Item(0))
                    myForm.txtDescDepositc.Text = CStr(oDr.Item(1))
                    intOldDeposit = myForm.txtAcctDepositc.Text
                End If
            Loop
            oDr.Close()
        End Using
    End Sub

End Class
End Namespace
