Imports System.Data.SqlClient
Imports System.IO

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' One contact person of a customer or vendor, as the cards fill it (job titles first, then the
''' stored values) and read it after OK: name, job title, email/phone/fax/cell, address, social
''' accounts, notes and an optional picture (chkCustomImage: pbImage is stored).
''' </summary>
Public Class frmContact

    Public Sub New()
        InitializeComponent()
        'The cards select the stored province right after creating the dialog, so the provinces
        'are loaded here rather than on Load
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("SELECT strProvince FROM tblProvince ORDER BY strProvince", cn)
            Using dr As SqlDataReader = cmd.ExecuteReader()
                Do While dr.Read()
                    cboProvince.Items.Add(dr.Item(0))
                Loop
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub btnImage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImage.Click
        Using dlg As New OpenFileDialog With {.Filter = "Images|*.jpg;*.jpeg;*.png;*.bmp;*.gif"}
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                pbImage.Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(dlg.FileName)))
                chkCustomImage.Checked = True
            End If
        End Using
    End Sub

    Private Sub chkCustomImage_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkCustomImage.CheckedChanged
        'A stored picture needs an image: without one the box clears
        If chkCustomImage.Checked AndAlso pbImage.Image Is Nothing Then chkCustomImage.Checked = False
    End Sub

End Class
End Namespace
