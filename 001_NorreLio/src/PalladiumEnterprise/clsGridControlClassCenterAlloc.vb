' Holds one string value in a private field, exposed through a read-write property.
Namespace NorreLio.PalladiumEnterprise
Public Class clsGridControlClassCenterAlloc
    Private _strLevel As String
    Public Property strLevel() As String
        Get
            Return _strLevel
        End Get
        Set(ByVal value As String)
            ' Stores the value unchanged, so Nothing and empty strings are kept as given.
            _strLevel = value
        End Set
    End Property
End Class
End Namespace
