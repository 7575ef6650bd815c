' Collects two segment lengths in a dialog. OK turns on only when both lengths are positive, and
' DialogResult tells the caller whether OK or Cancel was chosen.
Imports System.Windows
Imports System.Windows.Controls
Imports Palladium
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class winChangeFirstAndSecondSegmentSize

    Private objDAL As New DAL.DAL(mSysVariables.PL_CurrentConnectionString)

    Private Sub Validation()
        ' Both values must be above zero; for example, 3 and 0 keeps OK off.
        If nudLength1.Value > 0 And nudLength2.Value > 0 Then
            btnOk.IsEnabled = True
        Else
            btnOk.IsEnabled = False
        End If
    End Sub

    Private Sub btnOk_Click(sender As Object, e As RoutedEventArgs) Handles btnOk.Click
        Me.DialogResult = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As RoutedEventArgs) Handles btnCancel.Click
        Me.DialogResult = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' One handler serves both editors, so a change to either one re-checks the pair.
    ''' </summary>
    Private Sub nudLength1_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs) Handles nudLength1.EditValueChanged, nudLength2.EditValueChanged
        Validation()
    End Sub

End Class
End Namespace
