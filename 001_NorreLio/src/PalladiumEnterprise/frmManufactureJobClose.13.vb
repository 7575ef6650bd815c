' Declares the designer-side half of a Windows Forms window, plus private state fields that the
' rest of the partial class reads and writes. Every control field uses WithEvents, so Handles
' clauses in this class attach to whichever control instance the field currently holds. The
' constructor must call InitializeComponent before any of these fields are used, because that is
' where the controls are created and assigned. Dispose releases the components container first and
' then always hands off to the base Form.
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmManufactureJobClose
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to one detaches Handles-clause
    ''' handlers from the old instance and attaches them to the new one. Setting a field to Nothing
    ''' silently stops those events.
    ''' </summary>
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtJobNumber As System.Windows.Forms.TextBox
    Friend WithEvents gbxClose As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Both options are ordinary RadioButtons, so each one's Checked state and CheckedChanged event
    ''' can be read separately.
    ''' </summary>
    Friend WithEvents optPartClose As System.Windows.Forms.RadioButton
    Friend WithEvents optClose As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Toolbar buttons and the menu items declared below come in matching sets, such as btnNew and
    ''' mnuFileNew, and btnPrev and mnuNavPreviousNumber. A change to one action may need the same
    ''' change in its twin.
    ''' </summary>
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPrev As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnHome As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnUserEntered As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnJournal As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnRecord As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFiles As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileRecord As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFilePrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilePreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavigate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavPreviousNumber As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavNextNumber As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuNavHome As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportJournalEntry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportUserEntered As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' DateTimePicker.Value must lie between MinDate and MaxDate, or assigning it throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents dtpDocDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pnlCosts As System.Windows.Forms.Panel
    Friend WithEvents tlpCosts As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblSCCheck As System.Windows.Forms.Label
    Friend WithEvents lblACCheck As System.Windows.Forms.Label
    Friend WithEvents lblSC As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown holds a Decimal clamped to Minimum..Maximum, which default to 0..100 with zero
    ''' decimal places. Assigning Value outside that range throws, so monetary amounts need wider
    ''' bounds and DecimalPlaces set first.
    ''' </summary>
    Friend WithEvents nudAC As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblAC As System.Windows.Forms.Label
    Friend WithEvents nudLRC As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudSC As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblLRC As System.Windows.Forms.Label
    Friend WithEvents scJobClose As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' Grid control from the ComponentOne C1FlexGrid library. Its rows and columns are addressed by
    ''' index, with fixed header rows counted in that index.
    ''' </summary>
    Friend WithEvents flxBOM As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents tlp2 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' These labels follow a row-prefix and column-suffix naming scheme (_THEO, _ACT, _VAR). Code
    ''' that builds control names from strings depends on that pattern staying intact.
    ''' </summary>
    Friend WithEvents lblEUC_VAR As System.Windows.Forms.Label
    Friend WithEvents lblEUC_ACT As System.Windows.Forms.Label
    Friend WithEvents lblEUC_THEO As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lblTOT_VAR As System.Windows.Forms.Label
    Friend WithEvents lblTOT_ACT As System.Windows.Forms.Label
    Friend WithEvents lblTOT_THEO As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblOVER_VAR As System.Windows.Forms.Label
    Friend WithEvents lblMACH_VAR As System.Windows.Forms.Label
    Friend WithEvents lblLAB_VAR As System.Windows.Forms.Label
    Friend WithEvents lblMAT_VAR As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents lblMAT_THEO As System.Windows.Forms.Label
    Friend WithEvents lblLAB_THEO As System.Windows.Forms.Label
    Friend WithEvents lblOVER_THEO As System.Windows.Forms.Label
    Friend WithEvents lblMACH_THEO As System.Windows.Forms.Label
    Friend WithEvents lblOVER_ACT As System.Windows.Forms.Label
    Friend WithEvents lblMACH_ACT As System.Windows.Forms.Label
    Friend WithEvents lblLAB_ACT As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblMAT_ACT As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' These three NumericUpDown totals share the same Minimum/Maximum rule as the cost inputs
    ''' above.
    ''' </summary>
    Friend WithEvents nudWIPTotal As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblWIPTotal As System.Windows.Forms.Label
    Friend WithEvents nudManTotal As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblManTotal As System.Windows.Forms.Label
    Friend WithEvents nudVarTotal As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblVarTotal As System.Windows.Forms.Label
    Friend WithEvents btnImport As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' OpenFileDialog.ShowDialog returns DialogResult.OK only when the user picks a file, and
    ''' FileName is meaningful only in that case.
    ''' </summary>
    Friend WithEvents ofdXML As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnLabels As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSeperator22 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' These declarations use unqualified WinForms type names, which resolve only through a
    ''' project-level import of System.Windows.Forms, since this file imports only Palladium.DAL.
    ''' </summary>
    Friend WithEvents mnuManufacturing As ToolStripMenuItem
    Friend WithEvents mnuProjects As ToolStripMenuItem
    Friend WithEvents btnProject As ToolStripButton

    ''' <summary>
    ''' Qualified from Global so the type name is looked up from the root namespace and cannot bind
    ''' to a nearer namespace or member also named Obberen or DAL.
    ''' </summary>
    Private dal As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' A value of 0 means no journal is linked yet, since it starts at 0 before any record is
    ''' loaded.
    ''' </summary>
    Private lngJournalID As Long = 0
    Private blnAutoProjects As Boolean = False
    Private strTempGuid As String = String.Empty
    ''' <summary>
    ''' Unless assigned, these DateTime fields hold DateTime.MinValue (0001-01-01), the structure's
    ''' default.
    ''' </summary>
    Private dtePickerStartDate As DateTime
    Private dtePickerEndDate As DateTime
    ''' <summary>
    ''' Stays Nothing until assigned, so any member access before then raises
    ''' NullReferenceException.
    ''' </summary>
    Private oSerialNumbers As clSerialNumbers
    Private blnSerialTypes As Boolean = False

    Private strReference As String = ""
    ''' <summary>
    ''' Starts False, so the form begins with no record marked as in progress.
    ''' </summary>
    Private blnRecordInProgress As Boolean = False
    Private intRowId As Integer = 0
    ''' <summary>
    ''' Each of the three lists is a separate instance created with the form. Calling Clear on one
    ''' leaves the others untouched, but assigning one list to another field makes them share
    ''' entries.
    ''' </summary>
    Private listInvBinExt As New List(Of InvBinExt)
    Private listInvBinExtTemp As New List(Of InvBinExt)
    Private listInvBinExtRowId As New List(Of InvBinExt)
    Private xmlDataDoc As Xml.XmlDataDocument
    ''' <summary>
    ''' Keys.None is the zero value of the Keys enumeration, so this starts with no key or modifier
    ''' recorded.
    ''' </summary>
    Private _lastKeys As Keys = Keys.None

    ''' <summary>
    ''' InitializeComponent runs first so every WithEvents field is non-Nothing by the time any
    ''' later setup code runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block ensures MyBase.Dispose runs even if disposing the components container
        ' throws, so the window handle is still released.
        Try
            ' disposing is False when called from the finalizer, and then managed objects must not
            ' be touched. components is Nothing when the designer added nothing that needs the
            ' container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form disposes its child controls and destroys the window handle, so this
            ' call must come last.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
