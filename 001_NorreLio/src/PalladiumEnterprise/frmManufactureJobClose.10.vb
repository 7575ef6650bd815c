' Handles the BOM grid of the manufacturing job close form: bin selection per component row, and
' import of a production order result XML file. OpenBinPicker shows a bin picker dialog, writes
' the accepted bins and quantities into the row's grid columns, and passes each picked bin through
' UpdateBinQtyAssignList. That method keeps two shared lists in step: listInvBinExt, the bin pool
' holding available quantities, and listInvBinExtRowId, the per-row bin assignments. The import
' handler rejects a file name already recorded in tblManJobClose, then reads the WO number and
' closing flag and hands the whole XML to LoadClosedJobImport.
Imports System.IO
Imports System.Xml
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports Palladium.DAL
Imports Palladium.Controls
Imports Palladium.Entities
Imports Palladium.BusinessService
Imports NorreLio.Palladium.Common.Settings
Imports C1.Win.C1FlexGrid
Imports RennoLia

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobClose
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Column 6 holds the required quantity, column 3 the location, and columns 18 to 20 the state
    ''' from the last accepted pick, which a cancelled dialog restores.
    ''' </summary>
    Private Sub OpenBinPicker(ByVal row As Integer)
        Try
            ' Rows with no part number in column 1 have nothing to pick bins for.
            If Len(CStr(flxBOM(row, 1))) = 0 Then
                Exit Sub
            End If
            Dim strLocationCode As String = CStr(flxBOM(row, 3))
            Dim partNumber As String = CStr(flxBOM(row, 1))
            Dim decRQty As Decimal = CDec(flxBOM(row, 6))
            Dim selectedLocationName As String = String.Empty
            Dim selectedLocationBin As String = String.Empty
            ' The picker gets this row's current assignments and only those pool entries whose
            ' intRowId is 0.
            Dim binpicker As New winInvLocBinPicker(InvLocationBinPickerModuleType.MultipleAddQty,
                partNumber, _
                strLocationCode, CDec(flxBOM(row, 6)),
                listInvBinExtRowId.Where(Function(x) x.intRowId = row).ToList, listInvBinExt.Where(Function(x) x.intRowId = 0).ToList,
                     False, "", "", False, False, False, False, False, False, 0D)
            If binpicker.ShowDialog Then
                ' Column 20 holds the location of the last accepted pick, so a changed location
                ' drops every earlier assignment for this row before the new bins are recorded.
                If strLocationCode <> CStr(flxBOM(row, 20)) Then
                    listInvBinExtRowId.RemoveAll(Function(x) x.intRowId = row)
                End If
                With binpicker
                    For i = 0 To .dtLocationBin.Rows.Count - 1
                        UpdateBinQtyAssignList(row, partNumber, CStr(.dtLocationBin.Rows(i)("strBinCode")),
                                               CDec(.dtLocationBin.Rows(i)("decIssueQty")),
                                               CLng(.dtLocationBin.Rows(i)("lngBinId")))
                        ' Only bins with a positive issue quantity are listed: bin A with 2 and
                        ' bin B with 0 give "A".
                        If CDec(.dtLocationBin.Rows(i)("decIssueQty")) > 0 Then
                            selectedLocationBin &= "," & CStr(.dtLocationBin.Rows(i)("strBinCode"))
                            selectedLocationName &= "," & CStr(.dtLocationBin.Rows(i)("lngBinId"))

                        End If
                    Next i
                End With
                selectedLocationBin = selectedLocationBin.Trim(","c)
                selectedLocationName = selectedLocationName.Trim(","c)
                flxBOM(row, 21) = selectedLocationBin

                ' "A,C" shows "<Multiple>" in column 7, and "A" shows A itself, while column 21
                ' always keeps the full list.
                If selectedLocationBin.Contains(",") Then
                    flxBOM(row, 7) = "<Multiple>"
                Else
                    flxBOM(row, 7) = selectedLocationBin
                End If

                flxBOM(row, 18) = selectedLocationName
                flxBOM(row, 19) = decRQty
                flxBOM(row, 20) = strLocationCode

                listInvBinExtRowId.RemoveAll(Function(x) x.decIssueQty = 0)

                ' When column 11 is true, a new bin choice clears the row's UserData and resets
                ' column 10 to "Unassigned".
                If CBool(flxBOM(row, 11)) Then
                    flxBOM.Rows(row).UserData = Nothing
                    flxBOM(row, 10) = "Unassigned"
                End If
            Else
                ' On cancel the grid is put back to the quantity and location of the last accepted
                ' pick.
                flxBOM(row, 6) = flxBOM(row, 19)
                flxBOM(row, 3) = flxBOM(row, 20)

            End If
        Catch ex As Exception
            ' Any failure here shows the error and closes the whole form.
            ErrorDialog.Show(ex, Me, False)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The assignment's intRowId comes from column 17, not from the grid row index that
    ''' OpenBinPicker filters on.
    ''' </summary>
    Private Sub UpdateBinQtyAssignList(ByVal row As Integer, ByVal strPartNumber As String,
                                    ByVal strBinCode As String, ByVal decQty As Decimal, ByVal lngBinId As Long)

        Dim InvBinExtRowId As New InvBinExt
        InvBinExtRowId.intRowId = CInt(flxBOM(row, 17))
        InvBinExtRowId.strPartNumber = strPartNumber
        InvBinExtRowId.strBinCode = strBinCode
        InvBinExtRowId.strLocName = CStr(flxBOM(row, 3))
        InvBinExtRowId.decIssueQty = decQty
        InvBinExtRowId.lngBinId = lngBinId
        Dim indx As Integer
        ' Pool entries are matched by bin code alone, and a code that is not in the pool records
        ' no assignment.
        indx = listInvBinExt.FindIndex(Function(x) x.strBinCode = InvBinExtRowId.strBinCode)
        If indx > -1 Then
            ' Worked trace: pool avail 10 and an existing assignment of 3 with a new quantity of 5
            ' gives 10 + 5 - 3 = 12, and the assignment's avail is then set to 12.
            listInvBinExt(indx).decAvail += decQty
            Dim indxRowId = listInvBinExtRowId.FindIndex(Function(y) y.lngBinId = InvBinExtRowId.lngBinId AndAlso y.intRowId = InvBinExtRowId.intRowId)
            If indxRowId > -1 Then
                listInvBinExt(indx).decAvail -= listInvBinExtRowId(indxRowId).decIssueQty
                listInvBinExtRowId(indxRowId).decIssueQty = decQty
                listInvBinExtRowId(indxRowId).decAvail = listInvBinExt(indx).decAvail
            Else
                InvBinExtRowId.decAvail = listInvBinExt(indx).decAvail
                listInvBinExtRowId.Add(InvBinExtRowId)
            End If
        End If
        ' Assignments left at zero or below, including ones just updated to 0, are removed.
        listInvBinExtRowId.RemoveAll(Function(x) x.decIssueQty <= 0)
    End Sub

    ''' <summary>
    ''' Adds the issued quantities of this part's assignments at the previous location (column 20)
    ''' back to each matching pool bin's available quantity.
    ''' </summary>
    Private Sub AdjustPreviousLocationQty(ByVal row As Integer)

        Dim strLotNumber As String = CStr(flxBOM(row, 20))
        Dim strPartNumber As String = CStr(flxBOM(row, 1))
        Dim listTemp = listInvBinExtRowId.Where(Function(x) x.strPartNumber = strPartNumber AndAlso x.strLocName = strLotNumber).ToList
        If listTemp IsNot Nothing Then
            For Each item In listTemp
                Dim indx As Integer
                indx = listInvBinExt.FindIndex(Function(x) x.strBinCode = item.strBinCode)
                If indx > -1 Then
                    ' The assignments themselves stay in listInvBinExtRowId, so any removal is
                    ' left to the caller.
                    listInvBinExt(indx).decAvail += item.decIssueQty
                End If
            Next
        End If
    End Sub



    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        Try
            ' Import proceeds only if ClearForm(False) reports the form was cleared.
            If Not ClearForm(False) Then Exit Sub

            If ofdXML.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            Dim strXMLFileName As String = ofdXML.FileName

            If Len(strXMLFileName) = 0 Then Exit Sub

            ' Only the file name without its folder is stored and compared, so the same name in
            ' another folder counts as already imported.
            btnImport.Tag = Path.GetFileName(strXMLFileName)
            Try

                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim sqlCmd As New SqlClient.SqlCommand("SELECT COUNT(lngID) FROM tblManJobClose " & _
                                                        "WHERE strFileName = @SQFileName", cn)
                sqlCmd.Parameters.AddWithValue("@SQFileName", CStr(btnImport.Tag))

                If CInt(sqlCmd.ExecuteScalar) > 0 Then
                    Throw New InvalidUserOperationException( _
                            String.Format("The selected XML File ({0}) has already been Imported into the System.", CStr(btnImport.Tag)))

                End If
            Catch ex As Exception
                ' A duplicate file or any query failure clears the stored name and stops the
                ' import.
                btnImport.Tag = ""
                ErrorDialog.Show(ex, Me, False)
                Exit Sub
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                    'do nothing
                End Try
            End Try

            xmlDataDoc = New XmlDataDocument
            ' With no resolver, external resources referenced by the file are not fetched while
            ' loading.
            xmlDataDoc.XmlResolver = Nothing
            xmlDataDoc.Load(strXMLFileName)

            If xmlDataDoc.InnerXml.Length > 0 Then
                Dim node As XmlNode
                node = xmlDataDoc.SelectSingleNode("/ProductionOrderResults/ProductionOrderResult/WONumber")

                If Not IsNothing(node) AndAlso node.InnerText.Length > 0 Then
                    txtJobNumber.Text = node.InnerText
                    ' A missing ClosingFlag node or a value CBool cannot convert throws here and
                    ' is reported by the outer handler.
                    If CBool(xmlDataDoc.SelectSingleNode("/ProductionOrderResults/ProductionOrderResult/ClosingFlag").InnerText) Then
                        optClose.Checked = True
                    Else
                        optPartClose.Checked = True
                    End If
                    LoadClosedJobImport(node.InnerText, xmlDataDoc.InnerXml)
                End If
            End If
        Catch ex As Exception
            btnImport.Tag = ""
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

End Class
End Namespace
