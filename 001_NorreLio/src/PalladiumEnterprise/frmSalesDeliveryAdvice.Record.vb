Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesDeliveryAdvice

    ''' <summary>
    ''' Records the delivery advice (its header and lines in tblOrderDocDA/DT, the stock it moves
    ''' and the order lines it delivers). Not written yet: recording is refused.
    ''' </summary>
    Private Sub ProcessDeliveryAdvice()
        ErrorDialog.Show(New InvalidUserOperationException("Recording a delivery advice is not available."), Me)
    End Sub

End Class
End Namespace
