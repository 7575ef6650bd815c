' Declares part of a designer-generated form: toolstrip buttons and menu items exposed with
' events, plus private fields for job numbering, a date range, serial numbers and data access.
Imports NorreLio.Palladium.Common.Settings
Imports System.Xml

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmManufactureJobs
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in this partial class bind to these controls'
    ''' events.
    ''' </summary>
    Friend WithEvents btnDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCompUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCompDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnProject As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuManufacturing As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProjects As System.Windows.Forms.ToolStripMenuItem

    Private lngNextJobNumber As Long
    ''' <summary>
    ''' Date fields hold Date.MinValue until assigned.
    ''' </summary>
    Private dtePickerStartDate As Date
    Private dtePickerEndDate As Date
    Private oSerialNumbers As clSerialNumbers

    ''' <summary>
    ''' The Global prefix resolves Palladium from the root namespace, not inside
    ''' NorreLio.PalladiumEnterprise.
    ''' </summary>
    Private dal As Global.Palladium.DAL.DAL
    Private SOUnavailableOnHand As mEntEnums.PL_SOUnavailable

End Class
End Namespace
