' Grid row type with one string level property.
Namespace NorreLio.PalladiumEnterprise

    Public Class clsGridControlClassCenterIncome

        Public Property strLevel() As String

    End Class

End Namespace
