' A named ObservableCollection of Date that raises change notifications as dates are added or
' removed.
Imports System.Collections.ObjectModel

Namespace NorreLio.PalladiumEnterprise
Public Class DateTimeCollection
    Inherits ObservableCollection(Of Date)
End Class
End Namespace
