' Shows a WPF batch label-printing control inside a Windows Forms dialog. The constructor stores
' the print settings and builds the control from them. The Shown handler then puts that control
' into the element host.
Namespace NorreLio.PalladiumEnterprise
Public Class frmBulkLabelPrinting
    Private _isBulkLabelPrint As Boolean
    Private _LabelList As List(Of LabelPrintingEntity)
    Private _bulkPrintData As BulkPrintingData
    Private _ucBatchLabelPrinting As ucBatchLabelPrinting


    Private Sub frmBulkLabelPrinting_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Public Sub New(ByVal isBulkLabelPrint As Boolean, LabelList As List(Of LabelPrintingEntity), bulkPrintData As BulkPrintingData, Optional strResetLabelName As String = "Clear Qty")

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _isBulkLabelPrint = isBulkLabelPrint
        _LabelList = LabelList
        _bulkPrintData = bulkPrintData
        Me.CenterToScreen()
        ' The control receives the same list and print data references the caller passed in. The
        ' reset label text is "Clear Qty" unless the caller gives another.
        _ucBatchLabelPrinting = New ucBatchLabelPrinting(_isBulkLabelPrint, _LabelList, _bulkPrintData, strResetLabelName)
    End Sub

    Private Sub frmBulkLabelPrinting_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The control is attached only when the form is first shown, not when it is constructed.
        Me.ElementHost1.Child = _ucBatchLabelPrinting
    End Sub
End Class
End Namespace
