Option Explicit On
Option Infer Off

Imports C1.Win.C1FlexGrid
Imports Palladium.Controls
Imports Palladium.Controls.General
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureBOM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Activated fires every time the form regains focus, not just on first show, so the buttons
    ''' reflect files attached or imported while another window was active.
    ''' </summary>
    Private Sub frmManufactureBOM_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        ' Any exception is logged and swallowed so a failed lookup never interrupts switching to
        ' this form. If the first call throws, the second is skipped and btnGalderexImport keeps
        ' its previous appearance.
        Try
            ' Both buttons are given the same pair of Paperclip and PaperclipHot images. The
            ' helper decides which one to show from what it finds under the key and connection
            ' string passed in.
            SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
            ' This button uses its own key, separate from the one btnFiles uses.
            SetExistingFilesGalderexImport(strGalderexImportGuid, mSysVariables.PL_CurrentConnectionString, btnGalderexImport, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
        Catch ex As Exception
            InteropHelper.LogError(ex)
        End Try
    End Sub
End Class
End Namespace
