Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar
Imports NorreLio.PalladiumEnterprise.ClPOApprovers

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPOAppSetup
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Dim at class level makes these fields Private, so unlike the Friend controls above they
    ''' cannot be reached from other forms in the assembly. An Integer field starts at 0 until code
    ''' assigns it.
    ''' </summary>
    Dim LastSelectedIndexVendor As Integer
    Dim LastSelectedIndexApprovers As Integer
    ''' <summary>
    ''' Each of these three flags starts False until code sets it, and changing one does not affect
    ''' the other two.
    ''' </summary>
    Dim blnShowInactive As Boolean
    Dim blnShowCRInactive As Boolean
    Dim blnShowGLInactive As Boolean
    ''' <summary>
    ''' This is Nothing, not an empty string, until assigned, so string members called on it before
    ''' then will throw.
    ''' </summary>
    Dim theuser As String
    ''' <summary>
    ''' The approvals data the form reads and saves through, there from the form's start. The
    ''' file-level Imports of ClPOApprovers lets that class's shared and nested members be named here
    ''' without the class prefix.
    ''' </summary>
    Dim oPOapprovers As New ClPOApprovers
End Class
End Namespace
