' Shows a saved revision of a delivery advice document in a window. The constructor stores the
' document number, revision, transaction type and customer. Window_Loaded checks these values and
' calls LoadPageData with module 10. LoadPageData reads the revision header row from
' tblInvoiceDocREV by column position into the controls, then loads the detail lines into a
' DataTable bound to the grid. For each line it rounds the quantity using the part's decimal count
' from SetDecimal and deserializes the stored tax object. The user-entered button queries the same
' revision table for who entered it and when; all queries use the shared mSystemVariables
' connection, opened on demand.
Imports System.Data
Imports System.Data.SqlClient
Imports Palladium.Controls
Imports Palladium.Entities
Imports Palladium.ViewModels

Namespace NorreLio.PalladiumEnterprise
Public Class frmDeliveryAdviceView

#Region "Declaration"

    ''' <summary>
    ''' Filled by the constructor and read by Window_Loaded, LoadPageData and the user-entered
    ''' lookup as the document number and revision keys.
    ''' </summary>
    Public docnum As String, revNumber As Integer, transType As String, CustNumber As String
    ''' <summary>
    ''' Set from header column 27 during loading; it picks the foreign amount columns instead of the
    ''' local ones for totals, discount and delivery cost.
    ''' </summary>
    Public blnIsForeign As Boolean = False
    ''' <summary>
    ''' Owner passed to ErrorDialog.Show; it stays Nothing unless a caller assigns it after
    ''' construction.
    ''' </summary>
    Public parentForm As System.Windows.Forms.Form = Nothing
    Dim blnDontCalcTotals As Boolean = False
    Dim blnPosted As Boolean = False
    Dim strSalesName As String = ""

    'Foreign Currency requires
    Dim decExchangeRate As Decimal = 1

    'TAX variables
    Friend oTaxCodes As Palladium.Common.Tax.clTaxCodes

    'Required fields
    Dim strDocumentTerms As String = ""
    ''' <summary>
    ''' Left at 0 when header column 33 is NULL.
    ''' </summary>
    Dim intDocumentDepartment As Integer = 0

    ''' <summary>
    ''' Both become empty strings when their header columns (55 and 56) are NULL.
    ''' </summary>
    Private strOrdFQDocID As String = "", strStatusTypeCode As String = ""

    ''' <summary>
    ''' Weight and volumetric values are loaded only when blnActivateProcessingDoc is True.
    ''' </summary>
    Dim blnBookmark As Boolean = False, blnActivateProcessingDoc As Boolean = False

#End Region

#Region "Functions & Procedures"

    ''' <summary>
    ''' The fields are assigned when a document number is given or the revision is zero or less;
    ''' with no number and a positive revision they stay unset, so Window_Loaded finds docnum empty
    ''' and loads nothing.
    ''' </summary>
    Sub New(ByVal DocNumber As String, ByVal RevisionNumber As Integer, ByVal TransactionType As String, ByVal CustomerNumber As String, ByVal checkDelMethodEnable As Boolean)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        If DocNumber IsNot Nothing OrElse RevisionNumber <= 0 Then
            tslCoName.Text = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
            docnum = DocNumber
            ' The round trip through a string returns the same integer.
            revNumber = CInt(CStr(RevisionNumber))
            transType = TransactionType
            CustNumber = CustomerNumber
        End If

    End Sub

    Private Sub Window_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' In VB a string equals Nothing when it is Nothing or empty, so either case skips loading;
        ' a revision of zero or less also skips it.
        If docnum = Nothing Then Exit Sub
        If revNumber <= 0 Then Exit Sub

        lblDocType.Content = "Revision " & revNumber & " Delivery Advice"
        lblCust.Content = "Customer"

        ' Module 10 is passed as @SQModule to both the header and detail queries, so only rows of
        ' that module match.
        Dim intModule As Integer = 10

        Title = "Delivery Advice Revision"
        txtDocNumber.Text = docnum
        txtRevisionNumber.Text = revNumber

        'Load header and detail
        LoadPageData(docnum, intModule)
    End Sub

    ''' <summary>
    ''' Looks up the system date and user name stored for this revision, then opens frmUserEntered
    ''' with the user name first and the date second.
    ''' </summary>
    Private Sub ToolStripButtonUserEntered_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles ToolStripButtonUserEntered.Click
        'Declare variables
        Dim form As frmUserEntered
        Dim cmdPreparer As SqlCommand

        Try
            'Open connection if it is closed
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            'Prepare statement
            cmdPreparer = New SqlCommand() With {.Connection = cn, .CommandText = "SELECT dteSystemDate,strUserName FROM tblInvoiceDocREV WHERE strInvDocID = @SQDocID And intRevisionNumber = @SQRevisionNumber"}
            cmdPreparer.Parameters.AddWithValue("@SQDocID", docnum)
            cmdPreparer.Parameters.AddWithValue("@SQRevisionNumber", revNumber)

            'Execute command
            Using dtrReader As DataTableReader = JSqlCommand.ExecuteReader(cmdPreparer)

                'Check if any rows are returned
                If Not dtrReader.HasRows Then
                    ' Thrown inside the Try, so it ends up in the Catch below: the message is
                    ' shown and no dialog opens.
                    Throw New Palladium.Common.Settings.NoDataFoundException("User / Document not found.")
                End If

                'Read one row
                dtrReader.Read()

                'Load form to show data
                form = New frmUserEntered(dtrReader.Item(1), dtrReader.Item(0))

                'Clean up
                dtrReader.Close()
            End Using
        Catch ex As Exception
            ' Any failure is reported and the handler exits; the Finally block still runs first
            ' and closes the connection.
            ErrorDialog.Show(ex, parentForm, False)
            Exit Sub
        Finally
            ' Errors while closing are swallowed so they cannot replace the error already shown.
            Try
                'Close any open connections
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        'Show dialog
        If form IsNot Nothing Then
            ' The dialog opens only after the Finally block has closed the connection, so the
            ' connection is not held open while the modal window is up.
            form.ShowDialog()
        End If
    End Sub

    Private Sub mnuFileClose_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Me.Close()
    End Sub
    ''' <summary>
    ''' Reads the header with SELECT * and takes values by ordinal position, so every index below
    ''' depends on the column order of tblInvoiceDocREV. If no header row exists, Read returns
    ''' False, the first Item access throws, and the Catch shows the error.
    ''' </summary>
    Private Sub LoadPageData(ByVal DocNumber As String, ByVal intModule As Integer)
        chkPrint.IsChecked = True
        'Try block to handle errors
        Try
            'Get the document header data and store it in a reader
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            blnDontCalcTotals = True
            blnPosted = True

            Dim cmdHeadLoad As New SqlCommand("SELECT * FROM tblInvoiceDocREV WHERE strInvDocID = @SQDocNumber AND intModule = @SQModule AND intRevisionNumber = @SQRevisionNumber",
                                              mSystemVariables.cn)
            ' Joins tblInv for the serial type and unit of measure, left-joins the project link
            ' (giving an empty project number when there is none), and joins the header so lines
            ' are filtered by revision and module. Lines are ordered by line number.
            Dim cmdDetLoad As New SqlCommand("SELECT tblInvoiceDocREVDT.* ,ISNULL(tblOrderDocDADTPrj.strProjNumber, '') ,tblInv.bitInvSerialType ,tblInv.strUnitOfMeasure " _
                                            & "FROM tblInvoiceDocREVDT " _
                                            & "INNER JOIN tblInv ON tblInvoiceDocREVDT.strPartNumber = tblInv.strPartNumber " _
                                            & "LEFT JOIN tblOrderDocDADTPrj ON tblInvoiceDocREVDT.strInvDocID = tblOrderDocDADTPrj.strOrdDADocID AND tblInvoiceDocREVDT.intLineNo = tblOrderDocDADTPrj.intLineNo " _
                                            & "INNER JOIN tblInvoiceDocREV ON tblInvoiceDocREV.lngEntID = tblInvoiceDocREVDT.lngEntID " _
                                            & "WHERE tblInvoiceDocREVDT.strInvDocID = @SQDocNumber and tblInvoiceDocREV.intRevisionNumber = @SQRevisionNumber and tblInvoiceDocREV.intModule = @SQModule " _
                                            & "ORDER BY tblInvoiceDocREVDT.intLineNo", mSystemVariables.cn)
            cmdHeadLoad.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            cmdHeadLoad.Parameters.AddWithValue("@SQModule", intModule)
            cmdHeadLoad.Parameters.AddWithValue("@SQRevisionNumber", revNumber)
            cmdDetLoad.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            cmdDetLoad.Parameters.AddWithValue("@SQModule", intModule)
            cmdDetLoad.Parameters.AddWithValue("@SQRevisionNumber", revNumber)

            'declare a reader object and run select command storing results in the reader object
            Using drdReader As SqlDataReader = cmdHeadLoad.ExecuteReader

                '---HEADER Data---
                'Read a line - this data
                drdReader.Read()

                ' A NULL sales order number is shown as an empty box.
                If Not IsDBNull(drdReader.Item(16)) Then
                    txtSONumber.Text = drdReader.Item(16)
                Else
                    txtSONumber.Text = ""
                End If

                'FOREIGN Currency
                blnIsForeign = drdReader.Item(27)

                'Selected document Date
                dtpDocDate.SelectedDate = CDate(drdReader.Item(5))

                'Requested date
                dtpRequested.SelectedDate = CDate(drdReader.Item(6))

                'Customer number
                txtCustNumber.Text = drdReader.Item(8)

                'Customer information
                txtCustomerInfo.Text = drdReader.Item(9)

                'Ship to details
                txtShipTo.Text = drdReader.Item(10)

                'Reference field
                txtReference.Text = drdReader.Item(11)

                'FOREIGN Currency
                If blnIsForeign = False Then
                    ' Rounds to two places and formats with the current culture; for example,
                    ' 1234.567 becomes "1,234.57" under a culture that uses comma grouping.
                    txtSubTotal.Text = Math.Round(CDec(drdReader.Item(12)), 2).ToString("N")
                    txtVAT.Text = Math.Round(CDec(drdReader.Item(13)), 2).ToString("N")
                    txtTotal.Text = Math.Round(CDec(drdReader.Item(14)), 2).ToString("N")
                Else
                    ' Foreign documents show columns 28 to 30 instead of 12 to 14.
                    txtSubTotal.Text = Math.Round(CDec(drdReader.Item(28)), 2).ToString("N")
                    txtVAT.Text = Math.Round(CDec(drdReader.Item(29)), 2).ToString("N")
                    txtTotal.Text = Math.Round(CDec(drdReader.Item(30)), 2).ToString("N")
                End If

                'Once off Notes field
                txtNotes.Text = drdReader.Item(18)


                'Resource name
                If drdReader.IsDBNull(23) = False Then
                    ' When column 23 is NULL, strSalesName keeps its earlier value.
                    strSalesName = drdReader.Item(23)
                End If

                'Additional Information
                txtAddInfo.Text = drdReader.Item(24)

                'FOREIGN Currency
                decExchangeRate = drdReader.Item(31)
                strDocumentTerms = drdReader.Item(32)
                If drdReader.IsDBNull(33) = False Then
                    intDocumentDepartment = drdReader.Item(33)
                Else
                    intDocumentDepartment = 0
                End If

                ' Columns 34 to 45 and the dates in 49 and 50 are assigned without a NULL check.
                txtField1.Text = drdReader.Item(34)
                txtField2.Text = drdReader.Item(35)
                txtField3.Text = drdReader.Item(36)
                txtField4.Text = drdReader.Item(37)
                txtField5.Text = drdReader.Item(38)
                txtField6.Text = drdReader.Item(39)
                txtField7.Text = drdReader.Item(40)
                txtField8.Text = drdReader.Item(41)
                txtField9.Text = drdReader.Item(42)
                txtField10.Text = drdReader.Item(43)
                txtField11.Text = drdReader.Item(44)
                txtField12.Text = drdReader.Item(45)
                dtpField13.SelectedDate = CDate(drdReader.Item(49))
                dtpField14.SelectedDate = CDate(drdReader.Item(50))

                ' The percentage is rounded but not formatted, while the discount amounts below
                ' use invariant formatting; for example, 1234.5 becomes "1,234.50" on any machine.
                txtDiscountPerc.Text = Math.Round(CDec(drdReader.Item(51)), 2)
                If blnIsForeign = False Then
                    txtDiscount.Text = Math.Round(CDec(drdReader.Item(52)), 2).ToString("N", System.Globalization.CultureInfo.InvariantCulture)
                Else
                    txtDiscount.Text = Math.Round(CDec(drdReader.Item(53)), 2).ToString("N", System.Globalization.CultureInfo.InvariantCulture)
                End If

                If drdReader.IsDBNull(55) = False Then
                    strOrdFQDocID = drdReader.Item(55)
                Else
                    strOrdFQDocID = ""
                End If

                If drdReader.IsDBNull(56) = False Then
                    strStatusTypeCode = drdReader.Item(56)
                Else
                    strStatusTypeCode = ""
                End If

                blnBookmark = drdReader.Item(58)

                ' When column 63 is NULL the delivery method box keeps whatever text it already
                ' had.
                If Not IsDBNull(drdReader.Item(63)) Then
                    txtDelMethods.Text = drdReader.Item(63)
                End If

                If blnActivateProcessingDoc = True Then
                    txtWeightCL.Text = CType(drdReader.Item(64), Decimal)
                    txtVolumetricCL.Text = CType(drdReader.Item(65), Decimal)
                End If

                ' Delivery cost comes from column 66 for local documents and column 67 for foreign
                ' ones, rounded and formatted like the totals.
                If blnIsForeign = False Then
                    txtDeliveryCost.Text = Math.Round(CDec(drdReader.Item(66)), 2).ToString("N")
                Else
                    txtDeliveryCost.Text = Math.Round(CDec(drdReader.Item(67)), 2).ToString("N")
                End If

                drdReader.Close()
            End Using

            '---DETAIL Data---
            'Prepare data view for user interface
            Dim tblLineItems As New DataTable

            ' Nothing for a Decimal is 0, so the running total starts at zero.
            Dim decTotalQty As Decimal = Nothing

            'Set column structure for flxDeliveryAdvice
            tblLineItems.Columns.Add("strPartNumber", GetType(String))
            ' DataTable.Load fills these predefined columns from reader columns with the same
            ' names; TaxObject is filled later by deserializing imgTaxObj.
            tblLineItems.Columns.Add("strLocation", GetType(String))
            tblLineItems.Columns.Add("strPartDesc", GetType(String))
            tblLineItems.Columns.Add("decQty", GetType(Decimal))
            tblLineItems.Columns.Add("strUnit", GetType(String))
            tblLineItems.Columns.Add("decPriceEaInc", GetType(Decimal))
            tblLineItems.Columns.Add("decLineDiscPerc", GetType(Decimal))
            tblLineItems.Columns.Add("strTaxCode", GetType(String))
            tblLineItems.Columns.Add("decLineTaxAmt", GetType(Decimal))
            tblLineItems.Columns.Add("decLineTotInc", GetType(Decimal))
            tblLineItems.Columns.Add("intType", GetType(Integer))
            tblLineItems.Columns.Add("imgTaxObj", GetType(Byte()))
            tblLineItems.Columns.Add("GPCalc", GetType(Decimal))
            tblLineItems.Columns.Add("TaxObject", GetType(Palladium.Common.Tax.clTaxLine))
            tblLineItems.Columns.Add("decLastPPUnit", GetType(Decimal))

            'Load detail
            Using drdReader2 As SqlDataReader = cmdDetLoad.ExecuteReader

                'Load data into DataTable
                tblLineItems.Load(drdReader2)

                'Close reader
                drdReader2.Close()
            End Using

            'Round quantities to the decimals of each part
            Dim intAmount As Integer
            Dim i As Integer
            ' Runs one SetDecimal query per line to get that part's quantity decimals.
            For i = 0 To tblLineItems.Rows.Count - 1
                intAmount = SetDecimal(tblLineItems.Rows(i).Item("strPartNumber"))

                ' CBool is False for a zero quantity, so only nonzero quantities are rounded; for
                ' example, 2.3456 with two decimals becomes 2.35.
                If CBool(tblLineItems.Rows(i).Item("decQty")) = True Then
                    tblLineItems.Rows(i).Item("decQty") = Math.Round(tblLineItems.Rows(i).Item("decQty"), intAmount)
                End If

            Next

            'Bind data on flexgrid
            flxDeliveryAdvice.ItemsSource = tblLineItems

            ' The cast returns the same table instance that was just bound, so changes to dt2
            ' change tblLineItems.
            Dim dt2 As DataTable = CType(flxDeliveryAdvice.ItemsSource, DataTable)

            'Deserialise Tax Object
            For i = 0 To dt2.Rows.Count - 1

                ' A line whose tax blob cannot be deserialized keeps an empty TaxObject; its
                ' quantity is still added to the total.
                Try
                    Dim tlNew As Palladium.Common.Tax.clTaxLine
                    tlNew = Palladium.Common.Tax.modTxFunctions.TaxObjectDeserialize(dt2.Rows.Item(i).Item("imgTaxObj"))
                    dt2.Rows.Item(i).Item("TaxObject") = tlNew

                Catch ex As System.Runtime.Serialization.SerializationException
                Catch ex As Exception
                End Try

                'Sum quantities
                decTotalQty = decTotalQty + CType((dt2.Rows(i).Item("decQty")), Decimal)

            Next

            ' Refresh the DataGrid
            flxDeliveryAdvice.ItemsSource = ""
            ' Clearing ItemsSource and then binding the table again makes the grid re-read the
            ' rows, including the newly set TaxObject values.
            flxDeliveryAdvice.ItemsSource = tblLineItems

            ' Shows the sum of the rounded line quantities.
            txtTotalQty.Text = decTotalQty

        Catch ex As Exception
            ' The connection is closed here only when loading fails.
            ErrorDialog.Show(ex, parentForm, False)
            'Close the connection
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try

        End Try
    End Sub

    ''' <summary>
    ''' Hidden keeps the label and box in the layout, so surrounding controls do not shift when they
    ''' are hidden.
    ''' </summary>
    Private Sub ShowHideDeliveryMethods(ByVal displayDelMethod As Boolean)
        If displayDelMethod = True Then
            lblDeliveryMethod.Visibility = Windows.Visibility.Visible
            txtDelMethods.Visibility = Windows.Visibility.Visible
        Else
            lblDeliveryMethod.Visibility = Windows.Visibility.Hidden
            txtDelMethods.Visibility = Windows.Visibility.Hidden
        End If
    End Sub

    ''' <summary>
    ''' Returns the quantity decimal places set for a part. When no row matches, ExecuteScalar
    ''' returns Nothing and CDec(Nothing) gives 0, so the quantity rounds to a whole number. The
    ''' shared connection is opened if needed and left open for the next call in the loop.
    ''' </summary>
    Function SetDecimal(ByVal strPartNumber As String) As Integer

        If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
        Dim cmdPreparer As New SqlCommand("SELECT intDecimalQuantity FROM tblInv WHERE strPartNumber = @SQstrPartNumber", mSystemVariables.cn)
        cmdPreparer.Parameters.AddWithValue("@SQstrPartNumber", strPartNumber)

        Return CInt(CDec(cmdPreparer.ExecuteScalar))

    End Function

#End Region


End Class
End Namespace
