' Runs a modal dialog for changing a document's references, where OK and Cancel close it with the
' matching dialog result for the caller to read. On load it turns on live spell checking of the
' notes box when a dictionary mode is set, and it rescales fonts when the horizontal DPI is
' strictly between 100 and 125. A salesperson change needs approval unless the current user holds
' that right. The combo box Tag holds the last approved index, and each approved change adds an
' authorization record to oAuthorizeTracking, which the caller must supply.
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmDocumentRefChg

    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Collects an authorization record for each approved salesperson change; if it is left unset,
    ''' the Add call throws and the error dialog is shown.
    ''' </summary>
    Friend oAuthorizeTracking As clAuthorizeTracking
    Private Sub frmDocumentRefChg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Any failure while setting up spell checking is ignored, so the form still loads.
        Try
            'c1spellcheck sets up
            If Settings.mSysVariables.PL_CurrentSpellCheckDictionary <> Settings.mEnums.PL_SpellCheckMode.None Then
                Me.C1SpellChecker1.SetActiveSpellChecking(Me.txtNotes, True)
                Me.C1SpellChecker1.MainDictionary.FileName = Application.StartupPath & "\" & Settings.mSysFunctions.GetCurrentDictionaryFileName
                Me.C1SpellChecker1.UserDictionary.FileName = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\CustomDict.dct"
            End If
        Catch
        End Try

        'change font
        Dim layoutRatio As Integer
        Using g As Graphics = Me.CreateGraphics()
            layoutRatio = CInt(g.DpiX)
            Dim yLayoutRatio As Integer = CInt(g.DpiY)
        End Using

        ' For example, 120 DPI triggers the resize while 96 does not; the vertical DPI is read but
        ' not used.
        If layoutRatio > 100 And layoutRatio < 125 Then
            Dim resizemacro As New List(Of String)
            Dim resize As New FontResize
            resize.ChangeFontSize(Me, resizemacro)
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtNotes_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNotes.KeyDown
        ' Keeps Enter from adding line breaks to the notes.
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub cboSalesPerson_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboSalesPerson.SelectedIndexChanged

        ' Setting the selection back to the index in Tag fires this handler again, but the indexes
        ' then match, so no second prompt appears.
        If Not mSystemVariables.PL_oCurrentUser.ARSalesPersonChangeApproval And cboSalesPerson.SelectedIndex <> CInt(cboSalesPerson.Tag) Then
            Dim frmAuth As New frmAuthorization(frmAuthorization.AuthType.Sales)
            frmAuth.Text = "Sales Person Change " & frmAuth.Text
            Try


                Dim oUsers As New clUsers
                For Each oUser As cUser In oUsers
                    If oUser.ARSalesPersonChangeApproval AndAlso oUser.IsLockedOut = False Then frmAuth.lvwUsers.Items.Add(oUser.UserName, 0)
                Next

                ' Repeats until a listed user is selected and the password matches that user, or
                ' until the dialog is cancelled, which restores the previous selection and adds no
                ' record.
                Do While True
290:
                    If frmAuth.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                        cboSalesPerson.SelectedIndex = CInt(cboSalesPerson.Tag)
                        frmAuth.Dispose()
                        Return
                    End If
                    If frmAuth.lvwUsers.SelectedItems.Count > 0 AndAlso oUsers(frmAuth.lvwUsers.SelectedItems.Item(0).Text).TestPasswordMatches(frmAuth.txtPassword.Text) Then Exit Do

                    MessageBox.Show("Password Failure!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    frmAuth.txtPassword.Clear()
                Loop
                ' Accepts the new index, so later changes are compared against it.
                cboSalesPerson.Tag = cboSalesPerson.SelectedIndex
299:
                Dim oAuthTrack As New clAuthTrack()
                oAuthTrack.DocType = mEnums.AuthType.RefChg
                oAuthTrack.Adjust = True
                oAuthTrack.AuthUserName = frmAuth.lvwUsers.SelectedItems.Item(0).Text
                oAuthTrack.UserName = mSystemVariables.PL_oCurrentUser.UserName
                oAuthTrack.ChangeType = clAuthTrack.enAuthType.ARChangeSalesPerson
                If Len(frmAuth.cboAuthReason.Text) > 0 Then oAuthTrack.ReasonCode = frmAuth.cboAuthReason.Text
                oAuthorizeTracking.Add(oAuthTrack)

            Catch ex As System.Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Finally
                frmAuth.Dispose()
            End Try
        End If
    End Sub
End Class
End Namespace
