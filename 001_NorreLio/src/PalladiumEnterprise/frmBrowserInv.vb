' Designer-generated half of a partial Windows Forms form that declares its tab pages, grids,
' rich-text editor, state flags and a DataSet field. Dispose releases the designer's component
' container before handing off to the base form.
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.ComponentModel

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmBrowserInv
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Dispose still runs even if disposing the container
        ' throws.
        Try
            ' The container is disposed only on an explicit Dispose call (disposing True), and it
            ' stays Nothing when the designer added no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses receive these controls' events.
    ''' </summary>
    Friend WithEvents tpgMachinery As System.Windows.Forms.TabPage
    Friend WithEvents fgManMachinery As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tpgOverheads As System.Windows.Forms.TabPage
    Friend WithEvents fgManOverhead As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tpInternalRequisitions As System.Windows.Forms.TabPage
    Friend WithEvents fgcInternalRequisitions As FlexGroupControl
    Friend WithEvents tpSerialLotNumbers As System.Windows.Forms.TabPage
    Friend WithEvents fgSerialLotNumbers As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tpCustomers As System.Windows.Forms.TabPage
    Friend WithEvents fgCustomers As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtExtendedDesc As DevExpress.XtraRichEdit.RichEditControl
    Friend WithEvents fgExtendedDesc As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents fgLocations As C1FlexDataTree
    Friend WithEvents tpBranchTransferOrders As System.Windows.Forms.TabPage
    Friend WithEvents fgcBranchTransferOrders As FlexGroupControl

    ''' <summary>
    ''' Dim at class level is Private, and both flags start as False.
    ''' </summary>
    Dim blHasColumnSetting, blDoneLoading As Boolean
    Private blnFirstTime As Boolean
    Private blnFormClosing As Boolean
    Private blnHideCustFilter As Boolean
    Private blnHideVendFilter As Boolean
    Private blnFormLoading As Boolean

    ''' <summary>
    ''' Starts as Nothing until assigned.
    ''' </summary>
    Private dsBinLocation As DataSet
End Class
End Namespace
