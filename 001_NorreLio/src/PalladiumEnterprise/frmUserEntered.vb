Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Shows who recorded a document and when (the document's user name and system date), from the
''' documents' "User entered" menu item.
''' </summary>
Public Class frmUserEntered

    Public Sub New(ByVal UserName As String, ByVal DateEntered As Date)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lblUserName.Text = UserName
        lblDateEntered.Text = DateEntered.ToString("G")
        CenterToParent()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
End Class
End Namespace
