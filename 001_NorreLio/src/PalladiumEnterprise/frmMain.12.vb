' Declares, inside the main form, a delegate type for callbacks that take text and a Label.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Private Functions"

    ''' <summary>
    ''' Only a Sub whose parameters are a String and then a Label can be bound to this delegate.
    ''' </summary>
    Delegate Sub SetTextCallback(ByVal [text] As String, ByVal tb As Label)

#End Region

End Class

End Namespace
