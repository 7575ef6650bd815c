Namespace NorreLio.PalladiumEnterprise
Partial Class frmManufactureJobClose
    Inherits System.Windows.Forms.Form

    Friend WithEvents flxBOM As C1.Win.C1FlexGrid.C1FlexGrid
    
End Class
End Namespace
