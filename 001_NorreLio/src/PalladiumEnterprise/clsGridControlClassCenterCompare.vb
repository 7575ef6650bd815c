' Wraps one string in a class, read and written through a property without checks.
Namespace NorreLio.PalladiumEnterprise
Public Class clsGridControlClassCenterCompare
    Private _strLevel As String

    Public Property strLevel As String
        Get
            Return _strLevel
        End Get
        Set(value As String)
            ' Stores any value as given, Nothing included, and Get returns it unchanged.
            _strLevel = value
        End Set
    End Property
End Class
End Namespace
