' Holds a budget's name and description as two plain string properties that store and return
' whatever is assigned, without any checks.
Namespace NorreLio.PalladiumEnterprise
Public Class BudgetEntity
    Private m_BudgetName As String
    Private m_BudgetDesc As String

    Public Property BudgetName() As String
        Get
            Return m_BudgetName
        End Get
        Set(ByVal value As String)
            ' Nothing, empty or repeated names are kept unchanged.
            m_BudgetName = value
        End Set
    End Property

    Public Property BudgetDesc() As String
        Get
            Return m_BudgetDesc
        End Get
        Set(ByVal value As String)
            m_BudgetDesc = value
        End Set
    End Property
End Class
End Namespace
