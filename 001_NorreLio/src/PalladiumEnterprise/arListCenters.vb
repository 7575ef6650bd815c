' Creating an arListCenters instance runs InitializeComponent from its parameterless constructor.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class arListCenters

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
End Namespace
