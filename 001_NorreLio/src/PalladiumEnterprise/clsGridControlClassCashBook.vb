' Holds two string values, intGLNumber and strDesc, each a plain get/set over its own private
' field with no checks.
Namespace NorreLio.PalladiumEnterprise
Public Class clsGridControlClassCashBook

    Private _intGLNumber As String
    ''' <summary>
    ''' Despite the int prefix this is a String, so any text is stored exactly as assigned,
    ''' including Nothing or an empty value.
    ''' </summary>
    Public Property intGLNumber() As String
        Get
            Return _intGLNumber
        End Get
        Set(value As String)
            _intGLNumber = value
        End Set
    End Property

    Private _strDesc As String
    Public Property strDesc() As String
        Get
            Return _strDesc
        End Get
        Set(value As String)
            _strDesc = value
        End Set
    End Property

End Class
End Namespace
