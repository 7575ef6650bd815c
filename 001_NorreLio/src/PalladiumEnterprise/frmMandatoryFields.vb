Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Asks for the mandatory fields a document or card left empty before it is saved: one row per
''' field with its label and an editor of the field's kind (a list for a combo box, a date for a
''' date picker, text otherwise). OK stores the entries in each MandatoryFieldsDetail.ControlValue
''' (and SelectedIndex for lists); the caller writes them back by ControlName and refuses to save
''' while OutStandingMandatoryFields is above 0.
''' </summary>
Public Class frmMandatoryFields

    ''' <summary>The error text the cards show beside an empty mandatory field.</summary>
    Public Const strMandatoryMessage As String = "Mandatory"

    Private ReadOnly _mandatoryFields As List(Of MandatoryFieldsDetail)
    Private ReadOnly _editors As New List(Of Control)

    Public Sub New(ByVal MandatoryFields As List(Of MandatoryFieldsDetail))

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _mandatoryFields = MandatoryFields
        tlpFields.RowCount = MandatoryFields.Count
        For Each item As MandatoryFieldsDetail In MandatoryFields
            Dim editor As Control
            If item.ControlType = "ComboBox" Then
                Dim cbo As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
                cbo.Items.AddRange(item.ControlItems.ToArray())
                editor = cbo
            ElseIf item.ControlType = "DateTimePicker" Then
                Dim dtp As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .ShowCheckBox = True, .Checked = False}
                editor = dtp
            Else
                Dim txt As New TextBox
                If CInt(item.ControlMaxLenght) > 0 Then txt.MaxLength = CInt(item.ControlMaxLenght)
                editor = txt
            End If
            editor.Name = item.ControlName
            editor.Dock = DockStyle.Fill
            tlpFields.Controls.Add(New Label With {.Text = item.LabelText, .AutoSize = True, .Anchor = AnchorStyles.Left})
            tlpFields.Controls.Add(editor)
            _editors.Add(editor)
        Next
    End Sub

    Public ReadOnly Property MandatoryFields As List(Of MandatoryFieldsDetail)
        Get
            Return _mandatoryFields
        End Get
    End Property

    ''' <summary>How many of the fields still have no value.</summary>
    Public ReadOnly Property OutStandingMandatoryFields As Integer
        Get
            Return _mandatoryFields.Where(Function(x) x.ControlValue.Length = 0).Count()
        End Get
    End Property

    ''' <summary>Stores the entries; the dialog stays open while a field is still empty.</summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        For i As Integer = 0 To _mandatoryFields.Count - 1
            Dim item As MandatoryFieldsDetail = _mandatoryFields(i)
            Select Case True
                Case TypeOf _editors(i) Is ComboBox
                    Dim cbo As ComboBox = DirectCast(_editors(i), ComboBox)
                    item.SelectedIndex = cbo.SelectedIndex
                    item.ControlValue = cbo.Text
                Case TypeOf _editors(i) Is DateTimePicker
                    Dim dtp As DateTimePicker = DirectCast(_editors(i), DateTimePicker)
                    item.ControlValue = If(dtp.Checked, dtp.Value.ToShortDateString(), "")
                Case Else
                    item.ControlValue = _editors(i).Text.Trim()
            End Select
        Next
        If OutStandingMandatoryFields > 0 Then
            MessageBox.Show(_mandatoryFields.First(Function(x) x.ControlValue.Length = 0).LabelText.TrimEnd(":"c) & " is a mandatory field!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
