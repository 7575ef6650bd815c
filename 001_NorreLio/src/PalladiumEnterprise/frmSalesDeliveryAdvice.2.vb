' Code-behind part of a sales delivery advice form that holds the document's editing state and
' manages its attachments. The constructor seeds the item weight list with one blank entry, then
' builds the controls. Each time the form is activated, the two attachment buttons are refreshed
' from files stored under two GUID keys. On closing, an unposted document with grid content asks
' for confirmation, and if the document can still be recorded, the attachments stored under those
' keys are deleted.
Imports NorreLio.Palladium.Common
Imports Palladium.DAL
Imports Palladium.Controls.General
Imports Palladium.Controls.InteropHelper

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesDeliveryAdvice
    Inherits System.Windows.Forms.Form

    Private strCustCurrencyCode As String = ""
    Private blnAdjusting As Boolean = False
    Private blnPosted As Boolean = False
    Private blnDontCalcTotals As Boolean = False
    Private blnOpenDA As Boolean = False
    Private blnSNLotCancelled As Boolean = False
    Private blnTaxCodeChanged As Boolean = False
    Private intDAAccrualType As Integer = 0
    Private lngAdjJournalID As Long = 0
    Private blnAutoProjects As Boolean = False
    Private decExchangeRate As Decimal = 1
    Private strDocumentTerms As String = ""
    Private intDocumentDepartment As Integer = 0
    Private strOrdFQDocID As String = ""
    Private strStatusTypeCode As String = ""
    Private strSalesName As String = ""
    Private blnBookmark As Boolean = False
    Private blnARClearDocs As Boolean = False
    Private blnAutoPrintInv As Boolean = False
    Private blnCancellBackOrder As Boolean = False
    Private blnShowPricesDAProcess As Boolean = False
    Private blnShowPricesDAPrint As Boolean = False
    ''' <summary>
    ''' Key under which general attachments are stored. It is read when the form is activated to
    ''' refresh btnFiles, and again on closing to find attachments to delete.
    ''' </summary>
    Private strTempGuid As String = String.Empty
    Private lstPartNumbers As New List(Of frmItemWeightList)
    Public blnActivateProcessingDoc As Boolean = False
    Private blnIsISTerm As Boolean = False
    Private blnDelCostLine As Boolean = False
    Private blnCustStockCodes As Boolean = False
    Private blnRecordInProgress As Boolean = False
    Private DimensionsList As New List(Of LineDimensionProfile)
    Private blnRevAdjust As Boolean = False
    Private strStoreNumber As String = ""
    Private strEDI As String = ""
    ''' <summary>
    ''' Key under which proof-of-delivery attachments are stored. It drives btnPOD in the same way
    ''' that strTempGuid drives btnFiles.
    ''' </summary>
    Private strPODGuid As String = String.Empty
    Private oAuthorizeTracking As New clAuthorizeTracking()
    Private intRowId As Integer = 0
    Private listInvBinExt As New List(Of InvBinExt)
    Private listInvBinExtTemp As New List(Of InvBinExt)
    Private listInvBinExtRowId As New List(Of InvBinExt)
    Private listInvBinExtRowIdBOM As New List(Of InvBinExt)
    Private blnAllowNegInv As Boolean = True
    Private _lastKeys As Keys = Keys.None
    Private listAllowDeliveryDays As New List(Of String)
    Public blnDeliveryAdvice As Boolean = False
    Private blnSerialNumberAssigned As Boolean = True
    Private lstBOM As New List(Of InvBOM)
    Public blnIsSOGRVtoDAConv As Boolean = False
    Public strSODocNumberGRV As String = String.Empty
    Public strGRVDocNumber As String = String.Empty
    Private strCustomerPricelist As String = ""

    ''' <summary>
    ''' The weight list starts with one placeholder entry whose text fields are empty and whose
    ''' numeric fields are Nothing, before InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        Dim oItemsWeight As New frmItemWeightList()
        oItemsWeight.partNumber = ""
        oItemsWeight.partDescription = ""
        oItemsWeight.Weight = Nothing
        oItemsWeight.Volumetric = Nothing
        oItemsWeight.Unit = ""
        lstPartNumbers.Add(oItemsWeight)


        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Untyped backing store with a pass-through property. Neither the getter nor the setter adds
    ''' any logic.
    ''' </summary>
    Private _dtInvoiceDocDimensions As [Object]
    Private Property dtInvoiceDocDimensions() As [Object]
        Get
            Return Me._dtInvoiceDocDimensions
        End Get
        Set
            Me._dtInvoiceDocDimensions = Value
        End Set
    End Property

    Private Sub frmWHReceiving_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Try
            ' Both refreshes pass the normal and hot paperclip bitmaps for the button's two
            ' states. Any exception is only logged, so activation never surfaces an error to the
            ' user.
            SetExistingPODFiles(strPODGuid, Settings.mSysVariables.PL_CurrentConnectionString, btnPOD, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
            SetExistingFiles(strTempGuid, Settings.mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub


    Private Sub frmWHReceiving_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim i As Integer
        Dim intRowCount As Integer

        ' The tag marks the form as closing. It is reset to empty only when the user cancels the
        ' close below.
        Me.Tag = "Closing"

        If blnPosted = False Then
            intRowCount = flxSales.Rows.Count - 1

            ' The scan starts at row 1 and stops at the first row whose column 1 has text. The
            ' user is therefore asked at most once, and the default answer is No.
            For i = 1 To intRowCount
                If Len(CStr(flxSales(i, 1))) > 0 Then
                    If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                        Me.Tag = ""
                        e.Cancel = True
                        Exit Sub
                    End If
                    Exit For
                End If
            Next
        End If

        ' Attachment cleanup runs only while btnRecord is still enabled and the form is not in
        ' adjusting mode. This is checked whether or not the grid has content.
        If btnRecord.Enabled = True And blnAdjusting = False Then
            'If the document is not saved and the user closes it, the attachments need be deleted
            Dim oDAL As DAL = New DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            If Not IsNothing(strPODGuid) Then
                ' Proof-of-delivery attachments are found by their key with type "POD". Each match
                ' is then deleted by its document ID.
                Dim param As New Document()
                param.strDocumentNumber = strPODGuid
                param.strType = "POD"
                Dim RowList As List(Of Document) = oDAL.Documents_Search(param)
                For Each row In RowList
                    oDAL.Documents_Delete(row.lngDocumentID.Value)
                Next
            End If

            If Not IsNothing(strTempGuid) Then
                ' General attachments use the same search with an empty type instead of "POD".
                Dim param As New Document()
                param.strDocumentNumber = strTempGuid
                param.strType = ""
                Dim RowList As List(Of Document) = oDAL.Documents_Search(param)
                For Each row In RowList
                    oDAL.Documents_Delete(row.lngDocumentID.Value)
                Next
            End If

        End If
    End Sub

End Class
End Namespace
