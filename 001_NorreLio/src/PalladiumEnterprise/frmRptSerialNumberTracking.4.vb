' Serves a serial-number tracking report window that centers itself when created and turns report
' hyperlinks into the matching document screen. A generic helper copies the public fields of a
' list's element type into a DataTable. A hyperlink click picks a form by the link text's prefix,
' shows it, then loads the document using the full link value.
Imports Palladium.Common
Imports Palladium.Const
Imports NorreLio.Palladium.Common.Settings.mEnums
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmRptSerialNumberTracking
    Inherits System.Windows.Forms.Form

    Private reportPageCount As Integer = 0
    Private dsLotTracking As New dsSerialNumberTrackingNew
    Private myDataSet As New dsSerialNumberTracking

    ''' <summary>
    ''' Builds one column per public field of T, using the field's name and declared type, then one
    ''' row per item. Properties are not read, so a type with only properties gives a table with no
    ''' columns. An empty list gives the columns and no rows.
    ''' </summary>
    Public Function ConvertToDataTable(Of T)(ByVal list As IList(Of T)) As DataTable
        Dim table As New DataTable()
        Dim fields() = GetType(T).GetFields()
        For Each field In fields
            ' DataColumn rejects Nullable(Of ...) types, so a nullable field makes this call
            ' throw.
            table.Columns.Add(field.Name, field.FieldType)
        Next
        For Each item As T In list
            Dim row As DataRow = table.NewRow()
            For Each field In fields
                row(field.Name) = field.GetValue(item)
            Next
            table.Rows.Add(row)
        Next
        Return table
    End Function

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Runs after InitializeComponent so the designer's size is in place before centering.
        CenterToScreen()
    End Sub

    Private Sub Viewer1_HyperLink(ByVal sender As Object, ByVal e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        ' The prefixes are case-sensitive, and none is the start of another, so the order of these
        ' tests does not change which branch runs. Each click opens a new, separate window.
        If e.HyperLink.ToString.StartsWith("PI") Then
            Dim obj As New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice, False)
            obj.Show()
            obj.LoadPI(e.HyperLink)
        ElseIf e.HyperLink.ToString.StartsWith("IN") Then
            Dim obj As New frmSales(frmSales.SalesType.Invoice, False, False, False, "", "")
            obj.Show()
            obj.LoadInv(e.HyperLink)
        ElseIf e.HyperLink.ToString.StartsWith("JB") Then
            Dim obj As New frmManufactureJobs
            obj.Show()
            obj.LoadJob(e.HyperLink)
        ElseIf e.HyperLink.ToString.StartsWith("WP") Then
            Dim obj As New frmManufacturePostWIP
            obj.Show()
            obj.LoadWIP(e.HyperLink)
        ElseIf e.HyperLink.ToString.StartsWith("IAJ") Then
            Dim obj As New frmInvAdjustments
            ' The adjustment type is set before Show and LoadDocument. IAJ links use Job and IIR
            ' links use Internal.
            obj.SetAdjustmentType(PL_AdjustmentDocType.Job)
            obj.Show()
            obj.LoadDocument(e.HyperLink)
        ElseIf e.HyperLink.ToString.StartsWith("IAS") Then
            Dim obj As New frmInvAssembly
            obj.Show()
            obj.LoadDocument(e.HyperLink, False)
        ElseIf e.HyperLink.ToString.StartsWith("GR") Then
            Dim obj As New frmWHReceiving
            obj.Show()
            obj.LoadGRV(e.HyperLink)
        ElseIf e.HyperLink.ToString.StartsWith("DA") Then
            Dim obj As New frmSalesDeliveryAdvice
            obj.Show()
            obj.LoadDeliveryAdvice(e.HyperLink)
        ElseIf e.HyperLink.ToString.StartsWith("IIR") Then
            Dim obj As New frmInvAdjustments
            obj.SetAdjustmentType(PL_AdjustmentDocType.Internal)
            obj.Show()
            obj.LoadDocument(e.HyperLink)
        ElseIf e.HyperLink.ToString.StartsWith("IBT") Then
            ' The constructor string selects the transfer mode. Four prefixes share frmInvTransfer
            ' and differ only in this string.
            Dim obj As New frmInvTransfer("BranchTransfer")
            obj.Show()
            obj.LoadTransfer(e.HyperLink)
        ElseIf e.HyperLink.ToString.StartsWith("ITR") Then
            Dim obj As New frmInvTransfer("WarehouseTransfer")
            obj.Show()
            obj.LoadTransfer(e.HyperLink)
        ElseIf e.HyperLink.ToString.StartsWith("BTR") Then
            Dim obj As New frmInvTransfer("BinTransfer")
            obj.Show()
            obj.LoadTransfer(e.HyperLink)
        ElseIf e.HyperLink.ToString.StartsWith("BRC") Then
            Dim obj As New frmInvTransfer("BranchTransferReceipt")
            obj.Show()
            obj.LoadTransfer(e.HyperLink)
        Else
            ' A link with no recognised prefix is opened as a sales invoice, just like an IN link.
            Dim obj As New frmSales(frmSales.SalesType.Invoice, False, False, False, "", "")
            obj.Show()
            obj.LoadInv(e.HyperLink)
        End If
    End Sub
End Class
End Namespace
