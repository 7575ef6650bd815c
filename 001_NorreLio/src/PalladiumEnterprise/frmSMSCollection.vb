' Load lists customers with a positive balance due and a non-empty cell number, sorted by name,
' and Send queues one message row per checked customer. Both use the shared connection
' mSystemVariables.cn, open it if needed, and close it in Finally, ignoring errors while closing.
' All inserts for one send share a single transaction, so either every checked customer is queued
' or none is.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' SMS debt collection: lists the customers who owe a balance and have a cell number, and queues
''' the message for the checked ones in tblSMSMessages, which the SMS gateway sends
''' (clSMSGateway.uSendAndReceive).
''' </summary>
Public Class frmSMSCollection

    Private Sub frmSMSCollection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmd As New SqlCommand("SELECT strCustName, strCellPhone, decBalDue FROM tblCustomers " & _
                                      "WHERE decBalDue > 0 AND strCellPhone IS NOT NULL AND strCellPhone <> '' ORDER BY strCustName", mSystemVariables.cn)
            Using dr As SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    ' A NULL name makes CStr throw. The catch shows the error, and the list keeps
                    ' only the rows read so far.
                    Dim lvi As ListViewItem = Me.lvwCustomers.Items.Add(CStr(dr(0)))
                    lvi.SubItems.Add(CStr(dr(1)))
                    ' The balance shows with thousands separators and two decimals, so 1234.5
                    ' displays as "1,234.50".
                    lvi.SubItems.Add(Format(dr(2), "#,##0.00"))
                Loop
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        ' With nothing checked, the click does nothing and shows no message.
        If Me.lvwCustomers.CheckedItems.Count = 0 Then Exit Sub
        ' Trim makes a message of only spaces count as empty, but the untrimmed text is what gets
        ' stored.
        If Len(Trim(Me.txtMessage.Text)) = 0 Then
            MessageBox.Show("Please enter the message to send.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim trn As SqlTransaction = Nothing
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            trn = mSystemVariables.cn.BeginTransaction
            For Each lvi As ListViewItem In Me.lvwCustomers.CheckedItems
                ' dteEntered is set by the server's GetDate(). dteSent is NULL and bitProcessed is
                ' false, so each row is stored as not yet sent.
                Dim cmdSMS As New SqlCommand("INSERT INTO tblSMSMessages (strCellNumber,strMessage,strSentBy,dteEntered,dteSent,strServerID,bitProcessed,bitReply) " _
                                                    & "VALUES (@strCellNumber,@strMessage,@strSentBy,GetDate(),@dteSent,@strServerID,@bitProcessed,@bitReply)", mSystemVariables.cn, trn)
                ' The number comes from the list's second column, which Load filled from
                ' strCellPhone.
                cmdSMS.Parameters.AddWithValue("@strCellNumber", lvi.SubItems(1).Text)
                cmdSMS.Parameters.AddWithValue("@strMessage", Me.txtMessage.Text)
                cmdSMS.Parameters.AddWithValue("@strSentBy", mSystemVariables.PL_oCurrentUser.UserName)
                cmdSMS.Parameters.AddWithValue("@dteSent", DBNull.Value)
                cmdSMS.Parameters.AddWithValue("@strServerID", "")
                cmdSMS.Parameters.AddWithValue("@bitProcessed", False)
                cmdSMS.Parameters.AddWithValue("@bitReply", False)
                cmdSMS.ExecuteNonQuery()
            Next
            trn.Commit()
            MessageBox.Show(Me.lvwCustomers.CheckedItems.Count & " message(s) queued for sending.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            Try
                ' Errors during rollback are ignored, so the dialog shows the exception that
                ' caused the failure.
                If trn IsNot Nothing Then trn.Rollback()
            Catch
            End Try
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
End Namespace
