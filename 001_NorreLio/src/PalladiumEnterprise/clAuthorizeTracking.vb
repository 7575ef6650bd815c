' Records authorisation events in tblAuthorizeTracking. Save inserts one row built from its
' arguments, using the caller's transaction and that transaction's connection. The row therefore
' commits or rolls back together with the caller's other work.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The authorisations (clAuthTrack) collected while a document is open; the document's save writes each of them
''' to tblAuthorizeTracking in its own transaction.
''' </summary>
Public Class clAuthorizeTracking
    Inherits List(Of clAuthTrack)

    ''' <summary>
    ''' The caller owns trn and must pass it still open. Save neither commits, rolls back nor closes
    ''' anything.
    ''' </summary>
    Public Sub Save(ByVal trn As SqlTransaction, ByVal strDocNumber As String, ByVal intDocType As Integer, ByVal blnAdjust As Boolean, ByVal strAuthUserName As String, ByVal strUserName As String, ByVal intChangeType As Integer, ByVal strReasonCode As String, ByVal strPartNumber As String, ByVal decOverdueValue As Decimal, ByVal decTransactionValue As Decimal)
        ' dteCreated is taken from the database server's GETDATE(), not from the client clock.
        Dim cmd As New SqlCommand("INSERT INTO tblAuthorizeTracking (strDocNumber, intDocType, bitAdjust, strAuthUserName, strUserName, intChangeType, strReasonCode, strPartNumber, decOverdueValue, decTransactionValue, dteCreated) " & _
            "VALUES (@strDocNumber, @intDocType, @bitAdjust, @strAuthUserName, @strUserName, @intChangeType, @strReasonCode, @strPartNumber, @decOverdueValue, @decTransactionValue, GETDATE())", trn.Connection, trn)
        cmd.Parameters.AddWithValue("@strDocNumber", strDocNumber)
        cmd.Parameters.AddWithValue("@intDocType", intDocType)
        cmd.Parameters.AddWithValue("@bitAdjust", blnAdjust)
        ' A Nothing user name, reason code or part number is stored as an empty string rather than
        ' NULL.
        cmd.Parameters.AddWithValue("@strAuthUserName", If(strAuthUserName, ""))
        cmd.Parameters.AddWithValue("@strUserName", If(strUserName, ""))
        cmd.Parameters.AddWithValue("@intChangeType", intChangeType)
        cmd.Parameters.AddWithValue("@strReasonCode", If(strReasonCode, ""))
        cmd.Parameters.AddWithValue("@strPartNumber", If(strPartNumber, ""))
        cmd.Parameters.AddWithValue("@decOverdueValue", decOverdueValue)
        cmd.Parameters.AddWithValue("@decTransactionValue", decTransactionValue)
        ' Any database error throws straight to the caller, which then decides whether to roll
        ' back trn.
        cmd.ExecuteNonQuery()
    End Sub
End Class
End Namespace
