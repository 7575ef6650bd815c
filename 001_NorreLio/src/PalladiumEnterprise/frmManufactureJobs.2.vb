' Holds the form-wide state of frmManufactureJobs, builds its controls in the constructor, and
' releases the designer component container when the form is disposed.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobs
	Inherits System.Windows.Forms.Form

	'Required by the Windows Form Designer

	Dim lngJournalID As Long = 0
	Dim strTempGuid As String = String.Empty
	Dim blnAutoProjects As Boolean = False
	Dim blnLoadBOM As Boolean = False
	Dim blnLoadByProducts As Boolean = False
	Dim blnLoadComponent As Boolean = False
	Dim blnAdjust As Boolean = False 'PAL-3233
	Dim blnReversal As Boolean = False 'PAL-3362
	Dim blnScaleActivated As Boolean = False
	Dim strScaleFolder As String = ""
	Private blnRecordInProgress As Boolean = False 'PAL-10239 & PAL-3530
	''' <summary>
	''' These objects are created for each form instance by field initializers, which run before the
	''' constructor body.
	''' </summary>
	Dim oAuthorizeTracking As New clAuthorizeTracking
	Dim xmlDataDoc As New Xml.XmlDataDocument 'PAL-3237
	Dim bitManPromtekRead As Boolean = False
	Dim strPalladiumFTPPath As String = "" 'PAL-4764
	Dim strPalladiumFTPUserId As String = "" 'PAL-4764
	Dim strPalladiumFTPPassword As String = "" 'PAL-4764
	Dim strManPromtekLoc As String = "" 'PAL-4764
	Dim strCompCode As String = ""
	Dim intRowId As Integer = 0 'PAL-5277
	''' <summary>
	''' Each list starts empty rather than Nothing, so code can add or count without a null check.
	''' </summary>
	Dim listInvBinExt As List(Of Global.Palladium.DAL.InvBinExt) = New List(Of Global.Palladium.DAL.InvBinExt)()
	Dim listInvBinExtTemp As List(Of Global.Palladium.DAL.InvBinExt) = New List(Of Global.Palladium.DAL.InvBinExt)()
	Dim listInvBinExtRowId As List(Of Global.Palladium.DAL.InvBinExt) = New List(Of Global.Palladium.DAL.InvBinExt)() 'PAL-12400
	Dim intRowIdProduct As Integer = 0
	Dim listInvBinExtProduct As List(Of Global.Palladium.DAL.InvBinExt) = New List(Of Global.Palladium.DAL.InvBinExt)()
	Dim listInvBinExtTempProduct As List(Of Global.Palladium.DAL.InvBinExt) = New List(Of Global.Palladium.DAL.InvBinExt)()
	Dim listInvBinExtRowIdProduct As List(Of Global.Palladium.DAL.InvBinExt) = New List(Of Global.Palladium.DAL.InvBinExt)()

	''' <summary>
	''' InitializeComponent runs first so the designer controls exist before anything else touches
	''' them.
	''' </summary>
	Public Sub New()
		InitializeComponent()
	End Sub

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' The Finally block makes sure MyBase.Dispose still runs if components.Dispose throws.
		Try
			' When disposing is False, managed objects are left alone and only the base cleanup
			' runs.
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub

End Class
End Namespace
