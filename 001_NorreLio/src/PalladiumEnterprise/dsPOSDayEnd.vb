Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the POS day end report (crPOSDayEnd): tblPOSDrs, the drawer session's row, and
''' tblPOSSplitPayment, the total paid per payment type, as frmPOSSales' Close Day fills them.
''' </summary>
Public Class dsPOSDayEnd
    Inherits System.Data.DataSet

    Public Sub New()
        Me.DataSetName = "dsPOSDayEnd"
    End Sub
End Class
End Namespace
