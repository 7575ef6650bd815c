' Constructing this report class only runs InitializeComponent, with no other setup.
Namespace Palladium.Reports
Public Class arPrintBatches

    Public Sub New()
        InitializeComponent()
    End Sub

End Class

End Namespace
