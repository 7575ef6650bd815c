' Declares a class with no fields, methods or other members.
Namespace NorreLio.PalladiumEnterprise
Public Class arListSalesPersons


End Class
End Namespace
