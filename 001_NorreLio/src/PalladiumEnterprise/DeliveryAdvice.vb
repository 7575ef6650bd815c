' Holds one public document-number string field and no other behaviour.
Namespace NorreLio.PalladiumEnterprise
Public Class DeliveryAdvice
    Public strDocumentNumber As String
End Class
End Namespace
