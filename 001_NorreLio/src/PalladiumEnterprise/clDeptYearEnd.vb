' Typed collection of clDeptYearEndItem objects, appended in order and read back by zero-based
' position.
Namespace NorreLio.PalladiumEnterprise
Public Class clDeptYearEnd
	Inherits CollectionBase

	Public Sub Add(ByVal Entry As clDeptYearEndItem)
		InnerList.Add(Entry)

	End Sub

	Default Public ReadOnly Property Entry(ByVal Index As Integer) As clDeptYearEndItem
		Get
			Return CType(InnerList.Item(Index), clDeptYearEndItem)
		End Get
	End Property


End Class
End Namespace
