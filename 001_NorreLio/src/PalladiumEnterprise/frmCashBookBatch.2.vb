' Keeps the attachment button in step with the form's temporary GUID and current connection
' whenever the form is activated, and holds the window maximized when it was opened via the cash
' book.
Imports GrapeCity.ActiveReports.Export.Excel.Section
Imports GrapeCity.ActiveReports.Processing
Imports NorreLio.Palladium.View
Imports NorreLio.Palladium.BLL
Imports NorreLio.Palladium.Common
Imports Palladium.Constants.Masters
Imports Palladium.Constants
Imports Palladium.Controls

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmCashBookBatch
    Inherits System.Windows.Forms.Form

#Region "Global Variables"

    'Global variables

#End Region
    Private Sub frmCashBookBatch_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Try
            ' Runs on every activation, so the button state is set again each time the form
            ' regains focus.
            General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
        Catch ex As Exception
            ' Errors are logged and swallowed, so activation never fails.
            InteropHelper.LogError(ex)
        End Try
    End Sub
    Private Sub frmCashBookBatch_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize

        ' While this flag is set, any resize, including minimize or restore, puts the window back
        ' to maximized.
        If blnOpenViaCashBook Then
            Me.WindowState = FormWindowState.Maximized
        End If

    End Sub
End Class
End Namespace
