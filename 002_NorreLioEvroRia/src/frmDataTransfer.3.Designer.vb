Partial Class frmDataTransfer
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblCompany As System.Windows.Forms.Label
End Class
