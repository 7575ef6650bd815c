' Holds a vendor name and its MonthlyDeptLimitIncl value. The value is exposed as a Decimal but
' kept as an Integer.
Namespace NorreLio.PalladiumEnterprise
Public Class clPOInsertApproversVendorLimitsRow
    Public m_VendorName As String
    Public m_MonthlyDeptLimitIncl As Integer

    Public Property MonthlyDeptLimitIncl() As Decimal
        Get
            Return CDec(m_MonthlyDeptLimitIncl)
        End Get
        Set(ByVal value As Decimal)
            ' CInt rounds halves to even, so 2.5 is stored as 2. It throws OverflowException for
            ' values outside the Integer range.
            m_MonthlyDeptLimitIncl = CInt(value)
        End Set
    End Property

    Public Property VendorName() As String
        Get
            Return m_VendorName
        End Get
        Set(ByVal value As String)
            m_VendorName = value
        End Set
    End Property
End Class
End Namespace
