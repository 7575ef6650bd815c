Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The name a business intelligence view is saved under (frmBusinessIntelligence's Save As), and
''' whether it is a custom view (tblCubes.bitCustomCube).
''' </summary>
Public Class frmCubeNewName

    Private Sub txtCubeName_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtCubeName.TextChanged
        OK_Button.Enabled = txtCubeName.Text.Trim.Length > 0
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

End Class
End Namespace
