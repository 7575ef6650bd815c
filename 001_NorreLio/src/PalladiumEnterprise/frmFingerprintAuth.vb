Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' An employee's authorisation by fingerprint or PIN, as its caller uses it (the inventory
''' issue's ApproveTransaction, which hands it the employee's stored PIN and titles it "Pin Number
''' Authorization"): OK closes it only when the PIN typed matches. No fingerprint is read, so a
''' stored fingerprint is never matched and the dialog refuses it.
''' </summary>
Public Class frmFingerprintAuth

    Private ReadOnly strPinNumber As String

    Public Sub New(ByVal PinNumberorBiometrics As String)
        InitializeComponent()
        strPinNumber = PinNumberorBiometrics
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If txtPinNumber.Text = strPinNumber Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Else
            MessageBox.Show("The Pin Number does not match.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtPinNumber.Clear()
            txtPinNumber.Focus()
        End If
    End Sub

End Class
End Namespace
