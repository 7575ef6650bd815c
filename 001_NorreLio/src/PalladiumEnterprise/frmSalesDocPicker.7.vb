' Declares the designer half of a document-picker form: the toolbar, date-range, grid and button
' controls it hosts, plus a few private and assembly-visible state fields. The Dispose override
' releases the designer's component container before the base form tears down its own resources.
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Threading
Imports System.Data.OleDb
Imports Palladium.Common
Imports Palladium.Entities
Imports RennoLia

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSalesDocPicker
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form's disposal still runs even if disposing the
        ' component container throws.
        Try
            ' The container is released only on an explicit Dispose (disposing is True), not from
            ' finalization, and is skipped when it was never created, so a form without designer
            ' components does not fail here.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Must come last so the base class can release the window handle and child controls
            ' after the container is gone.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls; assigning a different instance moves
    ''' the handlers to the new one.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents pnlDates As System.Windows.Forms.Panel
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtSearch As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents btnSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtCustName As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnCustLookup As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cboSort As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tssShowQuotes As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cboShowQuotes As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents lblShowQuotes As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tssDeliveryRoute As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblDeliveryRoute As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtDeliveryRoute As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnDeliveryRouteLookup As System.Windows.Forms.ToolStripButton
    Friend WithEvents tssBookmarks As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnBookmarks As System.Windows.Forms.ToolStripButton
    Friend WithEvents chkOrigInvoices As System.Windows.Forms.CheckBox
    Friend WithEvents btnAdvancedSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents tssFilter As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cboLocation As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents cboDepartment As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents lblFilter As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tssLocDept As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Two grid controls are declared, so code working with grid data must pick the right one.
    ''' </summary>
    Friend WithEvents flxSalesDoc As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnExpandCollapse As System.Windows.Forms.ToolStripButton
    Friend WithEvents flxPicker As C1.Win.C1FlexGrid.C1FlexGrid
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler may touch controls
    ''' directly.
    ''' </summary>
    Friend WithEvents tmrCapture As System.Windows.Forms.Timer

    ''' <summary>
    ''' Dim inside a class makes these fields Private to the form.
    ''' </summary>
    Dim invToFind As TypeToFind
    ''' <summary>
    ''' Until assigned, a Date field holds the default value of midnight, January 1 of year 1.
    ''' </summary>
    Dim dtePickerStartDate As Date
    Dim dtePickerEndDate As Date
    ''' <summary>
    ''' Friend makes the picked values readable by other code in the assembly; they stay Nothing
    ''' until assigned.
    ''' </summary>
    Friend strPickedDocNumber As String
    Friend strPickedCustName As String
    ''' <summary>
    ''' Stays Nothing until assigned, so any call through it before then raises a
    ''' NullReferenceException.
    ''' </summary>
    Dim dal As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' Starts at zero until assigned.
    ''' </summary>
    Dim OriginalQty As Decimal
End Class
End Namespace
