' On closing, the form checks mandatory fields: each entry flagged True in dicMandatoryFields is
' looked up, with its label, among all nested controls. Empty ones are gathered and shown in
' frmMandatoryFields unless the form's own DialogResult is Cancel. The close is cancelled if that
' dialog is cancelled or fields remain outstanding, and on OK the entered values are copied back
' into the form's controls.
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.BusinessService

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmAccount
    Inherits System.Windows.Forms.Form

    Friend blnLoadingForm As Boolean = False
    Friend blnIsNew As Boolean = False

    Private objSegmentFormatSetup As New Global.Palladium.DAL.GLSegmentFormatSetup
    Private lstAllAccountIntGLNumber As New List(Of String)
    Private lstAssets As New List(Of String)
    Private lstLiab As New List(Of String)
    Private lstEquit As New List(Of String)
    Private lstRev As New List(Of String)
    Private lstExp As New List(Of String)
    Private lstAccountGroup As New List(Of String)
    Private lstGLSegmentSetups As New ComponentModel.BindingList(Of Global.Palladium.DAL.GLSegmentSetup)
    Private lstGLSegmentSetupAllData As New ComponentModel.BindingList(Of Global.Palladium.DAL.GLSegmentSetup)
    Friend Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        dal = New Global.Palladium.DAL.DAL(Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)

        ' Account classes load once, right after the DAL is created, so they use the current
        ' connection string.
        Call LoadAccountClasses()

    End Sub

    Private Sub frmAccount_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim lstMandatoryFieldsDetails As New List(Of MandatoryFieldsDetail)()
        For Each kvp As KeyValuePair(Of String, Boolean) In dicMandatoryFields
            If kvp.Value Then
                Dim lst() As Control = Me.Controls.Find(kvp.Key, True)
                ' The label name swaps the key's first three characters for "lbl", e.g. "txtName"
                ' becomes "lblName".
                Dim lstLbl() As Control = Me.Controls.Find("lbl" & kvp.Key.Substring(3), True)
                ' A field is checked only when exactly one control and exactly one label match its
                ' names.
                If lst.Length = 1 And lstLbl.Length = 1 Then
                    If lst(0).Text.Length = 0 Then
                        lstMandatoryFieldsDetails.Add(New MandatoryFieldsDetail(lstLbl(0).Text, lst(0).Name, lst(0).GetType.Name, 50))
                    End If
                End If
            End If

        Next

        Dim dlgResult As DialogResult = DialogResult.OK
        ' A close with DialogResult Cancel skips the mandatory-field dialog entirely.
        If lstMandatoryFieldsDetails.Count > 0 And Not DialogResult = Windows.Forms.DialogResult.Cancel Then
            Dim frmMand As New frmMandatoryFields(lstMandatoryFieldsDetails)
            dlgResult = frmMand.ShowDialog
            If frmMand.OutStandingMandatoryFields > 0 Or dlgResult = DialogResult.Cancel Then
                e.Cancel = True
            ElseIf dlgResult = DialogResult.OK Then
                ' Each returned field is written back to the control whose name it carries.
                For Each mand As MandatoryFieldsDetail In frmMand.MandatoryFields
                    Dim ctrls() As Control = Me.Controls.Find(mand.ControlName, True)
                    ctrls(0).Text = mand.ControlValue
                Next
            End If
            frmMand.Dispose()
        End If
    End Sub

End Class
End Namespace
