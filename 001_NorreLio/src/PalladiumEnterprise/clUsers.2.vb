' Gives typed read access to a user list by position or by name, with name matching that ignores
' case.
Option Compare Text

Namespace NorreLio.PalladiumEnterprise
Partial Class clUsers
    Inherits CollectionBase

#Region " Properties "
    Default Public ReadOnly Property Item(ByVal Index As Integer) As cUser
        Get
            Return CType(Me.InnerList(Index), cUser)
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal UserName As String) As cUser
        Get
            ' Scans in order and returns the first match, so later duplicate names are
            ' unreachable; no match gives Nothing.
            For i As Integer = 0 To Me.InnerList.Count - 1
                Dim oUser As cUser = CType(Me.InnerList(i), cUser)
                ' StrComp follows Option Compare Text, so "Admin" equals "admin".
                If StrComp(oUser.UserName, UserName) = 0 Then
                    Return oUser
                End If
            Next
            Return Nothing
        End Get
    End Property
#End Region


End Class
End Namespace
