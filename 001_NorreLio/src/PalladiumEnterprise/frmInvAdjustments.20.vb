' Imports stock-move XML files into the inventory adjustment grid, reacts to employee-number
' changes, and checks that per-bin issue quantities add up to each line. On import, the file name
' is checked against tblInvAdjDoc and the XML is passed to the ReadCS_XML procedure. Each returned
' line then becomes one grid row with a chosen bin, quantities and cost, and serial records come
' from the procedure's second result table. The employee handler loads department, approver,
' budget date and photo, and for issues can require a PIN or fingerprint. All database work shares
' the form connection cn, which is opened and closed around each step, and the row counter
' intRowID.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports C1.Win.C1FlexGrid
Imports System.Xml
Imports Palladium.Common.Helpers
Imports Palladium.Common.Shared
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAdjustments
    Inherits System.Windows.Forms.Form

#Region "Variable Declaration"
#End Region

#Region "Control Events"
    Private Sub btnImportXMLFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImportXMLFile.Click
        Try
            ' The form is reset before the dialog opens, so cancelling the dialog still leaves the
            ' grid cleared.
            SetReqQtyColumn()
            ClearForm(False, False, True)

            If openXmlFile.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                Return
            End If

            Dim sFilePath As String = openXmlFile.FileName

            ' An empty path ends the handler; the outer Finally still runs, so Redraw is restored
            ' and the connection is closed.
            If Len(sFilePath) = 0 Then Return

            ' Only the file name is kept, not the folder, so the duplicate check matches on name
            ' alone: a file with the same name in another folder counts as already imported.
            btnImportXMLFile.Tag = System.IO.Path.GetFileName(sFilePath)

            Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim sqCmmd As SqlCommand = New SqlCommand("SELECT COUNT(intAdjDocID) FROM tblInvAdjDoc WHERE strFileName = @SQFileName", cn)
                sqCmmd.Parameters.AddWithValue("@SQFileName", CType(btnImportXMLFile.Tag, String))

                Dim intExistingRecordCount As Integer = CType(sqCmmd.ExecuteScalar(), Integer)
                If intExistingRecordCount > 0 Then
                    ' The outer handler never sees this throw. It goes to the inner Catch, which
                    ' clears the Tag, shows the error and returns, while the inner Finally closes
                    ' cn.
                    Throw New InvalidUserOperationException(String.Format("The selected XML File ({0}) has already been Imported into the System.", CType(btnImportXMLFile.Tag, String)))
                End If

            Catch ex As Exception
                btnImportXMLFile.Tag = ""
                Call mSystemVariables.ErrorDialog.Show(ex, Me, False)
                Return
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try

            'load XML File
            xmlDataDoc = New XmlDataDocument
            ' With no resolver, Load does not fetch external DTDs or entities that the file refers
            ' to.
            xmlDataDoc.XmlResolver = Nothing
            xmlDataDoc.Load(sFilePath)

            Dim ds As DataSet
            If xmlDataDoc.InnerXml.Length > 0 Then

                'Get Reason Code
                Dim ResonCode As XmlNode = xmlDataDoc.SelectSingleNode("/StockMoves/StockMove/ReasonCode")
                ' Only the first StockMove's ReasonCode is read. If the node is missing,
                ' SelectSingleNode returns Nothing, and the outer Catch then clears the whole
                ' form.
                txtComment.Text = ResonCode.InnerText

                'import XML File Data to Palladium Database
                ds = New DataSet
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim cmd As SqlCommand = New SqlCommand("ReadCS_XML", cn)
                cmd.CommandType = CommandType.StoredProcedure
                ' The loaded document is re-read through an XmlTextReader and wrapped in SqlXml,
                ' so the procedure gets it as a typed xml parameter. Tables(0) is read as item
                ' lines and Tables(1) as serial rows.
                cmd.Parameters.Add(New SqlParameter("@XMLFile", SqlDbType.Xml, 0, ParameterDirection.Input, True, 0, 0, Nothing, DataRowVersion.Current, New SqlXml(New XmlTextReader(xmlDataDoc.InnerXml, XmlNodeType.Document, Nothing))))
                Dim da As New SqlDataAdapter(cmd)
                da.Fill(ds)

                If Not IsNothing(ds) And ds.Tables(0).Rows.Count > 0 Then

                    Dim decLineQty, decBinRequested As Decimal
                    Dim strBinCode As String, strNonAllowedBinCode As String
                    Dim lBinID As Long, lNonAllowedBinID As Long
                    For Each dtRow As DataRow In ds.Tables(0).Rows

                        '   Search and set the Enter And Select the Warehouse.
                        cboLocation.SelectedIndex = cboLocation.FindStringExact(CStr(dtRow(2)))
                        ' These are reset on every line, so a bin found for an earlier item cannot
                        ' carry over to an item that has none.
                        decBinRequested = 0
                        strBinCode = String.Empty
                        strNonAllowedBinCode = String.Empty
                        lBinID = 0
                        lNonAllowedBinID = 0

                        '   Check if we have a Bin that is Allowed to Issue From & Check if Item-Bin is Default
                        Dim sqIssueBinCmmd As New SqlCommand("SELECT tblInvLocBin.strBinCode AS BinCode, tblInvLocBin.lngId AS BinId FROM tblInvLocBin INNER JOIN tblInvExtBin ON tblInvLocBin.lngId = tblInvExtBin.lngBinId WHERE tblInvExtBin.strPartNumber = @SQstrPartNumber AND tblInvExtBin.strLocName = @SQstrLocName AND tblInvExtBin.bitDefault = 1", cn)
                        sqIssueBinCmmd.Parameters.AddWithValue("@SQstrPartNumber", CType(dtRow(0), String))
                        sqIssueBinCmmd.Parameters.AddWithValue("@SQstrLocName", CType(dtRow(2), String))

                        Using dtIssueBin As SqlDataReader = sqIssueBinCmmd.ExecuteReader
                            ' Every returned row overwrites the variables, so when several default
                            ' bins match, the last one read is kept.
                            While dtIssueBin.Read()
                                strBinCode = dtIssueBin.Item("BinCode")
                                lBinID = CType(dtIssueBin.Item("BinId"), Long)
                            End While
                            dtIssueBin.Close()
                        End Using

                        '   If we fail. search for the first allowed bin in that warehouse for that item.
                        If String.IsNullOrEmpty(strBinCode) Then
                            Dim sqIssueNonAllowBinCmmd As New SqlCommand("SELECT tblInvLocBin.strBinCode AS BinCode, tblInvLocBin.lngId AS BinId FROM tblInvLocBin INNER JOIN tblInvExtBin ON tblInvLocBin.lngId = tblInvExtBin.lngBinId WHERE tblInvExtBin.strPartNumber = @SQstrPartNumber AND tblInvExtBin.strLocName = @SQstrLocName AND tblInvExtBin.bitAllowed = 1", cn)
                            sqIssueNonAllowBinCmmd.Parameters.AddWithValue("@SQstrPartNumber", CType(dtRow(0), String))
                            sqIssueNonAllowBinCmmd.Parameters.AddWithValue("@SQstrLocName", CType(dtRow(2), String))
                            Using dtIssueBin As SqlDataReader = sqIssueNonAllowBinCmmd.ExecuteReader
                                ' As in the first lookup, the last allowed bin read is kept, not
                                ' the first.
                                While dtIssueBin.Read()
                                    strNonAllowedBinCode = dtIssueBin.Item("BinCode")
                                    lNonAllowedBinID = CType(dtIssueBin.Item("BinId"), Long)
                                End While
                                dtIssueBin.Close()
                            End Using
                        End If

                        '   If bin did not fail, then use the default bin.
                        If Not String.IsNullOrEmpty(strBinCode) And Len(strBinCode) > 0 Then
                            strNonAllowedBinCode = strBinCode
                            lNonAllowedBinID = lBinID
                        End If

                        flxAdjustment.Rows.Add()
                        ' Cells are addressed by intRowID rather than by the index Rows.Add
                        ' returns. The counter therefore has to stay equal to the grid's last row
                        ' index, with row 0 as the header.
                        intRowID += 1
                        flxAdjustment.Item(intRowID, Adjust_Cols.intRowID) = intRowID
                        flxAdjustment.Item(intRowID, Adjust_Cols.strPartNumber) = CType(dtRow(0), String)
                        flxAdjustment.Item(intRowID, Adjust_Cols.strPartDescription) = CType(dtRow(1), String)
                        flxAdjustment.Item(intRowID, Adjust_Cols.dblQty) = 0
                        flxAdjustment.Item(intRowID, Adjust_Cols.strAdjustBin) = strNonAllowedBinCode
                        flxAdjustment.Item(intRowID, Adjust_Cols.strBin) = strNonAllowedBinCode
                        flxAdjustment.Item(intRowID, Adjust_Cols.intBinID) = lNonAllowedBinID

                        '   Unit Cost (Inv / Piece), UOM Qty (Piece / UOM), QTY Per Bin, THEN Requested UOM Qty.
                        decBinRequested = CDec(Math.Round(CDec(dtRow(5)) / CDec(dtRow(6)), 4))
                        If CDec(dtRow(3)) < 0 Then
                            ' A negative source quantity is stored as its absolute value. For
                            ' example, -5 becomes 5 in both the issue and requested columns, so
                            ' the sign does not reach the grid.
                            flxAdjustment.Item(intRowID, Adjust_Cols.dblIssueQty) = CDec(dtRow(3)) * -1
                            flxAdjustment.Item(intRowID, Adjust_Cols.dblRequestedQty) = CDec(dtRow(3)) * -1
                        Else
                            flxAdjustment.Item(intRowID, Adjust_Cols.dblIssueQty) = CDec(dtRow(3))
                            flxAdjustment.Item(intRowID, Adjust_Cols.dblRequestedQty) = CDec(dtRow(3))

                        End If

                        decLineQty = CDec(dtRow(8))
                        If decLineQty = 0 Then
                            flxAdjustment.Item(intRowID, Adjust_Cols.dblUOMConv) = decBinRequested
                        Else
                            ' Example: column 7 = 25 and column 8 = 4 give a conversion of 6.25.
                            ' The zero check above keeps this division from running with a zero
                            ' divisor.
                            flxAdjustment.Item(intRowID, Adjust_Cols.dblUOMConv) = CDec(Math.Round(CDec(dtRow(7)) / decLineQty, 4))
                        End If

                        ' Line cost is issue quantity times conversion, rounded to 2 places. For
                        ' example, 3 × 6.25 gives 18.75.
                        flxAdjustment.Item(intRowID, Adjust_Cols.dblLineCost) = CDec(Math.Round(CDec(flxAdjustment.Item(intRowID, Adjust_Cols.dblIssueQty)) * CDec(flxAdjustment.Item(intRowID, Adjust_Cols.dblUOMConv)), 2))

                        ' Serialized Item Information was Calculated Above, and SerialNumber & Lot Number 
                        'columns should alway be Blank, if User Removes The Bins From Bin Grid later The SerialNumber & Lot Number 
                        'columns should be set to "Unassigned" From "Assigned" automatically
                        If CBool(dtRow(10)) = True And CBool(dtRow(12)) = True Then
                            ' Only lines where both flags are true get bitIsSerialItem set. Every
                            ' other line keeps that cell empty, so the serial loop below skips it.
                            flxAdjustment.Item(intRowID, Adjust_Cols.strSerialUnique) = "Unassigned"
                            flxAdjustment.Item(intRowID, Adjust_Cols.bitIsSerialItem) = CBool(dtRow(10))
                        End If

                        flxAdjustment.Item(intRowID, Adjust_Cols.bitIsSubAssembly) = CBool(dtRow(11))
                    Next

                    'Serial Numbers processing
                    oSerialNumbers = New clSerialNumbers
                    Dim i As Integer
                    ' The loop starts at 1 to skip the header row. It covers every grid row,
                    ' including rows that existed before this import.
                    For i = 1 To flxAdjustment.Rows.Count - 1
                        If CBool(flxAdjustment.Item(i, Adjust_Cols.bitIsSerialItem)) Then
                            Dim dr As New List(Of DataRow)
                            ' The whole serial table is scanned once for each serial line,
                            ' matching on OriginItemCode against the line's part number.
                            For Each drSerial As DataRow In ds.Tables(1).Rows
                                If drSerial("OriginItemCode") = CStr(flxAdjustment.Item(i, Adjust_Cols.strPartNumber)) Then dr.Add(drSerial)
                            Next
                            If dr.Count > 0 Then
                                For Each drow As DataRow In dr
                                    Dim oSerial As New clSerialNumber
                                    oSerial.LineNumber = i
                                    oSerial.SerialNumber = drow(1)
                                    ' The quantity goes through a string before the decimal
                                    ' conversion. The expiry date is read only when the column 5
                                    ' flag is true.
                                    oSerial.Quantity = CDec(CStr(drow(2)))
                                    oSerial.Unit = drow(3)
                                    oSerial.ExpiryDateExists = drow(5)
                                    If CBool(drow(5)) Then oSerial.ExpiryDate = CDate(drow(6))
                                    ' Serial records take the bin and bin ID already placed on the
                                    ' grid row, not a bin from the serial table.
                                    oSerial.Bin = flxAdjustment.Item(i, Adjust_Cols.strAdjustBin)
                                    oSerial.BinID = flxAdjustment.Item(i, Adjust_Cols.intBinID)
                                    oSerial.InvSerialType = drow(8)
                                    oSerial.SerialLotType = drow(7)
                                    oSerial.DimensionExists = drow(9)
                                    oSerial.Dimension = drow(10)
                                    oSerialNumbers.Add(oSerial)
                                Next
                            End If

                            ' oSerialNumbers is created once before the loop, so each serial row's
                            ' UserData refers to the same collection. That collection holds the
                            ' entries added so far, and their LineNumber values tell the rows
                            ' apart.
                            If oSerialNumbers.Count > 0 Then
                                flxAdjustment.Rows(i).UserData = oSerialNumbers
                                flxAdjustment.Item(i, Adjust_Cols.strSerialUnique) = "Assigned"
                            Else
                                If CBool(flxAdjustment.Item(i, Adjust_Cols.bitIsSerialItem)) = True Then flxAdjustment.Item(i, Adjust_Cols.strSerialUnique) = "Unassigned"
                            End If
                        End If
                    Next
                End If

                ' Once the import finishes, part numbers are locked, so imported lines cannot be
                ' re-keyed to other items.
                flxAdjustment.Cols.Item(Adjust_Cols.strPartNumber).AllowEditing = False
            End If
        Catch ex As Exception
            btnImportXMLFile.Tag = ""
            ' Any failure after the duplicate check, such as a missing node, a bad conversion or a
            ' procedure error, clears the Tag and the form.
            Call mSystemVariables.ErrorDialog.Show(ex, Me, False) : ClearForm(True, False, True)
        Finally
            ' This Finally runs on every exit after the Try begins, including a cancelled dialog
            ' and a rejected duplicate.
            flxAdjustment.Redraw = True
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub cboToLoc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboToLoc.SelectedIndexChanged
        ' The index is saved for use elsewhere; a value of -1 means no destination is selected.
        intToLocationIndex = cboToLoc.SelectedIndex
    End Sub

    Private Sub txtEmpNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmpNumber.TextChanged
        ' For issues and bill credits, any change to the employee number drops every data line and
        ' clears the authorization tracking. If PL_IREmpMandatory is set, editing is allowed only
        ' while an employee number is present.
        If AdjustmentType = mEnums.PL_AdjustmentDocType.TransferAdj Or AdjustmentType = mEnums.PL_AdjustmentDocType.BillCredit Then
            'AUTHORIZATION: Detect a change of employee# on the same adjustment
            If mSystemVariables.PL_IREmpMandatory Then
                If Len(txtEmpNumber.Text) > 0 Then
                    flxAdjustment.AllowEditing = True
                Else
                    flxAdjustment.AllowEditing = False
                End If
            Else
                flxAdjustment.AllowEditing = True
            End If
            flxAdjustment.Rows.Count = 1
            ValidateGridAddNewIfNeeded()
            oAuthorizeTracking.Clear()
        End If

        ' The flag is set on every change, before any lookup runs.
        blnApplyToAllLines = True

        ' This runs on each keystroke, so a lookup is made for every partial employee number
        ' typed. Department goes back to the first item and the approver is cleared even when no
        ' employee matches.
        If Me.flxAdjustment.AllowEditing AndAlso Len(txtEmpNumber.Text) > 0 Then
            cboDepartment.SelectedIndex = 0
            cboApprovers.SelectedIndex = -1
            cn.Close()

            Dim strPinNo As String = String.Empty
            Dim intFingerprintCount As Integer = 0
            Dim blnRemoveEmp As Boolean = False
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' ExecuteScalar reads the flag from the first row of tblCoOpts.
            Dim blnEnforceSecurity As Boolean = CBool(New SqlCommand("SELECT bitIREnforceSecurity FROM tblCoOpts", cn).ExecuteScalar())
            Dim sqCmd As New SqlCommand("SELECT intDept, strDefaultApprover, dteBudgetDate, bitNonBudgetRefNo,imgEmpPhoto, ISNULL(strPinNo,'') AS strPinNo,(Select Count(*) from tblEmpFingerprints where tblEmpFingerprints.strEmpNumber=tblEmployees.strEmpNumber) as intFingerPrintCount FROM tblEmployees WHERE strEmpNumber = @SQEmpNumber", cn)
            sqCmd.Parameters.AddWithValue("@SQEmpNumber", Me.txtEmpNumber.Text)
            Using emp As SqlDataReader = sqCmd.ExecuteReader
                While emp.Read()
                    If AdjustmentType = mEnums.PL_AdjustmentDocType.TransferAdj Then
                        If blnEnforceSecurity = True Then
                            ' The PIN is decrypted only to test whether one exists. It is required
                            ' only for issues when tblCoOpts enforces security.
                            strPinNo = EncryptionHelper.DecryptString(emp.Item("strPinNo"), SystemVariables.PL_EncryptKeyOwnership)
                            intFingerprintCount = emp.Item("intFingerPrintCount")

                            ' An employee with neither a PIN nor a fingerprint is rejected.
                            ' Clearing txtEmpNumber fires this handler again while the reader is
                            ' still open. With empty text, that nested call skips the lookup but
                            ' can still reset the grid for issues and bill credits.
                            If String.IsNullOrWhiteSpace(strPinNo) And intFingerprintCount <= 0 Then
                                MessageBox.Show("Fingerprint or Pin does not exist for Employee (" & txtEmpNumber.Text & ").", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                txtEmpNumber.Text = String.Empty
                                txtEmpName.Text = String.Empty
                                blnRemoveEmp = True
                                Exit While
                            End If
                        End If
                    End If
                    If Not emp.Item(0) Is DBNull.Value Then
                        ' Item 0 is skipped. Every other item must start with a numeric
                        ' code and a space, or CInt throws. The last matching item wins.
                        For intIndex As Integer = 1 To (cboDepartment.Items.Count - 1)
                            'MAKE SURE WE READ THE NUMBER BEFORE THE FIRST SPACE OF CBO ITEM
                            If CInt(Split(CType(cboDepartment.Items(intIndex), String), " ")(0)) = CInt(emp.Item(0)) Then
                                cboDepartment.SelectedIndex = intIndex
                            End If
                        Next
                    End If
                    If Not emp.Item(1) Is DBNull.Value Then cboApprovers.SelectedItem = CType(emp.Item(1), String)
                    If Not emp.Item(2) Is DBNull.Value Then
                        ' Only the month and day are kept; the year is replaced with the current
                        ' year. If the stored date is February 29 and the current year is not a
                        ' leap year, the Date constructor throws.
                        dteBudgetDate = CType(emp.Item(2), Date)
                        dteBudgetDate = New Date(Now.Year, dteBudgetDate.Month, dteBudgetDate.Day)
                    End If
                    ' A null in this column makes the cast throw, because there is no DBNull check
                    ' here.
                    blnNonBudgetRefNo = CType(emp.Item(3), Boolean)
                    If Not emp.Item(4) Is DBNull.Value Then
                        ' The right edge is saved so the box can widen or narrow while staying
                        ' aligned on the right.
                        Dim marginRight As Integer = pbEmpPhoto.Location.X + pbEmpPhoto.Width
                        Dim arrImage() As Byte = CType(emp.Item(4), Byte())
                        Dim newImage As System.Drawing.Image = System.Drawing.Image.FromStream(New System.IO.MemoryStream(arrImage))

                        Dim imgSize As System.Drawing.Size = newImage.Size
                        Dim aspectRatio As Double = imgSize.Height / imgSize.Width

                        ' Width follows the image's proportions at the current box height.
                        ' Example: a 100-wide, 200-high image has ratio 2, so an 80-high box
                        ' becomes 40 wide and its X is moved to keep the right edge in place.
                        pbEmpPhoto.Width = Convert.ToInt32(Math.Round(pbEmpPhoto.Height / aspectRatio))
                        pbEmpPhoto.Location = New System.Drawing.Point(marginRight - pbEmpPhoto.Width, pbEmpPhoto.Location.Y)
                        pbEmpPhoto.Image = newImage
                        pbEmpPhoto.SizeMode = PictureBoxSizeMode.StretchImage
                        pbEmpPhoto.Visible = True
                    Else
                        pbEmpPhoto.Image = Nothing
                        pbEmpPhoto.Visible = False
                    End If
                End While
                emp.Close()
                ' The connection is closed here, inside the Using, after all rows are read.
                cn.Close()
            End Using

            'AUTHORIZATION: Detect a change of employee# on the same adjustment
            If blnIsConversion And blnRemoveEmp Then
                ' This applies only when the employee was rejected during conversion. The grid and
                ' the form are then cleared together.
                flxAdjustment.Rows.Count = 1
                ClearForm(True, False, True)
            End If

            If blnEmpLineLevel Then
                'IF (EMP# CHANGED) AND (LINE ITEMS EXIST) THEN
                Dim blnChangeLineEmps As Boolean = False
                For intIndex As Integer = 1 To flxAdjustment.Rows.Count - 1
                    ' The comparison ignores case. One line with a different employee is enough to
                    ' offer the change to all lines.
                    If StrComp(flxAdjustment.Item(intIndex, Adjust_Cols.strEmpNumber), txtEmpNumber.Text, CompareMethod.Text) <> 0 Then
                        blnChangeLineEmps = True
                        Exit For
                    End If
                Next
                If blnChangeLineEmps AndAlso flxAdjustment.Rows.Count > 1 Then
                    If MessageBox.Show("Apply Employee change to All Lines?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        For intIndex As Integer = 1 To flxAdjustment.Rows.Count - 1
                            ' Only lines with a non-empty part number are updated, so blank
                            ' trailing rows stay unchanged.
                            If flxAdjustment.Item(intIndex, Adjust_Cols.strPartNumber) IsNot Nothing Then
                                If CType(flxAdjustment.Item(intIndex, Adjust_Cols.strPartNumber), String).Length > 0 Then
                                    flxAdjustment.Item(intIndex, Adjust_Cols.strEmpNumber) = txtEmpName.Text
                                End If
                            End If
                        Next
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub cmdFindEmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindEmp.Click
        Dim oForm As New frmEmployeePicker("")
        If oForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Setting the number after the name raises txtEmpNumber.TextChanged, which performs
            ' the full employee lookup.
            txtEmpName.Text = oForm.strEmpNamePicked
            txtEmpNumber.Text = oForm.strEmpNumberPicked
        End If
    End Sub

    Private Sub Panel3_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Panel3.DragDrop, Panel1.DragDrop
        ' Both panels share these handlers. Dropped files are passed on with the form's
        ' strTempGuid and btnFiles.
        Call clCommonFunctions.FileDragDrop(sender, e, strTempGuid, btnFiles)
    End Sub

    Private Sub Panel3_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Panel3.DragEnter, Panel1.DragEnter
        Call clCommonFunctions.FileDragEnter(sender, e)
    End Sub

    ''' <summary>
    ''' Returns True when validation passes. For issues, it checks that the per-bin issue quantities
    ''' in listInvBinExtRowID add up to each grid line's issue quantity, and it shows a message and
    ''' stops at the first line that does not match.
    ''' </summary>
    Private Function CheckBinQtyandRowIds() As Boolean
        Try
            ' Only issues are checked; every other type passes.
            If AdjustmentType = mEnums.PL_AdjustmentDocType.TransferAdj Then
                For intIndex As Integer = 1 To flxAdjustment.Rows.Count - 1
                    ' The sum covers the bin entries whose intRowId matches the line, and a line
                    ' with no bin entries sums to 0. Example: entries of 2 and 3 give 5, which
                    ' passes for a line quantity of 5 and fails for 6.
                    Dim sumBinQty = Aggregate x As InvBinExt In Me.listInvBinExtRowID Where x.intRowId = flxAdjustment.Item(intIndex, Adjust_Cols.intRowID) Into Sum(x.decIssueQty)
                    If CDec(sumBinQty) <> CDec(flxAdjustment.Item(intIndex, Adjust_Cols.dblIssueQty)) Then
                        MessageBox.Show("Issued Bin Qty (" & CStr(sumBinQty) & ") is not equal to Line Qty (" & CStr(flxAdjustment.Item(intIndex, Adjust_Cols.dblIssueQty)) & ") on line item " & CStr(flxAdjustment.Item(intIndex, Adjust_Cols.intRowID)) & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                Next
            End If
            Return True
        Catch ex As Exception
            ' Any exception fails validation silently, with no message to the user.
            Return False
        End Try
    End Function
#End Region


End Class
End Namespace
