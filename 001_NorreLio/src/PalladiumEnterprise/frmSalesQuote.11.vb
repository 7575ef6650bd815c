' Lets a sales quote expand its lines into container items, lets the user adjust them in a dialog,
' and writes the result back into the quote grid. The function builds a working table in one of
' two ways: from lines already marked as container items (column 50), or, when one line is being
' edited, from the container definitions of that line's part, sized from its quantity. The rows
' are then grouped by part, location and a line GUID (column 55), their counts are summed, and
' they are shown in frmInvItemContainers. The GUID ties container lines to the line they came
' from. On OK, the grouped dialog rows update matching quote lines or add new ones through
' FlxAfterEdit and ValidateGridAddNewIfNeeded, while the Tag of btnCheckContainers acts as a busy
' flag.
Imports System.Data.SqlClient
Imports DevExpress.XtraRichEdit.Commands
Imports DevExpress.Pdf.Native
Imports C1.Win.C1FlexGrid
Imports System.Net.Mail
Imports System.Data.Common
Imports NorreLio.PalladiumEnterprise.DSGlobal
Imports System.Threading.Thread
Imports System.Text.RegularExpressions
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesQuote
    Inherits Form

    ''' <summary>
    ''' Returns True when the dialog was accepted or there was nothing to show. Returns False when
    ''' busy, recording, cancelled or on any caught error, since the error paths either return False
    ''' or reach no Return. blnEdit together with intRow selects the grid row whose part is expanded
    ''' into container items.
    ''' </summary>
    Private Function CheckContainersBtn(blnFromContainer As Boolean, Optional blnEdit As Boolean = False, Optional intRow As Integer = 0) As Boolean
        ' Exit Function here returns False without reaching the Finally below, so the Busy tag set
        ' by the running call is left for that call to reset.
        If btnCheckContainers.Tag = "Busy" Then Exit Function
        ' While btnRecord is tagged "Record", nothing is built or shown.
        If btnRecord.Tag = "Record" Then Return False
        blnContainerItemsOpened = True
        Dim frmInvItemContainer As New frmInvItemContainers
        Try
            ' Tries to drop the data rows below the dialog grid's header row; removal errors are
            ' ignored.
            For i As Integer = 1 To frmInvItemContainer.flxItemContainers.Rows.Count - 1
                Try
                    frmInvItemContainer.flxItemContainers.Rows.Remove(i)
                Catch

                End Try
            Next
        Catch

        End Try

        ' Set only after the early exits, so that every path from here passes the outer Finally
        ' that clears it.
        btnCheckContainers.Tag = "Busy"
        Try
            ' Columns are written by position (0 to 6) below, so this order must match the
            ' dtNewRow assignments and the grid columns filled later.
            Dim dtContainers As New DataTable
            dtContainers.Columns.Add("strPartItemNumber", GetType(String))
            dtContainers.Columns.Add("strLocDesc", GetType(String))
            dtContainers.Columns.Add("strDesc", GetType(String))
            dtContainers.Columns.Add("decQuantity", GetType(Decimal))
            dtContainers.Columns.Add("ContainerItems", GetType(Decimal))
            dtContainers.Columns.Add("strLocName", GetType(String))
            dtContainers.Columns.Add("uidGUID", GetType(System.Guid))


            Dim group
            Dim GroupResult
            Dim dtContainerItems As DataTable

            Try
                ' One connection serves every query in both branches, and the Finally after them
                ' closes it.
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' Container mode copies each quote line already flagged in column 50, keeping its
                ' column 4 quantity as the container item count.
                If blnFromContainer = True Then
                    For i As Integer = 1 To flxSales.Rows.Count - 1
                        If flxSales(i, 50) Then

                            Dim decItemQty As Decimal = 0
                            Dim strDesc As String = ""
                            'Get the Quantity of Containers this Part has
                            Dim SQLGetPartSize As New SqlCommand("SELECT ISNULL(decQuantity,0) FROM tblInvContainers WHERE strPartItemNumber = @SQstrPartNumber", cn)
                            SQLGetPartSize.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxSales(i, 1)))
                            ' ExecuteScalar returns Nothing when the part has no container row,
                            ' and CDec turns that into 0, so a missing part gets a size of 0
                            ' rather than an error.
                            decItemQty = CDec(SQLGetPartSize.ExecuteScalar())

                            Dim SQLGetPartDesc As New SqlCommand("SELECT strDesc FROM tblInvLoc WHERE strLocName = @SQstrLocName", cn)
                            SQLGetPartDesc.Parameters.AddWithValue("@SQstrLocName", CStr(flxSales(i, 2)))
                            ' Convert.ToString yields an empty string when the location is not
                            ' found.
                            strDesc = Convert.ToString(SQLGetPartDesc.ExecuteScalar())

                            Dim dtNewRow As DataRow
                            dtNewRow = dtContainers.Rows.Add()

                            dtNewRow(0) = CStr(flxSales(i, 1))
                            dtNewRow(1) = strDesc
                            dtNewRow(2) = CStr(flxSales(i, 3))
                            dtNewRow(3) = decItemQty
                            dtNewRow(4) = CDec(flxSales(i, 4))
                            dtNewRow(5) = CStr(flxSales(i, 2))
                            dtNewRow(6) = flxSales(i, 55)

                        End If
                    Next
                Else

                    For i As Integer = 1 To flxSales.Rows.Count - 1
                        ' In edit mode only the row at intRow is expanded from its part's
                        ' container definitions; every other row goes to the Else branch.
                        If blnEdit And intRow = i Then


                            ' Looks up the container definitions whose parent part (strPartNumber)
                            ' is the line's part. It returns the container part, its description,
                            ' units per container and the round-up flag, plus the location name
                            ' and description for the line's location.
                            Dim cmdGetContainerItems As New SqlCommand("SELECT tblInvContainers.strPartNumber, tblInvContainers.strPartItemNumber, tblInv.strDesc, tblInvContainers.decQuantity, @SQstrLocName AS strLocName, ISNULL((SELECT strDesc FROM tblInvLoc WHERE strLocName = @SQstrLocName),'') AS 'strLocDesc', tblInvContainers.bitRoundUp FROM tblInvContainers INNER JOIN tblInv ON tblInvContainers.strPartItemNumber = tblInv.strPartNumber WHERE tblInvContainers.strPartNumber = @SQstrPartNumber", cn)
                            cmdGetContainerItems.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxSales(i, 1)))
                            cmdGetContainerItems.Parameters.AddWithValue("@SQstrLocName", CStr(flxSales(i, 2)))

                            'Get the DataTable of Containers
                            'Copy the DataTable to a LINQ and Group it.

                            Using ReadOnlyConditionReader As SqlDataReader = cmdGetContainerItems.ExecuteReader
                                If ReadOnlyConditionReader.HasRows = True Then
                                    ' Gives the source line a GUID before any container rows are
                                    ' made, so each generated row carries it in uidGUID and can
                                    ' later be matched back to that line.
                                    If flxSales(i, 55) Is Nothing Then flxSales(i, 55) = System.Guid.NewGuid
                                    Do While ReadOnlyConditionReader.Read()


                                        ' The row is added first and removed again further down if
                                        ' no containers are needed.
                                        Dim dtNewRow As DataRow = dtContainers.Rows.Add()

                                        'Check if the Number of Containers can be rounded up or down.

                                        Dim opt As Decimal = CDec(flxSales(i, 4))
                                        Dim containeritms As Decimal = 0
                                        Dim bitRoundUp As Boolean = CBool(ReadOnlyConditionReader("bitRoundUp"))

                                        ' A negative line quantity yields no containers, so its
                                        ' row is dropped below.
                                        If opt >= 0 Then
                                            Dim containeritm As Decimal
                                            ' A decQuantity of 0 throws here. The Catch after
                                            ' the loops then reports the error, and nothing is
                                            ' shown or added.
                                            containeritm = (opt / CDec(ReadOnlyConditionReader("decQuantity")))
                                            ' Whole containers come from truncating quantity
                                            ' divided by units per container, and a remainder adds
                                            ' one more only when bitRoundUp is set. Example:
                                            ' quantity 25 at 10 per container gives 2.5, so 2
                                            ' containers, or 3 with round-up; quantity 5 without
                                            ' round-up gives 0.
                                            containeritms = containeritms + Math.Truncate(containeritm)
                                            If (containeritm - (Math.Truncate(containeritm))) > 0 Then
                                                If bitRoundUp = True Then
                                                    containeritms = containeritms + 1
                                                End If
                                            End If
                                        Else
                                            containeritms = containeritms + 0
                                        End If

                                        ' Rows with zero containers are removed, so they never
                                        ' reach the grouping or the dialog.
                                        If containeritms > 0 Then
                                            dtNewRow(0) = ReadOnlyConditionReader("strPartItemNumber")
                                            dtNewRow(1) = ReadOnlyConditionReader("strLocDesc")
                                            dtNewRow(2) = ReadOnlyConditionReader("strDesc")
                                            dtNewRow(3) = ReadOnlyConditionReader("decQuantity")
                                            dtNewRow(4) = containeritms
                                            dtNewRow(5) = ReadOnlyConditionReader("strLocName")
                                            dtNewRow(6) = flxSales(i, 55)
                                        Else
                                            Try
                                                dtContainers.Rows.Remove(dtNewRow)
                                            Catch

                                            End Try

                                        End If

                                    Loop
                                    ReadOnlyConditionReader.Close()
                                End If
                            End Using
                        Else
                            ' Keeps existing container lines that belong to other source lines, so
                            ' the dialog shows them alongside the freshly expanded ones. Lines
                            ' carrying the edited row's GUID are left out, since the expansion
                            ' above produces that line's container rows.
                            If CBool(flxSales(i, 50)) And flxSales(i, 55) <> flxSales(intRow, 55) Then
                                Dim decItemQty As Decimal = 0
                                Dim strDesc As String = ""
                                'Get the Quantity of Containers this Part has
                                Dim SQLGetPartSize As New SqlCommand("SELECT ISNULL(decQuantity,0) FROM tblInvContainers WHERE strPartItemNumber = @SQstrPartNumber", cn)
                                SQLGetPartSize.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxSales(i, 1)))
                                decItemQty = CDec(SQLGetPartSize.ExecuteScalar())

                                Dim SQLGetPartDesc As New SqlCommand("SELECT strDesc FROM tblInvLoc WHERE strLocName = @SQstrLocName", cn)
                                SQLGetPartDesc.Parameters.AddWithValue("@SQstrLocName", CStr(flxSales(i, 2)))
                                strDesc = Convert.ToString(SQLGetPartDesc.ExecuteScalar())

                                Dim dtNewRow As DataRow
                                dtNewRow = dtContainers.Rows.Add()

                                dtNewRow(0) = CStr(flxSales(i, 1))
                                dtNewRow(1) = strDesc
                                dtNewRow(2) = CStr(flxSales(i, 3))
                                dtNewRow(3) = decItemQty
                                dtNewRow(4) = CDec(flxSales(i, 4))
                                dtNewRow(5) = CStr(flxSales(i, 2))
                                dtNewRow(6) = flxSales(i, 55)

                            End If
                        End If
                    Next
                End If
            Catch ex As Exception
                ' Any database or conversion error here ends the call with False, and the outer
                ' Finally still resets the busy tag and disposes the dialog.
                MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            Finally
                Try
                    ' ConnectionState converts to Boolean, so any state other than Closed (0)
                    ' leads to a close.
                    If cn.State Then cn.Close()
                Catch

                End Try
            End Try


            ' Merges rows that share part, location description, part description, units per
            ' container, GUID and location name, summing their container counts. Example: two rows
            ' for the same container part and GUID with counts 3 and 2 become one row with 5.
            Dim q = From row1 In dtContainers.AsEnumerable()
                    Group By Item = New With {Key .PartNumber = row1.Field(Of String)("strPartItemNumber"),
                                              Key .LocationDescription = row1.Field(Of String)("strLocDesc"),
                                              Key .PartDescription = row1.Field(Of String)("strDesc"),
                                              Key .Quantity = row1.Field(Of Decimal)("decQuantity"),
                                              Key .GUID = row1.Field(Of System.Guid)("uidGUID"),
                                              Key .LocationName = row1.Field(Of String)("strLocName")} Into NameGroup = Group
                    Select PartNumber = Item.PartNumber,
                           LocationDescription = Item.LocationDescription,
                           PartDescription = Item.PartDescription,
                           Quantity = Item.Quantity,
                           LocationName = Item.LocationName,
                           GUID = Item.GUID,
                           ContainerItems = NameGroup.Sum(Function(r) r.Field(Of Decimal)("ContainerItems"))

            GroupResult = q

            ' Convert your collection into a DataTable
            dtContainerItems = New DataTable()
            ' Copy followed by Rows.Clear gives an empty table with the same schema and column
            ' order as dtContainers.
            dtContainerItems = dtContainers.Copy()
            dtContainerItems.Rows.Clear()
            Dim groupType = GroupResult.GetType.GetGenericArguments()(0)
            Dim RetValue = groupType.GetProperty("RetValue")

            ' group is untyped, so its members are resolved by name at run time, and the names
            ' used must match the Select clause above.
            For Each group In GroupResult
                Dim strPartNumber As String = group.PartNumber

                Dim strLocationDescription As String = group.LocationDescription
                Dim strPartDescription As String = group.PartDescription
                Dim decQuantity As String = group.Quantity
                Dim intContainerItems As String = group.ContainerItems
                Dim strLocationName As String = group.LocationName
                Dim uidGUID As System.Guid = group.GUID

                dtContainerItems.Rows.Add(strPartNumber, strLocationDescription,
                                          strPartDescription, decQuantity,
                                          intContainerItems, strLocationName, uidGUID)

            Next


            ' A grid row is added for each grouped row and removed again when its container count
            ' is not above zero, so only positive counts are shown.
            For Each row As DataRow In dtContainerItems.Rows

                Dim rowX As C1.Win.C1FlexGrid.Row
                rowX = frmInvItemContainer.flxItemContainers.Rows.Add()
                If row.Item("ContainerItems") > 0 Then
                    rowX(0) = row.Item("strPartItemNumber")
                    rowX(1) = row.Item("strLocDesc")
                    rowX(2) = row.Item("strDesc")
                    rowX(3) = row.Item("decQuantity")
                    rowX(4) = row.Item("ContainerItems")
                    ' Column 5 is filled from FetchInvLocation with the container part and
                    ' location name, and this same column is read back as the location after the
                    ' dialog.
                    rowX(5) = FetchInvLocation(CStr(row.Item("strPartItemNumber")), True, CStr(row.Item("strLocName")))
                    rowX(6) = row.Item("uidGUID")
                Else
                    Try
                        frmInvItemContainer.flxItemContainers.Rows.Remove(rowX)
                    Catch

                    End Try

                End If


            Next

            Try


                ' Row 0 is the header, so more than one row means at least one container item is
                ' available.
                If frmInvItemContainer.flxItemContainers.Rows.Count > 1 Then
                    If frmInvItemContainer.ShowDialog = DialogResult.OK Then

                        Dim dt As New DataTable()
                        dt.Columns.Add("strPartItemNumber", GetType(String))
                        dt.Columns.Add("strLocName", GetType(String))
                        dt.Columns.Add("Quantity", GetType(Decimal))
                        dt.Columns.Add("uidGUID", GetType(System.Guid))

                        ' Reads back the dialog grid after the user's edits, taking part (0),
                        ' location (5), count (4) and GUID (6) and skipping the header row.
                        For Each row As C1.Win.C1FlexGrid.Row In frmInvItemContainer.flxItemContainers.Rows
                            If row.Index > 0 Then
                                dt.Rows.Add(row(0), row(5), row(4), row(6))
                            End If
                        Next
                        ' Groups the edited rows again by part, location and GUID, so duplicates
                        ' entered in the dialog become one summed quantity.
                        Dim qs = From row In dt.AsEnumerable()
                                 Group By Item = New With {Key .PartNumber = row.Field(Of String)("strPartItemNumber"),
                                                           Key .Location = row.Field(Of String)("strLocName"),
                                                           Key .GUID = row.Field(Of System.Guid)("uidGUID")} Into NameGroup = Group
                                 Select Part = Item.PartNumber,
                                        Location = Item.Location,
                                        GUID = Item.GUID,
                                        Sum = NameGroup.Sum(Function(r) r.Field(Of Decimal)("Quantity"))

                        Dim LineGroupResult
                        ' Convert your collection into a DataTable
                        Dim dtLineItems As DataTable
                        dtLineItems = New DataTable()
                        dtLineItems.Columns.Add("strPartItemNumber", GetType(String))
                        dtLineItems.Columns.Add("strLocName", GetType(String))
                        dtLineItems.Columns.Add("Quantity", GetType(Decimal))
                        dtLineItems.Columns.Add("uidGUID", GetType(System.Guid))

                        LineGroupResult = qs
                        Dim lineGroupType = LineGroupResult.GetType.GetGenericArguments()(0)
                        Dim LineRetValue = lineGroupType.GetProperty("RetValue")
                        For Each group In LineGroupResult
                            Dim strPartNumber As String = group.Part
                            Dim strLocationName As String = group.Location
                            Dim uidSGUID As System.Guid = group.GUID
                            Dim douSum As String = group.Sum

                            dtLineItems.Rows.Add(strPartNumber, strLocationName, douSum, uidSGUID)
                        Next

                        For Each row As DataRow In dtLineItems.Rows
                            Dim blnFound As Boolean = False
                            For Each rowX As C1.Win.C1FlexGrid.Row In flxSales.Rows
                                If rowX.Index > 0 Then
                                    ' A quote line matches when its part, container flag and GUID
                                    ' all agree; the location is not part of the match. Every
                                    ' matching line gets the summed quantity and is reprocessed
                                    ' through FlxAfterEdit for column 4.
                                    If rowX(1) = row(0) And rowX(50) = True And rowX(55) = row(3) Then
                                        blnFound = True
                                        rowX(4) = row(2)
                                        FlxAfterEdit(4, rowX.Index, False)
                                    End If

                                End If
                            Next
                            If blnFound = False Then
                                Try
                                    ' CInt rounds the quantity, so a total of 0.4 becomes 0 and no
                                    ' line is added. Conversion errors are swallowed and the row
                                    ' is skipped.
                                    If CInt(row(2)) > 0 Then
                                        ' Gets a last row to fill. Each column is then set and
                                        ' passed to FlxAfterEdit in the order part, location,
                                        ' quantity, so the location and quantity are applied after
                                        ' the part has been processed.
                                        ValidateGridAddNewIfNeeded(False)
                                        Dim flexRow As C1.Win.C1FlexGrid.Row = flxSales.Rows(flxSales.Rows.Count - 1)
                                        flexRow(1) = row(0)
                                        FlxAfterEdit(1, flexRow.Index, False)
                                        flexRow(2) = row(1)
                                        FlxAfterEdit(2, flexRow.Index, False)
                                        flexRow(4) = row(2)
                                        FlxAfterEdit(4, flexRow.Index, False)
                                        ' The flag and GUID are set after the FlxAfterEdit calls,
                                        ' marking the new line as a container item tied to its
                                        ' source line.
                                        flexRow(50) = True
                                        flexRow(55) = row(3)
                                        ValidateGridAddNewIfNeeded(False)
                                    End If
                                Catch

                                End Try


                            End If

                        Next

                    Else
                        ' Cancelling the dialog leaves the quote grid unchanged and returns False.
                        Return False
                    End If
                Else
                    ' The warning is shown only in container mode; an edit that yields no
                    ' container items returns True silently.
                    If blnFromContainer = True Then
                        MessageBox.Show("No Container Items exist for the Selected Items", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End If
                Return True

            Catch ex As Exception
                ' An error while applying the dialog is reported, and since no Return follows, the
                ' function returns False.
                MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try


        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on every path after the busy flag was set, including the Return statements
            ' above, so the button can be used again and the dialog form is released.
            btnCheckContainers.Tag = ""
            frmInvItemContainer.Dispose()
        End Try


    End Function

End Class
End Namespace
