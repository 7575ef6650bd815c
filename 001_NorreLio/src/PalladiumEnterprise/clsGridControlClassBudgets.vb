' Holds one row's GL number and description as plain string properties, each read and written
' directly through its backing field.
Namespace NorreLio.PalladiumEnterprise
Public Class clsGridControlClassBudgets
    Private _intGLNumber As String
    Private _strDesc As String

#Region "Public Properties Budgets"
    ''' <summary>
    ''' Typed as String, so text such as leading zeros passes through without any numeric
    ''' conversion.
    ''' </summary>
    Public Property intGLNumber() As String
        Get
            Return Me._intGLNumber
        End Get
        Set(ByVal Value As String)
            Me._intGLNumber = Value
        End Set
    End Property
    Public Property strDesc() As String
        Get
            Return Me._strDesc
        End Get
        Set(ByVal Value As String)
            Me._strDesc = Value
        End Set
    End Property
#End Region


End Class
End Namespace
