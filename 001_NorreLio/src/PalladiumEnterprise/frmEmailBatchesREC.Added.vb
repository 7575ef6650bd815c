Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmEmailBatchesREC

  ''' <summary>
  ''' One listed document to e-mail: its number and the customer it goes to.
  ''' </summary>
  Private Class SalesDocument
    Public Customer As String
    Public DocumentNumber As String
  End Class

  ''' <summary>
  ''' One e-mail to a customer with the PDFs of its documents attached.
  ''' </summary>
  Private Class Emails
    Public Customer As String
    Public Attachments As List(Of String)
  End Class

End Class
End Namespace
