' Shrinks fonts across a form's whole control tree by walking it recursively from a given parent
' control. Only the listed control kinds are resized, but every control is still descended into,
' so nested ones are reached. The caller's list of names is shared through the recursion and
' records each control already resized. A name is therefore handled once per list, and a second
' call with the same list leaves those controls alone.
Namespace NorreLio.PalladiumEnterprise
Public Class FontResize

    Public Shared Sub ChangeFontSize(ByVal aControl As System.Windows.Forms.Control, ByVal exists_control As List(Of String))
        For Each ctrl As System.Windows.Forms.Control In aControl.Controls
            If TypeOf ctrl Is Label Or TypeOf ctrl Is RadioButton Or TypeOf ctrl Is CheckBox Or TypeOf ctrl Is Button Or TypeOf ctrl Is ListView Or TypeOf ctrl Is TabControl Or TypeOf ctrl Is GroupBox Or TypeOf ctrl Is TextBox Or TypeOf ctrl Is ComboBox Or TypeOf ctrl Is NumericUpDown Or TypeOf ctrl Is MenuStrip Or TypeOf ctrl Is ToolStrip Or TypeOf ctrl Is DateTimePicker Or TypeOf ctrl Is DevComponents.DotNetBar.Keyboard.KeyboardControl Or TypeOf ctrl Is C1.Win.C1FlexGrid.C1FlexGrid Or TypeOf ctrl Is DateTimePicker Then
                Dim isNewControl As Boolean = Not exists_control.Contains(ctrl.Name)
                ' A font that is still at least 7 points after losing 2 is cut by 2, so 9 becomes
                ' 7.
                If Not exists_control.Contains(ctrl.Name) And ctrl.Font.Size - 2.0F >= 7.0F Then
                    Dim smallerFont As New Font(ctrl.Font.FontFamily, ctrl.Font.Size - 2.0F, ctrl.Font.Style)
                    ctrl.Font = smallerFont
                    exists_control.Add(ctrl.Name)
                ElseIf Not exists_control.Contains(ctrl.Name) Then
                    Dim newSize As Single = 0.0F
                    If ctrl.Font.Bold Then
                        newSize = 6.0F
                    Else
                        newSize = 7.0F
                    End If
                    Dim minimumFont As New Font(ctrl.Font.FontFamily, newSize, ctrl.Font.Style)
                    ctrl.Font = minimumFont
                    exists_control.Add(ctrl.Name)
                End If
                ' Padding is narrowed only the first time a tab control is seen, so repeated
                ' passes don't keep shrinking it.
                If TypeOf ctrl Is TabControl AndAlso isNewControl Then
                    Dim tab As TabControl = CType(ctrl, TabControl)
                    tab.Padding = New Point(tab.Padding.X - 1, tab.Padding.Y)
                ElseIf TypeOf ctrl Is DateTimePicker Then
                    Dim picker As DateTimePicker = CType(ctrl, DateTimePicker)
                    picker.Format = DateTimePickerFormat.Custom
                    picker.CustomFormat = "MMM dd, yyyy"
                End If
            End If
            ' Recurses into any control with children, whether it matched or not, passing the same
            ' list.
            If ctrl.HasChildren Then
                ChangeFontSize(ctrl, exists_control)
            End If
        Next
    End Sub

End Class
End Namespace
