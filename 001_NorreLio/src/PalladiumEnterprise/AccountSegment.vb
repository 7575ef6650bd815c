' Holds one account segment as a plain pair of values, an integer SegmentName and a string
' SegmentCode, each read and written through a property with no checks.
Namespace NorreLio.PalladiumEnterprise
Public Class AccountSegment
    Private m_SegmentName As Integer
    Private m_SegmentCode As String
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Typed Integer, so this name holds a number, unlike the String SegmentCode.
    ''' </summary>
    Public Property SegmentName() As Integer
        Get
            Return m_SegmentName
        End Get
        Set(value As Integer)
            m_SegmentName = value
        End Set
    End Property
    Public Property SegmentCode() As String
        Get
            Return m_SegmentCode
        End Get
        Set(value As String)
            m_SegmentCode = value
        End Set
    End Property
End Class

End Namespace
