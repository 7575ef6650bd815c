' Opens a 001 report viewer through Forms/DialogPlay (with its deadline): the viewer's Load shows its
' setup dialog, choose sets the options the first time and OK is pressed; any other dialog, or the
' setup shown again after a failed run, or a setup whose choices cannot be made, is cancelled and
' fails the test.
Imports System.Windows.Forms
Imports Palladium.VB.Tests.Forms

Namespace Reports

    Friend Module ViewerPlay

        Friend Sub ShowViewer(Of TSetup As Form)(ByVal viewer As Form, ByVal choose As Action(Of TSetup))
            Dim intSetups As Integer = 0
            DialogPlay.Play(Sub() viewer.Show(),
                Function(dlg)
                    If TypeOf dlg IsNot TSetup Then Return False
                    intSetups += 1
                    If intSetups > 1 Then Return False
                    Try
                        choose(DirectCast(dlg, TSetup))
                    Catch ex As Exception
                        ' A choice the dialog cannot take (an item it did not list) cancels it.
                        Return False
                    End Try
                    DirectCast(dlg.Controls.Find("OK_Button", True)(0), Button).PerformClick()
                    Return True
                End Function)
        End Sub

    End Module

End Namespace
