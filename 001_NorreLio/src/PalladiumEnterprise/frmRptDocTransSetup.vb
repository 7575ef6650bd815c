Namespace NorreLio.PalladiumEnterprise
Public Class frmRptDocTransSetup
    ''' <summary>
    ''' Defaults (all four document types, both dates today, entry date option) are applied only
    ''' when every box is unchecked, so a form with any box already checked keeps its current
    ''' selections and dates.
    ''' </summary>
    Private Sub frmRptIncomeSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If chkInvoices.Checked = False And _
       chkPayments.Checked = False And _
       chkReceipts.Checked = False And _
       chkPurchases.Checked = False Then
            ' Each assignment changes a box from unchecked to checked, which raises CheckedChanged
            ' and runs GoodToGo, enabling OK.
            chkInvoices.Checked = True
            chkPayments.Checked = True
            chkReceipts.Checked = True
            chkPurchases.Checked = True
            dtpStart.Value = Date.Today
            dtpFinish.Value = Date.Today
            optEntDate.Checked = True
        End If

        Dim resCorrectionToUse As Integer
        'change font size if scaling other than 100% is used
        Using g = Me.CreateGraphics()
            ' Only the horizontal DPI decides whether fonts are resized.
            resCorrectionToUse = CInt(g.DpiX)
            Dim resCorrectionY As Integer = CInt(g.DpiY)
        End Using

        ' The bounds are strict, so 120 DPI (125% scaling) triggers resizing while 96 (100%) and
        ' 144 (150%) do not.
        If resCorrectionToUse > 100 And resCorrectionToUse < 125 Then
            Dim s As New List(Of String)
            Dim fontResizer As New FontResize
            Call FontResize.ChangeFontSize(Me, s)
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Full DateTime values are compared, so equal dates pass; on failure the dialog stays open
        ' for correction.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            ' The caller of ShowDialog reads this result to know the options were accepted.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' All four checkbox handlers share GoodToGo, so OK always reflects the current set of boxes.
    ''' </summary>
    Private Sub chkInvoices_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInvoices.CheckedChanged
        Call GoodToGo()
    End Sub

    Private Sub chkReceipts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReceipts.CheckedChanged
        Call GoodToGo()
    End Sub

    Private Sub chkPurchases_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPurchases.CheckedChanged
        Call GoodToGo()
    End Sub

    Private Sub chkPayments_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPayments.CheckedChanged
        Call GoodToGo()
    End Sub

    ''' <summary>
    ''' Enables OK as soon as any one of the four boxes is checked and disables it only when all are
    ''' clear, so no report can be accepted without a document type; the order of the checks does
    ''' not change the result.
    ''' </summary>
    Private Sub GoodToGo()

        If chkInvoices.Checked = True Then
            OK_Button.Enabled = True
            Exit Sub
        End If

        If chkPayments.Checked = True Then
            OK_Button.Enabled = True
            Exit Sub
        End If

        If chkPurchases.Checked = True Then
            OK_Button.Enabled = True
            Exit Sub
        End If

        If chkReceipts.Checked = True Then
            OK_Button.Enabled = True
            Exit Sub
        End If

        ' Reached only when none of the four boxes is checked.
        OK_Button.Enabled = False
    End Sub
End Class
End Namespace
