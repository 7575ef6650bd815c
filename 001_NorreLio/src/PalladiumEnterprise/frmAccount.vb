' Declares the fields of a partial Windows Forms account form. The fields include a masked
' account-number box with segment buttons, required-field labels, two error providers, and a
' budget panel of twelve period spinners with twelve labels, a total spinner and an allocate
' button. Private state sits alongside the controls.
Imports C1.Win.C1FlexGrid

Imports Palladium.DataAccess.Repository

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAccount
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container field, declared without an initializer, so it holds Nothing until code assigns it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer


    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' Each ErrorProvider keeps its own per-control messages, so clearing one provider leaves the
    ''' other's icons in place.
    ''' </summary>
    Friend WithEvents infoProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents errorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents lblDescReq As System.Windows.Forms.Label
    Friend WithEvents lblRequired As System.Windows.Forms.Label
    Friend WithEvents lblAccTypeReq As System.Windows.Forms.Label
    Friend WithEvents lblReconReq2 As System.Windows.Forms.Label
    Friend WithEvents lblReconReq1 As System.Windows.Forms.Label
    Friend WithEvents lblAccClassReq As System.Windows.Forms.Label
    Friend WithEvents lblSecurityReq As System.Windows.Forms.Label
    Friend WithEvents cmdSegmentAccNoBuild As System.Windows.Forms.Button
    ''' <summary>
    ''' The mask limits which characters can be typed into the account number.
    ''' </summary>
    Friend WithEvents mskAccountNumber As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmdAddSegmentCodes As System.Windows.Forms.Button
    Friend WithEvents lblNumberReq As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents pnlBudget As System.Windows.Forms.Panel
    ''' <summary>
    ''' Because these fields are declared WithEvents, assigning a new control to one moves any
    ''' Handles-bound event handlers to that new control.
    ''' </summary>
    Friend WithEvents chkBudget As System.Windows.Forms.CheckBox
    Friend WithEvents pnlBudgetInner As System.Windows.Forms.Panel
    Friend WithEvents nudBudget8 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudBudget7 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudBudget12 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudBudget6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudBudget11 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudget2 As System.Windows.Forms.Label
    Friend WithEvents nudBudget10 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudget3 As System.Windows.Forms.Label
    Friend WithEvents nudBudget9 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudget4 As System.Windows.Forms.Label
    Friend WithEvents nudBudget4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudget5 As System.Windows.Forms.Label
    Friend WithEvents nudBudget3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudget6 As System.Windows.Forms.Label
    Friend WithEvents nudBudget2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudget7 As System.Windows.Forms.Label
    Friend WithEvents nudBudget1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudget8 As System.Windows.Forms.Label
    Friend WithEvents cmdAllocate As System.Windows.Forms.Button
    Friend WithEvents lblBudget9 As System.Windows.Forms.Label
    Friend WithEvents lblBudget1 As System.Windows.Forms.Label
    Friend WithEvents lblBudget10 As System.Windows.Forms.Label
    ''' <summary>
    ''' Separate from the twelve period spinners, nudBudget1 through nudBudget12.
    ''' </summary>
    Friend WithEvents nudTotalBudget As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudget11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblBudget12 As System.Windows.Forms.Label
    Friend WithEvents nudBudget5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudgetReq As System.Windows.Forms.Label

    ''' <summary>
    ''' Despite its prefix this is typed String, so comparisons with it are textual.
    ''' </summary>
    Private intAcctNumberInDB As String

    ''' <summary>
    ''' No initializer is given, so it is Nothing until assigned, and calling Add with a key already
    ''' present throws.
    ''' </summary>
    Private dicMandatoryFields As Dictionary(Of String, Boolean)

    ''' <summary>
    ''' Friend access lets other code in the same assembly read or replace this list.
    ''' </summary>
    Friend oFileList As List(Of clFile)

    ''' <summary>
    ''' Holds Nothing until assigned, so any call through it must come after assignment.
    ''' </summary>
    Private dal As Global.Palladium.DAL.DAL

    Private strAccountClass As String
    Private strAccountGroup As String

End Class
End Namespace
