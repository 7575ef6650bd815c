Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Asks before an error report is sent: the e-mail address to answer to and whether the product
''' key and computer information go with it. Send closes with OK, Cancel with Cancel.
''' </summary>
Public Class frmErrorReport
End Class
End Namespace
