Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmEmailBatchesREC

  ''' <summary>
  ''' One listed document to e-mail: its number and the customer it goes to. Documents sort by
  ''' customer, as the e-mail routines compare them (case ignored), so each customer's run is one
  ''' e-mail.
  ''' </summary>
  Private Class SalesDocument
    Implements IComparable(Of SalesDocument)
    Public Customer As String
    Public DocumentNumber As String

    Public Function CompareTo(other As SalesDocument) As Integer Implements IComparable(Of SalesDocument).CompareTo
      Return StrComp(Customer, other.Customer, CompareMethod.Text)
    End Function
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
