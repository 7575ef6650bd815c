' Stores one string in a private field and exposes it, unchanged, through a read-write property.
Namespace NorreLio.PalladiumEnterprise
    Public Class clsGridControlClassCenterIncomeMulti
        ''' <summary>
        ''' Holds Nothing until the setter first assigns it, so reads before then return Nothing.
        ''' </summary>
        Private _strLevel As String

        Public Property strLevel As String
            Get
                Return _strLevel
            End Get
            Set(ByVal value As String)
                _strLevel = value
            End Set
        End Property
    End Class
End Namespace
