' Validates the vendor form's mandatory fields on closing, after the constructor sets the
' new-record flag and the address captions. Each flagged field whose control and matching label
' are each found exactly once, and whose text is empty, is gathered into a mandatory-fields
' dialog. Outstanding fields or a cancelled dialog stop the close, while OK copies the entered
' values back.
Imports C1.Win.C1FlexGrid
Namespace NorreLio.PalladiumEnterprise
Partial Class frmVendor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' IsNew defaults to False and always overwrites blnIsNew, so the field's True initializer
    ''' never survives construction.
    ''' </summary>
    Public sub New(optional ByVal IsNew as Boolean = False)
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        blnIsNew = IsNew

        RefreshProvince()

        ' Each address label is captioned with its configured place-name text plus a colon.
        lblCity.Text = PL_NameCityProv & ":"
        lblProv.Text = PL_NameStateProv & ":"
        lblPost.Text = PL_NamePostal & ":"
    End sub 

    Friend blnLoadingForm As Boolean = False
    Private intInvAdded As Integer = 0
    Private intLnkCustAdded As Integer = 0
    Private intInvUpdated As Integer = 0
    Private intLnkCustUpdated As Integer = 0
    Friend lstCODTermNames As New List(Of String)
    Friend blnIsNew As Boolean = True
    Private strVendNameSeg1Type As String = ""
    Private intVendNameSeg1Count As Integer = 0

    Private strVendNameSeg2Type As String = ""
    Private intVendNameSeg2Count As Integer = 0

    Friend guidTempNumber As String = String.Empty


#Region "Form Events"
    
    Private Sub frmVendor_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim mandatoryFieldsNotCompleted As New List(Of MandatoryFieldsDetail)
        For Each validation As KeyValuePair(Of String, Boolean) In Me.dicMandatoryFields
            If validation.Value Then
                Dim foundControls() As Control = Me.Controls.Find(validation.Key, True)
                ' Swaps the key's first three characters for "lbl" to find its label, so "txtCity"
                ' looks for "lblCity"; keys need at least three characters.
                Dim Labels() As Control = Me.Controls.Find(String.Format("lbl{0}", validation.Key.Substring(3)), True)
                If foundControls.Length = 1 And Labels.Length = 1 Then
                    If foundControls(0).Text.Length = 0 Then
                        mandatoryFieldsNotCompleted.Add(New MandatoryFieldsDetail(Labels(0).Text, foundControls(0).Name, foundControls(0).GetType.Name, 50))
                    End If
                End If
            End If
        Next

        Dim MandatoryResult As DialogResult = System.Windows.Forms.DialogResult.OK
        ' A form closing with Cancel skips the dialog and closes even with empty fields.
        If mandatoryFieldsNotCompleted.Count > 0 And Not Me.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
            Using _mandatoryFields As New frmMandatoryFields(mandatoryFieldsNotCompleted)
            MandatoryResult = _mandatoryFields.ShowDialog

            If _mandatoryFields.OutStandingMandatoryFields > 0 Or MandatoryResult = System.Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            ElseIf MandatoryResult = System.Windows.Forms.DialogResult.OK Then
                ' Writes each value entered in the dialog back into the control of the same name.
                For Each itm As MandatoryFieldsDetail In _mandatoryFields.MandatoryFields
                    Dim foundControls() As Control = Me.Controls.Find(itm.ControlName, True)
                    foundControls(0).Text = itm.ControlValue
                Next
            End If
            End Using
        End If
    End Sub

#End Region

End Class
End Namespace
