' Declares the fields, constructor and disposal logic for a Windows Forms dialog. The dialog's
' controls include several trios of RadioButtons, five repeated sets of CheckBox, GroupBox,
' NumericUpDown and ComboBox controls, and further groups for a dimension profile, a two-way
' separator choice and lot-number options. The constructor builds every control through
' InitializeComponent. Dispose releases the components container before handing off to the base
' Form.
Imports Palladium.Common
Imports Palladium.Controls
Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmInvSerialNumberType
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Public and starting at 0, so any code holding a form instance can read or overwrite it; this
    ''' part of the class only declares it.
    ''' </summary>
    Public intOldNextNumber As Integer = 0

    ''' <summary>
    ''' InitializeComponent assigns the WithEvents fields below, and they stay Nothing until it
    ''' runs, so no control may be touched before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Form's Dispose run even if disposing the container
        ' throws.
        Try
            ' A disposing value of False means the call came from finalization, where other
            ' managed objects must not be touched. The components container can also be Nothing
            ' when nothing was ever added to it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form's Dispose releases the window handle and disposes the child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' RadioButtons act as a single exclusive choice only among siblings in the same parent
    ''' container, so each Allow, Warn and Block trio needs its own parent.
    ''' </summary>
    Friend WithEvents optAuthPIBlock As System.Windows.Forms.RadioButton
    Friend WithEvents optAuthPIWarn As System.Windows.Forms.RadioButton
    Friend WithEvents optAuthPIAllow As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents optAuthGRVBlock As System.Windows.Forms.RadioButton
    Friend WithEvents optAuthGRVWarn As System.Windows.Forms.RadioButton
    Friend WithEvents optAuthGRVAllow As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' From here down to cboBCSelection1, one pattern repeats five times, numbered 5 down to 1: an
    ''' enable CheckBox, a GroupBox, end and start position NumericUpDowns, and a selection
    ''' ComboBox.
    ''' </summary>
    Friend WithEvents gbBCMatched As System.Windows.Forms.GroupBox
    Friend WithEvents pnlBCBreakdown As System.Windows.Forms.Panel
    Friend WithEvents lblBCFlagChars As System.Windows.Forms.Label
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents txtBCFlag As System.Windows.Forms.TextBox
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents pnlBCEnable As System.Windows.Forms.Panel
    Friend WithEvents chkBCEnabled As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Any change to one numbered set, such as a new control or a new range, has to be mirrored
    ''' across all five sets to keep them alike.
    ''' </summary>
    Friend WithEvents chkBCEnable5 As System.Windows.Forms.CheckBox
    Friend WithEvents gbBCEnabled5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents nudBCEndPos5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents nudBCStartPos5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cboBCSelection5 As System.Windows.Forms.ComboBox
    Friend WithEvents chkBCEnable4 As System.Windows.Forms.CheckBox
    Friend WithEvents gbBCEnabled4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents nudBCEndPos4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents nudBCStartPos4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents cboBCSelection4 As System.Windows.Forms.ComboBox
    Friend WithEvents chkBCEnable3 As System.Windows.Forms.CheckBox
    Friend WithEvents gbBCEnabled3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents nudBCEndPos3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents nudBCStartPos3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cboBCSelection3 As System.Windows.Forms.ComboBox
    Friend WithEvents chkBCEnable2 As System.Windows.Forms.CheckBox
    Friend WithEvents gbBCEnabled2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents nudBCEndPos2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents nudBCStartPos2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cboBCSelection2 As System.Windows.Forms.ComboBox
    Friend WithEvents chkBCEnable1 As System.Windows.Forms.CheckBox
    Friend WithEvents gbBCEnabled1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents nudBCEndPos1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents nudBCStartPos1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cboBCSelection1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents optAuthDABlock As System.Windows.Forms.RadioButton
    Friend WithEvents optAuthDAWarn As System.Windows.Forms.RadioButton
    Friend WithEvents optAuthDAAllow As System.Windows.Forms.RadioButton
    Friend WithEvents Label27 As System.Windows.Forms.Label
    ''' <summary>
    ''' From this line on, types are written unqualified, while the earlier fields spell out
    ''' System.Windows.Forms. The file imports only Palladium namespaces, so these names depend on
    ''' the project-level imports resolving them to the intended control types.
    ''' </summary>
    Friend WithEvents gbDimensions As GroupBox
    Friend WithEvents cboDimensionProfile As ComboBox
    Friend WithEvents chkDPSingleSN As CheckBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents optBCPipe As RadioButton
    Friend WithEvents optBCSpace As RadioButton
    Friend WithEvents gbAutoCreateLotNo As GroupBox
    Friend WithEvents optAutoCreateLotNoNo As RadioButton
    Friend WithEvents optAutoCreateLotNoYes As RadioButton
    Friend WithEvents cboAutoCreateLotNoFormat As ComboBox
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal, so storing it in an Integer such as intOldNextNumber needs
    ''' an explicit conversion, and Minimum and Maximum bound what the user can enter.
    ''' </summary>
    Friend WithEvents numNextLotNumber As NumericUpDown
    Friend WithEvents Label28 As Label
    Friend WithEvents daysExpire As NumericUpDown
    Friend WithEvents Label29 As Label
    ''' <summary>
    ''' A ContextMenuStrip shows up only after it is assigned to some control's ContextMenuStrip
    ''' property.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents Label30 As Label

End Class
End Namespace
