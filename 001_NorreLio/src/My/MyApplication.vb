' Responds to two application events: a second launch restores and raises the already-open main
' window, then reports the attempt through an error dialog; an unhandled exception is shown in an
' error dialog, falling back to logging and a message box.
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Controls

Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance

            Try
                ' Restore a minimized window first so BringToFront has something visible to raise.
                If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
                MainForm.BringToFront()
            Catch ex As Exception
            End Try

            Try
                ' Thrown and caught at once so the dialog receives an exception carrying this
                ' message.
                Throw New SingleInstanceException("Palladium Accounting can only be open once per computer.")
            Catch ex As Exception
                Try
                    ErrorDialog.Show(ex, MainForm, False)
                Catch
                End Try
            End Try

        End Sub
        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            ' Handle the exception

            Dim curForm As New Form
            curForm.Text = "Unhandled Exception Error"

            Try
                ErrorDialog.Show(e.Exception, curForm, False)
            Catch ex As Exception
                Try
                    Palladium.Controls.InteropHelper.LogError(ex)
                    MessageBox.Show("Unhandled Exception Error - " & ex.Message, "Palladium Accounting Premium", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Catch ex2 As Exception
                End Try

                ' Set only when the error dialog itself failed, keeping the application running
                ' after the fallback report.
                e.ExitApplication = False
            End Try

        End Sub

    End Class
End Namespace
