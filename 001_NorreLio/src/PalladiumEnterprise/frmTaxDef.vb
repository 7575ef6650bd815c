' Dialog for defining a tax by name together with a purchase account and a sales account, each
' chosen through a VAT-filtered account picker. Each change to the name or an account calls
' GoodToGo, which keeps OK enabled only while all three are filled; OK and Cancel just set
' DialogResult and close.
Namespace NorreLio.PalladiumEnterprise
Public Class frmTaxDef

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdFindPurch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindPurch.Click
        ' The picked account number and description overwrite the fields only when the picker
        ' returns OK, so cancelling keeps the previous choice.
        Using fPickAccount As New frmAccountPicker(frmAccountPicker.AcctToFind.VAT, False, False, "", "", Nothing, Date.MinValue, False, "", Nothing, False)
            If fPickAccount.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                txtAcctNumber.Text = fPickAccount.strPickedAcctDeptString
                txtAcctDesc.Text = fPickAccount.strPickedAccountDesc
                GoodToGo()
            End If
        End Using

    End Sub

    Private Sub cmdFindSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindSales.Click
        ' Same picker arguments as the purchase search; only the target text boxes differ.
        Using fPickAccount As New frmAccountPicker(frmAccountPicker.AcctToFind.VAT, False, False, "", "", Nothing, Date.MinValue, False, "", Nothing, False)
            If fPickAccount.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                txtAcctNumberSales.Text = fPickAccount.strPickedAcctDeptString
                txtAcctDescSales.Text = fPickAccount.strPickedAccountDesc
                GoodToGo()
            End If
        End Using

    End Sub

    Private Sub txtTaxName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTaxName.TextChanged
        GoodToGo()

    End Sub

    ''' <summary>
    ''' Whitespace counts as content because Len(" ") is 1; a name with an empty sales account
    ''' leaves OK disabled.
    ''' </summary>
    Private Sub GoodToGo()
        If Len(txtAcctNumber.Text) > 0 Then
            If Len(txtAcctNumberSales.Text) > 0 Then
                If Len(txtTaxName.Text) > 0 Then
                    OK_Button.Enabled = True
                Else
                    OK_Button.Enabled = False
                End If
            Else
                OK_Button.Enabled = False
            End If
        Else
            OK_Button.Enabled = False
        End If

    End Sub

    Private Sub frmTaxDef_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim DPIscaleX As Integer
        Using gr As Graphics = Me.CreateGraphics
            DPIscaleX = CInt(gr.DpiX)
            Dim DPIscaleY As Integer = CInt(gr.DpiY)
        End Using
        ' Fonts are resized only for horizontal DPI strictly between 100 and 125, so 120 qualifies
        ' while 96 and 125 do not.
        If 100 < DPIscaleX And 125 > DPIscaleX Then
            Dim lstFonts As New List(Of String)
            Call New FontResize().ChangeFontSize(Me, lstFonts)
        End If

    End Sub
End Class
End Namespace
