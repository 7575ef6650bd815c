' Designer-side part of a Windows Forms form that releases the designer's component container on
' disposal and declares a combo box and a tax-codes field.
Imports NorreLio.Palladium
Imports NorreLio.Palladium.DataAccess.Repository
Imports NorreLio.Palladium.Entities
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.ViewModels
Imports NorreLio.Palladium.Common.Tax
Imports System.ComponentModel
Imports NorreLio.Palladium.Common
Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmBrowserAP
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose call, not from finalization, and
            ' only if the container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is always disposed, even if disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers elsewhere in the class attach through Handles clauses.
    ''' </summary>
    Friend WithEvents cboShowOrders As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Dim at class level makes this field private; it stays Nothing until assigned.
    ''' </summary>
    Dim oTaxCodes As clTaxCodes

End Class
End Namespace
