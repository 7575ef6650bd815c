Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports C1.C1Excel
Imports System.Xml
Imports System.ComponentModel
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmManufacturePostWIP
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ofdXML As System.Windows.Forms.OpenFileDialog
    Friend WithEvents mnuManufacturing As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProjects As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' No initializer here, so this stays Nothing until it is assigned. Any use before that throws
    ''' a NullReferenceException.
    ''' </summary>
    Private lngJournalID As Long = 0

    Private strTempGuid As String = String.Empty
    Private blnAutoProjects As Boolean = False

    Private dtePickerStartDate As Date 'Date stamp the date time picker is to start at before allowing it to be moved around.
    Private dtePickerEndDate As Date 'Date stamp the date time picker is to end at before allowing it to be moved around.
    Private blnLoadComponent As Boolean = False 'Declare type as boolean.
    Private blnScaleRead As Boolean = False
    Private strScaleFolder As String = ""
    Private blnOverUnder As Boolean = False
    Private oSerialNumbers As clSerialNumbers 'Object for the passing of values to the Serial Numbers class.
    Private oSerialNumbersAdjusts As clSerialNumbersAdjusts 'Object for the passing of values to the Serial Numbers Adjusts class.
    Private blnSerialTypes As Boolean = False 'Object used to trap validation for TRANSFER_ID and ADJUST_ID serial numbers.
    Private blnAuthorized As Boolean = False 'Declare variable to allow authorization to commence.
    Private oAuthorizeTracking As New clAuthorizeTracking 'Declare an object for the authorization of changes.
    Private blnRecordInProgress As Boolean = False 'Allows for the detection of a new record or updating an existing one.

    Private intRowId As Integer = 0

    Private listInvBinExt As New List(Of InvBinExt)
    Private listInvBinExtTemp As New List(Of InvBinExt)
    Private listInvBinExtRowId As New List(Of InvBinExt)

    ''' <summary>
    ''' The quantity type starts as IssueQty for every new form instance.
    ''' </summary>
    Private enumCurrentQtyType As EnumQtyType = frmManufacturePostWIP.EnumQtyType.IssueQty

    ''' <summary>
    ''' The field initializer creates a single document with the form, and the same instance is held
    ''' for the form's lifetime.
    ''' </summary>
    Private xmlDataDoc As XmlDataDocument = New XmlDataDocument()
    Private bitManPromtekRead As Boolean = False
    Private strPalladiumFTPPath As String = ""
    Private strManPromtekLoc As String = ""

    Private strCompCode As String = ""
    ''' <summary>
    ''' This starts True, unlike most of the other flags, so the permissive setting is in effect
    ''' until something clears it.
    ''' </summary>
    Private blnAllowNegInv As Boolean = True

    ''' <summary>
    ''' Keys.None is the starting value, meaning no key has been recorded yet.
    ''' </summary>
    Private _lastKeys As Keys = Keys.None
    ''' <summary>
    ''' This also starts True. Code that checks it sees a positive result until it is explicitly set
    ''' False.
    ''' </summary>
    Private blnWorkCentreExists As Boolean = True
    Private blnAutoCenters As Boolean = False
    Private blnCenterAllocPerc As Boolean = False

    Private blnCenterCalledByAuto As Boolean = False
    ''' <summary>
    ''' For a value type like Guid, Nothing gives the default value. So this starts as Guid.Empty,
    ''' not as a null reference, and comparing it to Nothing is True while it is still empty.
    ''' </summary>
    Private uidProfitCenter As Guid = Nothing

    ''' <summary>
    ''' Field initializers run after the implicit base constructor call and before this body, so the
    ''' lists, authorisation object and XML document already exist when InitializeComponent runs.
    ''' The WithEvents control fields stay Nothing until InitializeComponent creates them, so
    ''' nothing may touch a control before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form is always disposed, even if disposing the
        ' component container throws.
        Try
            ' A disposing value of False means the call came from the finalizer, where other
            ' managed objects must not be touched, so only the base class runs. The components
            ' container can be Nothing when the designer added no components that need it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This must run on both paths so the form releases its window handle and controls,
            ' whatever happens with the container.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
