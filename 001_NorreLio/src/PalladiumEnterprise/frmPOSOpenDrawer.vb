' Builds a fixed-size dialog entirely in code. Callers fill its two read-only boxes through the
' Friend fields, and each button closes the form through its own DialogResult, so ShowDialog
' returns OK or Cancel without any click handler.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Opens a closed POS drawer for selling (frmPOSSales' load): shows the session date and the
''' drawer's opening cash; OK opens it.
''' </summary>
Public Class frmPOSOpenDrawer
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtDateToday As New TextBox With {.ReadOnly = True, .Location = New Point(120, 12), .Width = 150}
    ''' <summary>
    ''' Right-aligned for the amount; read-only so the value the caller puts here cannot be changed
    ''' in this dialog.
    ''' </summary>
    Friend WithEvents txtCash As New TextBox With {.ReadOnly = True, .Location = New Point(120, 40), .Width = 150, .TextAlign = HorizontalAlignment.Right}
    Friend WithEvents OK_Button As New Button With {.Text = "Open Drawer", .DialogResult = DialogResult.OK, .Location = New Point(110, 75), .Width = 80}
    Friend WithEvents Cancel_Button As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(195, 75), .Width = 75}

    Public Sub New()
        Me.Text = "Open Cash Drawer"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(285, 110)
        Me.Controls.Add(New Label With {.Text = "Date:", .Location = New Point(12, 15), .AutoSize = True})
        Me.Controls.Add(New Label With {.Text = "Opening Cash:", .Location = New Point(12, 43), .AutoSize = True})
        Me.Controls.AddRange(New Control() {txtDateToday, txtCash, OK_Button, Cancel_Button})
        ' With Accept and Cancel buttons set, Enter and Escape press OK and Cancel, and their
        ' DialogResult values close the dialog.
        Me.AcceptButton = OK_Button
        Me.CancelButton = Cancel_Button
    End Sub
End Class
End Namespace
