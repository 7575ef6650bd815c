' Shows a 001 report viewer whose Load opens its setup dialog modally: a timer in the modal loop
' lets the test set the dialog's choices and clicks its OK; an error dialog the report raises is
' read and closed (and a setup dialog shown again after it is cancelled), so a failure ends the test.
Imports System.Windows.Forms

Namespace Reports

    Friend Module ReportSetupRun

        Friend Function ShowWithSetup(Of TSetup As Form)(ByVal viewer As Form, ByVal choose As Action(Of TSetup)) As String
            Dim strError As String = Nothing
            Dim intSetups As Integer = 0
            Dim blnBusy As Boolean = False
            Dim dteDeadline As Date = Date.Now.AddSeconds(90)
            Using clicker As New Timer With {.Interval = 100}
                AddHandler clicker.Tick,
                    Sub()
                        If Date.Now > dteDeadline Then
                            ' Past the deadline every dialog is cancelled, so the test fails instead of waiting for ever.
                            For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                If frm Is viewer OrElse Not frm.Visible OrElse Not frm.Modal Then Continue For
                                If strError Is Nothing Then strError = "still open: " & frm.Text
                                frm.DialogResult = DialogResult.Cancel
                            Next
                            Exit Sub
                        End If
                        ' A tick that comes while an earlier one waits in a dialog's loop leaves it alone.
                        If blnBusy Then Exit Sub
                        blnBusy = True
                        For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToList()
                            If Not frm.Visible Then Continue For
                            If TypeOf frm Is NorreLio.PalladiumEnterprise.frmErrorDialog Then
                                strError = frm.Controls.Find("lblErrorMessage", True)(0).Text
                                frm.Close()
                            ElseIf TypeOf frm Is TSetup Then
                                intSetups += 1
                                If intSetups = 1 Then
                                    Try
                                        choose(DirectCast(frm, TSetup))
                                    Catch ex As Exception
                                        strError = "setup: " & ex.Message
                                        DirectCast(frm.Controls.Find("Cancel_Button", True)(0), Button).PerformClick()
                                        Continue For
                                    End Try
                                    DirectCast(frm.Controls.Find("OK_Button", True)(0), Button).PerformClick()
                                Else
                                    DirectCast(frm.Controls.Find("Cancel_Button", True)(0), Button).PerformClick()
                                End If
                            End If
                        Next
                        blnBusy = False
                    End Sub
                clicker.Start()
                viewer.Show()
            End Using
            Return strError
        End Function

        ''' <summary>A private field of the viewer, such as the report it built.</summary>
        Friend Function Field(Of T)(ByVal owner As Object, ByVal strName As String) As T
            Return CType(owner.GetType().GetField(strName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(owner), T)
        End Function

    End Module

End Namespace
