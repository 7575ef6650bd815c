' Uppercases the first character of a string and each character that follows a space, leaving the
' rest unchanged.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmRptCustAgedR
    Inherits Form

    Function CapitaliseString(ByVal value As String) As String
        Dim ReturnValue As String
        Dim Counter As Integer
        ReturnValue = value
        If ReturnValue <> "" Then
            Mid(ReturnValue, 1, 1) = UCase(Mid(ReturnValue, 1, 1))
            ' Stopping one short keeps Counter + 1 in range; "ab cd" becomes "Ab Cd".
            For Counter = 1 To (Len(ReturnValue) - 1)
                If Mid(ReturnValue, Counter, 1) = " " Then
                    Mid(ReturnValue, Counter + 1, 1) = UCase(Mid(ReturnValue, Counter + 1, 1))
                End If
            Next
        End If
        Return ReturnValue
    End Function
End Class
End Namespace
