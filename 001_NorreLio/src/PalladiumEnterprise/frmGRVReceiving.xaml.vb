' A WPF window that shows one stored revision of a receiving document as read-only data. The
' constructor keeps the document number, revision and related values in public fields. When the
' window loads with a document number and a positive revision, LoadOtherData first sets up the
' optional-field captions, and then LoadPageData fills the header controls and the line grid from
' the revision tables. Every method shares the connection cn, opening it if needed and closing it
' in a Finally block. SetDecimal is the exception: it opens cn but leaves it open, so the caller's
' Finally must close it.
#Region "Imports"
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Accounting
Imports System.Data
Imports System.Data.SqlClient
Imports Palladium.DAL
Imports Palladium.Controls
Imports NorreLio.Palladium.Entities
Imports NorreLio.Palladium.Common
Imports System.Runtime.Serialization
Imports DevExpress.Xpf.Grid
Imports System.Windows
#End Region

Namespace NorreLio.PalladiumEnterprise
Public Class frmGRVReceiving


#Region "Variables"
    ''' <summary>
    ''' Document number and revision number together identify the revision row. Both the load
    ''' queries and the user-entered lookup filter on this pair.
    ''' </summary>
    Public docnum As String
    Public revNumber As Integer
    Public transType As String
    Public CustNumber As String
    Public blnIsForeign As Boolean = False
    ''' <summary>
    ''' Passed as the owner to the error dialog on every failure path. It stays Nothing unless the
    ''' caller sets it.
    ''' </summary>
    Public parentForm As System.Windows.Forms.Form = Nothing
    Private blnDontCalcTotals As Boolean = False
    Private blnPosted As Boolean = False
    Private decExchangeRate As Decimal = 1
    Private strDocumentTerms As String = ""
    Private intDocumentDepartment As Integer = 0
    Private strOrdFQDocID As String = ""
    Private strStatusTypeCode As String = ""
    Private blnBookmark As Boolean = False
    Private blnActivateProcessingDoc As Boolean = False

    Friend oTaxCodes As clTaxCodes
    ''' <summary>
    ''' Maps an optional-field control name to its mandatory flag. It is rebuilt on each call to
    ''' LoadOtherData and only holds the fields that have a caption.
    ''' </summary>
    Private dicMandatoryFields As Dictionary(Of String, Boolean)
    Private blnFQConvert As Boolean = False
#End Region

    ''' <summary>
    ''' The constructor only sets the fields; it does no data access. Loading is left to
    ''' Window_Loaded, so a window built with no document number or a zero revision opens with empty
    ''' controls.
    ''' </summary>
    Public Sub New(ByVal DocNumber As String, ByVal RevisionNumber As Integer, ByVal TransactionType As String, ByVal CustomerNumber As String)

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        If DocNumber Is Nothing = False OrElse RevisionNumber <= 0 Then
            tslCoName.Text = mSysVariables.PL_CurrentCompanyName
            docnum = DocNumber
            revNumber = CInt(CStr(RevisionNumber))
            transType = TransactionType
            CustNumber = CustomerNumber
        End If

    End Sub


    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
        ' Both a document number and a revision above zero are needed. Otherwise the window keeps
        ' its XAML defaults and no query runs.
        If docnum Is Nothing = False AndAlso revNumber > 0 Then
            lblDocType.Content = "Revision " & revNumber & " Receiving"
            lblVend.Content = "Vendor"
            ' Passed to LoadPageData as the intModule filter on the header query and the line
            ' query.
            Dim transMod As Integer = 11
            Me.Title = "Receiving Revision"
            Me.txtDocNumber.Text = docnum
            Me.txtRevisionNumber.Text = revNumber
            ' Captions are set before the page data so the optional-field labels match the values
            ' filled in by LoadPageData.
            LoadOtherData()
            LoadPageData(docnum, transMod)
        End If
    End Sub

    Private Sub ToolStripButtonUserEntered_Click(sender As Object, e As RoutedEventArgs) Handles ToolStripButtonUserEntered.Click
        Dim oFrmUserEntered As frmUserEntered
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim oCmd As New SqlCommand With {.Connection = cn, .CommandText = "SELECT dteSystemDate,strUserName FROM tblInvoiceDocREV WHERE strInvDocID = @SQDocID And intRevisionNumber = @SQRevisionNumber"}
            oCmd.Parameters.AddWithValue("@SQDocID", docnum)
            oCmd.Parameters.AddWithValue("@SQRevisionNumber", revNumber)
            Using rdrSQL As DataTableReader = JSqlCommand.ExecuteReader(oCmd)
                If rdrSQL.HasRows = False Then
                    ' A revision with no matching row ends here. The Catch shows the message in
                    ' the error dialog and leaves the sub before any dialog opens.
                    Throw New NoDataFoundException("User / Document not found.")
                End If
                rdrSQL.Read()
                oFrmUserEntered = New frmUserEntered(CStr(rdrSQL.Item(1)), CDate(rdrSQL.Item(0)))
                rdrSQL.Close()
            End Using

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' The dialog opens only after the Finally has closed the connection, so the connection is
        ' not held open while the modal window is up.
        If oFrmUserEntered IsNot Nothing Then oFrmUserEntered.ShowDialog()
    End Sub


    Private Sub mnuFileClose_Click(sender As Object, e As RoutedEventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Loads one revision in two steps. The header row from tblInvoiceDocREV fills the controls and
    ''' private fields, then the lines from tblInvoiceDocREVDT fill the grid. Any failure is
    ''' reported through the error dialog, and controls already filled keep their values.
    ''' </summary>
    Private Sub LoadPageData(ByVal DocNumber As String, ByVal intModule As Integer)
        chkPrint.IsChecked = True
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            blnDontCalcTotals = True
            blnPosted = True
            Dim oCmdMain As New SqlCommand("SELECT * FROM tblInvoiceDocREV WHERE strInvDocID = @SQDocNumber AND intModule = @SQModule AND intRevisionNumber = @SQRevisionNumber", cn)
            ' The line query joins tblInv for the serial type and unit of measure. The project
            ' number and customer name use outer joins and ISNULL, so a line without them still
            ' loads with an empty string.
            Dim oCmd As New SqlCommand("SELECT tblInvoiceDocREVDT.*, ISNULL(tblOrderDocDADTPrj.strProjNumber, ''), ISNULL(tblInvoiceDocREV.strCustName,'') AS CustName, tblInv.bitInvSerialType, tblInv.strUnitOfMeasure FROM tblInvoiceDocREVDT INNER JOIN tblInv ON tblInvoiceDocREVDT.strPartNumber = tblInv.strPartNumber LEFT JOIN tblOrderDocDADTPrj ON tblInvoiceDocREVDT.strInvDocID = tblOrderDocDADTPrj.strOrdDADocID AND tblInvoiceDocREVDT.intLineNo = tblOrderDocDADTPrj.intLineNo LEFT JOIN tblInvoiceDocREV ON tblInvoiceDocREV.lngEntID = tblInvoiceDocREVDT.lngEntID WHERE tblInvoiceDocREVDT.strInvDocID = @SQDocNumber AND tblInvoiceDocREV.intRevisionNumber = @SQRevisionNumber AND tblInvoiceDocREV.intModule = @SQModule ORDER BY tblInvoiceDocREVDT.intLineNo", cn)
            oCmdMain.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            oCmdMain.Parameters.AddWithValue("@SQModule", intModule)
            oCmdMain.Parameters.AddWithValue("@SQRevisionNumber", revNumber)
            oCmd.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            oCmd.Parameters.AddWithValue("@SQModule", intModule)
            oCmd.Parameters.AddWithValue("@SQRevisionNumber", revNumber)
            Dim Receqty As Decimal = 0
            Dim dtDocData As DataTable
            Dim i As Integer
            Dim dtDetailData As DataTable
            Using rdrSQL As SqlDataReader = oCmdMain.ExecuteReader
                ' The result of Read is not checked. If no revision row matches, the first Item
                ' read throws, and the outer Catch reports the error.
                rdrSQL.Read()
                If IsDBNull(rdrSQL.Item("strOrdPDocID")) = False Then
                    txtPONumber.Text = rdrSQL.Item("strOrdPDocID")
                Else
                    txtPONumber.Text = ""
                End If
                ' Columns are read by position from SELECT *. If the column order of
                ' tblInvoiceDocREV changes, every indexed read here shifts and may fail a cast.
                blnIsForeign = rdrSQL.Item(27)
                dtpDocDate.SelectedDate = CDate(rdrSQL.Item(5))
                dtpRequested.SelectedDate = CDate(rdrSQL.Item(6))
                txtVendNumber.Text = rdrSQL.Item(73)
                txtVendorInfo.Text = rdrSQL.Item(74)
                txtDeliveredTo.Text = rdrSQL.Item(10)
                txtDeliveryNote.Text = rdrSQL.Item(89)
                txtReference.Text = rdrSQL.Item(11)
                txtNotes.Text = rdrSQL.Item(18)
                txtAddInfo.Text = rdrSQL.Item(24)
                decExchangeRate = rdrSQL.Item(31)
                strDocumentTerms = rdrSQL.Item(32)
                ' Department, quote document ID and status code accept NULL and fall back to 0 or
                ' "". The other indexed columns are cast directly and throw on NULL.
                If rdrSQL.IsDBNull(33) = False Then
                    intDocumentDepartment = rdrSQL.Item(33)
                Else
                    intDocumentDepartment = 0
                End If
                txtField1.Text = rdrSQL.Item(34)
                txtField2.Text = rdrSQL.Item(35)
                txtField3.Text = rdrSQL.Item(36)
                txtField4.Text = rdrSQL.Item(37)
                txtField5.Text = rdrSQL.Item(38)
                txtField6.Text = rdrSQL.Item(39)
                txtField7.Text = rdrSQL.Item(40)
                txtField8.Text = rdrSQL.Item(41)
                txtField9.Text = rdrSQL.Item(42)
                txtField10.Text = rdrSQL.Item(43)
                txtField11.Text = rdrSQL.Item(44)
                txtField12.Text = rdrSQL.Item(45)
                blnFQConvert = rdrSQL.Item(75)
                If rdrSQL.IsDBNull(55) = False Then
                    strOrdFQDocID = rdrSQL.Item(55)
                Else
                    strOrdFQDocID = ""
                End If
                If rdrSQL.IsDBNull(56) = False Then
                    strStatusTypeCode = rdrSQL.Item(56)
                Else
                    strStatusTypeCode = ""
                End If

                blnBookmark = rdrSQL.Item(58)
                If IsDBNull(rdrSQL.Item(63)) = False Then
                    Dim strURL As String = CStr(rdrSQL.Item(63))
                End If
                ' Weight and volumetric values are read only while this flag is True. Otherwise
                ' those text boxes are left unchanged.
                If blnActivateProcessingDoc = True Then
                    txtWeightCL.Text = CDec(rdrSQL.Item(64))

                    txtVolumetricCL.Text = CDec(rdrSQL.Item(65))
                End If
                rdrSQL.Close()
            End Using

            'Calculates total quantity for GRV
            Receqty = 0
            ' The columns are declared before Load so their types win over the reader's. Load
            ' fills matching names from the query, and columns the query lacks, such as TaxObject
            ' and copydocref, stay empty to be filled below.
            dtDocData = New DataTable()
            dtDocData.Columns.Add("strPartNumber", GetType(String))
            dtDocData.Columns.Add("strLocation", GetType(String))
            dtDocData.Columns.Add("strPartDesc", GetType(String))
            ' Declared as String so the quantity can hold the trimmed text written in the loop
            ' below.
            dtDocData.Columns.Add("decBuyQty", GetType(String))
            dtDocData.Columns.Add("strBuyUnit", GetType(String))
            dtDocData.Columns.Add("decEaIncTax", GetType(Decimal))
            dtDocData.Columns.Add("decLineDiscPerc", GetType(Decimal))
            dtDocData.Columns.Add("strTaxCode", GetType(String))
            dtDocData.Columns.Add("decLineTaxAmt", GetType(Decimal))
            dtDocData.Columns.Add("decTotIncTax", GetType(Decimal))
            dtDocData.Columns.Add("intType", GetType(Integer))
            dtDocData.Columns.Add("imgTaxObj", GetType(Byte()))
            dtDocData.Columns.Add("GPCalc", GetType(Decimal))
            dtDocData.Columns.Add("TaxObject", GetType(clTaxLine))
            dtDocData.Columns.Add("decLastPPUnit", GetType(Decimal))
            dtDocData.Columns.Add("copydocref", GetType(String))
            Using sdr As SqlDataReader = oCmd.ExecuteReader
                dtDocData.Load(sdr)
                sdr.Close()
            End Using
            For i = 0 To dtDocData.Rows.Count - 1
                ' Runs a tblInv lookup for each line. The scalar result is not used here, and cn
                ' is left open for the outer Finally to close.
                SetDecimal(CStr(dtDocData.Rows(i).Item("strPartNumber")))
                ' CBool on the quantity text is False for a zero value, so only non-zero
                ' quantities are rewritten. With "G29", a loaded 5.2500 becomes "5.25" and 3.0000
                ' becomes "3".
                If CBool(dtDocData.Rows(i).Item("decBuyQty")) Then dtDocData.Rows(i)("decBuyQty") = CDec(dtDocData.Rows(i).Item("decBuyQty")).ToString("G29")
            Next
            flxGRV.ItemsSource = dtDocData
            ' This is the same DataTable that was just bound, so changes made through dtDetailData
            ' change the grid's rows.
            dtDetailData = flxGRV.ItemsSource
            For i = 0 To dtDetailData.Rows.Count - 1
                Try
                    ' A blob that cannot be deserialized is ignored for that row. TaxObject stays
                    ' empty and the remaining lines still load.
                    dtDetailData.Rows(i).Item("TaxObject") = TaxObjectDeserialize(CType(dtDetailData.Rows(i).Item("imgTaxObj"), Byte()))
                Catch ex As SerializationException
                Catch ex As Exception
                    If ex.Message.Equals("Object of type 'System.Int32' cannot be converted to type 'System.String'.") Then
                    End If
                End Try
                ' Adds up the line quantities for the received total. For example, lines of "5"
                ' and "2.5" give 7.5 in txtReceivedQtyTotal.
                Receqty = Receqty + CDec(dtDetailData.Rows(i).Item("decBuyQty"))
                ' strOrdSODocID comes from the tblInvoiceDocREVDT.* columns. When it is set, the
                ' reference reads "customer / order", for example "Acme / SO100".
                If IsDBNull(dtDetailData.Rows(i).Item("strOrdSODocID")) = True Then
                    dtDetailData.Rows(i).Item("copydocref") = ""
                Else
                    dtDetailData.Rows(i).Item("copydocref") = CStr(dtDetailData.Rows(i).Item("CustName")) & " / " & CStr(dtDetailData.Rows(i).Item("strOrdSODocID"))
                End If
            Next
            ' Clearing and then rebinding the source makes the grid read the TaxObject and
            ' copydocref values that were set on rows already bound.
            flxGRV.ItemsSource = ""
            flxGRV.ItemsSource = dtDocData
            txtReceivedQtyTotal.Text = Receqty
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Reads the optional-field setup. For each of the first twelve captions that is not empty, the
    ''' label gets the caption plus ":" and the matching bit column (caption index + 14) is stored
    ''' as that field's mandatory flag.
    ''' </summary>
    Public Sub LoadOtherData()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            dicMandatoryFields = New Dictionary(Of String, Boolean)
            ' Fourteen captions and fourteen flags are selected, but only indexes 0–11 and 14–25
            ' are read below.
            Dim oCmd As New SqlCommand("SELECT strRecDoc1, strRecDoc2, strRecDoc3, strRecDoc4, strRecDoc5, strRecDoc6, strRecDoc7, strRecDoc8, strRecDoc9, strRecDoc10, strRecDoc11, strRecDoc12, strRecDoc13, strRecDoc14, bitRecDoc1, bitRecDoc2, bitRecDoc3, bitRecDoc4, bitRecDoc5, bitRecDoc6, bitRecDoc7, bitRecDoc8, bitRecDoc9, bitRecDoc10, bitRecDoc11, bitRecDoc12, bitRecDoc13, bitRecDoc14 FROM tblOptFields", cn)
            Using rdrSQL As SqlDataReader = oCmd.ExecuteReader()
                ' Every row of tblOptFields is handled. If there is a second row with captions,
                ' Add throws on a duplicate key, and the empty Catch stops processing, leaving the
                ' labels set so far.
                While rdrSQL.Read()
                    ' An empty caption leaves the XAML default label "Field n:". A null caption
                    ' is treated the same way.
                    If rdrSQL.IsDBNull(0) = False AndAlso Len(CStr(rdrSQL.Item(0))) > 0 Then
                        lblField1.Content = CStr(rdrSQL.Item(0)) & ":"
                        dicMandatoryFields.Add("txtField1", rdrSQL.Item(14))
                    End If
                    If rdrSQL.IsDBNull(1) = False AndAlso Len(CStr(rdrSQL.Item(1))) > 0 Then
                        lblField2.Content = CStr(rdrSQL.Item(1)) & ":"
                        ' Fields 2–4 are keyed with a "cbo" prefix while the others use "txt". Any
                        ' lookup into this dictionary must use these exact keys.
                        dicMandatoryFields.Add("cboField2", rdrSQL.Item(15))
                    End If
                    If rdrSQL.IsDBNull(2) = False AndAlso Len(CStr(rdrSQL.Item(2))) > 0 Then
                        lblField3.Content = CStr(rdrSQL.Item(2)) & ":"
                        dicMandatoryFields.Add("cboField3", rdrSQL.Item(16))
                    End If
                    If rdrSQL.IsDBNull(3) = False AndAlso Len(CStr(rdrSQL.Item(3))) > 0 Then
                        lblField4.Content = CStr(rdrSQL.Item(3)) & ":"
                        dicMandatoryFields.Add("cboField4", rdrSQL.Item(17))
                    End If
                    If rdrSQL.IsDBNull(4) = False AndAlso Len(CStr(rdrSQL.Item(4))) > 0 Then
                        lblField5.Content = CStr(rdrSQL.Item(4)) & ":"
                        dicMandatoryFields.Add("txtField5", rdrSQL.Item(18))
                    End If
                    If rdrSQL.IsDBNull(5) = False AndAlso Len(CStr(rdrSQL.Item(5))) > 0 Then
                        lblField6.Content = CStr(rdrSQL.Item(5)) & ":"
                        dicMandatoryFields.Add("txtField6", rdrSQL.Item(19))
                    End If
                    If rdrSQL.IsDBNull(6) = False AndAlso Len(CStr(rdrSQL.Item(6))) > 0 Then
                        lblField7.Content = CStr(rdrSQL.Item(6)) & ":"
                        dicMandatoryFields.Add("txtField7", rdrSQL.Item(20))
                    End If
                    If rdrSQL.IsDBNull(7) = False AndAlso Len(CStr(rdrSQL.Item(7))) > 0 Then
                        lblField8.Content = CStr(rdrSQL.Item(7)) & ":"
                        dicMandatoryFields.Add("txtField8", rdrSQL.Item(21))
                    End If
                    If rdrSQL.IsDBNull(8) = False AndAlso Len(CStr(rdrSQL.Item(8))) > 0 Then
                        lblField9.Content = CStr(rdrSQL.Item(8)) & ":"
                        dicMandatoryFields.Add("txtField9", rdrSQL.Item(22))
                    End If
                    If rdrSQL.IsDBNull(9) = False AndAlso Len(CStr(rdrSQL.Item(9))) > 0 Then
                        lblField10.Content = CStr(rdrSQL.Item(9)) & ":"
                        dicMandatoryFields.Add("txtField10", rdrSQL.Item(23))
                    End If
                    If rdrSQL.IsDBNull(10) = False AndAlso Len(CStr(rdrSQL.Item(10))) > 0 Then
                        lblField11.Content = CStr(rdrSQL.Item(10)) & ":"
                        dicMandatoryFields.Add("txtField11", rdrSQL.Item(24))
                    End If
                    If rdrSQL.IsDBNull(11) = False AndAlso Len(CStr(rdrSQL.Item(11))) > 0 Then
                        lblField12.Content = CStr(rdrSQL.Item(11)) & ":"
                        dicMandatoryFields.Add("txtField12", rdrSQL.Item(25))
                    End If
                End While
                rdrSQL.Close()
            End Using
        Catch
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Returns intDecimalQuantity for the part. If no row is found, ExecuteScalar gives Nothing,
    ''' and CDec turns that into 0. A NULL value makes CDec throw.
    ''' </summary>
    Public Function SetDecimal(ByVal strPartNumber As String) As Integer
        ' Opens the shared connection if needed but never closes it. Callers are expected to close
        ' cn in their own Finally, as LoadPageData does.
        If cn.State <> ConnectionState.Open Then cn.Open()
        Dim oCmd As New SqlCommand("SELECT intDecimalQuantity FROM tblInv WHERE strPartNumber = @SQstrPartNumber", cn)
        oCmd.Parameters.AddWithValue("@SQstrPartNumber", strPartNumber)

        Return Convert.ToInt32(CDec(oCmd.ExecuteScalar))

    End Function
End Class
End Namespace
