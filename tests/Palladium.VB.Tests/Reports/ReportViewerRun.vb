' Runs one of 001's report viewers the way the menu opens it: the viewer's Load shows its setup
' dialog modally, a timer in that dialog's message loop sets the options and presses OK, and the
' viewer builds its report. The report the viewer made is then read back from its field.
Imports System.Reflection
Imports System.Windows.Forms

Namespace Reports

    Friend Module ReportViewerRun

        ''' <summary>Shows the viewer; setup gets the setup dialog of type TSetup once it is open and presses its OK.</summary>
        Friend Sub ShowViewer(Of TSetup As Form)(ByVal viewer As Form, ByVal setup As Action(Of TSetup))
            ' A dialog that opens after that (an error message, or the setup dialog again after a
            ' failed run) is closed and its caption thrown, so a failed report fails the test.
            Dim blnDone As Boolean = False
            Dim strUnexpected As String = Nothing
            Using opener As New Timer With {.Interval = 200}
                AddHandler opener.Tick,
                    Sub()
                        For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                            If frm Is viewer OrElse Not frm.Visible OrElse Not frm.Modal Then Continue For
                            If Not blnDone AndAlso TypeOf frm Is TSetup Then
                                blnDone = True
                                setup(DirectCast(frm, TSetup))
                            Else
                                If strUnexpected Is Nothing Then strUnexpected = frm.GetType().Name & ": " & AllText(frm)
                                frm.DialogResult = DialogResult.Cancel
                            End If
                        Next
                    End Sub
                opener.Start()
                viewer.Show()
            End Using
            If strUnexpected IsNot Nothing Then Throw New InvalidOperationException("Unexpected dialog: " & strUnexpected)
        End Sub

        Private Function AllText(ByVal ctl As Control) As String
            Return ctl.Text & " " & String.Join(" ", ctl.Controls.Cast(Of Control)().Select(Function(c) AllText(c)))
        End Function

        ''' <summary>The report held in the viewer's (private) field of that name.</summary>
        Friend Function ReportOf(Of TReport)(ByVal viewer As Form, ByVal strField As String) As TReport
            Return CType(viewer.GetType().GetField(strField, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(viewer), TReport)
        End Function

    End Module

End Namespace
