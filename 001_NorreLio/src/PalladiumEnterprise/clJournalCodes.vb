' Deactivates inventory rows of type 5 whose expense account is an inactive GL account, in a
' single transaction. The nested cp list holds clJournalCode entries, each pairing an account
' number with a description.
Namespace NorreLio.PalladiumEnterprise
Friend Class clJournalCodes
    Friend Sub UpdateJournalCodes()
        Dim t As SqlClient.SqlTransaction = Nothing
        ' Set only when this method opened cn, so that it closes cn only then and leaves a
        ' connection that was already open as it found it.
        Dim blnConnClosed As Boolean = False
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                blnConnClosed = True
            End If
            t = cn.BeginTransaction
            Dim cm As New SqlClient.SqlCommand("UPDATE tblInv SET bitInactive = 1, dteLastUpdated = GetDate() WHERE (intType = 5) AND (bitInactive = 0) AND (intExpAcct IN (SELECT intGLNumber FROM tblAccounts WHERE bitInactive = 1))", cn, t)
            cm.ExecuteNonQuery()
            t.Commit()
        Catch ex As Exception
            ' A rollback failure is ignored so that the original exception is the one rethrown.
            Try
                If t IsNot Nothing Then
                    t.Rollback()
                End If
            Catch
            End Try
            Throw ex
        Finally
            Try
                If blnConnClosed Then
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                End If
            Catch
            End Try
        End Try
    End Sub

    Private Class cp : Inherits CollectionBase
        Friend Sub Add(ByVal Entry As clJournalCode)
            InnerList.Add(Entry)
        End Sub
        Friend Default ReadOnly Property Entry(ByVal Index As Integer) As clJournalCode
            Get
                Return CType(InnerList.Item(Index), clJournalCode)
            End Get
        End Property
    End Class

    Private Class clJournalCode
        Friend AccountNumber As String
        Friend Description As String
        ''' <summary>
        ''' Example: AccountNumber "4000" gives "4000-GL".
        ''' </summary>
        Friend Function ReturnFormattedAccount() As String
            Return AccountNumber & "-GL"
        End Function
    End Class
End Class
End Namespace
