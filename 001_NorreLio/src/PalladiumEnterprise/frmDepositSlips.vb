' Declares the controls and per-instance state of the deposit slip form, along with its
' constructor and disposal override. Control fields are WithEvents, so any Handles clauses on them
' bind when the fields are assigned. The Boolean, Long, Date and String fields below keep journal,
' adjustment, cash book and date-range state for the form's lifetime. The constructor calls
' InitializeComponent, and Dispose releases the component container before the base form is torn
' down.
Imports NorreLio.PalladiumEnterprise.PeModule
Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDepositSlips
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend visibility lets other code in the same assembly reach these controls directly, not
    ''' only this form's own handlers.
    ''' </summary>
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents btnUserEntered As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditAdjust As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnJournal As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportJournalEntry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportUserEntered As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavPreviousNumber As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavNextNumber As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPrev As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnSubmit As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuFileSubmit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSubmit As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tssSubmit As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblCashSales As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator

    Dim blnPosted As Boolean = False
    Dim lngJournalID As Long = 0    'Journal ID
    ''' <summary>
    ''' Fields without an initializer start at their type's default (zero for Long, Nothing for
    ''' String, the minimum value for Date) until code assigns them.
    ''' </summary>
    Dim lngNextDPNumber As Long     'Next deposit slip number
    Friend blnUsingCashBook As Boolean = False
    Friend intCBAccount As String  'Name of cash bank account
    Friend strCBAcctDesc As String  'Description of the cash bank account
    Dim lngAdjJournalID As Long = 0
    Dim dteAdjJournalDate As Date 'Date of the journal entry that had been booked
    Dim blnAdjustingEntry As Boolean = False
    Dim blnAutoPrintInv As Boolean = False
    Friend blnOpenViaCashBook As Boolean = False
    Dim dtePickerStartDate As Date
    Dim dtePickerEndDate As Date
    Dim strTempGuid As String = String.Empty    'GUID identifying the temporary list
    Dim blnRecordInProgress As Boolean = False
    ''' <summary>
    ''' Field initializers run when the instance is constructed, so this reads the home currency
    ''' code once per form, and later changes to that setting do not reach an open form.
    ''' </summary>
    Dim strAccountCurrency As String = mSystemVariables.PL_HomeCurrencyCode

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally guarantees the base form is disposed even if releasing the components
        ' throws.
        Try
            ' components can be Nothing, and disposing is False on the finalizer path, where
            ' managed objects must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
