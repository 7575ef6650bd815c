Imports System.ComponentModel
Imports Palladium.DAL
Imports Palladium.Entities
Imports Palladium.ViewModels
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Excel
Imports Microsoft.Office.Interop

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSerialNumbers
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is still disposed even if releasing the component
        ' container throws.
        Try
            ' Components are released only on an explicit Dispose call. When disposing is False
            ' the call comes from finalization, and other managed objects must not be touched
            ' then.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    '#Region "Constants and Variables"
    'Dev 01L03
    Private TransactionType As TranType
    'Dev 01L03 End

    'Dev 01M02
    ''' <summary>
    ''' A list of pairs rather than a dictionary, so the same key may appear more than once and the
    ''' order of insertion is kept. It is Nothing until assigned.
    ''' </summary>
    Friend lstSerialNum As List(Of KeyValuePair(Of String, String))


End Class
End Namespace
