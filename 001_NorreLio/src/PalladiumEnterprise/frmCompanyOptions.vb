' Holds the form's option state (flags, a record id, an item-number conversion type, two ToolTip
' instances and a clEncryption instance), builds its controls in the constructor, and releases its
' component container on disposal.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports Palladium.Controls

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Dim lngSMSRecID As Long = 0
    Dim blnAutoApplyCreditNotes As Boolean = False
    Dim blnEasyRosterDBAuthenticate As Boolean = False
    Dim blnUserDefinedFinancialCategory As Boolean = False
    Dim blnItemNumConv As Boolean = False
    Dim intItemNumConvType As Integer = 0
    Dim blnLoadingForm As Boolean = False
    Private ttPayMaxValues As ToolTip = New ToolTip()
    Private ttRecMaxValues As ToolTip = New ToolTip()
    Private oEnc As New clEncryption()
    Public blnLaunchLinkAcc As Boolean = False

    Dim lstRowCount As New List(Of Integer)

    ''' <summary>
    ''' InitializeComponent creates the form's controls, so it must run before any code that touches
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is still disposed even if disposing the
        ' components throws.
        Try
            ' Components are released only on an explicit Dispose call (disposing True), and only
            ' when the container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
