' A form for editing one tender type. It keeps the OK button enabled only while the entries pass
' GoodToGo, and the Next, Previous and Add Another buttons follow OK. It fills the account from an
' account picker, keeps the cash and account flags mutually exclusive, and defaults the cash-bank
' interface address. The caller sets the Friend fields before showing the form, and they cap the
' sales-invoice and lay-by flags at 12 tender types each.
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mEnums

Namespace NorreLio.PalladiumEnterprise
Public Class frmTenderType
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Counts of tender types already flagged for sales invoices and lay-bys; 12 is the cap checked
    ''' here and in the checkbox handlers.
    ''' </summary>
    Friend lngSICount As Long = 0
    Friend lngLBCount As Long = 0

    Friend blnNew As Boolean = False

    ''' <summary>
    ''' While True, the sales-invoice and lay-by handlers skip their cap check, so the checkboxes
    ''' can be filled without error dialogs.
    ''' </summary>
    Friend blnLoadForm As Boolean = False

    Private Sub frmPaymentType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' A new record defaults to POS, and to sales invoice or lay-by only below the cap: a count
        ' of 11 checks the box, while 12 leaves it clear.
        If blnNew = True Then
            chkPOS.Checked = True
            If lngSICount < 12 Then

                chkSalesInvoice.Checked = True

            End If
            If lngLBCount < 12 Then
                chkLayBy.Checked = True
            End If


        End If

        Dim intDpiX As Integer
        Dim intDpiY As Integer

        Using g As Graphics = Me.CreateGraphics

            intDpiX = CInt(g.DpiX)
            intDpiY = CInt(g.DpiY)

        End Using

        ' Fonts are resized only for a DPI strictly between 100 and 125, such as 120; at 96 or 144
        ' nothing changes.
        If intDpiX > 100 And intDpiX < 125 Then
            Dim colChildren As New List(Of String)

            Dim re As New FontResize

            re.ChangeFontSize(Me, colChildren)
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub


    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click

        Dim frmAcct As New frmAccountPicker(frmAccountPicker.AcctToFind.All, False, False, "", "", PL_DepartmentReq.None, Date.MinValue, False, "", Nothing, False)

        If frmAcct.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            txtAcct.Text = frmAcct.strPickedAcctDeptString
            txtDesc.Text = frmAcct.strPickedAccountDesc

            ' Revalidates after the account and description change, so OK reflects the picked
            ' account.
            GoodToGo()

        End If

    End Sub

    ''' <summary>
    ''' OK needs a name and a description, plus either an account, the IsAccount flag, or the name
    ''' "SPLIT PAYMENT" in any case, so "Split Payment" with no account passes.
    ''' </summary>
    Friend Sub GoodToGo()

        If Len(txtName.Text) = 0 Then
            OK_Button.Enabled = False
            Exit Sub
        End If

        If Len(txtDescription.Text) = 0 Then
            OK_Button.Enabled = False
            Exit Sub
        End If

        If Len(txtAcct.Text) = 0 And Not chkIsAccount.Checked And (txtName.Text.ToUpper <> "SPLIT PAYMENT") Then
            OK_Button.Enabled = False
            Exit Sub
        End If

        OK_Button.Enabled = True


    End Sub

    Private Sub TEXTVALUECHANGED(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged, txtAcct.TextChanged, txtDescription.TextChanged
        GoodToGo()
    End Sub


    ''' <summary>
    ''' Navigation follows OK, so the user cannot move off an invalid record; Add Another is only
    ''' synced while visible.
    ''' </summary>
    Private Sub OK_Button_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.EnabledChanged
        If cmdAddAnother.Visible = True Then
            cmdAddAnother.Enabled = OK_Button.Enabled
        End If

        cmdNext.Enabled = OK_Button.Enabled
        cmdPrevious.Enabled = OK_Button.Enabled
    End Sub

    ''' <summary>
    ''' An IsAccount tender has no ledger account, so Find is disabled and the account fields are
    ''' cleared; clearing txtAcct also triggers GoodToGo through its TextChanged handler.
    ''' </summary>
    Private Sub chkIsAccount_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIsAccount.CheckedChanged
        cmdFind.Enabled = Not chkIsAccount.Checked
        If cmdFind.Enabled = False Then
            txtAcct.Clear()
            txtDesc.Clear()
        End If

        If chkIsAccount.Checked Then
            chkIsCash.Checked = False
        End If
        GoodToGo()
    End Sub

    Private Sub chkInActive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInActive.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub chkIsCashBankInt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIsCashBankInt.CheckedChanged

        If chkIsCashBankInt.Checked = False Then
            txtIPAddress.Text = ""
            nudPort.Value = 0
        Else
            txtIPAddress.Text = "127.0.0.1"    'Assign IP and Port
            nudPort.Value = 2233
        End If

        txtIPAddress.ReadOnly = Not chkIsCashBankInt.Checked
        nudPort.Enabled = chkIsCashBankInt.Checked
        nudPort.ReadOnly = Not chkIsCashBankInt.Checked

    End Sub

    Private Sub chkSalesInvoice_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSalesInvoice.CheckedChanged
        If blnLoadForm = False Then
            If chkSalesInvoice.Checked = True Then
                Try
                    ' On reaching the cap, the box is unchecked and the handler fires again with
                    ' Checked False, which does nothing. The exception is caught right away only
                    ' to show the message.
                    If lngSICount = 12 Then
                        chkSalesInvoice.Checked = False
                        Throw New InvalidUserOperationException("The Maximum Amount Of Tender Types For Sales Invoices Have Been Configured.")
                    End If
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                End Try
            End If
        End If
    End Sub

    Private Sub chkLayBy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLayBy.CheckedChanged
        If blnLoadForm = False Then
            If chkLayBy.Checked = True Then
                Try
                    ' Same cap rule as the sales-invoice handler, applied to lay-bys.
                    If lngLBCount = 12 Then
                        chkLayBy.Checked = False
                        Throw New InvalidUserOperationException("The Maximum Amount Of Tender Types For Lay-By's Have Been Configured.")
                    End If
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                End Try
            End If
        End If
    End Sub


    Private Sub chkIsCash_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIsCash.CheckedChanged

        ' Clearing IsAccount here runs its handler, which re-enables Find and revalidates.
        If chkIsCash.Checked Then
            chkIsAccount.Checked = False
        End If

    End Sub


End Class
End Namespace
