''' <summary>
''' Shrinks the fonts of common WinForms control types throughout a control tree, once per control
''' name. Each adjusted name goes into the caller's list, so later calls with the same list skip
''' that control. A font that would drop below 7 points gets a fixed small size instead. Tab
''' controls lose 2 pixels of horizontal padding on their first visit, and date pickers get a short
''' custom date format.
''' </summary>
Public Class FontResize

    Public Shared Sub ChangeFontSize(ByVal aControl As Control, ByVal exists_control As List(Of String))
        For Each oneControl As Control In aControl.Controls
            If TypeOf oneControl Is Label _
                Or TypeOf oneControl Is RadioButton _
                Or TypeOf oneControl Is CheckBox _
                Or TypeOf oneControl Is Button _
                Or TypeOf oneControl Is ListView _
                Or TypeOf oneControl Is TabControl _
                Or TypeOf oneControl Is GroupBox _
                Or TypeOf oneControl Is TextBox _
                Or TypeOf oneControl Is ComboBox _
                Or TypeOf oneControl Is NumericUpDown _
                Or TypeOf oneControl Is MenuStrip _
                Or TypeOf oneControl Is ToolStrip _
                Or TypeOf oneControl Is DateTimePicker _
                Or TypeOf oneControl Is DateTimePicker Then

                ' Taken before the name is added below, so the padding step still knows this is
                ' the first visit.
                Dim is_new_control As Boolean = Not exists_control.Contains(oneControl.Name)
                ' A 9pt font becomes 7pt. An 8.25pt font fails this test (6.25 < 7) and takes the
                ' default branch. A repeated Name is skipped, and so is a second control with an
                ' empty Name.
                If exists_control.Contains(oneControl.Name) = False And oneControl.Font.Size - 2 >= 7.0F Then
                    ' reduce the font size by 2
                    Dim newfont As New Font(oneControl.Font.FontFamily, oneControl.Font.Size - 2, oneControl.Font.Style)
                    oneControl.Font = newfont
                    exists_control.Add(oneControl.Name)
                ElseIf exists_control.Contains(oneControl.Name) = False Then
                    ' set default font
                    Dim default_size As Single = 0.0F
                    ' Bold fonts get 6pt and others get 7pt; the family and style are kept.
                    If oneControl.Font.Bold Then
                        default_size = 6.0F
                    Else
                        default_size = 7.0F
                    End If

                    Dim newfont As New Font(oneControl.Font.FontFamily, default_size, oneControl.Font.Style)
                    oneControl.Font = newfont
                    exists_control.Add(oneControl.Name)
                End If

                ' The first-visit guard stops repeated calls from narrowing the padding again. The
                ' date format is set on every call, and setting it again changes nothing.
                If TypeOf oneControl Is TabControl AndAlso is_new_control Then
                    Dim tab As TabControl = CType(oneControl, TabControl)
                    tab.Padding = New Point(tab.Padding.X - 2, tab.Padding.Y)
                ElseIf TypeOf oneControl Is DateTimePicker Then
                    Dim dt As DateTimePicker = CType(oneControl, DateTimePicker)
                    dt.Format = DateTimePickerFormat.Custom
                    dt.CustomFormat = "MMM dd, yyyy"
                End If
            End If
            ' Recurses into every control that has children, whether or not its type matched, so
            ' controls inside panels are reached; the one list is shared across the whole tree.
            If oneControl.HasChildren Then
                ChangeFontSize(oneControl, exists_control)
            End If
        Next
    End Sub
End Class
