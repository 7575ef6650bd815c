Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The service type dialog of frmServiceTypes: the same code, description and inactive fields as
''' the sales order reason code dialog, under its own title.
''' </summary>
Public Class frmServiceType
    Inherits frmSalesOrderReasonCode

    Public Sub New()
        MyBase.New()
        Me.Text = "Service Type"
    End Sub

End Class
End Namespace
