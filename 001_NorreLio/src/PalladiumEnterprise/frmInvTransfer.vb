' Designer-side declaration of a Windows Forms form. It declares the form's child controls as
' Friend WithEvents fields, keeps a few private working fields, and overrides Dispose so the
' components container is released before the base form.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1SuperTooltip
Imports PalBusinessService
Imports PalEntity
Imports Microsoft.Office.Interop
Imports Palladium.DAL
Imports PalVM
Imports PallComLibDB
Imports PallComLibTx
Imports Palladium.Common
Imports System.Windows.Forms
Imports PalView


Imports System.Windows.Threading
Imports System.ComponentModel
Imports Palladium.Controls
Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmInvTransfer
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents means any method with a Handles clause on one of these fields is rebound
    ''' automatically whenever that field is assigned a new control.
    ''' </summary>
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmsDelete As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnFiles As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblWHInfo As System.Windows.Forms.Label
    Friend WithEvents cboFromLocDesc As System.Windows.Forms.ComboBox
    Friend WithEvents nudQuantity As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnConvert As System.Windows.Forms.ToolStripButton
    Friend WithEvents grpGoodsInTransit As System.Windows.Forms.GroupBox
    Friend WithEvents lblRequiredDate As System.Windows.Forms.Label
    Friend WithEvents chkGoodsInTransit As System.Windows.Forms.CheckBox
    Friend WithEvents dtpRequiredDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnLabels As System.Windows.Forms.ToolStripButton
    Friend WithEvents ofdExcel As System.Windows.Forms.OpenFileDialog
    Friend WithEvents mnuFileImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents InsertRowAboveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' These fields get no initial value here, so each stays Nothing, zero or the default Date
    ''' until some code assigns it.
    ''' </summary>
    Dim dal As Global.Palladium.DAL.DAL
    Dim strAutoSearch As String
    Dim oSerialNumbers As clSerialNumbers
    Dim dtePickerStartDate As Date
    Dim dtePickerEndDate As Date
    Dim strDefaultInvLocation As String
    ''' <summary>
    ''' Unlike the controls above, this field is not WithEvents, so Handles clauses cannot bind to
    ''' it and any event wiring for it needs AddHandler.
    ''' </summary>
    Private comboBox As System.Windows.Forms.ComboBox
    Dim strDocToConvert As String

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is still disposed even if disposing the components
        ' throws.
        Try
            ' disposing is False when the call comes from the finalizer, where managed objects
            ' must not be touched. components may never have been assigned, so it is checked for
            ' Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs last, after the form's own components, so the base Form releases its own
            ' resources.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
