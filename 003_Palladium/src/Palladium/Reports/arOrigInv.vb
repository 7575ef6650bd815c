' Produces a landscape ActiveReports printout of a document's revisions and color-codes how each
' line changed from one revision to the next. Each constructor, and again the report start, copies
' the rows of the DsOrigInv1 tblInvDocDT table into a list. For each group, the header looks up
' the matching tblInvDoc row by Invoice and lngEntID, works out the document label, writes the
' summary text and puts the invoice number into TextBox3. Each detail record then uses TextBox3
' and the cached list to compare itself with the previous and next revisions of that invoice.
' Changed amounts turn yellow, added lines light green and dropped lines red, so the group header
' must format before its detail records.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Linq

Namespace Palladium.Reports
Public Class arOrigInv
    Dim ParentFormName As String
    ''' <summary>
    ''' Label used in the footer text, such as "Invoice" or "Quote". The three-argument constructor
    ''' may preset it; otherwise the group header derives it from intModule. The header clears it to
    ''' an empty string after each header row.
    ''' </summary>
    Dim DocumentSubType As String
    Dim TransactionType As String
    ''' <summary>
    ''' Cache of the tblInvDocDT rows that Section3_Format queries by revision and invoice. It
    ''' starts as an empty list rather than Nothing, so only the Count = 0 test decides whether a
    ''' refill happens.
    ''' </summary>
    Dim lstDsOrigInv1 As New List(Of dsOrigInv.tblInvDocDTRow)
    ''' <summary>
    ''' Designer constructor: sets landscape printing and caches whatever detail rows the dataset
    ''' holds at this moment, which may be none.
    ''' </summary>
    Public Sub New()

        ' This call is required by the ActiveReports Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Document.Printer.Landscape = True
        ' Refills only an empty cache, so a list that already has rows is kept; if the dataset is
        ' still empty here, ReportStart tries again.
        If (lstDsOrigInv1 Is Nothing Or lstDsOrigInv1.Count = 0) Then
            lstDsOrigInv1 = Me.DsOrigInv1.tblInvDocDT.AsEnumerable.ToList
        End If
    End Sub
    ''' <summary>
    ''' Same setup as the default constructor, and also records the transaction type.
    ''' </summary>
    Public Sub New(ByVal TransactionType As String)
        InitializeComponent()
        Me.Document.Printer.Landscape = True
        Me.TransactionType = TransactionType

        If (lstDsOrigInv1 Is Nothing Or lstDsOrigInv1.Count = 0) Then
            lstDsOrigInv1 = Me.DsOrigInv1.tblInvDocDT.AsEnumerable.ToList
        End If
    End Sub
    ''' <summary>
    ''' Lets the caller preset the label. A Nothing form name or subtype leaves that field as
    ''' Nothing, and the group header then derives the label from intModule.
    ''' </summary>
    Public Sub New(ByVal parentform As String, ByVal SubType As String, ByVal TransactionType As String)

        ' This call is required by the ActiveReports Designer.
        InitializeComponent()
        Me.Document.Printer.Landscape = True
        If parentform IsNot Nothing Then
            Me.ParentFormName = parentform
        End If
        ' An empty subtype is stored as given; the header treats "" the same as Nothing and
        ' derives the label anyway.
        If SubType IsNot Nothing Then
            Me.DocumentSubType = SubType
        End If
        Me.TransactionType = TransactionType
        If (lstDsOrigInv1 Is Nothing Or lstDsOrigInv1.Count = 0) Then
            lstDsOrigInv1 = Me.DsOrigInv1.tblInvDocDT.AsEnumerable.ToList
        End If
    End Sub

    ''' <summary>
    ''' Builds the group's two-line summary from the tblInvDoc row whose Invoice and lngEntID match
    ''' the current group's field values.
    ''' </summary>
    Private Sub GroupHeaderSection1_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection1.Format
        Dim dataview1 As DataView = DsOrigInv1.tblInvDoc.DefaultView
        ' The invoice is quoted as a string literal and lngEntID is inserted bare, so lngEntID
        ' must be numeric. The filter is set on the table's shared DefaultView and stays there
        ' after this handler.
        dataview1.RowFilter = String.Format("Invoice = '{0}' And lngEntID = {1}", Me.Fields.Item("Invoice").Value, Me.Fields.Item("lngEntID").Value)
        ' When several header rows match, each one overwrites TextBox3 and Text9, so the last row
        ' is the one that prints.
        For Each dataviewrow1 As DataRowView In dataview1
            Dim datarow1 As DataRow = dataviewrow1.Row
            Dim strGroupFooter As String = ""
            ' The label is derived only when none is set. An intModule of zero or below, or a
            ' value with no mapping, leaves it empty, so the footer then starts with " : ".
            If Me.DocumentSubType Is Nothing Or Me.DocumentSubType = "" Then
                Dim intModule As Integer = datarow1("intModule")
                Dim strInvoice As String = datarow1("Invoice")
                If intModule > 0 Then
                    ' Modules 1 and 3 swap meaning with the invoice prefix. intModule 1 with
                    ' invoice "IN1001" gives "Invoice", but with "Q1001" gives "Quote"; intModule
                    ' 3 gives the opposite. Module 4 maps to "Quote" only for numbers that do not
                    ' start with "IN".
                    If strInvoice.ToString.StartsWith("IN") Then 'To accomodate each system defining their invoice types.
                        If intModule = 1 Then
                            DocumentSubType = "Invoice"
                        End If
                        If intModule = 3 Then
                            DocumentSubType = "Quote"
                        End If
                    Else
                        If intModule = 1 Or intModule = 4 Then
                            DocumentSubType = "Quote"
                        End If
                        If intModule = 3 Then
                            DocumentSubType = "Invoice"
                        End If
                    End If

                    ' Modules 2 and 5 through 12 map to fixed labels whatever the invoice prefix.
                    If intModule = 2 Or intModule = 5 Then
                        DocumentSubType = "Order"
                    ElseIf intModule = 6 Then
                        DocumentSubType = "Requisition"
                    ElseIf intModule = 7 Then
                        DocumentSubType = "Credit Note"
                    ElseIf intModule = 8 Then
                        DocumentSubType = "Credit Request"
                    ElseIf intModule = 9 Then
                        DocumentSubType = "Debit Note"
                    ElseIf intModule = 10 Then
                        DocumentSubType = "Delivery Advice"
                    ElseIf intModule = 11 Then
                        DocumentSubType = "GRV"
                    ElseIf intModule = 12 Then
                        DocumentSubType = "Contract Billing"
                    End If
                End If
            End If

            ' Section3_Format filters the cached rows on this text box, so it must hold the
            ' current group's invoice before that group's detail records format.
            Me.TextBox3.Text = datarow1("Invoice")
            ' The label is joined into the format string before formatting, not passed as an
            ' argument. Both dates print as yyyy/MM/dd.
            strGroupFooter = String.Format(DocumentSubType & " : {0}  Revision ID: {1}  Journal #: {2}  Actual Date: {3:yyyy/MM/dd}  Document Date: {4:yyyy/MM/dd}", datarow1("Invoice"), datarow1("RevisionNumber"), datarow1("Journal"), _
                                           datarow1("ActualDate"), datarow1("EntryDate")) + vbCrLf
            ' The second line ends with the total formatted by GetDecimals; for example, 1234.5
            ' shows as "1,234.50" when two decimal places are selected.
            strGroupFooter += String.Format("User Entered: {0}  Customer: {1} " & DocumentSubType & " Total: {2}", datarow1("User"), datarow1("Customer"), GetDecimals(datarow1("Total")))

            Me.Text9.Text = strGroupFooter
            ' Clearing the label makes the next header row derive it again from intModule. This
            ' also drops any subtype passed to the constructor once the first header row has
            ' printed.
            DocumentSubType = ""
        Next
    End Sub
    ''' <summary>
    ''' Formats one detail line. The quantity is trimmed first. Cells are then colored by comparing
    ''' the line with the row that has the same uidTransactionFieldID in the previous revision
    ''' (yellow for changed amounts). Lines new in this revision are marked light green and lines
    ''' missing from the next revision red, and finally the formatted amounts are written. Later
    ''' passes override earlier colors, so red beats green and green beats yellow.
    ''' </summary>
    Private Sub Section3_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Section3.Format
        Dim ColorGood As Boolean = False
        Dim ColorBad As Boolean = False
        ' Shows the quantity with the fewest decimals, up to three, that keep its value: 5 stays
        ' 5, 2.5 stays 2.5, 1.25 stays 1.25, and 1.23456 is rounded to 1.235.
        If Math.Round(Me.Fields("Qty").Value, 0) = Me.Fields("Qty").Value Then
            Me.Qty1.Value = Math.Round(Me.Fields("Qty").Value, 0)
        Else
            If Math.Round(Me.Fields("Qty").Value, 1) = Me.Fields("Qty").Value Then
                Me.Qty1.Value = Math.Round(Me.Fields("Qty").Value, 1)
            Else
                If Math.Round(Me.Fields("Qty").Value, 2) = Me.Fields("Qty").Value Then
                    Me.Qty1.Value = Math.Round(Me.Fields("Qty").Value, 2)
                Else
                    Me.Qty1.Value = Math.Round(Me.Fields("Qty").Value, 3)
                End If
            End If
        End If
        ' Revision of the current record; the revisions RevisionID - 1 and RevisionID + 1 of the
        ' same invoice are looked up in the cache below.
        Dim RevisionID As Integer = Me.Fields.Item("RevisionNumber").Value
        Dim dtv_DsOrigInv1SchedItemDT As DataView
        dtv_DsOrigInv1SchedItemDT = Me.DsOrigInv1.tblInvDocDT.DefaultView
        ' The detail controls are reused for every record, so colors left by the previous line
        ' must be cleared before this line is judged.
        Me.LineNo1.BackColor = Color.Transparent
        Me.Part1.BackColor = Color.Transparent
        Me.Location1.BackColor = Color.Transparent
        Me.Description1.BackColor = Color.Transparent
        Me.Qty1.BackColor = Color.Transparent
        Me.Price1.BackColor = Color.Transparent
        Me.Unit1.BackColor = Color.Transparent
        Me.Discount1.BackColor = Color.Transparent
        Me.TaxCode1.BackColor = Color.Transparent
        Me.TaxAmount1.BackColor = Color.Transparent
        Me.LineTotal1.BackColor = Color.Transparent

        Dim OK As Boolean = False
        ' Rows of the previous revision for the invoice in TextBox3. For a first revision this
        ' list is empty and nothing turns yellow.
        Dim lstDTBeforeOrderFiltered1 As List(Of dsOrigInv.tblInvDocDTRow) = lstDsOrigInv1.Where(Function(s) s.RevisionNumber = RevisionID - 1 And s.Invoice = Me.TextBox3.Text).ToList
        If lstDTBeforeOrderFiltered1.Count > 0 And OK = False Then
            For Each ItemBefore1 In lstDTBeforeOrderFiltered1
                ' Picks the previous-revision rows that share the current record's
                ' uidTransactionFieldID. It returns the same rows on every outer pass, so the
                ' result is the same as a single pass.
                Dim lstBeforeOrderFiltered1 As List(Of dsOrigInv.tblInvDocDTRow) = (From s In lstDTBeforeOrderFiltered1 Where s.uidTransactionFieldID = Me.Fields.Item("uidTransactionFieldID").Value And s.Invoice = Me.TextBox3.Text).Select(Function(s) s).ToList
                For Each Item1 In lstBeforeOrderFiltered1
                    ' Each differing amount turns its cell yellow and sets OK, after which equal
                    ' amounts no longer reset their cells. For example, Qty 5 now against 4 before
                    ' paints Qty1 yellow, while an unchanged Price stays transparent from the
                    ' reset above.
                    If Me.Fields.Item("Qty").Value <> Item1.Qty Then
                        Me.Qty1.BackColor = System.Drawing.Color.Yellow
                        OK = True
                    Else
                        If OK = False Then
                            Me.Qty1.BackColor = Color.Transparent
                        End If
                    End If
                    If Me.Fields.Item("Price").Value <> Item1.Price Then
                        Me.Price1.BackColor = System.Drawing.Color.Yellow
                        OK = True
                    Else
                        If OK = False Then
                            Me.Price1.BackColor = Color.Transparent
                        End If
                    End If
                    If Me.Fields.Item("DiscountAmount").Value <> Item1.DiscountAmount Then
                        Me.Discount1.BackColor = System.Drawing.Color.Yellow
                        OK = True
                    Else
                        If OK = False Then
                            Me.Discount1.BackColor = Color.Transparent
                        End If
                    End If
                    If Me.Fields.Item("TaxAmount").Value <> Item1.TaxAmount Then
                        Me.TaxAmount1.BackColor = System.Drawing.Color.Yellow
                        OK = True
                    Else
                        If OK = False Then
                            Me.TaxAmount1.BackColor = Color.Transparent
                        End If
                    End If
                    If Me.Fields.Item("LineTotal").Value <> Item1.LineTotal Then
                        Me.LineTotal1.BackColor = System.Drawing.Color.Yellow
                        OK = True
                    Else
                        If OK = False Then
                            Me.LineTotal1.BackColor = Color.Transparent
                        End If
                    End If
                Next
            Next
        End If

        'Get Invoice items after order and find if there are stuff that's not in the previous revision to high light in green
        Dim lstLineNo As New List(Of String)
        Dim ShowItem As Boolean = False
        ' Lines of the current revision; any whose uidTransactionFieldID is absent from the
        ' previous revision count as added.
        Dim lstDTAfteerOrderFiltered As List(Of dsOrigInv.tblInvDocDTRow) = lstDsOrigInv1.Where(Function(s) s.RevisionNumber = RevisionID And s.Invoice = Me.TextBox3.Text).ToList
        Dim lstDTBeforeOrderFiltered As List(Of dsOrigInv.tblInvDocDTRow) = lstDsOrigInv1.Where(Function(s) s.RevisionNumber = RevisionID - 1 And s.Invoice = Me.TextBox3.Text).ToList
        ' Checked only when a previous revision exists; otherwise every line of a first revision
        ' would be marked as added.
        If lstDTBeforeOrderFiltered.Count > 0 Then
            For Each Item1 In lstDTAfteerOrderFiltered
                Dim lstBeforeOrderFiltered As List(Of dsOrigInv.tblInvDocDTRow) = (From s In lstDTBeforeOrderFiltered Where s.uidTransactionFieldID = Item1.uidTransactionFieldID And s.Invoice = Me.TextBox3.Text).Select(Function(s) s).ToList
                If lstBeforeOrderFiltered.Count = 0 Then
                    ColorGood = True
                    lstLineNo.Add(Item1.uidTransactionFieldID)
                End If
            Next
        End If

        ' Paints the record light green if its uidTransactionFieldID is among the added ids, which
        ' lstLineNo stores as strings. ShowItem is set on the first match so later entries cannot
        ' reset the colors. Until a match is found, the else branch clears every cell that is not
        ' yellow, keeping the changed-amount marks.
        For Item1 As Integer = 0 To lstLineNo.Count - 1
            If ColorGood = True And Me.Fields.Item("uidTransactionFieldID").Value = lstLineNo.Item(Item1) And ShowItem = False Then
                If Me.LineNo1.BackColor = Color.Transparent Or Me.LineNo1.BackColor = Color.Yellow Or Me.LineNo1.BackColor = Color.Red Then
                    Me.LineNo1.BackColor = Color.LightGreen
                    ShowItem = True
                End If
                If Me.Part1.BackColor = Color.Transparent Or Me.Part1.BackColor = Color.Yellow Or Me.Part1.BackColor = Color.Red Then
                    Me.Part1.BackColor = Color.LightGreen
                End If
                If Me.Location1.BackColor = Color.Transparent Or Me.Location1.BackColor = Color.Yellow Or Me.Location1.BackColor = Color.Red Then
                    Me.Location1.BackColor = Color.LightGreen
                End If
                If Me.Description1.BackColor = Color.Transparent Or Me.Description1.BackColor = Color.Yellow Or Me.Description1.BackColor = Color.Red Then
                    Me.Description1.BackColor = Color.LightGreen
                End If
                If Me.Qty1.BackColor = Color.Transparent Or Me.Qty1.BackColor = Color.Yellow Or Me.Qty1.BackColor = Color.Red Then
                    Me.Qty1.BackColor = Color.LightGreen
                End If
                If Me.Price1.BackColor = Color.Transparent Or Me.Price1.BackColor = Color.Yellow Or Me.Price1.BackColor = Color.Red Then
                    Me.Price1.BackColor = Color.LightGreen
                End If
                If Me.Unit1.BackColor = Color.Transparent Or Me.Unit1.BackColor = Color.Yellow Or Me.Unit1.BackColor = Color.Red Then
                    Me.Unit1.BackColor = Color.LightGreen
                End If
                If Me.Discount1.BackColor = Color.Transparent Or Me.Discount1.BackColor = Color.Yellow Or Me.Discount1.BackColor = Color.Red Then
                    Me.Discount1.BackColor = Color.LightGreen
                End If
                If Me.TaxCode1.BackColor = Color.Transparent Or Me.TaxCode1.BackColor = Color.Yellow Or Me.TaxCode1.BackColor = Color.Red Then
                    Me.TaxCode1.BackColor = Color.LightGreen
                End If
                If Me.TaxAmount1.BackColor = Color.Transparent Or Me.TaxAmount1.BackColor = Color.Yellow Or Me.TaxAmount1.BackColor = Color.Red Then
                    Me.TaxAmount1.BackColor = Color.LightGreen
                End If
                If Me.LineTotal1.BackColor = Color.Transparent Or Me.LineTotal1.BackColor = Color.Yellow Or Me.LineTotal1.BackColor = Color.Red Then
                    Me.LineTotal1.BackColor = Color.LightGreen
                End If

            Else
                If ShowItem = False Then
                    If Me.LineNo1.BackColor <> Color.Yellow Then
                        Me.LineNo1.BackColor = Color.Transparent
                    End If
                    If Me.Part1.BackColor <> Color.Yellow Then
                        Me.Part1.BackColor = Color.Transparent
                    End If
                    If Me.Location1.BackColor <> Color.Yellow Then
                        Me.Location1.BackColor = Color.Transparent
                    End If
                    If Me.Description1.BackColor <> Color.Yellow Then
                        Me.Description1.BackColor = Color.Transparent
                    End If
                    If Me.Qty1.BackColor <> Color.Yellow Then
                        Me.Qty1.BackColor = Color.Transparent
                    End If
                    If Me.Price1.BackColor <> Color.Yellow Then
                        Me.Price1.BackColor = Color.Transparent
                    End If
                    If Me.Unit1.BackColor <> Color.Yellow Then
                        Me.Unit1.BackColor = Color.Transparent
                    End If
                    If Me.Discount1.BackColor <> Color.Yellow Then
                        Me.Discount1.BackColor = Color.Transparent
                    End If
                    If Me.TaxCode1.BackColor <> Color.Yellow Then
                        Me.TaxCode1.BackColor = Color.Transparent
                    End If
                    If Me.TaxAmount1.BackColor <> Color.Yellow Then
                        Me.TaxAmount1.BackColor = Color.Transparent
                    End If
                    If Me.LineTotal1.BackColor <> Color.Yellow Then
                        Me.LineTotal1.BackColor = Color.Transparent
                    End If
                End If
            End If
        Next

        'This Block of Code Displays Those Missing Items
        Dim lstLineNo1 As New List(Of String)
        Dim ShowItem1 As Boolean = False
        ' Highest revision held for this invoice. Max needs at least one cached row carrying the
        ' invoice in TextBox3 and throws if there is none.
        Dim MaxRevision As Integer = Me.lstDsOrigInv1.Where(Function(s) s.Invoice = Me.TextBox3.Text).Max(Function(s) s.RevisionNumber)
        Dim lstDTMaxOrder As List(Of dsOrigInv.tblInvDocDTRow) = lstDsOrigInv1.Where(Function(s) s.RevisionNumber = RevisionID And s.Invoice = Me.TextBox3.Text).ToList
        ' Rows of the following revision; a current line with no counterpart there was dropped in
        ' the next revision.
        Dim lstDTMaxLastOrder As List(Of dsOrigInv.tblInvDocDTRow) = lstDsOrigInv1.Where(Function(s) s.RevisionNumber = RevisionID + 1 And s.Invoice = Me.TextBox3.Text).ToList

        For Each Item1 In lstDTMaxOrder
            ' The highest revision has no later revision to compare with, so its lines are never
            ' marked as dropped.
            If Item1.RevisionNumber <> MaxRevision Then
                Dim lstDTOrderFiltered1 As List(Of dsOrigInv.tblInvDocDTRow) = (From s In lstDTMaxLastOrder Where s.uidTransactionFieldID = Item1.uidTransactionFieldID).Select(Function(s) s).ToList
                If lstDTOrderFiltered1.Count = 0 Then
                    ColorBad = True
                    lstLineNo1.Add(Item1.uidTransactionFieldID)
                End If
            End If
        Next


        'Anything Missing Make Appear 
        For Item1 As Integer = 0 To lstLineNo1.Count - 1
            ' Paints the record red if it is among the dropped ids, overriding green and yellow.
            ' As in the green pass, ShowItem1 stops later entries from resetting it, and until
            ' then the else branch clears only cells that are neither green nor yellow.
            If ColorBad = True And Me.Fields.Item("uidTransactionFieldID").Value = lstLineNo1.Item(Item1) And ShowItem1 = False Then
                If Me.LineNo1.BackColor = Color.Transparent Or Me.LineNo1.BackColor = Color.LightGreen Or Me.LineNo1.BackColor = Color.Yellow Then
                    Me.LineNo1.BackColor = Color.Red
                    ShowItem1 = True
                End If
                If Me.Part1.BackColor = Color.Transparent Or Me.Part1.BackColor = Color.LightGreen Or Me.Part1.BackColor = Color.Yellow Then
                    Me.Part1.BackColor = Color.Red
                End If
                If Me.Location1.BackColor = Color.Transparent Or Me.Location1.BackColor = Color.LightGreen Or Me.Location1.BackColor = Color.Yellow Then
                    Me.Location1.BackColor = Color.Red
                End If
                If Me.Description1.BackColor = Color.Transparent Or Me.Description1.BackColor = Color.LightGreen Or Me.Description1.BackColor = Color.Yellow Then
                    Me.Description1.BackColor = Color.Red
                End If
                If Me.Qty1.BackColor = Color.Transparent Or Me.Qty1.BackColor = Color.LightGreen Or Me.Qty1.BackColor = Color.Yellow Then
                    Me.Qty1.BackColor = Color.Red
                End If
                If Me.Price1.BackColor = Color.Transparent Or Me.Price1.BackColor = Color.LightGreen Or Me.Price1.BackColor = Color.Yellow Then
                    Me.Price1.BackColor = Color.Red
                End If
                If Me.Unit1.BackColor = Color.Transparent Or Me.Unit1.BackColor = Color.LightGreen Or Me.Unit1.BackColor = Color.Yellow Then
                    Me.Unit1.BackColor = Color.Red
                End If
                If Me.Discount1.BackColor = Color.Transparent Or Me.Discount1.BackColor = Color.LightGreen Or Me.Discount1.BackColor = Color.Yellow Then
                    Me.Discount1.BackColor = Color.Red
                End If
                If Me.TaxCode1.BackColor = Color.Transparent Or Me.TaxCode1.BackColor = Color.LightGreen Or Me.TaxCode1.BackColor = Color.Yellow Then
                    Me.TaxCode1.BackColor = Color.Red
                End If
                If Me.TaxAmount1.BackColor = Color.Transparent Or Me.TaxAmount1.BackColor = Color.LightGreen Or Me.TaxAmount1.BackColor = Color.Yellow Then
                    Me.TaxAmount1.BackColor = Color.Red
                End If
                If Me.LineTotal1.BackColor = Color.Transparent Or Me.LineTotal1.BackColor = Color.LightGreen Or Me.LineTotal1.BackColor = Color.Yellow Then
                    Me.LineTotal1.BackColor = Color.Red
                End If
            Else
                If Not (ShowItem1) Then
                    If Me.LineNo1.BackColor <> Color.LightGreen And Me.LineNo1.BackColor <> Color.Yellow Then
                        Me.LineNo1.BackColor = Color.Transparent
                    End If
                    If Me.Part1.BackColor <> Color.LightGreen And Me.Part1.BackColor <> Color.Yellow Then
                        Me.Part1.BackColor = Color.Transparent
                    End If
                    If Me.Location1.BackColor <> Color.LightGreen And Me.Location1.BackColor <> Color.Yellow Then
                        Me.Location1.BackColor = Color.Transparent
                    End If
                    If Me.Description1.BackColor <> Color.LightGreen And Me.Description1.BackColor <> Color.Yellow Then
                        Me.Description1.BackColor = Color.Transparent
                    End If
                    If Me.Qty1.BackColor <> Color.LightGreen And Me.Qty1.BackColor <> Color.Yellow Then
                        Me.Qty1.BackColor = Color.Transparent
                    End If
                    If Me.Price1.BackColor <> Color.LightGreen And Me.Price1.BackColor <> Color.Yellow Then
                        Me.Price1.BackColor = Color.Transparent
                    End If
                    If Me.Unit1.BackColor <> Color.LightGreen And Me.Unit1.BackColor <> Color.Yellow Then
                        Me.Unit1.BackColor = Color.Transparent
                    End If
                    If Me.Discount1.BackColor <> Color.LightGreen And Me.Discount1.BackColor <> Color.Yellow Then
                        Me.Discount1.BackColor = Color.Transparent
                    End If
                    If Me.TaxCode1.BackColor <> Color.LightGreen And Me.TaxCode1.BackColor <> Color.Yellow Then
                        Me.TaxCode1.BackColor = Color.Transparent
                    End If
                    If Me.TaxAmount1.BackColor <> Color.LightGreen And Me.TaxAmount1.BackColor <> Color.Yellow Then
                        Me.TaxAmount1.BackColor = Color.Transparent
                    End If
                    If Me.LineTotal1.BackColor <> Color.LightGreen And Me.LineTotal1.BackColor <> Color.Yellow Then
                        Me.LineTotal1.BackColor = Color.Transparent
                    End If
                End If
            End If
        Next
        ' When TextBox1 holds the text "True", every cell of the line is forced red, whatever the
        ' revision comparison found.
        If Me.TextBox1.Text = "True" Then
            If Me.LineNo1.BackColor = Color.Transparent Or Me.LineNo1.BackColor = Color.LightGreen Or Me.LineNo1.BackColor = Color.Yellow Then
                Me.LineNo1.BackColor = Color.Red
            End If
            If Me.Part1.BackColor = Color.Transparent Or Me.Part1.BackColor = Color.LightGreen Or Me.Part1.BackColor = Color.Yellow Then
                Me.Part1.BackColor = Color.Red
            End If
            If Me.Location1.BackColor = Color.Transparent Or Me.Location1.BackColor = Color.LightGreen Or Me.Location1.BackColor = Color.Yellow Then
                Me.Location1.BackColor = Color.Red
            End If
            If Me.Description1.BackColor = Color.Transparent Or Me.Description1.BackColor = Color.LightGreen Or Me.Description1.BackColor = Color.Yellow Then
                Me.Description1.BackColor = Color.Red
            End If
            If Me.Qty1.BackColor = Color.Transparent Or Me.Qty1.BackColor = Color.LightGreen Or Me.Qty1.BackColor = Color.Yellow Then
                Me.Qty1.BackColor = Color.Red
            End If
            If Me.Price1.BackColor = Color.Transparent Or Me.Price1.BackColor = Color.LightGreen Or Me.Price1.BackColor = Color.Yellow Then
                Me.Price1.BackColor = Color.Red
            End If
            If Me.Unit1.BackColor = Color.Transparent Or Me.Unit1.BackColor = Color.LightGreen Or Me.Unit1.BackColor = Color.Yellow Then
                Me.Unit1.BackColor = Color.Red
            End If
            If Me.Discount1.BackColor = Color.Transparent Or Me.Discount1.BackColor = Color.LightGreen Or Me.Discount1.BackColor = Color.Yellow Then
                Me.Discount1.BackColor = Color.Red
            End If
            If Me.TaxCode1.BackColor = Color.Transparent Or Me.TaxCode1.BackColor = Color.LightGreen Or Me.TaxCode1.BackColor = Color.Yellow Then
                Me.TaxCode1.BackColor = Color.Red
            End If
            If Me.TaxAmount1.BackColor = Color.Transparent Or Me.TaxAmount1.BackColor = Color.LightGreen Or Me.TaxAmount1.BackColor = Color.Yellow Then
                Me.TaxAmount1.BackColor = Color.Red
            End If
            If Me.LineTotal1.BackColor = Color.Transparent Or Me.LineTotal1.BackColor = Color.LightGreen Or Me.LineTotal1.BackColor = Color.Yellow Then
                Me.LineTotal1.BackColor = Color.Red
            End If
        End If
        ' Values are written after the coloring. Amounts go through GetDecimals, while the unit
        ' and tax code are copied as they are.
        Me.Unit1.Value = Me.Fields.Item("Unit").Value
        Me.Discount1.Value = GetDecimals(Me.Fields.Item("DiscountAmount").Value)
        Me.TaxCode1.Value = Me.Fields.Item("TaxCode").Value
        Me.TaxAmount1.Value = GetDecimals(Me.Fields.Item("TaxAmount").Value)
        Me.Price1.Value = GetDecimals(Me.Fields.Item("Price").Value)
        Me.LineTotal1.Value = GetDecimals(Me.Fields.Item("LineTotal").Value)
    End Sub

    ''' <summary>
    ''' Formats an amount with group separators and two decimals when DecimalPlaces holds 2, and
    ''' with none for any other value. For example, 1234.567 gives "1,234.57" with 2 and "1,235"
    ''' otherwise. The separators follow the current culture.
    ''' </summary>
    Private Function GetDecimals(Val As Decimal) As String
        Dim strVal As String
        If Me.DecimalPlaces.Value = 2 Then
            strVal = Val.ToString("#,##0.00")
        Else
            strVal = Val.ToString("#,##0")
        End If
        Return strVal
    End Function

    ''' <summary>
    ''' Fires before any section formats and repeats the cache fill, so rows loaded into the dataset
    ''' after construction still reach Section3_Format. A cache already filled in a constructor is
    ''' not refreshed.
    ''' </summary>
    Private Sub arOrigInv_ReportStart(sender As Object, e As EventArgs) Handles MyBase.ReportStart
        If (lstDsOrigInv1 Is Nothing Or lstDsOrigInv1.Count = 0) Then
            lstDsOrigInv1 = Me.DsOrigInv1.tblInvDocDT.AsEnumerable.ToList
        End If
    End Sub
End Class
End Namespace
