' Holds an approver's user name and document limit. The limit is exposed as a Decimal but stored
' as a whole Integer.
Namespace NorreLio.PalladiumEnterprise
Public Class clPOInsertApproversDocLimitsRow
    Public m_UserName As String
    Public m_DocLimit As Integer

    Public Property DocLimit() As Decimal
        Get
            Return CDec(m_DocLimit)
        End Get
        Set(ByVal value As Decimal)
            ' CInt rounds halves to even, so 2.5 is stored as 2 and 3.5 as 4.
            m_DocLimit = CInt(value)
        End Set
    End Property

    Public Property UserName() As String
        Get
            Return m_UserName
        End Get
        Set(ByVal value As String)
            m_UserName = value
        End Set
    End Property
End Class
End Namespace
