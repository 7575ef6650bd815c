' Formats padded document numbers, loads a saved work order into the flxWO and flxComponent grids,
' and then locks the form for viewing. It also builds a dsInvWorkOrder dataset for the current
' document and looks up part images and stock locations. Cell notes move between grid column 10
' and frmCellNote objects held in the UserData of column 5: LoadCellNotes creates them and
' RefreshGridNotes writes them back. Every database method shares the form-level connection cn,
' opening it when needed and closing it in its Finally block. LoadDocument must call
' ResetDateCombo before it sets the picker values, and it ends with LockDownAfterRecord.
Imports System.Data.SqlClient
Imports DevExpress.XtraRichEdit

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvWorkOrders
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Restores the date limits before any value is assigned. A DateTimePicker throws when its
    ''' Value falls outside MinDate and MaxDate, so a stored date outside a narrowed range would
    ''' otherwise fail in LoadDocument. Only the document date gets an upper limit.
    ''' </summary>
    Private Sub ResetDateCombo()
        dtpDocDate.MinDate = PL_MinDate
        dtpDocDate.MaxDate = PL_MaxDate

        dtpStartDate.MinDate = PL_MinDate
        dtpDueDate.MinDate = PL_MinDate
    End Sub

    ''' <summary>
    ''' Changes the shared counter lngNextIWONumber before formatting, so a call with AddIncrement 1
    ''' advances the counter permanently, and a call with the default 0 only reads it. For example,
    ''' counter 42 with increment 1 becomes 43, is padded to nine digits as 000000043, and gives
    ''' WO-000000043, or WO-A-000000043 when the user's IWONumber is A.
    ''' </summary>
    Private Function GetNextWODocNumber(Optional ByVal AddIncrement As Long = 0) As String
        Dim strTemp As String
        Dim strFrontPad As String
        Dim intCounter As Integer
        Dim intLength As Integer

        lngNextIWONumber += AddIncrement
        strFrontPad = ""

        ' Numbers of nine digits or more get a pad count of zero or less, so the loop does not run
        ' and the number is used in full, never cut.
        intLength = 9 - Len(CStr(lngNextIWONumber))
        For intCounter = 1 To intLength
            strFrontPad = strFrontPad & "0"
        Next intCounter

        ' The user prefix is added, with a dash, only when it is non-empty. Len of Nothing is 0 in
        ' VB, so a missing value also skips it.
        If Len(PL_oCurrentUser.IWONumber) > 0 Then
            strFrontPad = PL_oCurrentUser.IWONumber & "-" & strFrontPad
        End If

        strTemp = "WO-" & strFrontPad & CStr(lngNextIWONumber)

        Return strTemp
    End Function

    ''' <summary>
    ''' Formats only the value passed in and touches no counter. For example, 7 gives TMP-000000007.
    ''' </summary>
    Private Function GetNextTempDocNumber(ByVal lngNextTempNumber As Long) As String
        Dim strTemp As String
        Dim strFrontPad As String
        Dim intCounter As Integer
        Dim intLength As Integer

        strFrontPad = ""

        intLength = 9 - Len(CStr(lngNextTempNumber))
        For intCounter = 1 To intLength
            strFrontPad = strFrontPad & "0"
        Next intCounter

        strTemp = "TMP-" & strFrontPad & CStr(lngNextTempNumber)

        Return strTemp
    End Function

    ''' <summary>
    ''' Works like GetNextWODocNumber, but uses the lngNextPSNumber counter, the user's PSNumber
    ''' prefix and the PS- tag. For example, counter 5 with increment 1 gives PS-000000006.
    ''' </summary>
    Private Function GetNextJobDocNumber(Optional ByVal AddIncrement As Long = 0) As String
        Dim strTemp As String
        Dim strFrontPad As String
        Dim intCounter As Integer
        Dim intLength As Integer

        lngNextPSNumber += AddIncrement
        strFrontPad = ""

        intLength = 9 - Len(CStr(lngNextPSNumber))
        For intCounter = 1 To intLength
            strFrontPad = strFrontPad & "0"
        Next intCounter

        If Len(PL_oCurrentUser.PSNumber) > 0 Then
            strFrontPad = PL_oCurrentUser.PSNumber & "-" & strFrontPad
        End If

        strTemp = "PS-" & strFrontPad & CStr(lngNextPSNumber)

        Return strTemp
    End Function

    ''' <summary>
    ''' Copies note text from the frmCellNote held on column 5 back into column 10 for each data
    ''' row, skipping header row 0. Rows without a note object keep their column 10 text. This
    ''' undoes the mapping done by LoadCellNotes.
    ''' </summary>
    Private Sub RefreshGridNotes()
        Dim rngHeader As C1.Win.C1FlexGrid.CellRange
        Dim frmHomeCellNote As frmCellNote

        For intCounter As Integer = 1 To flxWO.Rows.Count - 1

            rngHeader = flxWO.GetCellRange(intCounter, 5)
            frmHomeCellNote = rngHeader.UserData

            If Not frmHomeCellNote Is Nothing Then
                flxWO(intCounter, 10) = frmHomeCellNote.NoteText
            End If


        Next intCounter
    End Sub

    ''' <summary>
    ''' Creates one frmCellNote for each data row whose column 10 text is non-empty and attaches it
    ''' to the cell range at column 5. Rows with empty notes get no object.
    ''' </summary>
    Private Sub LoadCellNotes()
        Dim frmHomeCellNote As frmCellNote
        Dim rngHeader As C1.Win.C1FlexGrid.CellRange

        For intCounter As Integer = 1 To flxWO.Rows.Count - 1
            If CStr(flxWO(intCounter, 10)).Length > 0 Then


                frmHomeCellNote = New frmCellNote(flxWO(intCounter, 10))

                rngHeader = flxWO.GetCellRange(intCounter, 5)
                rngHeader.UserData = frmHomeCellNote

            End If

        Next intCounter
    End Sub

    ''' <summary>
    ''' Returns True when tblInvImg holds at least one row for the part. Any exception gives False.
    ''' The Finally block closes cn even if the caller had opened it, unlike FetchInvLocation, so a
    ''' caller that holds cn open for other work will find it closed afterwards.
    ''' </summary>
    Private Function ImageButtonEnabled(ByVal strPartNumber As String) As Boolean

        Try

            Dim ADOCom As SqlCommand

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ADOCom = New SqlCommand("SELECT ISNULL(COUNT(*), 0) FROM tblInvImg WHERE strPartNumber = @SQPartNumber", cn)
            ADOCom.Parameters.AddWithValue("@SQPartNumber", strPartNumber)


            If CInt(ADOCom.ExecuteScalar()) > 0 Then

                Return True

            Else

                Return False

            End If


        Catch
            Return False
        Finally
            Try

                If cn.State <> ConnectionState.Closed Then

                    cn.Close()

                End If

            Catch

            End Try

        End Try

    End Function

    ''' <summary>
    ''' Loads every image for the part into a new frmInvImages navigator, hides the default-image
    ''' checkbox and the operation controls, shows it modally and then disposes it. Errors go to
    ''' ErrorDialog, and cn is closed at the end.
    ''' </summary>
    Private Sub ImageDisplay(ByVal strPart As String)

        Dim img As frmInvImages
        Dim intImageID As Integer
        Dim bytImageByte() As Byte
        Dim blnIsDefaultImage As Boolean
        Dim ADOCom As SqlCommand

        Try

            img = New frmInvImages

            img.imgNavigator.MultipleImageValue.Clear()

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If


            ' Sorting by bitDefaultImage descending puts default images ahead of the others in the
            ' navigator.
            ADOCom = New SqlCommand("SELECT * FROM tblInvImg WHERE strPartNumber = @SQPart ORDER BY bitDefaultImage DESC", cn)
            ADOCom.Parameters.AddWithValue("@SQPart", strPart)
            Using ADORead As SqlDataReader = ADOCom.ExecuteReader

                Do While ADORead.Read


                    Dim idCurrent As New ImageDataDetail

                    ' The ordinals depend on the column order of SELECT * on tblInvImg: 0 is the
                    ' image ID, 2 is the image data and 3 is the default flag.
                    intImageID = ADORead.Item(0)
                    ' GetBytes with a Nothing buffer returns the total field length. ReDim takes
                    ' an upper bound, so a 5000-byte image gives bytImageByte(4999), which is 5000
                    ' elements, and the second call fills it.
                    ReDim bytImageByte(ADORead.GetBytes(2, 0, Nothing, 0, Integer.MaxValue) - 1)
                    ADORead.GetBytes(2, 0, bytImageByte, 0, bytImageByte.Length)
                    blnIsDefaultImage = ADORead.Item(3)

                    idCurrent.ImageID = intImageID
                    idCurrent.ImageByte = bytImageByte
                    idCurrent.IsDefaultImage = blnIsDefaultImage
                    idCurrent.TempImageID = idCurrent.ImageID

                    img.imgNavigator.MultipleImageValue.Add(idCurrent)

                Loop
                ADORead.Close()

            End Using

            img.imgNavigator.IsShowDefaultImageCBox = False

            img.imgNavigator.IsShowOperation = False

            img.imgNavigator.SetImages()

            ' ShowDialog blocks until the viewer closes. cn is closed only in the Finally block
            ' below, so it stays open for as long as the dialog is shown.
            img.ShowDialog()
            img.Dispose()


        Catch ex As Exception

            ErrorDialog.Show(ex, Me, False)

        Finally

            Try

                If cn.State <> ConnectionState.Closed Then

                    cn.Close()

                End If

            Catch

            End Try

        End Try

    End Sub

    ''' <summary>
    ''' Puts the form into view-only mode for a recorded document. The header fields, the bottom
    ''' toolstrip, Record, the Closed box and editing in both grids are all disabled, and only
    ''' Adjust is enabled. The items tab is selected.
    ''' </summary>
    Private Sub LockDownAfterRecord()
        dtpDocDate.Enabled = False
        dtpStartDate.Enabled = False
        dtpDueDate.Enabled = False
        txtReference.ReadOnly = True

        tcWorkOrder.SelectedTab = tpgItems

        tsBottom.Enabled = False
        txtNotes.ReadOnly = True

        btnAdjust.Enabled = True
        btnRecord.Enabled = False
        chkClosed.Enabled = False

        flxWO.AllowEditing = False
        flxComponent.AllowEditing = False

    End Sub

    ''' <summary>
    ''' Loads the header, the production lines and the components for DocNumber. blnBusyLoading is
    ''' True for the whole load and is reset in Finally. Any failure shows the error and calls
    ''' ClearForm(True). Redraw, the busy flag and the connection are restored in Finally whether or
    ''' not the load succeeds.
    ''' </summary>
    Friend Sub LoadDocument(ByVal DocNumber As String)
        Dim sqlCmd1 As SqlCommand
        Dim sqlCmd2 As SqlCommand
        Dim sqlCmd3 As SqlCommand
        Dim flxRow As C1.Win.C1FlexGrid.Row
        Dim flxCompRow As C1.Win.C1FlexGrid.Row

        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            blnBusyLoading = True

            Call ResetDateCombo()

            ' A row count of 1 keeps only the fixed header row and drops the rows of the previous
            ' document.
            flxWO.Rows.Count = 1
            flxComponent.Rows.Count = 1

            sqlCmd1 = New SqlCommand("SELECT * FROM tblInvWorkOrder WHERE strInvWODocID = @SQDocNumber", cn)
            sqlCmd2 = New SqlCommand("SELECT strProdNumber, ISNULL(tblProductionSchedule.strOrdDocID,'') AS strOrdDocID, dteDueDate, ISNULL(tblOrderDoc.strCustName,'') AS strCustName, " _
                & "ISNULL(strCustDesc,'') AS strCustDesc, tblProductionSchedule.strPartNumber, tblInv.strDesc, strLocName, decReqQty, " _
                & "ISNULL(tblProductionSchedule.strNotes,''), tblProductionSchedule.blnCompleted, tblProductionSchedule.bitCleared, ISNULL(tblProductionSchedule.strInvWCCode,'') " _
                & "FROM tblProductionSchedule INNER JOIN tblInv ON tblProductionSchedule.strPartNumber = tblInv.strPartNumber LEFT JOIN tblOrderDoc " _
                & "ON tblProductionSchedule.strOrdDocID = tblOrderDoc.strOrdDocID LEFT JOIN tblCustomers ON tblOrderDoc.strCustName = tblCustomers.strCustName " _
                & "WHERE strInvWODocID = @SQDocNumber", cn)
            sqlCmd3 = New SqlCommand("SELECT tblProductionSchedule.strProdNumber, tblProductionScheduleDT.strPartNumber, tblInv.strDesc, " _
                & "tblProductionScheduleDT.strLocName, tblProductionScheduleDT.decReqQty, tblProductionSchedule.blnCompleted, tblProductionSchedule.bitCleared, " _
                & "tblProductionScheduleDT.lngID " _
                & "FROM tblProductionSchedule INNER JOIN tblProductionScheduleDT ON tblProductionSchedule.strProdNumber = " _
                & "tblProductionScheduleDT.strProdNumber INNER JOIN tblInv ON tblProductionScheduleDT.strPartNumber = tblInv.strPartNumber " _
                & "WHERE tblProductionSchedule.strInvWODocID = @SQDocNumber ORDER BY tblProductionScheduleDT.strProdNumber, tblProductionScheduleDT.strPartNumber", cn)

            sqlCmd1.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            sqlCmd2.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            sqlCmd3.Parameters.AddWithValue("@SQDocNumber", DocNumber)

            Using sqlReader1 As SqlDataReader = sqlCmd1.ExecuteReader

                ' The result of Read is ignored. If no header row exists, reading the fields below
                ' throws, which sends control to the Catch block and clears the form.
                sqlReader1.Read()

                txtDocNumber.Text = sqlReader1(0)
                ' strTempGuid holds the document number from ordinal 0, the same value shown in
                ' txtDocNumber.
                strTempGuid = CStr(sqlReader1(0))
                ' Header values are taken by position from SELECT * on tblInvWorkOrder, so
                ' ordinals 1 and 5 are not loaded into the form.
                dtpDocDate.Value = sqlReader1(2)
                dtpStartDate.Value = sqlReader1(3)
                dtpDueDate.Value = sqlReader1(4)
                txtReference.Text = sqlReader1(6)
                txtNotes.Text = sqlReader1(7)
                chkClosed.Checked = sqlReader1(8)

                sqlReader1.Close()

            End Using

            flxWO.Redraw = False

            Using sqlReader2 As SqlDataReader = sqlCmd2.ExecuteReader

                Do While sqlReader2.Read

                    flxRow = flxWO.Rows.Add

                    flxRow(0) = CStr(sqlReader2(0))
                    flxRow(1) = CStr(sqlReader2(1))
                    flxRow(2) = CDate(sqlReader2(2))
                    flxRow(3) = CStr(sqlReader2(3))
                    flxRow(4) = CStr(sqlReader2(4))
                    flxRow(5) = CStr(sqlReader2(5))
                    flxRow(6) = CStr(sqlReader2(6))
                    flxRow(7) = CStr(sqlReader2(7))
                    ' The grid order differs from the query order: grid column 8 gets the
                    ' work-centre code from reader column 12, and column 9 gets the required
                    ' quantity from reader column 8.
                    flxRow(8) = CStr(sqlReader2(12))
                    flxRow(9) = CDec(sqlReader2(8))
                    flxRow(10) = CStr(sqlReader2(9))

                    ' A line that is cleared but not completed is hidden but kept in the grid. For
                    ' example, blnCompleted False with bitCleared True hides the row, while any
                    ' completed line stays visible. Loops over flxWO.Rows still visit hidden rows.
                    If Not CBool(sqlReader2(10)) And CBool(sqlReader2(11)) Then
                        DirectCast(flxWO.Rows(flxWO.Rows.Count - 1), C1.Win.C1FlexGrid.RowCol).Visible = False
                    End If

                Loop

                sqlReader2.Close()

            End Using

            flxComponent.Redraw = False

            Using sqlReader3 As SqlDataReader = sqlCmd3.ExecuteReader

                Do While sqlReader3.Read

                    ' The same cleared-but-not-completed test skips component rows entirely rather
                    ' than hiding them, so those rows never reach flxComponent. Grid columns 5 and
                    ' 6 are left empty, and column 7 holds the detail lngID.
                    If Not CBool(sqlReader3(5)) And CBool(sqlReader3(6)) Then

                    Else

                        flxCompRow = flxComponent.Rows.Add

                        flxCompRow(0) = CStr(sqlReader3(0))
                        flxCompRow(1) = CStr(sqlReader3(1))
                        flxCompRow(2) = CStr(sqlReader3(2))
                        flxCompRow(3) = CStr(sqlReader3(3))
                        flxCompRow(4) = CDec(sqlReader3(4))
                        flxCompRow(7) = CLng(sqlReader3(7))

                    End If

                Loop

                sqlReader3.Close()

            End Using

            Call LockDownAfterRecord()

            txtReference.Focus()


        Catch ex As Exception

            ErrorDialog.Show(ex, Me, False)

            Call ClearForm(True)


        Finally

            flxWO.Redraw = True
            flxComponent.Redraw = True

            blnBusyLoading = False

            Try

                If cn.State <> ConnectionState.Closed Then

                    cn.Close()

                End If

            Catch

            End Try

        End Try

        ' This runs after Finally, even when the load failed and the form was cleared. The Select
        ' calls that follow leave the cursor on the last row, in column 0 of each grid.
        flxWO.Focus()

        If flxWO.Rows.Count - 1 > 0 Then
            flxWO.Select(flxWO.Rows.Count - 1, 1, True)
            flxWO.Select(flxWO.Rows.Count - 1, 0, True)
        End If


        If flxComponent.Rows.Count - 1 > 0 Then
            flxComponent.Select(flxComponent.Rows.Count - 1, 1, True)
            flxComponent.Select(flxComponent.Rows.Count - 1, 0, True)
        End If


    End Sub

    ''' <summary>
    ''' Shows only the component rows whose production number in column 0 matches column 0 of the
    ''' selected flxWO row. CompareMethod.Text ignores case, so ps-000000012 matches PS-000000012.
    ''' All other rows are hidden.
    ''' </summary>
    Private Sub RefreshComponents()

        For intCounter As Integer = 1 To flxComponent.Rows.Count - 1
            If StrComp(flxComponent(intCounter, 0), flxWO(flxWO.RowSel, 0), CompareMethod.Text) = 0 Then
                DirectCast(flxComponent.Rows(intCounter), C1.Win.C1FlexGrid.RowCol).Visible = True
            Else
                DirectCast(flxComponent.Rows(intCounter), C1.Win.C1FlexGrid.RowCol).Visible = False
            End If
        Next
    End Sub


    ''' <summary>
    ''' Builds a dsInvWorkOrder for txtDocNumber.Text rather than a parameter. It holds four tables:
    ''' the header, the production lines, the components, and inventory records for the parts used.
    ''' Any exception is rethrown to the caller.
    ''' </summary>
    Private Function uFillData() As dsInvWorkOrder
        Dim objDataset As dsInvWorkOrder
        Dim sqlCmd1 As SqlCommand
        Dim sqlCmd2 As SqlCommand
        Dim sqlCmd3 As SqlCommand
        Dim sqlCmd4 As SqlCommand
        Dim sqlDataAdapter1 As SqlDataAdapter
        Dim sqlDataAdapter2 As SqlDataAdapter
        Dim sqlDataAdapter3 As SqlDataAdapter

        Try

            objDataset = New dsInvWorkOrder

            sqlCmd1 = New SqlCommand("SELECT " _
                & "strInvWODocID, " _
                & "dteSystemDate, " _
                & "dteJournalDate, " _
                & "dteStartDate, " _
                & "dteDueDate, " _
                & "strUserName, " _
                & "strReference, " _
                & "strNotes, " _
                & "bitCleared " _
                & "FROM " _
                & "tblInvWorkOrder " _
                & "WHERE strInvWODocID = @SQDocNumber", cn)

            ' Lines without a work centre come back with the code "<< None >>" and the description
            ' "No Work Centre" instead of NULL.
            sqlCmd2 = New SqlCommand("SELECT " _
                & "tblProductionSchedule.strProdNumber, " _
                & "tblProductionSchedule.strPartNumber, " _
                & "tblInv.strDesc AS strPartDesc, " _
                & "tblProductionSchedule.decReqQty AS intReqQty, " _
                & "tblProductionSchedule.strLocName, " _
                & "tblProductionSchedule.dteStartDate, " _
                & "tblProductionSchedule.dteDueDate, " _
                & "tblProductionSchedule.strInvWODocID, " _
                & "tblProductionSchedule.strOrdDocID, " _
                & "tblProductionSchedule.strNotes, " _
                & "ISNULL(tblProductionSchedule.strInvWCCode,'<< None >>') AS strInvWCCode, " _
                & "ISNULL(tblInvWorkCentre.strDesc,'No Work Centre') AS strInvWCDesc " _
                & "FROM " _
                & "tblProductionSchedule INNER JOIN tblInv ON tblProductionSchedule.strPartNumber = tblInv.strPartNumber " _
                & "LEFT JOIN tblInvWorkCentre ON tblProductionSchedule.strInvWCCode = tblInvWorkCentre.strInvWCCode " _
                & "WHERE tblProductionSchedule.strInvWODocID = @SQDocNumber " _
                & "ORDER BY tblProductionSchedule.strProdNumber, tblProductionSchedule.strPartNumber", cn)

            sqlCmd3 = New SqlCommand("SELECT " _
                & "tblProductionScheduleDT.strProdNumber, " _
                & "tblProductionScheduleDT.strPartNumber, " _
                & "tblInv.strDesc AS strPartDesc, " _
                & "tblProductionScheduleDT.strLocName, " _
                & "tblProductionScheduleDT.decReqQty, " _
                & "tblProductionScheduleDT.bitExploded " _
                & "FROM tblProductionSchedule INNER JOIN tblProductionScheduleDT ON tblProductionSchedule.strProdNumber = " _
                & "tblProductionScheduleDT.strProdNumber INNER JOIN tblInv ON tblProductionScheduleDT.strPartNumber = " _
                & "tblInv.strPartNumber WHERE " _
                & "tblProductionSchedule.strInvWODocID = @SQDocNumber " _
                & "ORDER BY tblProductionScheduleDT.strProdNumber, tblProductionScheduleDT.strPartNumber", cn)

            ' Returns inventory rows from fnTblInvLocations, limited to the parts on the
            ' production lines or on their components. Duplicates from UNION ALL do not matter
            ' inside IN.
            sqlCmd4 = New SqlCommand("SELECT * FROM dbo.fnTblInvLocations(@SQLocationCriteria) tblInv " _
                                        & "WHERE strPartNumber IN " _
                                        & "(SELECT DISTINCT tblProductionSchedule.strPartNumber " _
                                        & "FROM tblInvWorkOrder INNER JOIN tblProductionSchedule ON " _
                                        & "tblInvWorkOrder.strInvWODocID = tblProductionSchedule.strInvWODocID WHERE " _
                                        & "tblProductionSchedule.strInvWODocID = @SQDocNumber UNION ALL SELECT " _
                                        & "DISTINCT tblProductionScheduleDT.strPartNumber FROM tblInvWorkOrder INNER JOIN " _
                                        & "tblProductionSchedule ON tblInvWorkOrder.strInvWODocID = " _
                                        & "tblProductionSchedule.strInvWODocID INNER JOIN tblProductionScheduleDT ON " _
                                        & "tblProductionSchedule.strProdNumber = tblProductionScheduleDT.strProdNumber " _
                                        & "WHERE tblProductionSchedule.strInvWODocID = @SQDocNumber)", cn)

            sqlCmd1.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            sqlCmd2.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            sqlCmd3.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            sqlCmd4.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            ' The location criteria are computed through cn before the connection is closed below.
            sqlCmd4.Parameters.AddWithValue("@SQLocationCriteria", clCommonFunctions.GetLocationCriteria("tblProductionSchedule", "strInvWODocID", txtDocNumber.Text, "strLocName", cn))

            sqlDataAdapter1 = New SqlDataAdapter(sqlCmd1)
            sqlDataAdapter2 = New SqlDataAdapter(sqlCmd2)
            sqlDataAdapter3 = New SqlDataAdapter(sqlCmd3)
            Dim sqlDataAdapter4 As New SqlDataAdapter(sqlCmd4)


            ' SqlDataAdapter.Fill opens a closed connection itself and closes it again afterwards,
            ' so cn ends closed after the four fills.
            If cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If

            sqlDataAdapter1.Fill(objDataset, "tblInvWorkOrder")
            sqlDataAdapter2.Fill(objDataset, "tblProductionSchedule")
            sqlDataAdapter3.Fill(objDataset, "tblProductionScheduleDT")
            sqlDataAdapter4.Fill(objDataset, "tblInv")

            ' Converts HTML extended descriptions to plain text by loading each one into a
            ' temporary RichEditControl and reading back its Text. DBNull values are left
            ' unchanged.
            For Each dtrCurrent As DataRow In objDataset.tblInv
                If Not IsDBNull(dtrCurrent.Item("strExtendedDesc")) Then

                    Using objControl As New RichEditControl
                        objControl.HtmlText = dtrCurrent.Item("strExtendedDesc")

                        dtrCurrent.Item("strExtendedDesc") = objControl.Text
                    End Using

                End If
            Next dtrCurrent

            uFillData = objDataset

        Catch ex As Exception

            Throw ex

        End Try


    End Function

    ''' <summary>
    ''' Looks up the stock location for an active item of intType 1, matching the part number or
    ''' either barcode. When tblUsers is empty, it uses the default tblInvExt location. Otherwise it
    ''' uses the user's DefaultInvLocation, unless that row is inactive, in which case it falls back
    ''' to the default. When the user's location row is missing, the LEFT JOIN yields NULL, which
    ''' the outer ISNULL turns into an empty string. If no item matches, ExecuteScalar gives Nothing
    ''' as the result. On an exception, the result stays an empty string.
    ''' </summary>
    Private Function FetchInvLocation(ByVal strPartNumber As String) As String

        Dim blnIsOpen As Boolean = False

        FetchInvLocation = ""

        Try

            ' blnIsOpen records whether the caller already had cn open, so that Finally closes
            ' only a connection this method opened itself.
            If cn.State = ConnectionState.Open Then
                blnIsOpen = True
            Else
                cn.Open()
            End If

            Dim sqlCmd As SqlCommand = New SqlCommand("SELECT ISNULL(CASE WHEN " _
                & "ISNULL((SELECT COUNT(strUserName) FROM tblUsers),0) = 0 THEN ISNULL((SELECT EXT.strLocName FROM tblInvExt EXT WHERE EXT.strPartNumber = INV.strPartNumber AND EXT.bitDefault = 1),'') ELSE " _
                & "CASE WHEN " _
                & "ISNULL(IE.bitInactive,0) = 1 " _
                & "THEN ISNULL((SELECT EXT.strLocName FROM tblInvExt EXT WHERE EXT.strPartNumber = INV.strPartNumber AND EXT.bitDefault = 1),'') " _
                & "ELSE " _
                & "IE.strLocName " _
                & "END " _
                & "END,'') " _
                & "FROM tblInv INV LEFT JOIN tblInvExt IE ON INV.strPartNumber = IE.strPartNumber AND IE.strLocName = @SQDefLocName " _
                & "WHERE (INV.strPartNumber = @SQPartNumber OR INV.strBarCode = @SQPartNumber OR INV.strBarCode2 = @SQPartNumber) " _
                & "AND (INV.intType = 1) AND (INV.bitInactive = 0)", cn)

            sqlCmd.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
            sqlCmd.Parameters.AddWithValue("@SQDefLocName", PL_oCurrentUser.DefaultInvLocation)

            FetchInvLocation = sqlCmd.ExecuteScalar

        Catch


        Finally

            Try

                If blnIsOpen = False Then

                    If cn.State <> ConnectionState.Closed Then

                        cn.Close()

                    End If

                End If

            Catch

            End Try

        End Try


    End Function

End Class
End Namespace
