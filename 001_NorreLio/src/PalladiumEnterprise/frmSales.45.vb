' Builds the container items needed for the lines of the sales grid flxSales. It then either shows
' them in a frmInvItemContainers dialog for the user to adjust, or, when run on the fly, appends
' them straight to the grid. Container rules come from tblInvContainers and tblInv over the shared
' SQL connection cn and are collected in a DataTable. LINQ grouping then merges duplicates before
' the rows are copied into the dialog grid. In flxSales, columns 1 to 4 hold part number,
' description, location name and quantity, column 73 flags a container line, and column 80 holds
' the GUID tying container lines to the sold line they came from. btnCheckContainers.Tag stops the
' routine running twice at once.
Imports C1.Win.C1FlexGrid
Imports Palladium.BusinessService
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports C1.Win.C1Ribbon
Imports System.Net.Mail
Imports C1.Win.C1Pdf
Imports MimeKit
Imports OpenPop.Mime
Imports Excel = Microsoft.Office.Interop.Excel
Imports DevExpress.XtraRichEdit
Imports DevExpress.Pdf
Imports System.Management
Imports System.Security.Cryptography
Imports C1.C1Excel
Imports Palladium.Views
Imports Palladium.Entities
Imports Palladium.DAL
Imports Palladium.Common
Imports Palladium.Controls
Imports Palladium.ViewModels
Imports System.ComponentModel
Imports System.Data.Linq
Imports DevExpress.XtraRichEdit.Layout

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits Form


#Region " Check Containers "

    ''' <summary>
    ''' blnFromContainer lists the container lines already in the grid. Otherwise, rows are computed
    ''' from container rules: only for row intRow when blnEdit is set, or for every row when
    ''' blnProcessOnFly is set, which also skips the dialog. Returns True only after a dialog is
    ''' accepted or when there was nothing to show; every other path, including a busy button, ends
    ''' as False.
    ''' </summary>
    Friend Function CheckContainersBtn(ByVal blnFromContainer As Boolean, Optional ByVal blnEdit As Boolean = False, Optional ByVal intRow As Integer = 0, Optional ByVal blnProcessOnFly As Boolean = False) As Boolean
        ' Re-entrancy guard: the Tag is set to "Busy" once setup is done and cleared in the outer
        ' Finally, so a second call while one runs does nothing and returns the default False.
        If Not btnCheckContainers.Tag = "Busy" Then
            ' In record mode the check is refused before any state changes, so the Busy tag is
            ' never set and no dialog form is created.
            If btnRecord.Tag = "Record" Then
                Return False
            End If
            ' Set as soon as the check proceeds, even if it later fails or the dialog is
            ' cancelled.
            blnContainerItemsOpened = True
            ' A new dialog form is made on each call and disposed in the outer Finally on every
            ' path after this point.
            Dim frmItemContainers As New frmInvItemContainers
            Dim i As Integer
            Try
                For i = 1 To frmItemContainers.flxItemContainers.Rows.Count - 1
                    Try
                        frmItemContainers.flxItemContainers.Rows.Remove(i)
                    Catch ex As Exception
                    End Try
                Next i
            Catch ex As Exception
            End Try
            btnCheckContainers.Tag = "Busy"
            Try
                ' Column order matches the dialog grid's columns 0 to 6, so rows can later be
                ' copied across by position.
                Dim dtGrid As New DataTable
                With dtGrid
                    .Columns.Add("strPartItemNumber", GetType(String))
                    .Columns.Add("strLocDesc", GetType(String))
                    .Columns.Add("strDesc", GetType(String))
                    .Columns.Add("decQuantity", GetType(Decimal))
                    .Columns.Add("ContainerItems", GetType(Decimal))
                    .Columns.Add("strLocName", GetType(String))
                    .Columns.Add("uidGUID", GetType(Guid))
                End With

                Try

                    ' The shared connection is opened only if needed, but the Finally below closes
                    ' it whatever state it was in before the call.
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If
                    ' Lists existing container lines (column 73 set) as they stand, so the dialog
                    ' shows current quantities for editing.
                    If blnFromContainer Then
                        For i = 1 To Me.flxSales.Rows.Count - 1
                            If CBool(flxSales.Item(i, 73)) Then
                                Dim decStockItemQty As Decimal = 0
                                Dim strStockLoc As String = ""
                                ' Looks up the per-container quantity for the container item. If
                                ' no row matches, ExecuteScalar gives Nothing and CDec turns it
                                ' into 0.
                                Dim cmd As New SqlClient.SqlCommand("SELECT ISNULL(decQuantity,0) FROM tblInvContainers WHERE strPartItemNumber = @SQstrPartNumber", cn)
                                cmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxSales.Item(i, 1)))
                                decStockItemQty = CDec(cmd.ExecuteScalar)
                                Dim cmdLoc As New SqlClient.SqlCommand("SELECT strDesc FROM tblInvLoc WHERE strLocName = @SQstrLocName", cn)
                                cmdLoc.Parameters.AddWithValue("@SQstrLocName", CStr(flxSales.Item(i, 3)))
                                ' With no matching location, ExecuteScalar returns Nothing rather
                                ' than DBNull, so CStr yields an empty description.
                                Dim objLocDesc As Object = cmdLoc.ExecuteScalar
                                If Not IsDBNull(objLocDesc) Then strStockLoc = CStr(objLocDesc)

                                Dim drNew As DataRow = dtGrid.Rows.Add
                                drNew(0) = CStr(flxSales.Item(i, 1))
                                drNew(1) = strStockLoc
                                drNew(2) = CStr(flxSales.Item(i, 2))
                                drNew(3) = decStockItemQty
                                drNew(4) = CDec(flxSales.Item(i, 4))
                                drNew(5) = CStr(flxSales.Item(i, 3))
                                drNew(6) = flxSales.Item(i, 80)

                            End If
                        Next
                    Else
                        For i = 1 To flxSales.Rows.Count - 1
                            ' And binds tighter than Or, so this reads as blnProcessOnFly Or
                            ' (blnEdit And intRow = i).
                            If blnProcessOnFly Or blnEdit And intRow = i Then
                                'PROCESS OR REPROCESS ON THE FLY
                                Dim cmd As New SqlClient.SqlCommand("SELECT tblInvContainers.strPartNumber, tblInvContainers.strPartItemNumber, tblInv.strDesc, tblInvContainers.decQuantity, @SQstrLocName AS strLocName, " _
                                    & "ISNULL((SELECT strDesc FROM tblInvLoc WHERE strLocName = @SQstrLocName),'') AS 'strLocDesc', tblInvContainers.bitRoundUp" _
                                    & " FROM tblInvContainers INNER JOIN tblInv ON tblInvContainers.strPartItemNumber = tblInv.strPartNumber WHERE tblInvContainers.strPartNumber = @SQstrPartNumber", cn)
                                cmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxSales.Item(i, 1)))
                                cmd.Parameters.AddWithValue("@SQstrLocName", CStr(flxSales.Item(i, 3)))
                                Using dr1 As SqlClient.SqlDataReader = cmd.ExecuteReader
                                    If dr1.HasRows Then
                                        ' A GUID is only assigned when missing, so reprocessing an
                                        ' edited line keeps its GUID and still matches the
                                        ' container lines added for it earlier.
                                        If flxSales.Item(i, 80) Is Nothing Then
                                            flxSales.Item(i, 80) = Guid.NewGuid
                                        End If
                                        Do While dr1.Read
                                            ' The row is added before its count is known and is
                                            ' removed again below if the count comes to zero.
                                            Dim drNew1 As DataRow = dtGrid.Rows.Add
                                            Dim decNumberOfRows As Decimal = flxSales.Item(i, 4)
                                            Dim decRowsToAdd As Decimal = 0
                                            Dim blnRoundUp As Boolean = dr1("bitRoundUp")
                                            ' A negative sale quantity, such as a return, yields
                                            ' zero containers, so no row is kept for it.
                                            If decNumberOfRows >= 0 Then
                                                ' Containers needed are the sale quantity divided by
                                                ' decQuantity, truncated, plus one for any remainder
                                                ' only when bitRoundUp is set. Example: 25 sold at
                                                ' 10 per container gives 2.5, so 2, or 3 with
                                                ' round-up. A zero decQuantity throws here; the
                                                ' Catch after the loops then reports the error,
                                                ' and nothing is shown or added.
                                                Dim DecCalc As Decimal = (decNumberOfRows / CDec(dr1("decQuantity")))
                                                decRowsToAdd += Math.Truncate(DecCalc)
                                                If DecCalc - Math.Truncate(DecCalc) > 0 Then

                                                    If blnRoundUp Then
                                                        decRowsToAdd += 1
                                                    End If

                                                End If
                                            Else
                                                decRowsToAdd += 0
                                            End If
                                            If decRowsToAdd > 0 Then
                                                drNew1(0) = dr1("strPartItemNumber")
                                                drNew1(1) = dr1("strLocDesc")
                                                drNew1(2) = dr1("strDesc")
                                                drNew1(3) = dr1("decQuantity")
                                                drNew1(4) = decRowsToAdd
                                                drNew1(5) = dr1("strLocName")
                                                drNew1(6) = flxSales.Item(i, 80)
                                            Else
                                                ' Drops the placeholder row, so a container rule
                                                ' whose count is zero adds nothing.
                                                Try
                                                    dtGrid.Rows.Remove(drNew1)
                                                Catch ex As Exception
                                                End Try
                                            End If
                                        Loop
                                        dr1.Close()
                                    End If
                                End Using
                            Else
                                ' Existing container lines are re-listed unless their GUID matches
                                ' the line being reprocessed, since those are rebuilt from the
                                ' rules above and would otherwise be counted twice.
                                If CBool(flxSales.Item(i, 73)) And flxSales.Item(i, 80) <> flxSales.Item(intRow, 80) Then
                                    Dim decStockItemQty As Decimal = 0
                                    Dim strStockLoc As String = ""
                                    Dim cmd As New SqlClient.SqlCommand("SELECT ISNULL(decQuantity,0) FROM tblInvContainers WHERE strPartItemNumber = @SQstrPartNumber", cn)
                                    cmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxSales.Item(i, 1)))
                                    decStockItemQty = CDec(cmd.ExecuteScalar)
                                    Dim cmdLoc As New SqlClient.SqlCommand("SELECT strDesc FROM tblInvLoc WHERE strLocName = @SQstrLocName", cn)
                                    cmdLoc.Parameters.AddWithValue("@SQstrLocName", CStr(flxSales.Item(i, 3)))
                                    Dim objLocDesc As Object = cmdLoc.ExecuteScalar
                                    If Not IsDBNull(objLocDesc) Then strStockLoc = CStr(objLocDesc)

                                    Dim drNew As DataRow = dtGrid.Rows.Add
                                    drNew(0) = CStr(flxSales.Item(i, 1))
                                    drNew(1) = strStockLoc
                                    drNew(2) = CStr(flxSales.Item(i, 2))
                                    drNew(3) = decStockItemQty
                                    drNew(4) = CDec(flxSales.Item(i, 4))
                                    drNew(5) = CStr(flxSales.Item(i, 3))
                                    drNew(6) = flxSales.Item(i, 80)
                                End If
                            End If
                        Next
                    End If

                Catch ex As Exception
                    ' The message is shown and False returned; both Finally blocks still run, so
                    ' the connection closes, the Busy tag clears and the dialog form is disposed.
                    MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                Finally
                    Try
                        If Not cn.State = ConnectionState.Closed Then
                            cn.Close()
                        End If
                    Catch ex As Exception
                    End Try
                End Try

                ' ex1 has no declared type, so the loop below reads the query's fields by late
                ' binding; renaming a field in the Select only fails at run time.
                Dim ex1
                Dim strPartNumber As String
                Dim strLocationDescription As String
                Dim strPartDescription As String
                Dim decQuantity As String
                ' Despite its name, decTotalCost carries the summed container count for the group.
                Dim decTotalCost As String
                Dim strLocationName As String
                Dim uidGUID As Guid
                ' Rows for the same container item, location, per-container quantity and sold-line
                ' GUID are merged by summing ContainerItems. Example: two rows of 2 and 3 for one
                ' sold line become one row of 5, while the same container item under different
                ' sold lines stays separate.
                ex1 = From row1 In dtGrid
                      Group By PartNumber = row1.Field(Of String)("strPartItemNumber"), LocationDescription = row1.Field(Of String)("strLocDesc"), PartDescription = row1.Field(Of String)("strDesc"), Quantity = row1.Field(Of Decimal)("decQuantity"), GUID = row1.Field(Of Guid)("uidGUID"), LocationName = row1.Field(Of String)("strLocName") _
                      Into NameGroup = Group Select PartNumber, LocationDescription, PartDescription, Quantity, LocationName, GUID, ContainerItems = (Aggregate r In NameGroup Into Sum(CDec(r.Field(Of Decimal)("ContainerItems"))))

                Dim dt As New DataTable
                ' Copy keeps the schema, and clearing the rows leaves an empty table. The string
                ' values added next are converted back to the column types by the DataTable.
                dt = dtGrid.Copy
                dt.Rows.Clear()
                Dim ColValue As Object = ex1.GetType.GetGenericArguments(0).GetProperty("RetValue")
                For Each RetValue In ex1
                    strPartNumber = CStr(RetValue.PartNumber)
                    strLocationDescription = CStr(RetValue.LocationDescription)
                    strPartDescription = CStr(RetValue.PartDescription)
                    decQuantity = CStr(RetValue.Quantity)
                    decTotalCost = CStr(RetValue.ContainerItems)
                    strLocationName = CStr(RetValue.LocationName)
                    uidGUID = CType((RetValue.GUID), Guid)
                    dt.Rows.Add(strPartNumber, strLocationDescription, strPartDescription, decQuantity, decTotalCost, strLocationName, uidGUID)
                Next

                ' Each grouped row becomes a dialog-grid row, and any with no containers is
                ' removed right after being added.
                For Each row As DataRow In dt.Rows

                    Dim rowx As C1.Win.C1FlexGrid.Row = frmItemContainers.flxItemContainers.Rows.Add()

                    If row("ContainerItems") > 0 Then
                        rowx(0) = row("strPartItemNumber")
                        rowx(1) = row("strLocDesc")
                        rowx(2) = row("strDesc")
                        rowx(3) = row("decQuantity")
                        rowx(4) = row("ContainerItems")
                        ' Column 5 takes the result of FetchInvLocation for the item and the sold
                        ' line's location. This value, not the raw location name, is what later
                        ' goes into the sales line's location column.
                        rowx(5) = FetchInvLocation(CStr(row("strPartItemNumber")), True, CStr(row("strLocName")), False)
                        rowx(6) = row("uidGUID")
                        ' On the fly, each container line is appended to flxSales at once instead
                        ' of going to the dialog.
                        If blnProcessOnFly Then
                            Try
                                If CInt(rowx(4)) > 0 Then
                                    ValidateGridAddNewIfNeeded(False, False, False, True)
                                    ' The cells are set in the order a user would type them, part,
                                    ' then location, then quantity, each followed by FlxAfterEdit
                                    ' so that column's own follow-up logic runs. The container
                                    ' flag and GUID are written last.
                                    With Me.flxSales.Rows(Me.flxSales.Rows.Count - 1)
                                        .Item(1) = rowx(0)
                                        FlxAfterEdit(1, .Index, False, False, False, False, False, False, False, False, 1D, False, False, False)
                                        .Item(3) = rowx(5)
                                        FlxAfterEdit(3, .Index, False, False, False, False, False, False, False, False, 1D, False, False, False)
                                        .Item(4) = rowx(4)
                                        FlxAfterEdit(4, .Index, False, False, False, False, False, False, False, False, 1D, False, False, False)
                                        .Item(73) = True
                                        .Item(80) = rowx(6)
                                    End With
                                    ValidateGridAddNewIfNeeded(False, False, False, True)
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                    Else
                        Try
                            frmItemContainers.flxItemContainers.Rows.Remove(rowx)
                        Catch ex As Exception
                        End Try
                    End If

                Next
                If Not blnProcessOnFly Then
                    Try
                        ' Count above 1 means at least one data row besides the header row.
                        If frmItemContainers.flxItemContainers.Rows.Count > 1 Then
                            If frmItemContainers.ShowDialog = Windows.Forms.DialogResult.OK Then

                                Dim ex2
                                Dim strPartNumber1 As String
                                Dim strLocation As String
                                Dim decQuantity1 As String
                                Dim uidGUID1 As Guid

                                ' After OK, the dialog grid is read back, since the user may have
                                ' changed quantities. It is then regrouped by container item,
                                ' location value and GUID, summing the quantities.
                                Dim dtGrid1 As New DataTable
                                dtGrid1.Columns.Add("strPartItemNumber", GetType(String))
                                dtGrid1.Columns.Add("strLocName", GetType(String))
                                dtGrid1.Columns.Add("Quantity", GetType(Decimal))
                                dtGrid1.Columns.Add("uidGUID", GetType(Guid))

                                For Each row As C1.Win.C1FlexGrid.Row In frmItemContainers.flxItemContainers.Rows
                                    ' Index 0 is the header row and is skipped.
                                    If row.Index > 0 Then
                                        dtGrid1.Rows.Add(row(0), row(5), row(4), row(6))
                                    End If
                                Next

                                ex2 = From row In dtGrid1
                                      Group By PartNumber = row.Field(Of String)("strPartItemNumber"), Location = row.Field(Of String)("strLocName"), GUID = row.Field(Of Guid)("uidGUID") Into NameGroup = Group _
                                     Select Part = PartNumber, Location, GUID, Sum = (Aggregate r In NameGroup Into Sum(CDec(r.Field(Of Decimal)("Quantity"))))


                                Dim dt1 As New DataTable
                                dt1.Columns.Add("strPartItemNumber", GetType(String))
                                dt1.Columns.Add("strLocName", GetType(String))
                                dt1.Columns.Add("Quantity", GetType(Decimal))
                                dt1.Columns.Add("uidGUID", GetType(Guid))
                                Dim ColValue1 As Object = ex2.GetType.GetGenericArguments(0).GetProperty("RetValue")

                                For Each RetValue In ex2
                                    strPartNumber1 = CStr(RetValue.Part)
                                    strLocation = CStr(RetValue.Location)
                                    uidGUID1 = CType((RetValue.GUID), Guid)
                                    decQuantity1 = CStr(RetValue.Sum)
                                    dt1.Rows.Add(strPartNumber1, strLocation, decQuantity1, uidGUID1)
                                Next

                                ' For each grouped result, every container line in flxSales with
                                ' the same part and GUID has its quantity overwritten; location is
                                ' not part of this match. Only when none match is a new line
                                ' appended.
                                For Each row As DataRow In dt1.Rows
                                    Dim r As Boolean = False
                                    For Each rowx As C1.Win.C1FlexGrid.Row In flxSales.Rows
                                        If rowx.Index > 0 AndAlso (rowx.Item(1) = row.Item(0) And rowx.Item(73) = True And rowx.Item(80) = row.Item(3)) Then
                                            r = True
                                            rowx.Item(4) = row.Item(2)
                                            FlxAfterEdit(4, rowx.Index, False, False, False, False, False, False, False, False, 1D, False, False, False)
                                        End If
                                    Next
                                    If r = False Then
                                        Try
                                            ' CInt rounds, so a quantity of 0.4 becomes 0 and adds
                                            ' no line.
                                            If CInt(row.Item(2)) > 0 Then
                                                ValidateGridAddNewIfNeeded(False, False, False, True)
                                                With Me.flxSales.Rows(Me.flxSales.Rows.Count - 1)

                                                    .Item(1) = row.Item(0)
                                                    FlxAfterEdit(1, .Index, False, False, False, False, False, False, False, False, 1D, False, False, False)
                                                    .Item(3) = row.Item(1)
                                                    FlxAfterEdit(3, .Index, False, False, False, False, False, False, False, False, 1D, False, False, False)
                                                    .Item(4) = row.Item(2)
                                                    FlxAfterEdit(4, .Index, False, False, False, False, False, False, False, False, 1D, False, False, False)
                                                    .Item(73) = True
                                                    .Item(80) = row.Item(3)
                                                End With
                                                ValidateGridAddNewIfNeeded(False, False, False, True)
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    End If
                                Next
                            Else
                                ' Cancelling the dialog leaves flxSales unchanged.
                                Return False
                            End If
                        Else
                            ' The warning is shown only when called from the container button;
                            ' other callers get True silently.
                            If blnFromContainer Then
                                MessageBox.Show("No Container Items exist for the Selected Items", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            End If
                        End If
                        ' Reached after applying the dialog or when there was nothing to show. The
                        ' on-fly path and any failure (shown here) fall through and return False.
                        Return True

                    Catch ex As Exception
                        ' A failure while applying the dialog is shown, and the function then ends
                        ' without a Return, giving False.
                        MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' Runs on every path after the Tag was set to "Busy", including early Returns, so
                ' the button can be used again.
                btnCheckContainers.Tag = ""
                frmItemContainers.Dispose()
            End Try
        End If
    End Function

#End Region


End Class
End Namespace
