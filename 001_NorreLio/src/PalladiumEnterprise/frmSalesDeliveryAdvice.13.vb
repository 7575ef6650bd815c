' Turns the stored bin allocations of goods-received documents into bin issue entries for rows of
' the sales grid. Bin rows and their bin codes are read from tblOrderDocPGDTBin, then matched to
' grid rows by the line number in column 66. Matches go into the shared listInvBinExtRowId, with
' available quantity copied from listInvBinExt. The connection is closed only on failure.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Excel
Imports RennoLia
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesDeliveryAdvice
    Inherits System.Windows.Forms.Form


    Private Sub PrepareBinForGRVConversion(ByVal GRVDocNumber As String)
        Try
            ' The shared list is emptied first, so each call rebuilds it rather than appending.
            listInvBinExtRowId.Clear()
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim listInvDocDTBin As New List(Of InvDocDTBin)
            ' The nested select returns an empty string when the bin is missing, so strBinCode is
            ' never DBNull below; the comma-split parameter lets one query load several documents.
            Dim cmd As New SqlClient.SqlCommand("SELECT *, ISNULL((SELECT strBinCode FROM tblInvLocBin WHERE lngId = tblOrderDocPGDTBin.lngBinId),'') AS strBinCode FROM tblOrderDocPGDTBin WHERE strOrdPGDocID IN (SELECT VALUE FROM dbo.fnSplitStringAsTable(@SQstrOrdDADocID,','))", cn)
            cmd.Parameters.AddWithValue("@SQstrOrdDADocID", GRVDocNumber.Replace("'", ""))
            Using dr As SqlDataReader = cmd.ExecuteReader()
                If dr.HasRows Then
                    While dr.Read()
                        Dim invDocDTBin As New InvDocDTBin
                        invDocDTBin.lngId = dr.Item("lngId")
                        invDocDTBin.strDocId = dr.Item("strOrdPGDocID")
                        invDocDTBin.intLineNo = dr.Item("intLineNo")
                        invDocDTBin.lngBinId = dr.Item("lngBinId")
                        invDocDTBin.strBinCode = dr.Item("strBinCode")
                        invDocDTBin.decQty = dr.Item("decQty")
                        listInvDocDTBin.Add(invDocDTBin)
                    End While
                End If
                dr.Close()
            End Using

            ' Starts at 1 to skip the header row; a non-numeric column 66 value raises an error
            ' handled below.
            For i = 1 To flxSales.Rows.Count - 1
                Dim getDTBin = New List(Of InvDocDTBin)
                getDTBin = listInvDocDTBin.Where(Function(p) p.intLineNo = CInt(flxSales(i, 66))).ToList
                If getDTBin IsNot Nothing Then
                    For Each dtBin In getDTBin
                        ' Compared with the unaltered GRVDocNumber, so only rows whose id equals
                        ' the whole passed string are kept.
                        If dtBin.strDocId = GRVDocNumber Then
                            Dim invBinExt As New InvBinExt
                            invBinExt.intRowId = flxSales(i, 60)
                            invBinExt.strPartNumber = flxSales(i, 1)
                            invBinExt.strLocName = flxSales(i, 3)
                            invBinExt.intRowId = flxSales(i, 60)
                            invBinExt.strPartNumber = flxSales(i, 1)
                            invBinExt.strLocName = flxSales(i, 3)
                            invBinExt.strBinCode = dtBin.strBinCode
                            invBinExt.lngBinId = dtBin.lngBinId
                            invBinExt.decIssueQty = dtBin.decQty

                            ' Matches on part, location and grid row id; with no match decAvail
                            ' keeps its default.
                            Dim intIndex As Integer = listInvBinExt.FindIndex(Function(p) p.strPartNumber = invBinExt.strPartNumber And p.strLocName = invBinExt.strLocName And p.intRowId = invBinExt.intRowId)
                            If intIndex > -1 Then
                                invBinExt.decAvail = listInvBinExt(intIndex).decAvail
                            End If
                            listInvBinExtRowId.Add(invBinExt)
                        End If
                    Next
                End If
            Next

        Catch ex As Exception
            ' Nothing is rethrown, so listInvBinExtRowId keeps whatever was added before the
            ' error.
            ErrorDialog.Show(ex, Me, False)
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch eX0 As Exception
            End Try
        End Try
    End Sub

End Class
End Namespace
