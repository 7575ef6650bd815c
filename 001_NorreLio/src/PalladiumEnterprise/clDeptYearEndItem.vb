Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Plain holder; unset fields stay Nothing or zero.
''' </summary>
Public Class clDeptYearEndItem
	''' <summary>
	''' A new instance of clDeptYearEndItem
	''' </summary>
	Public Sub New()

	End Sub

	Public Department As String
	Public Amount As Decimal
	Public AmountF As Decimal

End Class
End Namespace
