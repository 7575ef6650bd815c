' Builds the typed dataset behind a purchase invoice printout for the document number and vendor
' currently typed on the form. A single function runs nine parameterised queries on the shared
' connection and fills each result into the dataset table of the same name. It then rewrites some
' columns in place: the company logo and item images are rescaled, and HTML extended descriptions
' are turned into plain text. The document and vendor text boxes must be filled before the call,
' and a query with no matches simply leaves its table empty.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases
    Inherits System.Windows.Forms.Form

#Region "Private Variables"
#End Region

#Region "Functions"
    ''' <summary>
    ''' The flag does not decide whether the logo is loaded. It is returned as a bitDisplayLogo
    ''' column on every tblCompany row, so the consumer of the dataset makes that choice.
    ''' </summary>
    Private Function uFillDataInvoice(ByVal blnDisplayLogo As Boolean) As dsPurchInv
        Try
            Dim oInvDS As New dsPurchInv

            ' Each command adds its own parameter object for the document number, because a
            ' SqlParameter can belong to only one command's parameter collection.
            Dim oHdrCmd As New SqlCommand("SELECT * FROM tblInvoiceDocP WHERE strInvPDocID = @SQDocNumber", mSystemVariables.cn)
            oHdrCmd.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            Dim oDetCmd As New SqlCommand
            oDetCmd.Connection = mSystemVariables.cn
            ' Both detail queries return the same column list. With vendor stock codes on,
            ' strItemCode and strItemDesc come from tblInvVend, matched on part number and the
            ' header's vendor name, which is why that branch also joins tblInvoiceDocP. With the
            ' option off, both columns are empty strings.
            If blnVendStockCodes Then
                ' Because tblInv is inner-joined, a detail line is left out if its part has no
                ' inventory row. Project, vendor code and default image are left joins, so those
                ' columns are null when nothing matches. bitShowImage repeats the single company
                ' option on every line.
                oDetCmd.CommandText = "SELECT tblInvoiceDocPDT.*, ISNULL(tblInvVend.strItemCode,'') AS strItemCode, ISNULL(tblInvVend.strItemDesc,'') AS strItemDesc, " &
                                      "tblInv.strBarCode, tblInv.strBarCode2, (SELECT bitInvImgOnPI FROM tblCoOpts) AS bitShowImage, " &
                                      "tblInvImg.imgData AS imgImage, tblInvoiceDocPDT.strPartExtendedDesc AS strExtendedDesc, " &
                                      "tblInv.bitInvExtDescOnPI AS bitShowExtendedDesc, tblInvoiceDocPDTPrj.strProjNumber, tblProjects.strProjName " &
                                      "FROM tblInvoiceDocPDT INNER JOIN tblInvoiceDocP ON tblInvoiceDocPDT.strInvPDocID = tblInvoiceDocP.strInvPDocID " &
                                      "INNER JOIN tblInv ON tblInvoiceDocPDT.strPartNumber = tblInv.strPartNumber " &
                                      "LEFT JOIN tblInvoiceDocPDTPrj ON tblInvoiceDocPDT.strInvPDocID = tblInvoiceDocPDTPrj.strInvPDocID AND tblInvoiceDocPDT.intLineNo = tblInvoiceDocPDTPrj.intLineNo " &
                                      "LEFT JOIN tblProjects ON tblInvoiceDocPDTPrj.strProjNumber = tblProjects.strProjNumber " &
                                      "LEFT JOIN tblInvVend ON tblInvoiceDocPDT.strPartNumber = tblInvVend.strPartNumber AND tblInvoiceDocP.strVendName = tblInvVend.strVendName " &
                                      "LEFT JOIN tblInvImg ON tblInvoiceDocPDT.strPartNumber = tblInvImg.strPartNumber AND tblInvImg.bitDefaultImage = 1 " &
                                      "WHERE tblInvoiceDocPDT.strInvPDocID = @SQDocNumber ORDER BY tblInvoiceDocPDT.intLineNo"
            Else
                oDetCmd.CommandText = "SELECT tblInvoiceDocPDT.*, '' AS strItemCode, '' AS strItemDesc, " &
                                      "tblInv.strBarCode, tblInv.strBarCode2, (SELECT bitInvImgOnPI FROM tblCoOpts) AS bitShowImage, " &
                                      "tblInvImg.imgData AS imgImage, tblInvoiceDocPDT.strPartExtendedDesc AS strExtendedDesc, " &
                                      "tblInv.bitInvExtDescOnPI AS bitShowExtendedDesc, tblInvoiceDocPDTPrj.strProjNumber, tblProjects.strProjName " &
                                      "FROM tblInvoiceDocPDT INNER JOIN tblInv ON tblInvoiceDocPDT.strPartNumber = tblInv.strPartNumber " &
                                      "LEFT JOIN tblInvoiceDocPDTPrj ON tblInvoiceDocPDT.strInvPDocID = tblInvoiceDocPDTPrj.strInvPDocID AND tblInvoiceDocPDT.intLineNo = tblInvoiceDocPDTPrj.intLineNo " &
                                      "LEFT JOIN tblProjects ON tblInvoiceDocPDTPrj.strProjNumber = tblProjects.strProjNumber " &
                                      "LEFT JOIN tblInvImg ON tblInvoiceDocPDT.strPartNumber = tblInvImg.strPartNumber AND tblInvImg.bitDefaultImage = 1 " &
                                      "WHERE tblInvoiceDocPDT.strInvPDocID = @SQDocNumber ORDER BY tblInvoiceDocPDT.intLineNo"
            End If
            oDetCmd.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            ' A serial row is returned only when its part's serial type has bitPrintInv = 1. Since
            ' that test is in the WHERE clause, parts with no serial type at all are also
            ' excluded. Dimension fields fall back to 0 and '' when there is no tblInvSerialExt
            ' row.
            Dim oSerialCmd As New SqlCommand("SELECT tblInvoiceDocPDTSerial.*, " &
                                             "ISNULL(tblInvSerialExt.bitDimensionExist,0) AS bitDimensionExist, " &
                                             "ISNULL(tblInvSerialExt.strDimension,'') AS strDimension " &
                                             "FROM tblInvoiceDocPDTSerial INNER JOIN tblInvoiceDocPDT " &
                                             "ON tblInvoiceDocPDTSerial.strInvPDocID = tblInvoiceDocPDT.strInvPDocID AND tblInvoiceDocPDTSerial.intLineNo = tblInvoiceDocPDT.intLineNo " &
                                             "LEFT JOIN tblInvSerialExt ON tblInvoiceDocPDT.strPartNumber = tblInvSerialExt.strPartNumber AND tblInvoiceDocPDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber " &
                                             "INNER JOIN tblInv ON tblInvoiceDocPDT.strPartNumber = tblInv.strPartNumber " &
                                             "LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " &
                                             "WHERE tblInvoiceDocPDTSerial.strInvPDocID = @SQDocNumber AND tblInvSerialTypes.bitPrintInv = 1 ORDER BY tblInvoiceDocPDTSerial.intLineNo",
                                             mSystemVariables.cn)
            oSerialCmd.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            ' The vendor is found by comparing the text in txtVendNumber with strVendName, not
            ' with a numeric key.
            Dim oVendCmd As New SqlCommand("SELECT * FROM tblVendors WHERE strVendName = @SQVendor", mSystemVariables.cn)
            oVendCmd.Parameters.AddWithValue("@SQVendor", txtVendNumber.Text)

            ' Only inventory rows for distinct part numbers that appear on this invoice are
            ' loaded.
            Dim oInvCmd As New SqlCommand("SELECT * FROM tblInv WHERE strPartNumber IN (SELECT DISTINCT strPartNumber FROM tblInvoiceDocPDT WHERE strInvPDocID = @SQDocNumber)", mSystemVariables.cn)
            oInvCmd.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            oInvCmd.Parameters.AddWithValue("@SQLocationCriteria", clCommonFunctions.GetLocationCriteria("tblInvoiceDocPDT", "strInvPDocID", txtDocNumber.Text, "strLocation", mSystemVariables.cn))

            Dim oAddCostsCmd As New SqlCommand("SELECT * FROM tblInvoiceDocPDTAddCosts WHERE strInvPDocID = @SQDocNumber ORDER BY intLineNo", mSystemVariables.cn)
            oAddCostsCmd.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            Dim oDimensionCmd As New SqlCommand("SELECT * FROM tblInvoiceDocPDimensions WHERE strInvPDocID = @SQDocNumber", mSystemVariables.cn)
            oDimensionCmd.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            ' The logo query returns one row per tblCompany row, each carrying the same display
            ' flag.
            Dim oLogoCmd As New SqlCommand("SELECT imgLogo, @SQbitDisplayLogo AS bitDisplayLogo FROM tblCompany", mSystemVariables.cn)
            oLogoCmd.Parameters.AddWithValue("@SQbitDisplayLogo", blnDisplayLogo)

            ' The bin code comes from a correlated subquery on lngId, so it is null when the bin
            ' id has no tblInvLocBin row.
            Dim oBinsCmd As New SqlCommand("SELECT strInvPDocId,intLineNo,lngBinId,strBinCode=(SELECT strBinCode FROM tblInvLocBin WHERE lngId=tblInvoiceDocPDTBin.lngBinId),decQty " &
                                           "FROM tblInvoiceDocPDTBin WHERE strInvPDocId = @SQDocNumber", mSystemVariables.cn)
            oBinsCmd.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            Dim oHdrDataAdapt As New SqlDataAdapter(oHdrCmd)
            Dim oDetDataAdapt As New SqlDataAdapter(oDetCmd)
            Dim oSerialAdapt As New SqlDataAdapter(oSerialCmd)
            Dim oVendAdapt As New SqlDataAdapter(oVendCmd)
            Dim oInvAdapt As New SqlDataAdapter(oInvCmd)
            Dim oAddCostsAdapt As New SqlDataAdapter(oAddCostsCmd)
            Dim oDimensionAdapt As New SqlDataAdapter(oDimensionCmd)
            Dim oLogoAdapt As New SqlDataAdapter(oLogoCmd)
            Dim oBinsAdapt As New SqlDataAdapter(oBinsCmd)

            ' Each Fill opens a closed connection and closes it again, so the shared connection is
            ' left in the state it was found.
            oVendAdapt.Fill(oInvDS, "tblVendors")
            oHdrDataAdapt.Fill(oInvDS, "tblInvoiceDocP")
            oDetDataAdapt.Fill(oInvDS, "tblInvoiceDocPDT")
            oSerialAdapt.Fill(oInvDS, "tblInvoiceDocPDTSerial")
            oInvAdapt.Fill(oInvDS, "tblInv")
            oAddCostsAdapt.Fill(oInvDS, "tblInvoiceDocPDTAddCosts")
            oDimensionAdapt.Fill(oInvDS, "tblInvoiceDocPDimensions")
            oLogoAdapt.Fill(oInvDS, "tblCompany")
            oBinsAdapt.Fill(oInvDS, "tblInvoiceDocPDTBin")

            'Resize company logo
            Try
                ' The logo is scaled to 120 by 120 through ImageHelper. Any decode or conversion
                ' error is swallowed by the inner Try. If that happens, the logo that failed and
                ' any rows after it keep their original bytes, and the rest of the dataset is
                ' still returned.
                For Each oRow As DataRow In oInvDS.tblCompany
                    If Not IsDBNull(oRow.Item("imgLogo")) Then
                        ' The stream and bitmap are disposed once converted. The column then holds
                        ' whatever ConvertImage returned in place of the raw bytes.
                        Using msImg As New System.IO.MemoryStream(DirectCast(oRow.Item("imgLogo"), Byte()))
                            Using oImg As Image = New System.Drawing.Bitmap(msImg)
                                oRow.Item("imgLogo") = ImageHelper.ConvertImage(oImg, 120, 120, 100, "")
                            End Using
                        End Using
                    End If
                Next
            Catch
                'do nothing
            End Try

            'Resize item image
            For Each oRow As DataRow In oInvDS.tblInvoiceDocPDT
                'Image
                If oRow.Item("bitShowImage") = True And Not IsDBNull(oRow.Item("imgImage")) Then
                    ' An item image is rescaled to the configured report width and height only
                    ' when the company option is on and the line has an image. There is no inner
                    ' Try here, so a bad image ends the whole function through the outer Catch.
                    Using msImg As New System.IO.MemoryStream(DirectCast(oRow.Item("imgImage"), Byte()))
                        Using oImg As Image = New System.Drawing.Bitmap(msImg)
                            oRow.Item("imgImage") = ImageHelper.ConvertImage(oImg, mSystemVariables.PL_ReportImageWidth, mSystemVariables.PL_ReportImageHeight, 100, "")
                        End Using
                    End Using
                End If

                'Extended Description (Document Item)
                If Not IsDBNull(oRow.Item("strPartExtendedDesc")) Then
                    ' RichEditControl serves as an HTML-to-text converter: it loads the markup and
                    ' returns the visible text. For example, "<b>Red</b> steel" becomes "Red
                    ' steel". The control is disposed after each row.
                    Using oTextEdit As New DevExpress.XtraRichEdit.RichEditControl
                        oTextEdit.HtmlText = oRow.Item("strPartExtendedDesc")
                        oRow.Item("strPartExtendedDesc") = oTextEdit.Text
                    End Using
                End If

                'Extended Description (Inventory)
                If Not IsDBNull(oRow.Item("strExtendedDesc")) Then
                    ' strExtendedDesc is an alias of the same strPartExtendedDesc source column,
                    ' so this second conversion works on its own copy of that text.
                    Using oTextEdit As New DevExpress.XtraRichEdit.RichEditControl
                        oTextEdit.HtmlText = oRow.Item("strExtendedDesc")
                        oRow.Item("strExtendedDesc") = oTextEdit.Text
                    End Using
                End If
            Next

            'Convert Extended Desc from HTML to Pure Text
            For Each oRow As DataRow In oInvDS.tblInv
                ' Inventory rows get the same HTML-to-text conversion, so tblInv descriptions
                ' print as plain text too.
                If Not IsDBNull(oRow.Item("strExtendedDesc")) Then
                    Using oTextEdit As New DevExpress.XtraRichEdit.RichEditControl
                        oTextEdit.HtmlText = oRow.Item("strExtendedDesc")
                        oRow.Item("strExtendedDesc") = oTextEdit.Text
                    End Using
                End If
            Next

            ' The caller receives every table filled, with images and descriptions already
            ' converted.
            Return oInvDS

        Catch Ex As Exception
            ' Any failure from a query, an item image or a text conversion is passed to the
            ' caller, and no partly filled dataset is returned.
            Throw Ex
        End Try
    End Function
#End Region

End Class
End Namespace
