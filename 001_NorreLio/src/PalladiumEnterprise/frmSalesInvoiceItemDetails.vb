' A dialog that collects courier details for one sales invoice or sales order: the receiver
' address, the waybill and service type, the parcel count and a grid row per parcel with its type
' and dimensions. On load, adjust mode reads the saved parcel header and per-line dimensions from
' the invoice or order tables, chosen by the transaction type. Otherwise the passed ship-to text
' is split into address fields. Changing the parcel count grows or trims the grid rows, picking a
' type fills in its default dimensions, and every grid edit writes the column totals back into the
' numeric fields. All queries share the connection cn, which is opened on demand and closed again
' in Finally blocks.
Namespace NorreLio.PalladiumEnterprise
Public Class frmSalesInvoiceItemDetails
    Dim strDocNumber As String
    Dim strServiceType As String
    Dim strWaybillNo As String
    Dim _p1 As String
    Friend TransactionType As frmSales.SalesType
    Dim Trans As SqlClient.SqlTransaction = Nothing
    ''' <summary>
    ''' When True, Load fills the form from the stored parcel tables instead of parsing strShipTo.
    ''' </summary>
    Dim blnAdjust As Boolean = False
    ''' <summary>
    ''' Consumed line by line in Load's parse loop, which shortens it until it is empty.
    ''' </summary>
    Dim strShipTo As String = ""
    Dim strCustNumber As String = ""
    Dim dt As DataTable
    ''' <summary>
    ''' Only stores the arguments; Load uses them later. The invoice title is set only for
    ''' SalesType.Invoice and the order title for every other value. Any exception here is caught
    ''' and ignored.
    ''' </summary>
    Friend Sub New(ByVal InvoiceNo As String, ByVal WaybillNo As String, ByVal ServiceType As String, ByVal SalesForm As frmSales.SalesType, ByVal bln As Boolean, ByVal CustNumber As String, ByVal ShipTo As String)

        Try
            InitializeComponent()
            ' Add any initialization after the InitializeComponent() call. 
            Me.blnAdjust = bln
            Me.strDocNumber = InvoiceNo
            Me.strWaybillNo = WaybillNo
            Me.TransactionType = SalesForm
            Me.strServiceType = ServiceType
            Me.strCustNumber = CustNumber
            Me.strShipTo = ShipTo

            If Me.TransactionType = frmSales.SalesType.Invoice Then
                Me.Text = "Sales Invoice Courier Details"
            Else
                Me.Text = "Sales Order Courier Details"
            End If

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' The checks run in a fixed order, and the first failure shows a message, focuses the control
    ''' concerned and returns with the dialog still open. DialogResult is set to OK only when every
    ''' check passes.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            If txtCity.Text.Length = 0 Then
                MessageBox.Show("City Cannot Be Blank.", Application.ProductName, Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtCity.Focus()
                Exit Sub
            End If
            If txtPostal.Text.Length = 0 Then
                ' The label text for the postal field comes from mSystemVariables, so the message
                ' matches the caption set in Load.
                MessageBox.Show(mSystemVariables.PL_NamePostal & " Cannot Be Blank.", Application.ProductName, Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtPostal.Focus()
                Exit Sub
            End If
            If nudNoOfParcel.Value = 0 Then
                MessageBox.Show("No Of Parcel Cannot Be Zero.", Application.ProductName, Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                nudNoOfParcel.Focus()
                Exit Sub
            End If
            If nudWeight.Value = 0 Then
                MessageBox.Show("Mass Cannot Be Zero.", Application.ProductName, Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                nudWeight.Focus()
                Exit Sub
            End If
            If nudHeight.Value = 0 Then
                MessageBox.Show("Height Cannot Be Zero.", Application.ProductName, Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                nudHeight.Focus()
                Exit Sub
            End If
            If nudLength.Value = 0 Then
                MessageBox.Show("Length Cannot Be Zero.", Application.ProductName, Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                nudLength.Focus()
                Exit Sub
            End If
            If nudWidth.Value = 0 Then
                MessageBox.Show("Width Cannot Be Zero.", Application.ProductName, Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                nudWidth.Focus()
                Exit Sub
            End If

            ' Row 0 is the grid header, so parcel lines are rows 1 to Count - 1. Columns 2 to 6
            ' hold type, mass, height, length and width.
            For i As Integer = 1 To flxParcelDetails.Rows.Count - 1
                If Convert.ToString(flxParcelDetails.Item(i, 2)) = "" Then
                    MessageBox.Show("Parcel Type Cannot Be Blank on Line " & i & ".", Application.ProductName, Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    nudNoOfParcel.Focus()
                    Exit Sub
                End If
                ' Rows added by nudNoOfParcel_ValueChanged start at 0, so a row whose type was
                ' never picked fails here. Focus goes to the matching total field because grid
                ' cells cannot take focus this way.
                If CType(flxParcelDetails.Item(i, 3).ToString, Decimal) = 0 Then
                    MessageBox.Show("Mass Cannot Be Zero on Line " & i & ".", Application.ProductName, Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    nudWeight.Focus()
                    Exit Sub
                End If
                If CType(flxParcelDetails.Item(i, 4).ToString, Decimal) = 0 Then
                    MessageBox.Show("Height Cannot Be Zero on Line " & i & ".", Application.ProductName, Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    nudHeight.Focus()
                    Exit Sub
                End If
                If CType(flxParcelDetails.Item(i, 5).ToString, Decimal) = 0 Then
                    MessageBox.Show("Length Cannot Be Zero on Line " & i & ".", Application.ProductName, Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    nudLength.Focus()
                    Exit Sub
                End If
                If CType(flxParcelDetails.Item(i, 6).ToString, Decimal) = 0 Then
                    MessageBox.Show("Width Cannot Be Zero on Line " & i & ".", Application.ProductName, Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    nudWidth.Focus()
                    Exit Sub
                End If
            Next

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub frmSalesInvoiceItemDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblPost.Text = mSystemVariables.PL_NamePostal & ":"
        ' These constructor values are overwritten below when a stored parcel header is found.
        txtWaybillNo.Text = strWaybillNo
        txtServiceType.Text = strServiceType

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            If blnAdjust Then

                Dim intCount As Integer = 0
                Dim strSQL As String = ""
                Dim strSQL2 As String = ""
                ' Both queries use the parameter name @strInvDocID, even for the order tables, so
                ' a single AddWithValue call fits either branch.
                If TransactionType = frmSales.SalesType.Invoice Then
                    strSQL = "SELECT * FROM tblInvoiceDocParcels WHERE strInvDocID = @strInvDocID"
                    strSQL2 = "SELECT * FROM tblInvoiceDocParcelsDimensions WHERE strInvDocID = @strInvDocID"
                ElseIf TransactionType = frmSales.SalesType.SalesOrder Then
                    strSQL = "SELECT * FROM tblOrderDocParcels WHERE strOrdDocID = @strInvDocID"
                    strSQL2 = "SELECT * FROM tblOrderDocParcelsDimensions WHERE strOrdDocID = @strInvDocID"
                End If
                Dim cm As New SqlClient.SqlCommand(strSQL, cn)
                cm.Parameters.AddWithValue("@strInvDocID", strDocNumber)
                Using rst As SqlClient.SqlDataReader = cm.ExecuteReader
                    ' Only the first header row is read. If none exists, intCount stays 0 and the
                    ' grid ends up with no rows.
                    If rst.HasRows Then
                        rst.Read()
                        txtWaybillNo.Text = rst("strWaybillNo")
                        txtServiceType.Text = rst("strServiceType")
                        ' The parcel count is stored as a decimal, so it goes through CDec before
                        ' CInt.
                        intCount = CInt(CDec(rst("decNoOfParcel")))
                        nudWeight.Value = rst("decMass")
                        nudHeight.Value = rst("decHeight")
                        nudLength.Value = rst("decLength")
                        nudWidth.Value = rst("decWidth")
                        txtStreet1.Text = rst("strReceiverAddr1")
                        txtStreet2.Text = rst("strReceiverAddr2")
                        txtSuburb.Text = rst("strReceiverAddr3")
                        txtCity.Text = rst("strReceiverAddr4")
                        txtPostal.Text = rst("strReceiverAddr5")
                    End If
                    rst.Close()
                End Using


                ' Setting the value raises nudNoOfParcel_ValueChanged, which creates grid rows 1
                ' to intCount. Those rows must exist before the loop below writes into them.
                nudNoOfParcel.Value = intCount
                SetTypeCombo()

                Dim dtParcelDtl As New DataTable
                ' Reopened because SetTypeCombo, through getComboListStr, closes cn in its Finally
                ' block.
                If cn.State <> ConnectionState.Open Then cn.Open()
                Using da As New SqlClient.SqlDataAdapter(strSQL2, cn)
                    da.SelectCommand.Parameters.AddWithValue("@strInvDocID", strDocNumber)
                    da.Fill(dtParcelDtl)
                End Using
                ' Stored dimension row i goes to grid row i + 1, below the header. This assumes
                ' there are no more stored lines than the parcel count.
                For i As Integer = 0 To dtParcelDtl.Rows.Count - 1
                    flxParcelDetails.Item(i + 1, 1) = CType(dtParcelDtl.Rows(i).Item("intLineNo"), Integer)
                    flxParcelDetails.Item(i + 1, 2) = CType(dtParcelDtl.Rows(i).Item("strParcelType"), String)
                    flxParcelDetails.Item(i + 1, 3) = CType(dtParcelDtl.Rows(i).Item("decMass"), Decimal)
                    flxParcelDetails.Item(i + 1, 4) = CType(dtParcelDtl.Rows(i).Item("decHeight"), Decimal)
                    flxParcelDetails.Item(i + 1, 5) = CType(dtParcelDtl.Rows(i).Item("decLength"), Decimal)
                    flxParcelDetails.Item(i + 1, 6) = CType(dtParcelDtl.Rows(i).Item("decWidth"), Decimal)
                Next
            Else
                Dim strShipToAddr As String = ""
                Dim strShipToAddr1 As String = ""
                Dim strShipToAddr2 As String = ""
                Dim strShipToAddr3 As String = ""
                Dim strPost As String = ""
                Dim strZipCode As String = ""
                Dim intCount As Integer = 0
                ' Fetches the customer's description so that a first ship-to line repeating it can
                ' be skipped.
                Dim cm As New SqlClient.SqlCommand("SELECT strCustDesc FROM tblCustomers WHERE strCustName = @SQCustID", cn)
                cm.Parameters.AddWithValue("@SQCustID", strCustNumber)
                strShipToAddr = cm.ExecuteScalar
                ' Each pass takes the text up to the next vbCrLf. InStr is 1-based, so
                ' Substring(0, i - 1) keeps the characters before the CR and Substring(i + 1)
                ' skips both CR and LF. Example: "Acme" & vbCrLf & "12 Main St" gives i = 5, line
                ' "Acme", and remainder "12 Main St". Lines after the fifth are ignored.
                While strShipTo.Length > 0
                    intCount = intCount + 1
                    Dim i As Integer = InStr(strShipTo, vbCrLf)
                    Select Case intCount
                        Case 1
                            If i = 0 Then
                                strShipToAddr1 = strShipTo
                            Else
                                strShipToAddr1 = strShipTo.Substring(0, i - 1)
                            End If
                            If StrComp(strShipToAddr, strShipToAddr1, CompareMethod.Text) = 0 Then
                                intCount = 0
                            End If
                            ' Each address line is cut to 30 characters; the postal code below is
                            ' cut to 6.
                            If strShipToAddr1.Length > 30 Then
                                strShipToAddr1 = strShipToAddr1.Substring(0, 30)
                            End If
                        Case 2
                            If i = 0 Then
                                strShipToAddr2 = strShipTo
                            Else
                                strShipToAddr2 = strShipTo.Substring(0, i - 1)
                            End If
                            If strShipToAddr2.Length > 30 Then
                                strShipToAddr2 = strShipToAddr2.Substring(0, 30)
                            End If
                        Case 3
                            If i = 0 Then
                                strShipToAddr3 = strShipTo
                            Else
                                strShipToAddr3 = strShipTo.Substring(0, i - 1)
                            End If
                            If strShipToAddr3.Length > 30 Then
                                strShipToAddr3 = strShipToAddr3.Substring(0, 30)
                            End If
                        Case 4
                            If i = 0 Then
                                strPost = strShipTo
                            Else
                                strPost = strShipTo.Substring(0, i - 1)
                            End If
                            If strPost.Length > 30 Then
                                strPost = strPost.Substring(0, 30)
                            End If
                        Case 5
                            If i = 0 Then
                                strZipCode = strShipTo
                            Else
                                strZipCode = strShipTo.Substring(0, i - 1)
                            End If
                            If strZipCode.Length > 6 Then
                                strZipCode = strZipCode.Substring(0, 6)
                            End If
                    End Select
                    If i = 0 Then
                        strShipTo = ""
                    Else
                        strShipTo = strShipTo.Substring(i + 1)
                    End If
                End While

                ' The fourth ship-to line goes to City and the fifth to the postal field.
                txtStreet1.Text = strShipToAddr1
                txtStreet2.Text = strShipToAddr2
                txtSuburb.Text = strShipToAddr3
                txtCity.Text = strPost
                txtPostal.Text = strZipCode
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' The close is wrapped in its own Try so that a failure there cannot hide an error
                ' already reported.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rows.Count includes the header, so n parcels means Count = n + 1. Example: with 2 parcels
    ''' (Count 3) and a new value of 5, rows 3, 4 and 5 are added, numbered, with zero dimensions
    ''' and a blank type. Totals are not recalculated here.
    ''' </summary>
    Private Sub nudNoOfParcel_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudNoOfParcel.ValueChanged
        Try
            Dim OldCount As Integer = flxParcelDetails.Rows.Count - 1
            If flxParcelDetails.Rows.Count <= nudNoOfParcel.Value Then
                For i As Integer = flxParcelDetails.Rows.Count To nudNoOfParcel.Value
                    flxParcelDetails.Rows.Add()
                    flxParcelDetails.Item(i, 1) = i
                    flxParcelDetails.Item(i, 3) = 0
                    flxParcelDetails.Item(i, 4) = 0
                    flxParcelDetails.Item(i, 5) = 0
                    flxParcelDetails.Item(i, 6) = 0
                Next
                ' OldCount 0 means the grid had no parcel rows, so SetTypeCombo, which needs Count
                ' > 1, could not have set the type list before.
                If OldCount = 0 Then
                    SetTypeCombo()
                End If
            ElseIf flxParcelDetails.Rows.Count > nudNoOfParcel.Value Then
                ' Removes every row past the new count. Example: Count 6 (5 parcels) with value 2
                ' removes 3 rows starting at index 3.
                flxParcelDetails.Rows.RemoveRange(nudNoOfParcel.Value + 1, flxParcelDetails.Rows.Count - 1 - nudNoOfParcel.Value)
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the non-null values of one column from rows with bitInactive = 0, each preceded by
    ''' "|", which is the item separator for ComboList. The table and column names are concatenated
    ''' into the SQL, so only fixed names are passed.
    ''' </summary>
    Private Function getComboListStr(ByVal table As String, ByVal column As String)
        Dim nextCode As String = ""
        Dim types As New List(Of String)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim strSql = "SELECT " & column & " FROM  " & table & " WHERE bitInactive = 0"
            Dim cm As New SqlClient.SqlCommand(strSql, cn)
            Using rst As SqlClient.SqlDataReader = cm.ExecuteReader
                Do While rst.Read
                    If rst(0) <> Nothing Then
                        nextCode += "|" & CStr(rst(0))
                        types.Add(rst(0))
                    End If
                Loop
                rst.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' After showing the error, a placeholder list is returned so the combo still has an
            ' entry.
            Return "|..."
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        Return nextCode
    End Function

    ''' <summary>
    ''' Blanks the type cell on every parcel row; the dimension cells are left as they are.
    ''' </summary>
    Private Sub cleanType(ByVal TypeSets As List(Of String))
        For i As Integer = 1 To flxParcelDetails.Rows.Count - 1
            flxParcelDetails.Item(i, 2) = ""
        Next
    End Sub

    ''' <summary>
    ''' Puts "&lt;&lt; NEW &gt;&gt;" first in the Type column list, followed by the active types.
    ''' The guard skips this while the grid has only its header row.
    ''' </summary>
    Private Sub SetTypeCombo()
        If flxParcelDetails.Rows.Count > 1 Then
            flxParcelDetails.Cols("Type").ComboList = "<< NEW >>|" & getComboListStr("tblParcelType", "strParcelType")
        End If
    End Sub

    ''' <summary>
    ''' Column 2 is the parcel type.
    ''' </summary>
    Private Sub flxParcelDetails_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxParcelDetails.AfterEdit
        If e.Col = 2 Then
            ' Choosing "<< NEW >>" opens the parcel type maintenance window. The list is then
            ' reloaded so a newly added type can be picked.
            If StrComp(flxParcelDetails.Item(e.Row, e.Col), "<< NEW >>", CompareMethod.Text) = 0 Then
                'coz we reset the flxParcelDetails.ComboList after edit so it is little bit complecated:
                'you now in the same cell
                flxParcelDetails.Item(e.Row, e.Col) = ""
                Dim F As New winParcelTypes
                F.ShowDialog()
                SetTypeCombo()
                flxParcelDetails.Focus()
                ' Selecting the neighbouring cell first and then the type cell puts the user back
                ' on the type cell after the modal window closes.
                flxParcelDetails.Select(e.Row, e.Col - 1, True)
                flxParcelDetails.Select(e.Row, e.Col, True)
            Else

                ' A type not found in tblParcelType leaves the row's dimensions unchanged. If
                ' several rows match, the last one read wins. There is no Catch, so a query error
                ' leaves this handler after cn is closed.
                Dim parceltype As String = flxParcelDetails.Item(e.Row, e.Col).ToString
                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    Dim cm As New SqlClient.SqlCommand("SELECT decMass, decHeight, decLength, decWidth FROM tblParcelType WHERE strParcelType = @strParcelType", cn)
                    cm.Parameters.AddWithValue("@strParcelType", parceltype)
                    Using rst As SqlClient.SqlDataReader = cm.ExecuteReader
                        Do While rst.Read
                            flxParcelDetails.Item(e.Row, 3) = CType(rst("decMass"), Decimal)
                            flxParcelDetails.Item(e.Row, 4) = CType(rst("decHeight"), Decimal)
                            flxParcelDetails.Item(e.Row, 5) = CType(rst("decLength"), Decimal)
                            flxParcelDetails.Item(e.Row, 6) = CType(rst("decWidth"), Decimal)
                        Loop
                        rst.Close()
                    End Using
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try

            End If
        End If
        ' Runs after an edit in any column, so totals follow manual changes to the dimension cells
        ' as well as type lookups.
        calculation()
    End Sub

    ''' <summary>
    ''' Sums each dimension column over all parcel rows; all four are summed rather than maximised.
    ''' Example: heights 10 and 15 give nudHeight 25. Setting NumericUpDown.Value outside its
    ''' Minimum to Maximum range throws ArgumentOutOfRangeException.
    ''' </summary>
    Private Function calculation()
        Dim TotWeight As Decimal = 0
        Dim TotHeight As Decimal = 0
        Dim TotLength As Decimal = 0
        Dim TotWidth As Decimal = 0
        For i As Integer = 1 To flxParcelDetails.Rows.Count - 1
            TotWeight += CType(flxParcelDetails.Item(i, 3), Decimal)
            TotHeight += CType(flxParcelDetails.Item(i, 4), Decimal)
            TotLength += CType(flxParcelDetails.Item(i, 5), Decimal)
            TotWidth += CType(flxParcelDetails.Item(i, 6), Decimal)
        Next
        nudWeight.Value = TotWeight
        nudHeight.Value = TotHeight
        nudLength.Value = TotLength
        nudWidth.Value = TotWidth
    End Function
End Class
End Namespace
