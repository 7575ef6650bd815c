' Shows, for one inventory part, its selling prices valid on the session date, its stock figures
' per location and the stock other companies hold for it, optionally limited to one customer's
' pricelist. The part number and the customer's pricelist are kept on the form, and every change
' of part, customer or price option ends in RefreshForm, which rebuilds the pricing and stock
' lists and then calls RefreshOtherCompaniesInvs. Every method opens the shared connection cn only
' if it is not already open and closes it in its Finally. Because of that, a method called while
' another holds the connection open leaves it closed when it returns.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Entities
Imports NorreLio.Palladium.ViewModels

Namespace NorreLio.PalladiumEnterprise
Public Class frmPriceCheck
    ''' <summary>
    ''' Pricelist of the selected customer. Empty or Nothing means no customer pricelist, and
    ''' RefreshForm then shows no rows while the customer option is checked.
    ''' </summary>
    Dim strCustList As String
    ''' <summary>
    ''' Set only when the form is opened for a given customer, so that optCustPrices_CheckedChanged
    ''' leaves the customer selection and the find button alone.
    ''' </summary>
    Dim blnLoading As Boolean = False

    Friend Sub New(Optional ByVal strPartNumber As String = "", Optional ByVal strCustName As String = "")

        ' This call is required in order to initialize components.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        txtInvNumber.Text = strPartNumber
        ' The customer key goes into txtCustNumber, which LoadCustomer and cmdFindCust_Click both
        ' use as tblCustomers.strCustName.
        txtCustNumber.Text = strCustName

        ' With a customer passed in, the find button and both price options are disabled, so the
        ' user cannot switch away from that customer's pricelist.
        If strCustName <> "" Then ' Lock Pricelist to Customer Only
            cmdFindCust.Enabled = False
            blnLoading = True
            optAllPrices.Enabled = False
            optCustPrices.Enabled = False
        End If
    End Sub

    Private Sub frmPriceCheck_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The "#Vend#" placeholders in the column headers are replaced with the configured vendor
        ' term.
        optCustPrices.Text = PL_NameCustomer & " Pricelist:"
        ColumnHeader6.Text = ColumnHeader6.Text.Replace("#Vend#", PL_NameVendors)
        ColumnHeader5.Text = ColumnHeader5.Text.Replace("#Vend#", PL_NameVendors)
        ColumnHeader13.Text = ColumnHeader13.Text.Replace("#Vend#", PL_NameVendors)
        If txtCustNumber.Text.Length > 0 Then
            ' Checking the option raises CheckedChanged, whose RefreshForm exits early because
            ' strCustList is still empty. LoadCustomer then fills strCustList and refreshes again.
            optCustPrices.Checked = True
            LoadCustomer()
        End If

        Dim dpi_x As Integer
        Dim dpi_y As Integer
        Using gr = Me.CreateGraphics
            dpi_x = gr.DpiX
            dpi_y = gr.DpiY

        End Using
        ' Fonts are resized only for a horizontal DPI strictly between 100 and 125, for example
        ' 120. The list passed to ChangeFontSize is empty.
        If dpi_x > 100 And dpi_x < 125 Then
            Dim lstFonts As New List(Of String)
            Dim objResize As New FontResize
            objResize.ChangeFontSize(Me, lstFonts)
        End If

        If Len(txtInvNumber.Text) = 0 Then Exit Sub

        Try
            'Open Connection
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Counts matching parts whose category either has no tblInvCatSec rows at all or has
            ' one for the current user. A zero count means the part does not exist or the user may
            ' not see its category.
            Dim SQcmd As New SqlCommand("SELECT COUNT(strPartNumber) FROM tblInv WHERE strPartNumber = @SQPartNumber " &
                                        "AND strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN " &
                                        "tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE " &
                                        "ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE " &
                                        "tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR " &
                                        "(ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE " &
                                        "tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND " &
                                        "tblInvCatSec.strUserName = @SQUserName))", cn)
            SQcmd.Parameters.AddWithValue("@SQPartNumber", txtInvNumber.Text)
            SQcmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.Name)

            ' The throw is caught just below, which clears the part number and exits.
            ' RefreshItemDesc and RefreshForm are therefore skipped for a refused part.
            If CInt(SQcmd.ExecuteScalar) = 0 Then
                Throw New UserPrivilegeException("Inventory Category Security Enforced: Inventory Item - " & txtInvNumber.Text)
            End If
        Catch ex As Exception
            txtInvNumber.Text = ""
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            Try
                ' ConnectionState.Closed is zero, so any other state converts to True and the
                ' connection is closed. The empty Catch ignores failures while closing.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
        ' RefreshItemDesc runs first, so the part number is replaced by its stored form before
        ' RefreshForm queries prices and stock with it.
        RefreshItemDesc()
        RefreshForm()
    End Sub


    ''' <summary>
    ''' Lists the tblInvVend rows flagged as other-company stock for the current part. When
    ''' RefreshForm calls this, cn is already open, and the Finally here closes it before
    ''' RefreshForm's own Finally runs.
    ''' </summary>
    Public Function RefreshOtherCompaniesInvs()
        Try
            lvwOtherCmpInvs.Items.Clear()

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' A missing location name becomes an empty string, and the vendor description falls
            ' back to the vendor name when tblVendors has no match. As a result, column 6 and
            ' column 5 can be passed to CStr without being NULL.
            Dim sqcmd As New SqlCommand("SELECT tblInvVend.strVendName,tblInvVend.strPartNumber,tblInvVend.strItemCode,tblInvVend.strItemDesc,tblInvVend.decAvail,ISNULL(tblInvVend.strLocName,'') AS strLocName, " & _
                                        "ISNULL((select Top 1 tblVendors.strVendDesc from tblVendors where tblVendors.strVendName=tblInvVend.strVendName),tblInvVend.strVendName) as strVendDesc From tblInvVend " & _
                                        "WHERE bitOtherCmp = 1 AND strPartNumber = @SQstrPartNumber", cn)
            sqcmd.Parameters.AddWithValue("@SQstrPartNumber", txtInvNumber.Text)
            Using sqlReader As SqlClient.SqlDataReader = sqcmd.ExecuteReader
                While sqlReader.Read
                    ' The first column holds the vendor description (column 6), followed by
                    ' location, item code, description and available quantity.
                    With lvwOtherCmpInvs.Items.Add(CStr(sqlReader.Item(6)))
                        .SubItems.Add(CStr(sqlReader.Item(5))) 'Loc Name
                        .SubItems.Add(CStr(sqlReader.Item(2))) 'Item Code
                        .SubItems.Add(CStr(sqlReader.Item(3))) 'Item Desc
                        ' Available is converted to Decimal first, so it is shown with the current
                        ' culture's number formatting.
                        .SubItems.Add(CStr(CDec(sqlReader.Item(4)))) 'Available
                    End With
                End While
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' On an error the list is emptied, so partial rows are never left showing.
            lvwOtherCmpInvs.Items.Clear()
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Function


    ''' <summary>
    ''' Loads the description and pricelist of the customer in txtCustNumber, then refreshes the
    ''' form. If no row matches, strCustList keeps its previous value. If several rows match, the
    ''' last one read wins.
    ''' </summary>
    Public Sub LoadCustomer()
        Try
            'Open Connection
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim sqlCmd As New SqlClient.SqlCommand("SELECT strCustDesc, strPricelist FROM tblCustomers WHERE strCustName = @SQCust", cn)
            sqlCmd.Parameters.AddWithValue("@SQCust", txtCustNumber.Text)

            Using sqlReader As SqlClient.SqlDataReader = sqlCmd.ExecuteReader
                While sqlReader.Read
                    txtCustName.Text = Convert.ToString(sqlReader.Item(0))
                    ' Convert.ToString turns a NULL pricelist into an empty string, which
                    ' RefreshForm treats as having no customer pricelist.
                    strCustList = Convert.ToString(sqlReader.Item(1))
                End While
            End Using
            ' RefreshForm catches its own errors and closes cn, so this Finally usually finds the
            ' connection already closed.
            RefreshForm()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            txtCustNumber.Clear()
            strCustList = ""
            Exit Sub
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub frmPriceCheck_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' Rebuilds the pricing and stock lists for the current part, then the other-company list.
    ''' BeginUpdate comes before the Try, and every early Exit Sub still passes through the Finally,
    ''' so each BeginUpdate is matched by EndUpdate.
    ''' </summary>
    Public Sub RefreshForm()
        Try
            lvwStock.BeginUpdate()
            lvwPricing.BeginUpdate()
            'Wipe Current Listviews
            lvwStock.Items.Clear()
            lvwPricing.Items.Clear()

            'Exit if no inventory is selected
            If optCustPrices.Checked And Len(strCustList) = 0 Then Exit Sub
            If Len(txtInvNumber.Text) = 0 Then Exit Sub

            'Open Connection
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Set Up Price Sql
            Dim SQLPCMD As New SqlCommand
            SQLPCMD.Connection = cn
            If optCustPrices.Checked Then
                ' Only price rows whose dated pricelist period contains the session date are
                ' returned, with both ends included by BETWEEN. The customer version also
                ' restricts rows to strCustList.
                SQLPCMD.CommandText = "SELECT tblInvPrice.strPricelist, tblInvPrice.decSelling , tblPriceListsByDate.dteStartDate , tblPriceListsByDate.dteFinishDate FROM tblInvPrice INNER JOIN tblPriceListsByDate ON tblPriceListsByDate.strPricelist = tblInvPrice.strPricelist AND tblInvPrice.uidPriceBasedID = tblPriceListsByDate.uidPriceBasedID  WHERE tblInvPrice.strPricelist = @SQPriceList AND strPartNumber = @SQPart AND" & vbTab & "(@SQSessionDate  between tblPriceListsByDate.dteStartDate and tblPriceListsByDate.dteFinishDate ) order by strPricelist , dteStartDate"
                SQLPCMD.Parameters.AddWithValue("@SQPriceList", strCustList)
            Else
                ' Without a customer, every pricelist that has a current period for the part is
                ' listed, ordered by pricelist and start date.
                SQLPCMD.CommandText = "SELECT tblInvPrice.strPricelist, tblInvPrice.decSelling , tblPriceListsByDate.dteStartDate , tblPriceListsByDate.dteFinishDate FROM " & _
                  "tblInvPrice INNER JOIN tblPriceListsByDate ON tblPriceListsByDate.strPricelist = tblInvPrice.strPricelist AND tblInvPrice.uidPriceBasedID = tblPriceListsByDate.uidPriceBasedID  WHERE strPartNumber = @SQPart " & _
                  "AND (@SQSessionDate  between tblPriceListsByDate.dteStartDate and tblPriceListsByDate.dteFinishDate ) order by strPricelist,dteStartDate"
            End If
            SQLPCMD.Parameters.AddWithValue("@SQPart", txtInvNumber.Text)
            SQLPCMD.Parameters.AddWithValue("SQSessionDate", mSysVariables.dteSessionDate)
            'Fill the Price Listview
            Using sqlReader As SqlClient.SqlDataReader = SQLPCMD.ExecuteReader
                While sqlReader.Read
                    With lvwPricing.Items.Add(CStr(sqlReader.Item(0)))
                        ' The period column joins the date parts of the start and finish dates
                        ' with " - ".
                        .SubItems.Add(Convert.ToDateTime(sqlReader.Item(2)).Date & " - " &
                                      Convert.ToDateTime(sqlReader.Item(3)).Date)
                        .SubItems.Add(oCurrencyFormat.FormatNumberToCurrency(CDec(sqlReader.Item(1)), PL_HomeCurrencyCode))
                    End With
                End While
                sqlReader.Close()
            End Using

            'Fill Stock List View
            Dim SQLICMD As New SqlCommand("SELECT tblInvLoc.strLocName ," & _
                                          "tblInvLoc.strDesc ," & _
                                          "tblInvExt.decAvail ," & _
                                          "tblInvExt.decAlloc ," & _
                                          "tblInvExt.decManuf ," & _
                                          "tblInvExt.decOnHand ," & _
                                          "tblInvExt.decOnOrder ," & _
                                          "( SELECT SUM(QTY) FROM( SELECT " & _
                                          "(ISNULL(SUM(DT.decQtyRemaining), 0) * -1) AS QTY FROM" & _
                                          " tblInvTrfOrdDoc DOC INNER JOIN tblInvTrfOrdDocDT DT ON " & _
                                          "DOC.strInvTrfOrdDocID = DT.strInvTrfOrdDocID WHERE " & _
                                          "DOC.bitCleared = 0 AND DOC.strLocName = tblInvLoc.strLocName " & _
                                          "AND DT.strPartNumber = @SQPartNo UNION ALL SELECT ISNULL(SUM(DT.decQtyRemaining), 0) AS QTY FROM " & _
                                          "tblInvTrfOrdDoc DOC INNER JOIN " & _
                                          "tblInvTrfOrdDocDT DT ON DOC.strInvTrfOrdDocID = " & _
                                          "DT.strInvTrfOrdDocID WHERE DOC.bitCleared = 0 AND " & _
                                          "DOC.strToLocName = tblInvLoc.strLocName AND DT.strPartNumber = " & _
                                          "@SQPartNo) AS Result1 ) AS [Transfer Orders] ," & _
                                          "( SELECT SUM(QTY) FROM ( SELECT (ISNULL(SUM(DT.decQty)," & _
                                          " 0) *-1) AS QTY FROM tblInvTrfDoc DOC " & _
                                          "INNER JOIN tblInvTrfDocDT DT ON DOC." & _
                                          "strTrfDocID = DT.strTrfDocID WHERE" & _
                                          " bitWarehouseTrf = 1 AND bitCleared = 0 AND " & _
                                          "strFromLoc = tblInvLoc.strLocName AND DT.strPartNumber = @SQPartNo " & _
                                          "UNION ALL SELECT ISNULL(SUM(DT.decQty), 0) AS QTY FROM " & _
                                          "tblInvTrfDoc DOC INNER JOIN tblInvTrfDocDT DT ON DOC.strTrfDocID = DT.strTrfDocID WHERE " & _
                                          "bitWarehouseTrf = 1 AND bitCleared = 0 AND strToLoc = tblInvLoc.strLocName AND DT.strPartNumber" & _
                                          " = @SQPartNo ) AS Result2 ) AS [GIT] ," & _
                                          "tblInvExt.decValue ,tblInvLoc.intType" & _
                                          " FROM tblInvExt" & _
                                          " INNER JOIN tblInvLoc ON tblInvExt.strLocName = tblInvLoc.strLocName" & _
                                          " WHERE (tblInvExt.strPartNumber = @SQPartNo)" & _
                                          " AND (tblInvExt.bitInactive = 0)", cn)
            SQLICMD.Parameters.AddWithValue("@SQPartNo", txtInvNumber.Text)
            SQLICMD.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            Using sqlReader As SqlClient.SqlDataReader = SQLICMD.ExecuteReader
                While sqlReader.Read
                    Dim decAlloc As Decimal = sqlReader.Item(3)
                    Dim decOnOrder As Decimal = sqlReader.Item(6)
                    Dim decTrfOrd As Decimal = sqlReader.Item(7)
                    Dim decGIT As Decimal = sqlReader.Item(8)
                    ' A net outgoing transfer order quantity lowers the allocated figure. For
                    ' example, allocated 10 with 4 going out and 1 coming in gives -3, and
                    ' allocated becomes 7.
                    If decTrfOrd < 0 Then decAlloc = decAlloc + decTrfOrd '+ Remaining Pending Qty
                    ' A net incoming quantity is taken off the on-order figure. For example, on
                    ' order 20 with net incoming 5 gives 15.
                    If decTrfOrd > 0 Then decOnOrder = decOnOrder - decTrfOrd
                    ' More goods leaving than arriving in transit is shown as zero rather than a
                    ' negative figure.
                    If decGIT < 0 Then decGIT = 0
                    Dim litmx As ListViewItem = Nothing

                    Dim locationType As mEnums.PL_InvLocationTypes = sqlReader.Item(10)

                    litmx = lvwStock.Items.Add(CStr(sqlReader.Item(0)))
                    litmx.SubItems.Add(CStr(sqlReader.Item(1)))
                    ' "GENERAL NUMBER" prints the quantity without thousand separators.
                    litmx.SubItems.Add(Format(CDec(sqlReader.Item(2)), "GENERAL NUMBER"))
                    litmx.SubItems.Add(Format(decAlloc, "GENERAL NUMBER"))
                    litmx.SubItems.Add(Format(CDec(sqlReader.Item(4)), "GENERAL NUMBER"))
                    litmx.SubItems.Add(Format(CDec(sqlReader.Item(5)), "GENERAL NUMBER"))
                    litmx.SubItems.Add(Format(decOnOrder, "GENERAL NUMBER"))
                    litmx.SubItems.Add(Format(decTrfOrd, "GENERAL NUMBER"))
                    litmx.SubItems.Add(Format(decGIT, "GENERAL NUMBER"))
                    litmx.SubItems.Add(oCurrencyFormat.FormatNumberToCurrency(CDec(sqlReader.Item(9)), PL_HomeCurrencyCode))
                    ' Location types other than these three leave the item's image index unset.
                    Select Case locationType
                        Case mEnums.PL_InvLocationTypes.Physical
                            litmx.ImageIndex = 0
                        Case mEnums.PL_InvLocationTypes.PhysicalWithExternalStock
                            litmx.ImageIndex = 1
                        Case mEnums.PL_InvLocationTypes.VirtualTruckLocated
                            litmx.ImageIndex = 2
                    End Select
                End While
                sqlReader.Close()
            End Using

            ' Called while cn is still open from the stock query. The call closes the connection
            ' when it finishes.
            RefreshOtherCompaniesInvs()

        Catch ex As Exception
            ' Rows added before the error stay in the lists.
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            lvwStock.EndUpdate()
            lvwPricing.EndUpdate()
            Try
                If cn.State Then cn.Close()
            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Fires both when the option becomes checked and when it becomes unchecked. Unchecking clears
    ''' the customer and its pricelist, so the all-prices view is not filtered. The form refreshes
    ''' in every case, including when the options are locked.
    ''' </summary>
    Private Sub optCustPrices_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCustPrices.CheckedChanged
        If Not blnLoading Then 'Customer pricing stays locked when loaded from the customer form
            If optCustPrices.Checked Then
                cmdFindCust.Enabled = True
            Else
                cmdFindCust.Enabled = False
                txtCustNumber.Clear()
                strCustList = ""
            End If
        End If
        RefreshForm()
    End Sub

    Private Sub cmdFindCust_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFindCust.Click
        ' Only the customer number and name come back from the picker. The pricelist is looked up
        ' separately below.
        Dim frmCstPk As New frmCustomerPickerNew(True, "", False, "", "", Date.MinValue, False, Nothing)
        If frmCstPk.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtCustNumber.Text = frmCstPk.strCustNumberPicked
            txtCustName.Text = frmCstPk.strCustNamePicked
            Try

                'Open Connection
                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim sqlCmd As New SqlCommand("SELECT strPricelist FROM tblCustomers WHERE strCustName = @SQCust", cn)
                sqlCmd.Parameters.AddWithValue("@SQCust", txtCustNumber.Text)

                ' ExecuteScalar returns Nothing when no customer matches, which leaves strCustList
                ' empty. A NULL pricelist cannot be cast to String, so it ends up in the Catch,
                ' which clears the customer.
                strCustList = CType(sqlCmd.ExecuteScalar, String)

            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                txtCustNumber.Clear()
                strCustList = ""
            Finally
                Try
                    If cn.State Then cn.Close()
                Catch
                End Try
            End Try
            ' The form is refreshed even after a failed lookup, which with the customer option
            ' checked leaves the lists empty.
            RefreshForm()
        End If

    End Sub

    Private Sub cmdFindInv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFindInv.Click
        Dim frmINP As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.ItemService, "", "", False, "REGULAR",
                                          "", False, False, "", False, "")
        ' The multiple-select controls are hidden, so exactly one part comes back through
        ' strPickedPart.
        frmINP.tssMultipleSelect.Visible = False
        frmINP.cboMultipleSelect.Visible = False
        If frmINP.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtInvNumber.Text = frmINP.strPickedPart
            txtInvDesc.Text = frmINP.strPickedPartDesc
            RefreshForm()
        End If
    End Sub

    Private Sub cmdScan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdScan.Click
        ' InputBox returns an empty string when cancelled, which exits without changes.
        Dim strScan As String = InputBox("Scan Barcode Now..", "Item / Price Check")
        If Len(strScan) = 0 Then Exit Sub
        Try
            'Open Connection
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' A barcode may match either barcode column. If several parts match, only the first
            ' row read is used.
            Dim sqlCmd As New SqlClient.SqlCommand("SELECT strPartNumber, strDesc FROM tblInv " &
                                                   "WHERE strBarCode = @SQBarCode OR strBarCode2 = @SQBarCode", cn)
            sqlCmd.Parameters.AddWithValue("@SQBarCode", strScan)

            Using sqlReader As SqlClient.SqlDataReader = sqlCmd.ExecuteReader
                If sqlReader.HasRows Then
                    sqlReader.Read()
                    txtInvNumber.Text = sqlReader.Item(0)
                    txtInvDesc.Text = sqlReader.Item(1)
                Else
                    ' An unknown barcode is reported through the Catch, which exits before
                    ' RefreshForm, so the previously shown part stays in place.
                    Throw New InvalidUserOperationException("Barcode does not exist in inventory.")
                End If
                sqlReader.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Replaces the typed part number with the value stored in tblInv and fills in its description.
    ''' When no row matches, both text boxes are left as they were.
    ''' </summary>
    Private Sub RefreshItemDesc()
        If Len(txtInvNumber.Text) = 0 Then Exit Sub
        Try
            'Open Connection
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim sqlCmd As New SqlClient.SqlCommand("SELECT strPartNumber, strDesc FROM tblInv WHERE strPartNumber = @SQstrPartNumber", cn)
            sqlCmd.Parameters.AddWithValue("@SQstrPartNumber", txtInvNumber.Text)
            Using sqlReader As SqlClient.SqlDataReader = sqlCmd.ExecuteReader
                If sqlReader.HasRows Then
                    sqlReader.Read()
                    txtInvNumber.Text = sqlReader.Item(0)
                    txtInvDesc.Text = sqlReader.Item(1)
                End If
                sqlReader.Close()
            End Using
            ' Exit Sub inside the Try still runs the Finally, so the connection is closed on this
            ' path too.
            Exit Sub
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
End Class
End Namespace
