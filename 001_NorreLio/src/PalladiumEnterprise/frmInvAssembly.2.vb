' Event handlers for an inventory assembly form cover activation, closing and loading. Attachments
' are keyed by strTempGuid: activation sets the files button from them, and closing deletes them
' while btnRecord is still enabled. Closing first asks whether to discard once if the assembly or
' component grid has a filled row, and cancels on No. Loading builds the form, then resizes fonts
' only for a middle DPI range.
Imports NorreLio.PalladiumEnterprise.frmGeneric2
Imports System.Runtime.InteropServices
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports NorreLio.Palladium.Common.Settings
Imports C1.Win.C1Command
Imports NorreLio.Palladium.DAL
Imports NorreLio.Palladium.Entities
Imports NorreLio.Palladium.Business
Imports System.Linq
Imports NorreLio.Palladium.Common
Imports FMS.Business
Imports Palladium.Controls
Imports Palladium.Controls.General

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAssembly
    Inherits System.Windows.Forms.Form

    Private Sub frmInvAssembly_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Try
            ' Runs on every activation, so the files button is reset from the files currently
            ' stored under the temporary document number.
            General.SetExistingFiles(strTempGuid, NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)

        Catch ex As Exception

            InteropHelper.LogError(ex)

        End Try

    End Sub
    Private Sub frmInventoryAssembly_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' The Tag shows the form is closing and is cleared again if the close is cancelled.
            Me.Tag = "Closing"
            Dim i As Integer
            Dim blnPrompted As Boolean
            If btnRecord.Enabled Then
                ' Starts at row 1, and a row counts as filled when column 0 has text; an empty
                ' cell has length 0.
                For i = 1 To flxAssembly.Rows.Count - 1
                    If Len(CStr(flxAssembly(i, 0))) > 0 Then
                        If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                            Me.Tag = ""
                            e.Cancel = True
                            Exit Sub
                        End If
                        ' Only one prompt is ever shown: the first filled row ends the checks
                        ' whatever the answer.
                        blnPrompted = True
                        Exit For
                    End If
                Next

                ' Checked only when the assembly grid showed no prompt, so the user is asked at
                ' most once.
                For i = 1 To flxComponent.Rows.Count - 1
                    If Not blnPrompted AndAlso Len(CStr(flxComponent(i, 0))) > 0 Then
                        If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                            Me.Tag = ""
                            e.Cancel = True
                            Exit Sub
                        End If
                        Exit For
                    End If
                Next
            End If
            ' A cancelled close has already exited, so this runs only when the user agreed or no
            ' row was filled.
            If btnRecord.Enabled Then


                Dim tmpDal As New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
                Dim SearchDocument As New Global.Palladium.DAL.Document
                SearchDocument.strDocumentNumber = strTempGuid
                ' Files attached while the transaction was open are stored with the temporary GUID
                ' as their document number.
                Dim ListOfDocumentFiles = tmpDal.Documents_Search(SearchDocument)
                For Each SingleDocument In ListOfDocumentFiles
                    tmpDal.Documents_Delete(SingleDocument.lngDocumentID.Value)
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmInventoryAssembly_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dpiX As Integer
        LoadTheForm()
        Using g As Graphics = Me.CreateGraphics()
            dpiX = g.DpiX
            Dim dpiY As Integer = g.DpiY
        End Using


        ' Only a horizontal DPI strictly between 100 and 125 triggers the resize: 120 qualifies,
        ' while 96 and 144 do not.
        If dpiX > 100 And dpiX < 125 Then
            Dim ignore As New List(Of String)

            Dim f As New FontResize
            f.ChangeFontSize(Me, ignore)

        End If
    End Sub

End Class
End Namespace
