' Plays the user in the modal dialogs a form opens: a timer in the dialog's message loop hands each
' open dialog to the test's step. A dialog the step does not take (an error message, or a dialog
' shown again after a failed save) is cancelled and its text thrown afterwards; past the deadline
' every dialog is cancelled, so a test fails instead of waiting for ever.
Imports System.Windows.Forms

Namespace Forms

    Friend Module DialogPlay

        ''' <summary>Runs act; step gets every open modal dialog and returns False for one it does not expect.</summary>
        Friend Sub Play(ByVal act As Action, ByVal [step] As Func(Of Form, Boolean))
            Dim strUnexpected As String = Nothing
            Dim dteDeadline As Date = Date.Now.AddSeconds(90)
            Using player As New Timer With {.Interval = 200}
                AddHandler player.Tick,
                    Sub()
                        For Each frm As Form In Application.OpenForms.Cast(Of Form)().Reverse().ToArray()
                            If Not frm.Visible OrElse Not frm.Modal Then Continue For
                            If Date.Now > dteDeadline OrElse Not [step](frm) Then
                                If strUnexpected Is Nothing Then strUnexpected = frm.GetType().Name & ": " & AllText(frm)
                                frm.DialogResult = DialogResult.Cancel
                            End If
                            Exit For
                        Next
                    End Sub
                player.Start()
                act()
            End Using
            If strUnexpected IsNot Nothing Then Throw New InvalidOperationException("Unexpected dialog: " & strUnexpected)
        End Sub

        Private Function AllText(ByVal ctl As Control) As String
            Return ctl.Text & " " & String.Join(" ", ctl.Controls.Cast(Of Control)().Select(Function(c) AllText(c)))
        End Function

    End Module

End Namespace
