' Declares an empty public class with no members, fields or methods.
Namespace NorreLio.PalladiumEnterprise
Public Class arListCustomers

End Class
End Namespace
