' A dialog with eight checkboxes and OK/Cancel buttons, where OK is enabled only while at least
' one box is ticked. GoodToGo recomputes that state on load and after every checkbox change. Each
' button sets DialogResult before closing the form.
Namespace NorreLio.PalladiumEnterprise
Public Class frmProjectCopy

    Private Sub frmProjectCopy_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Sets OK's state from the checkboxes as they stand at load, before any CheckedChanged
        ' event has fired.
        Call GoodToGo()
        Dim xres As Integer
        Using currentGraphics As Graphics = Me.CreateGraphics()
            xres = CInt(currentGraphics.DpiX)
            Dim yres As Integer = CInt(currentGraphics.DpiY)
        End Using
        ' Fonts are resized only when horizontal DPI is strictly between 100 and 125: 120
        ' qualifies, but 96 and 144 do not.
        If 100 < xres And xres < 125 Then
            Dim savedFonts As New List(Of String)
            Dim resizer As New FontResize
            resizer.ChangeFontSize(Me, savedFonts)
        End If
    End Sub

    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click

        ' Setting DialogResult before Close lets code that showed the form modally see OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub optionSelected(sender As Object, e As EventArgs) Handles chkProjectInfo.CheckedChanged, chkBudget.CheckedChanged, chkPaymentSchedule.CheckedChanged,
                                                                         chkContacts.CheckedChanged, chkProblemLog.CheckedChanged,
                                                                         chkProjectLog.CheckedChanged, chkOptFields.CheckedChanged, chkNotes.CheckedChanged

        Call GoodToGo()

    End Sub


    Private Sub GoodToGo()
        ' Any one ticked box enables OK, and all unticked disables it.
        If chkProjectInfo.Checked Or chkBudget.Checked Or chkPaymentSchedule.Checked Or chkContacts.Checked Or chkProblemLog.Checked Or chkProjectLog.Checked Or chkOptFields.Checked Or chkNotes.Checked Then
            cmdOk.Enabled = True
        Else
            cmdOk.Enabled = False
        End If
    End Sub



End Class
End Namespace
