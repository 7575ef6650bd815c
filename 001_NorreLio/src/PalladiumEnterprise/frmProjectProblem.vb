' Dialog for entering a project problem with a title, description and resolution. On load it may
' turn on live spell checking for the description and resolution boxes, and it rescales fonts on
' some display resolutions. OK only closes the form with an OK result when a title has been
' entered. Cancel closes it with a Cancel result. The resolved checkbox toggles whether the
' resolved date picker is enabled.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmProjectProblem

#Region "Form Load"

    Private Sub frmProjectProblem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any failure while setting up spell checking is swallowed, so the form still loads and
        ' the DPI step below still runs.
        Try
            If mSysVariables.PL_CurrentSpellCheckDictionary = mEnums.PL_SpellCheckMode.Turn_Off_Spell_Checker Then
                'do nothing
            Else
                C1SpellChecker1.SetActiveSpellChecking(txtProblemDesc, True)
                C1SpellChecker1.SetActiveSpellChecking(txtResolution, True)
                ' The main dictionary comes from the application folder, and the user's custom
                ' words from their local application data folder.
                C1SpellChecker1.MainDictionary.FileName = Application.StartupPath & "\" & mSysFunctions.GetCurrentDictionaryFileName()
                C1SpellChecker1.UserDictionary.FileName = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\CustomDict.dct"
            End If
        Catch
        End Try

        'determine resolution and look for a font change

        Dim DPIX As Integer
        Dim DPIY As Integer
        Using oGraphics As Graphics = Me.CreateGraphics
            DPIX = CInt(oGraphics.DpiX)
            DPIY = CInt(oGraphics.DpiY)
        End Using
        ' Only a horizontal DPI strictly between 100 and 125 triggers resizing: 120 does, while 96
        ' and 125 do not.
        If DPIX > 100 And DPIX < 125 Then
            Dim oFontResize As FontResize
            Dim oLabelCntrlAry As List(Of String) = New List(Of String)
            oFontResize = New FontResize
            FontResize.ChangeFontSize(Me, oLabelCntrlAry)
            oLabelCntrlAry = Nothing
            oFontResize = Nothing
        End If
    End Sub
#End Region

#Region "Form Validation and Close Form buttons"

    'Value returned will be OK if everything is valid
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            ' Len returns 0 for both an empty and a Nothing title, but a title of only spaces
            ' passes.
            If Len(txtProblemTitle.Text) = 0 Then
                Throw New InvalidUserOperationException("Please enter problem (title) to continue.")
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' Returning here leaves DialogResult unset, so the dialog stays open after the error
            ' is shown.
            Exit Sub
        End Try

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

#Region "Change Resolve checkbox checked event"

    Private Sub chkResolved_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkResolved.CheckedChanged
        dtpResolved.Enabled = Not chkResolved.Checked
    End Sub

#End Region

End Class
End Namespace
