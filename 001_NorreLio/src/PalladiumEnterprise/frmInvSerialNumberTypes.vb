Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The serial / lot number types list the item card opens from its Serial Type button: each
''' tblInvSerialTypes row, its type name in the second column and image 0 (the card offers the
''' types with image 0; tblInvSerialTypes holds no inactive flag, so every type has it).
''' </summary>
Public Class frmInvSerialNumberTypes
    Inherits System.Windows.Forms.Form

    Friend WithEvents lvwSerialTypes As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}

    Public Sub New()
        Me.Text = "Serial / Lot Number Types"
        Me.ClientSize = New Drawing.Size(420, 300)
        lvwSerialTypes.Columns.Add("", 24)
        lvwSerialTypes.Columns.Add("Type", 180)
        lvwSerialTypes.Columns.Add("Description", 180)
        Me.Controls.Add(lvwSerialTypes)
    End Sub

    Private Sub frmInvSerialNumberTypes_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Using rdr As SqlDataReader = New SqlCommand("SELECT strInvSerialType, ISNULL(strDesc, '') FROM tblInvSerialTypes ORDER BY strInvSerialType", cn).ExecuteReader
                While rdr.Read
                    Dim itm As ListViewItem = lvwSerialTypes.Items.Add("")
                    itm.SubItems.Add(CStr(rdr(0)))
                    itm.SubItems.Add(CStr(rdr(1)))
                    itm.ImageIndex = 0
                End While
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Sub

End Class
End Namespace
