' Designer-side partial of an inventory picker form: it disposes the designer's component
' container and declares the form's toolstrip, panel and grid-column controls, along with fields
' for the picked part number, description and item type, new part values, a sales quantity and
' location names.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports RennoLia
Imports System.Data.SqlClient
Imports NorreLio.PalladiumEnterprise.frmMain
Imports DevExpress.XtraRichEdit.Commands
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common
Imports System.ComponentModel
Imports Palladium.Controls
Imports NorreLio.PalladiumEnterprise.frmPickerBaseControl

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmInvPickerNew
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is still disposed even if disposing the component
        ' container throws.
        Try
            ' The container is disposed only on an explicit Dispose (disposing True) and only if
            ' the designer created it.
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
    ''' WithEvents lets Handles clauses elsewhere in the class attach event handlers to these
    ''' controls.
    ''' </summary>
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tssFilterCustVend As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnCategory As System.Windows.Forms.ToolStripButton
    Friend WithEvents isBOMItem As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cboFilterEmployee As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tssFilterEmployee As System.Windows.Forms.ToolStripSeparator

    Private invToFind As InvTypeFind

    ''' <summary>
    ''' Friend scope lets other code in the same assembly read or set the picked part values
    ''' directly.
    ''' </summary>
    Friend strPickedPart As String
    Friend strPickedPartDesc As String
    Friend intPickedPartType As mEnums.PL_InvItemType

    Private myAdvSearchForm As frmInvAdvSearch

    'Return to "calling" Sales or Receiving screen to add new Vendor Number or Part Number
    Friend strNewPart As String
    Friend strNewPartDesc As String

    Public SalesDecimalQuantity As Double
    Public strLocName As String
    Public strDefLocName As String

    Private _showList As Boolean

    Private strInvAllowedType As String
    Private strInvType As String

End Class
End Namespace
