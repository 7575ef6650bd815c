Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Adds a province to tblProvince. The customer location, vendor and project contact forms open
''' it from their province list and reload that list after OK; a province already there is not
''' added twice.
''' </summary>
Public Class frmProvince

    Private Sub txtProvince_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProvince.TextChanged
        OK_Button.Enabled = Len(Trim(txtProvince.Text)) > 0
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("IF NOT EXISTS (SELECT 1 FROM tblProvince WHERE strProvince = @SQstrProvince) INSERT INTO tblProvince (strProvince) VALUES (@SQstrProvince)", cn)
            cmd.Parameters.AddWithValue("@SQstrProvince", Trim(txtProvince.Text))
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
End Namespace
