' Pairs intGLNumber with strDesc, each stored unchanged in its own private field.
Namespace NorreLio.PalladiumEnterprise
Public Class clsGridControlClassIncomeMini


    ''' <summary>
    ''' Despite the int prefix, this is a String, so leading zeros or non-digit text are kept as
    ''' given.
    ''' </summary>
    Private _intGLNumber As String
    Public Property intGLNumber() As String
        Get
            Return _intGLNumber
        End Get
        Set(ByVal value As String)
            _intGLNumber = value
        End Set
    End Property

    Private _strDesc As String
    Public Property strDesc() As String
        Get
            Return _strDesc
        End Get
        Set(ByVal value As String)
            _strDesc = value
        End Set
    End Property

End Class
End Namespace
