' Builds an address block from five fields and toggles Picture1 when Section3 formats, setting its
' visibility from PrintPicture's value.
Namespace NorreLio.PalladiumEnterprise
Public Class arContacts

    ''' <summary>
    ''' Every field is followed by a line break, so an empty strStreet2 still leaves a blank line in
    ''' the address.
    ''' </summary>
    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
        'add address logic
        Me.TextAddress.Text = "Address:" & ControlChars.NewLine & Me.Fields.Item("strStreet1").Value & ControlChars.NewLine & Me.Fields.Item("strStreet2").Value & ControlChars.NewLine & Me.Fields.Item("strCity").Value & ControlChars.NewLine & Me.Fields.Item("strProvince").Value & ControlChars.NewLine & Me.Fields.Item("strPostal").Value

        'correct image
        Me.Picture1.Visible = Me.PrintPicture.Value

    End Sub
End Class
End Namespace
