' A modal dialog for editing an extended description, which the caller reads after close. OK and
' Cancel set the dialog result. A toolbar button switches the editor between HTML markup and
' rendered text by copying content across.
Namespace NorreLio.PalladiumEnterprise
Public Class frmExtendedDescription

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnHtmlPreview_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnHtmlPreview.ItemClick
        ' The button's Tag holds the current mode, and its caption is kept equal to it.
        If btnHtmlPreview.Tag.Equals("Html") Then
            btnHtmlPreview.Tag = "Preview"
            btnHtmlPreview.Caption = "Preview"
            ' Puts the HTML markup into the plain text so it can be edited directly.
            txtExtendedDesc.Text = txtExtendedDesc.HtmlText
        Else
            btnHtmlPreview.Tag = "Html"
            btnHtmlPreview.Caption = "Html"
            ' Parses the edited text as HTML so the markup is rendered again.
            txtExtendedDesc.HtmlText = txtExtendedDesc.Text
        End If
    End Sub
End Class
End Namespace
