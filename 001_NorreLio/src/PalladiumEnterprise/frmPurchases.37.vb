' Handles the purchases form's Remove menu command. Only posted documents can be removed, and the
' user must hold the remove permission for the document type. The user is then asked to confirm,
' unless blnEComRemove is set. Only after those checks does it call RemoveDocument, and never for
' purchase invoices or returns.
Imports System.Data.SqlClient
Imports NorreLio.PalladiumEnterprise.mDataAccess
Imports NorreLio.PalladiumEnterprise.mGlobal
Imports NorreLio.PalladiumEnterprise.mPurchases
Imports NorreLio.PalladiumEnterprise.mReports
Imports NorreLio.PalladiumEnterprise.mSystem
Imports NorreLio.PalladiumEnterprise.mSheetLookup
Imports NorreLio.PalladiumEnterprise.mDevexGridFunctions
Imports NorreLio.PalladiumEnterprise.mControlGlobal
Imports NorreLio.PalladiumEnterprise.ObberenBusinessModel
Imports NorreLio.PalladiumEnterprise.ObberenBusinessModel.mSystemConstants
Imports NorreLio.ObberenControls
Imports NorreLio.PalladiumEnterprise.mData

Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases
    Inherits System.Windows.Forms.Form
#Region " Common "
    ''' <summary>
    ''' Chooses which remove permission is checked and whether RemoveDocument is called at all.
    ''' </summary>
    Friend TransactionType As PurchaseType

#End Region
#Region " RemoveDocument "
    Private Sub mnuFileRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileRemove.Click
        ' Purpose: Remove the current document

        ' Check whether the appropriate permission allows this user to remove
        If Not blnPosted Then Exit Sub
        ' Each permission check applies only to its own type; any other type passes both checks
        ' and goes on to the confirmation.
        If TransactionType = PurchaseType.PurchaseOrder And mSystemVariables.PL_oCurrentUser.APPurchaseOrdersRemove = False Then Exit Sub
        If TransactionType = PurchaseType.Requisition And mSystemVariables.PL_oCurrentUser.APPurchaseRequisitionsRemove = False Then Exit Sub

        'Confirm the remove action with the user
        If blnEComRemove = True OrElse MessageBox.Show("Are you sure you wish to remove this document?" & ControlChars.CrLf & _
                            "Your user ID will be logged as part of this transaction." & ControlChars.CrLf & ControlChars.CrLf & _
                            mSystemVariables.PL_MessageDisplay, _
                            Application.ProductName, _
                            MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' Reached either when blnEComRemove is True, which skips the prompt, or when the user
            ' answers Yes.
            Select Case TransactionType
                ' This empty case means an invoice or return is never removed, even after
                ' confirmation.
                Case PurchaseType.PurchaseInvoice, PurchaseType.PurchaseReturns 'Pur Invoice or Ret then do nothing
                Case Else
                    RemoveDocument()

            End Select
        Else
            ' Answering No leaves the document unchanged.
            Exit Sub
        End If

    End Sub

#End Region

End Class
End Namespace
