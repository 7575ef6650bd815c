Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmSalesCycleRun
    ''' <summary>
    ''' This holds the notes applied to every invoice, at most 500 characters.
    ''' </summary>
    Private strInvNotes As String = ""

    Public Sub New(ByVal CycleName As String, ByVal Reference As String)
        InitializeComponent()
        Me.txtName.Text = CycleName
        Me.txtReference.Text = Reference
    End Sub

    ''' <summary>
    ''' This holds the cycle's billing items, read once per run and added to every customer's
    ''' invoice.
    ''' </summary>
    Private Class clInvoiceItems
        Inherits CollectionBase

        Friend Sub Add(ByVal Entry As clInvoiceItem)
            MyBase.InnerList.Add(Entry)
        End Sub
        Default Friend ReadOnly Property Entry(ByVal Index As Integer) As clInvoiceItem
            Get
                Return DirectCast(Me.InnerList.Item(Index), clInvoiceItem)
            End Get
        End Property
    End Class

    Private Class clInvoiceItem
        Friend PartNumber As String
        Friend Description As String
        Friend Qty As Decimal
        Friend Price As Decimal
    End Class

    Private Sub frmSalesCycleRun_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub frmSalesCycleRun_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Set the delivery method combobox to what was set by the user in SalesCycle
        cboDelMethod.Items.Item(0) = PL_NameCustomer & " Delivery Method"
        ' Index 0 means each customer's own delivery method, and the Select in cmdRun_Click relies
        ' on this item order.
        cboDelMethod.SelectedIndex = 0

        ' Set columnIndex name
        ColumnHeader1.Text = PL_NameCustomer

        Try

            ' The shared connection is opened only for each block and closed in Finally. Close
            ' errors are ignored.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' The tax code is wrapped in ISNULL so CStr does not fail on a null. A null in the
            ' other columns raises an error, which hides Run.
            Dim SQLcmd As New SqlCommand("SELECT tblCyclesC.strCustName, tblCustomers.strCustDesc, ISNULL(tblCustomers.strTaxCode,''), tblCustomers.intDelMethod " _
                                       & "FROM tblCyclesC INNER JOIN tblCustomers ON tblCyclesC.strCustName = tblCustomers.strCustName " _
                                       & "WHERE (tblCyclesC.strCycName = @SQCycName) " _
                                       & "ORDER BY tblCyclesC.strCustName", cn)
            SQLcmd.Parameters.AddWithValue("@SQCycName", txtName.Text)

            Using Reader As SqlDataReader = SQLcmd.ExecuteReader
                ' For all the returned rows...
                Do While Reader.Read

                    ' Create a listview item
                    Dim LVI As ListViewItem = lvwCycle.Items.Add(CStr(Reader.Item(0)), 0)

                    ' Add in all the columns of information
                    LVI.SubItems.Add(CStr(Reader.Item(1)))
                    LVI.SubItems.Add(CStr(Reader.Item(2)))
                    Select Case CType(CInt(Reader.Item(3)), mEnums.PL_DelMethod)
                        Case mEnums.PL_DelMethod.PrintBatch
                            LVI.SubItems.Add("Print")
                        Case mEnums.PL_DelMethod.EmailBatch
                            LVI.SubItems.Add("Email")
                        Case Else
                            LVI.SubItems.Add("") ' keeps the amount and status in columns 4 and 5
                    End Select
                    LVI.SubItems.Add("") ' column 4 holds the invoice amount (populated later)
                    LVI.SubItems.Add("Ready") ' column 5 holds the status, later the document number

                Loop
                Reader.Close()
            End Using

        Catch ex As Exception : ErrorDialog.Show(ex, Me, False)
            ' Run is hidden so a partly loaded list cannot be billed.
            cmdRun.Visible = False
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        Dim intDPI As Integer
        Using fileStream As Graphics = Me.CreateGraphics()
            intDPI = CInt(fileStream.DpiX)
            Dim DPIy As Integer = CInt(fileStream.DpiY)
        End Using
        ' The font resize runs only when the horizontal DPI is strictly between 100 and 125. For
        ' example, 120 (125% scaling) is resized, while 96 and 144 are left as designed.
        If 100 < intDPI And 125 > intDPI Then
            Dim ExclusionControls As New System.Collections.Generic.List(Of String)
            Dim fr As New FontResize
            FontResize.ChangeFontSize(Me, ExclusionControls)
        End If

    End Sub

    Private Sub cmdInvNotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInvNotes.Click
        strInvNotes = InputBox("Please enter note to appear on all invoices:", "Invoice Notes", strInvNotes)
        ' InputBox returns an empty string on Cancel, so cancelling clears any notes entered
        ' before. Longer notes are cut to 500 characters.
        If Len(strInvNotes) > 500 Then strInvNotes = Mid(strInvNotes, 1, 500)
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRun.Click

        ' With no customers in the cycle, nothing is read or created.
        If lvwCycle.Items.Count = 0 Then Exit Sub

        ' Get repeating invoice items
        Dim clInvItems As New clInvoiceItems
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim SQLcmd As New SqlCommand("SELECT * FROM tblCyclesI WHERE strCycName = @SQCycName", cn)
            SQLcmd.Parameters.AddWithValue("@SQCycName", txtName.Text)

            Using Reader As SqlDataReader = SQLcmd.ExecuteReader
                ' For all the returned rows...
                Do While Reader.Read

                    Dim objItem As New clInvoiceItem
                    ' These are read by ordinal from SELECT *, so the columns must stay in this
                    ' order after column 0: part, description, quantity, price.
                    objItem.PartNumber = CStr(Reader.Item(1))
                    objItem.Description = CStr(Reader.Item(2))
                    objItem.Qty = CDec(Reader.Item(3))
                    objItem.Price = CDec(Reader.Item(4))

                    ' Add this item to object list
                    clInvItems.Add(objItem)
                Loop
                Reader.Close()
            End Using

        Catch ex As Exception : ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' did we get any parts list
        If clInvItems.Count = 0 Then
            ' No invoices are created for a cycle without items, and the last run date is left
            ' unchanged.
            MessageBox.Show("No billing items were found for this cycle.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Loop through the cycle and create invoices
        Dim LVIIndex As Integer = 0
        Try
            ' Only rows still showing image 0 (Ready) are processed. Success sets image 1 and an
            ' error sets image 2, so clicking Continue skips both finished and failed rows.
            For Each item As ListViewItem In lvwCycle.Items

                ' Used for an error catch
                LVIIndex = item.Index

                ' Process this item?
                If item.ImageIndex = 0 Then

                    ' make Sales Invoice
                    Dim frmInv As New frmSales(frmSales.SalesType.Invoice, False, True, False, "", "")
                    ' The invoice form is shown and filled through its own controls and methods,
                    ' then recorded with its Record button.
                    frmInv.Show()

                    ' Set customer (field #cust#)
                    frmInv.cboPayment.SelectedIndex = 0
                    frmInv.txtCustNumber.Text = item.Text
                    frmInv.SetCustomer(False, False, False)

                    ' Throw an exception if it didn't work
                    If Len(frmInv.txtCustNumber.Text) = 0 Then
                        ' A blank customer number after SetCustomer counts as failure and stops
                        ' the run at this row.
                        Throw New InvalidUserOperationException(PL_NameCustomer & " setting error. Please process this invoice manually.")
                    End If

                    ' Set credit limit ignore since were doing a cycle, and operators will want to forget about the credit limit
                    If chkIgnoreCreditLimit.Checked Then
                        ' When unchecked, the invoice form's own credit limit setting is left as
                        ' it is.
                        frmInv.blnUseCreditLimit = False
                    End If

                    ' Set reference
                    frmInv.txtReference.Text = Me.txtReference.Text

                    ' Clear existing item records
                    frmInv.flxSales.Rows.Count = 1

                    ' Add parts
                    frmInv.blnSalesCycleBilling = True
                    Dim blnContainerItem As Boolean
                    For Each planItem As clInvoiceItem In clInvItems
                        ' Cells are set in column order 1, 2, 4, 8, with the invoice form's
                        ' after-edit run after each. This way the cycle's description, quantity
                        ' and price are written after the part number is entered.
                        With frmInv.flxSales.Rows.Add
                            .Item(1) = planItem.PartNumber
                            frmInv.FlxAfterEdit(1, .Index, False, False, False, False, False, False, False, False, Decimal.One, False, False, False)
                            .Item(2) = planItem.Description
                            frmInv.FlxAfterEdit(2, .Index, False, False, False, False, False, False, False, False, Decimal.One, False, False, False)
                            .Item(4) = planItem.Qty
                            frmInv.FlxAfterEdit(4, .Index, False, False, False, False, False, False, False, False, Decimal.One, False, False, False)
                            .Item(8) = planItem.Price
                            frmInv.FlxAfterEdit(8, .Index, False, False, False, False, False, False, False, False, Decimal.One, False, False, False)
                        End With
                    Next
                    frmInv.blnSalesCycleBilling = False

                    ' Any container items?
                    blnContainerItem = False
                    ' A failed container lookup is treated as no container items, and the invoice
                    ' is still recorded.
                    Try
                        If cn.State <> ConnectionState.Open Then cn.Open()

                        ' Row 0 is the grid header, the one row kept when the grid was cleared.
                        For intRowIndex As Integer = 1 To frmInv.flxSales.Rows.Count - 1
                            Dim SQLcmd As New SqlCommand("SELECT COUNT(strPartNumber) FROM tblInvContainers WHERE strPartNumber = @SQstrPartNumber", cn)
                            SQLcmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(frmInv.flxSales.Item(intRowIndex, 1)))
                            ' The check stops at the first container part, so CheckContainersBtn
                            ' runs at most once per invoice.
                            If CLng(SQLcmd.ExecuteScalar) > 0 Then
                                blnContainerItem = True
                                Exit For
                            End If
                        Next

                    Catch : blnContainerItem = False
                    Finally
                        Try
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch
                        End Try
                    End Try
                    If blnContainerItem Then frmInv.CheckContainersBtn(False, False, 0, True)

                    ' Add in invoice information, and other details
                    frmInv.txtAddInfo.Text = Mid(txtName.Text, 1, 30)
                    frmInv.txtNotes.Text = Mid(strInvNotes, 1, 500)

                    ' Record the document
                    frmInv.btnRecord.PerformClick()

                    ' Check this has been completed before moving on to print or email
                    If frmInv.btnRecord.Enabled Then
                        Throw New InvalidUserOperationException("Invoice would not record. Please process this invoice manually.")
                    End If

                    ' Update status to show this item has been completed
                    Try
                        ' The row is marked complete before the batch flag is written. Errors in
                        ' this block mark the row as failed, with the error shown in column 4.
                        If cn.State <> ConnectionState.Open Then cn.Open()

                        ' Set the image status of this invoice
                        item.ImageIndex = 1

                        ' Show invoice amount in listview
                        item.SubItems(4).Text = Format(frmInv.nudTotal.Value, "#,##0.00")

                        ' Show document number in listview
                        item.SubItems(5).Text = frmInv.txtDocNumber.Text

                        ' Ensure this item is visible
                        lvwCycle.TopItem = item

                        ' Provide time for the UI to process
                        Application.DoEvents()

                        ' Should we move this to the action queue?
                        Dim blnStartPrint As Boolean = True
                        ' Index 3 (both batches) falls to Case Else, which jumps past the batch
                        ' flag update and just closes the invoice.
                        Select Case cboDelMethod.SelectedIndex
                            Case 0 '#cust# delivery method
                                ' This compares against the "Print"/"Email" text that Load put in
                                ' column 3.
                                If item.SubItems(3).Text = "Print" Then blnStartPrint = True Else blnStartPrint = False
                            Case 1 'print batch
                                blnStartPrint = True
                            Case 2 'email batch
                                blnStartPrint = False
                            Case Else
                                GoTo 100
                        End Select

                        ' Update the database
                        If blnStartPrint Then
                            Dim SQLcmd As New SqlCommand("UPDATE tblInvoiceDoc SET bitEmailed = 1 WHERE strInvDocID = @SQDocID", cn)
                            SQLcmd.Parameters.AddWithValue("@SQDocID", frmInv.txtDocNumber.Text)
                            SQLcmd.ExecuteNonQuery()
                        Else
                            Dim SQLcmd As New SqlCommand("UPDATE tblInvoiceDoc SET bitPrinted = 1 WHERE strInvDocID = @SQDocID", cn)
                            SQLcmd.Parameters.AddWithValue("@SQDocID", frmInv.txtDocNumber.Text)
                            SQLcmd.ExecuteNonQuery()
                        End If

                    Catch ex As Exception
                        item.ImageIndex = 2
                        item.SubItems(4).Text = ex.Message
                    Finally
                        Try
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch
                        End Try
                    End Try

                    ' Close the document now it has been moved on
100:                frmInv.Close()

                End If

            Next
        Catch ex As Exception

            ' Update status with error
            lvwCycle.Items(LVIIndex).ImageIndex = 2
            lvwCycle.Items(LVIIndex).SubItems(4).Text = ex.Message
            ' Any exception stops the whole run at this row and leaves later rows at Ready. The
            ' cycle's last run date is not stamped until a later click gets through every
            ' remaining row.
            cmdRun.Text = "Continue"
            Exit Sub
        End Try

        ' Update last processed date
        Try
            ' The date is stamped only after every row has been processed without an exception.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Update last processed date for this cycle
            Dim SQLcmd As New SqlCommand("UPDATE tblCycles SET dteLastProcDate = GETDATE() WHERE strCycName = @SQCycName", cn)
            SQLcmd.Parameters.AddWithValue("@SQCycName", txtName.Text)
            SQLcmd.ExecuteNonQuery()

            ' Disable the form
            cmdRun.Visible = False
            cmdCancel.Text = "Exit"

            MainForm.RefreshAllForms()

        Catch ex As Exception : ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
End Class
End Namespace
