' Declares the controls of a Windows Forms form: tab pages, list views with their column headers,
' buttons, labels, date pickers, a search box, panels, a C1FlexGrid and a timer. It also holds
' three fields of per-instance state. The constructor runs InitializeComponent, and Dispose
' releases the designer's component container before handing off to the base form.
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.DataAccess.Repository
Imports NorreLio.Palladium.ViewModels
Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDataCheck
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets Handles clauses in this class attach to these controls, and
    ''' reassigning a field moves those handlers to the new control; each field is Nothing until
    ''' assigned.
    ''' </summary>
    Friend WithEvents ColumnHeader21 As System.Windows.Forms.ColumnHeader
    Friend WithEvents pbxStop As System.Windows.Forms.PictureBox
    Friend WithEvents pbxOk As System.Windows.Forms.PictureBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lvwSNDiffQty As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader22 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader23 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader24 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader25 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents lvwSNDiffLocation As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader28 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader29 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader30 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader31 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents lvwSNDupMove As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader33 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader34 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader35 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader36 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdFixSP As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader26 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents btnDO As System.Windows.Forms.Button
    Friend WithEvents btnCS As System.Windows.Forms.Button
    Friend WithEvents btnEN As System.Windows.Forms.Button
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents CachedcrAssetListing1 As Global.NorreLio.PalladiumEnterprise.CachedcrAssetListing
    Friend WithEvents CachedcrAssetListing2 As Global.NorreLio.PalladiumEnterprise.CachedcrAssetListing
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents btnCorrectBinQuntity As System.Windows.Forms.Button
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents fgTransactions As C1.Win.C1FlexGrid.C1FlexGrid
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handlers can touch these controls
    ''' directly.
    ''' </summary>
    Friend WithEvents tmrCapture As System.Windows.Forms.Timer
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage

    ''' <summary>
    ''' Class-level Dim is Private; this flag starts as False for each new form.
    ''' </summary>
    Dim isBalanced As Boolean
    ''' <summary>
    ''' Starts True for every new instance, unlike isBalanced.
    ''' </summary>
    Dim blnIsFirstRun As Boolean = True
    ''' <summary>
    ''' Created with the form, so it is an empty DataSet, never Nothing, before anything fills it.
    ''' </summary>
    Dim dsBinLocation As New DataSet

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are disposed only on an explicit Dispose call (disposing True), not
        ' on the finalizer path, and only if the container was ever created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs even when components is Nothing, so the base form always releases its handle and
        ' child controls.
        MyBase.Dispose(disposing)
    End Sub
End Class
End Namespace
