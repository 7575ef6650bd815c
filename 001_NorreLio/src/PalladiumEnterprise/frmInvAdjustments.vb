' Declares part of a Windows Forms form class. It holds form-level state in fields that the
' class's other members share, builds the form's controls in the constructor through
' InitializeComponent, and releases the designer component container when the form is disposed.
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings.mEnums
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1List
Imports Palladium.ViewModels

Imports NorreLio.PalladiumEnterprise.ClPOApprovers
Imports System.Xml
Imports System.Drawing.Text
Imports C1.Win.C1Command
Imports System.Drawing


Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Inventory Control Adjustments
''' </summary>
''' <remarks></remarks>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmInvAdjustments
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base-class Dispose run even if disposing the component
        ' container throws.
        Try
            ' A disposing value of False means the call came from finalization, so managed
            ' components are left alone; the null check covers a form whose container was never
            ' created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
#End Region

    REM #Region "Constructor and Variables"
    Dim prosFingerPrint As New Process
    Dim dal As Global.Palladium.DAL.DAL
    Dim lngJournalID As Long = 0
    Dim lngNextDocNumber As Long = 0
    Dim blnAutoCenters As Boolean = False
    Dim blnAutoProjects As Boolean = False
    Dim blnCenterAllocPerc As Boolean = False
    Dim blnCenterCalledByAuto As Boolean = False

    Dim intComboLocationIndex As Integer = 999
    Dim intToLocationIndex As Integer = 999
    'to handle override for location default change

    Dim strAutoSearch As String
    Dim oSerialNumbers As clSerialNumbers
    Dim blnSerialTypes As Boolean = False
    Dim dtePickerStartDate As Date
    Dim dtePickerEndDate As Date
    Dim strTempGuid As String = String.Empty
    Dim blnARDefDept As Boolean = False
    Dim AdjustmentType As PL_AdjustmentDocType = PL_AdjustmentDocType.Association_Adjustment
    Dim strDocToConvert As String
    Dim blnAdjustment As Boolean = False
    Dim blnLastRowDelRemove As Boolean = False
    Dim blnIsConverted As Boolean = False
    Dim blnIsConversion As Boolean = False

    Dim blnRecordInProgress As Boolean = False

    Dim intRowID As Integer = 0
    Dim listInvBinExt As New List(Of InvBinExt)
    Dim listInvBinExtTemp As New List(Of InvBinExt)

    Dim listInvBinExtRowID As New List(Of InvBinExt)
    Dim blnCancelBinPicker As Boolean = False
    Dim blnEmpLineLevel As Boolean = False

    ''' <summary>
    ''' These fields are Public, so code outside the form can set or read them directly.
    ''' </summary>
    Public GetLimitsIR As New ClPOApprovers
    Public LimitsGrid As New DataTable
    Dim strLastApprover As String = ""
    Public checkifUsingApprovals As New ClPOApprovers
    Public dicIRSettings As New Generic.Dictionary(Of String, String)
    Dim blnApplyToAllLines As Boolean = True

    Public blnUsingIRApprovals As Boolean = False
    Dim blnProfitCenterAutoAssign As Boolean = False
    Dim uidProfitCenter As New System.Guid
    Dim blnAllowNegInv As Boolean = True
    Dim blnNegInvMovingAvg As Boolean = False
    Dim xmlDataDoc As System.Xml.XmlDataDocument
    ''' <summary>
    ''' Keys.None marks that no key has been recorded yet.
    ''' </summary>
    Private _lastKeys As Keys = Keys.None

    REM #End Region

    Dim oAuthorizeTracking As New clAuthorizeTracking
    ''' <summary>
    ''' Now is evaluated when the instance is created, so the budget date starts out as the form's
    ''' construction time until something overwrites it.
    ''' </summary>
    Dim dteBudgetDate As DateTime = Now
    Dim blnNonBudgetRefNo As Boolean = False

    Dim blnConvertedSuccessfully As Boolean = False

    Public frmPODocsApproval As FrmPODocsAwaitingApproval
    Public blnLoadApproverDoc As Boolean = False
    Public strApproverDocNumber As String = ""

    ''' <summary>
    ''' VB runs the field initializers above before this constructor body, so every field already
    ''' holds its starting value when InitializeComponent builds the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
End Namespace
