Namespace NorreLio.PalladiumEnterprise
Partial Class frmPurchases
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblWHInfo As Label
    Friend WithEvents cboRevisionNumbers As ComboBox
    Friend WithEvents btnRevisionNumberDetails As Button
    Friend WithEvents btnItemImport As Button
    Friend WithEvents mnuItemImport As ToolStripMenuItem
    Friend WithEvents cboBuyer As System.Windows.Forms.ComboBox
    Friend WithEvents lblBuyer As System.Windows.Forms.Label
    Friend WithEvents C1SpellChecker1 As C1.Win.C1SpellChecker.C1SpellChecker
    Friend WithEvents txtSalesDocNo As System.Windows.Forms.TextBox
    Friend WithEvents lblSalesDocNo As System.Windows.Forms.Label
    Friend WithEvents tpgBudget As System.Windows.Forms.TabPage
    Friend WithEvents flxBudget As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblMessage As Label
    Friend WithEvents tpgApprover As System.Windows.Forms.TabPage
    Friend WithEvents tooltipForApproverData As C1.Win.C1SuperTooltip.C1SuperTooltip
    Friend WithEvents btnPayments As System.Windows.Forms.ToolStripButton

    Public Sub New(ByVal blnIsWarn As Boolean)
        B_IsWarn = blnIsWarn
    End Sub

    Public Sub New(ByVal decWarnPercent As Decimal)
        Dec_WarnPercent = decWarnPercent
    End Sub

    Friend Sub New(Optional ByVal PurchaseForm As frmPurchases.PurchaseType = PurchaseType.PurchaseInvoice, Optional ByVal blnPOSync As Boolean = False)
        Try
            Dim objWeightListForm As New frmSalesItem_WeightList()
            Dim objItemWeight As New frmItemWeightList()
            objItemWeight.partNumber = ""
            objItemWeight.partDescription = ""
            objItemWeight.Weight = 0
            objItemWeight.Volumetric = 0
            objItemWeight.Unit = ""
            lstPartNumbers.Add(objItemWeight)
            InitializeComponent()
            TransactionType = PurchaseForm
            _blnPOSync = blnPOSync
            If CBool(checkifUsingApprovals.POApprovalsSettings("blnUseApprovals")) Then
                mSystemVariables.blnUsingPOApprovals = True
            Else
                mSystemVariables.blnUsingPOApprovals = False
            End If
            If blnPOSync Then
                LoadTheForm()
            End If
            SetTabForCapexBudgeting()
            SetTabForApprover()
        Catch ex As Exception
            Global.Palladium.Controls.InteropHelper.LogError(ex)
        End Try
    End Sub

    Private Sub frmPurchases_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        Try
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap(), My.Resources.PaperclipHot.ToBitmap())
        Catch ex As Exception
            Global.Palladium.Controls.InteropHelper.LogError(ex)
        End Try
    End Sub

    Private Sub frmPurchases_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Tag = "Closing"
        If Not blnPosted Then
            For intRow As Integer = 1 To flxPurchases.Rows.Count - 1
                If Len(CStr(flxPurchases(intRow, 1))) > 0 Then
                    If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                        Me.Tag = ""
                        e.Cancel = True
                        Exit Sub
                    Else
                        Exit For
                    End If
                End If
            Next
        End If

        If btnRecord.Enabled And (Not blnAdjustingInv And Not blnAdjustingPO And Not blnAdjustingRQ) Then
            Dim objDAL As New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
            Dim objDocument As New Global.Palladium.DAL.Document()
            objDocument.strDocumentNumber = strTempGuid
            Dim lstDocuments As List(Of Global.Palladium.DAL.Document) = objDAL.Documents_Search(objDocument)
            For Each objDoc As Global.Palladium.DAL.Document In lstDocuments
                objDAL.Documents_Delete(objDoc.lngDocumentID.Value)
            Next
        End If
    End Sub

    Private Sub frmPurchases_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        LoadTheForm()
        Dim intDpiX As Integer
        If blnLoadApproverDoc Then
            For intItem As Integer = 0 To ToolStrip1.Items.Count - 1
                ToolStrip1.Items(intItem).Visible = False
            Next
            MenuStrip1.Visible = False
            btnApprove.Visible = True
            btnDecline.Visible = True
            btnFiles.Alignment = ToolStripItemAlignment.Right
            btnFiles.Visible = True
            LoadDocument(strApproverDocNumber)
        Else
            mSystemVariables.PL_DocID = txtDocNumber.Text
        End If
        Using objGraphics As Graphics = Me.CreateGraphics()
            intDpiX = CInt(objGraphics.DpiX)
            Dim intDpiY As Integer = CInt(objGraphics.DpiY)
        End Using
        If 100 < intDpiX And 125 > intDpiX Then
            Dim lstExcluded As New List(Of String)
            Dim objFontResize As New FontResize()
            FontResize.ChangeFontSize(Me, lstExcluded)
        End If
    End Sub
End Class
End Namespace
