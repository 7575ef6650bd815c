Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' A note kept in a grid cell's UserData (frmInvWorkOrders keeps the line notes of column 10 on
''' column 5): a small window holding the note text, shown over the cell by clCellNote.
''' </summary>
Public Class frmCellNote
    Inherits System.Windows.Forms.Form

    Private ReadOnly txtNote As New TextBox

    Public Sub New(ByVal NoteText As String)
        FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ShowInTaskbar = False
        StartPosition = FormStartPosition.Manual
        Size = New Size(200, 80)
        txtNote.Multiline = True
        txtNote.Dock = DockStyle.Fill
        txtNote.BackColor = Color.LightYellow
        txtNote.Text = NoteText
        Controls.Add(txtNote)
    End Sub

    Public Property NoteText() As String
        Get
            Return txtNote.Text
        End Get
        Set(ByVal value As String)
            txtNote.Text = value
        End Set
    End Property
End Class
End Namespace
