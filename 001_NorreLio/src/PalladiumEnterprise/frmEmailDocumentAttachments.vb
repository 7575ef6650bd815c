Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Lists the files stored against a document so the user can pick those to attach to the e-mail
''' of the document; the caller fills lvwAttachments (and ImageList1 with the files' icons) and
''' reads the selected items after OK.
''' </summary>
Public Class frmEmailDocumentAttachments

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CenterToParent()
    End Sub

End Class
End Namespace
