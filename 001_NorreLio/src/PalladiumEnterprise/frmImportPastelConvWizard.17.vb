Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmImportPastelConvWizard
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private intWizardStep As Integer = 0 ' Current wizard step
    ''' <summary>
    ''' Every setup flag starts False until the wizard marks it.
    ''' </summary>
    Private blnGLAccClass As Boolean = False ' Flag if G/L Account Classes aware of new setup
    Private blnCustTaxType As Boolean = False ' Flag if customer Tax Type aware of new setup
    Private blnVendTaxType As Boolean = False ' Flag if vendor Tax Type aware of new setup
    Private blnAccSetAsset As Boolean = False ' Flag if Asset Accset aware of new setup
    Private blnInvAccSet As Boolean = False ' Flag if Inventory Accset aware of new setup
    Private blnServAccSet As Boolean = False ' Flag if Service Accset aware of new setup
    Private strDataSourceName As String = ""

    Private bitEvo As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is still disposed if releasing the components
        ' throws.
        Try
            ' Components are released only on an explicit Dispose, not from the finalizer, and are
            ' Nothing when the designer added none.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
