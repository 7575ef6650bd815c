' Builds the printable dataset for a bulk request for quote and checks and files the document
' before it is processed. uFillData runs six parameterised queries keyed on txtDocNumber through
' cn into a dsPurchBulkRFQ. It then resizes the logo and line images and turns the HTML extended
' descriptions into plain text. FileRecord runs a chain of checks on the header fields, the date
' and both grids, and returns early if any check fails or the user declines a prompt. When not
' adjusting, it takes the next RFQ number, assigns a new document number and then calls
' ProcessDocument.
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports NorreLio.Palladium.Common.Settings
Imports DevExpress.XtraRichEdit

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmPurchasesBulkRFQ
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' When blnEmail is True the lines are limited to the items selected in OptionsForm.lvwItems
    ''' and the vendor rows to strVendName; otherwise every unapproved line and vendor of the
    ''' document is loaded.
    ''' </summary>
    Private Function uFillData(ByVal blnDisplayLogo As Boolean, Optional blnEmail As Boolean = False, Optional strVendName As String = "") As dsPurchBulkRFQ
        Try
            Dim dsGetPrint As New dsPurchBulkRFQ
            With dsGetPrint
               Dim cmdOrder As New SqlCommand("SELECT * " & _
                                                 "FROM tblOrderDocRFQ " & _
                                                 "WHERE strOrdRFQDocID = @SQDocNumber", cn)
                cmdOrder.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                

                Dim cmdLines As New SqlCommand
                cmdLines.Connection = cn
                ' The CROSS JOIN, limited by the WHERE clause to vendors of the same document,
                ' repeats each unapproved line once per vendor, so 3 lines and 2 vendors give 6
                ' rows. Lines whose part is not in tblInv are dropped by the INNER JOIN, while the
                ' LEFT JOIN keeps lines that have no default image. bitShowImage is the same
                ' company option on every row.
                Dim strSQLString As String = "SELECT tblOrderDocRFQDT.strOrdRFQDocID, tblOrderDocRFQDT.intLineNo, tblOrderDocRFQDT.strPartNumber, tblOrderDocRFQDT.strPartDesc, tblOrderDocRFQDT.decQty, tblOrderDocRFQDT.intType, tblOrderDocRFQVend.strVendName, tblOrderDocRFQDT.bitApproved, tblOrderDocRFQVend.strCurrency, tblOrderDocRFQDT.decLinePriceEa, tblOrderDocRFQDT.decLineDiscPerc, tblOrderDocRFQDT.decLineDiscAmt, tblOrderDocRFQDT.decLineTotAmt, tblInv.strBuyUnit AS strUnit, tblOrderDocRFQDT.strPartExtendedDesc AS strExtendedDesc, tblInv.bitInvExtDescOnBRQ AS bitShowExtendedDesc, (SELECT bitInvImgOnBRQ FROM tblCoOpts) AS bitShowImage, tblInvImg.imgData AS imgImage " & _
                                                    "FROM tblOrderDocRFQDT INNER JOIN tblInv ON tblOrderDocRFQDT.strPartNumber = tblInv.strPartNumber LEFT JOIN tblInvImg ON tblOrderDocRFQDT.strPartNumber = tblInvImg.strPartNumber AND tblInvImg.bitDefaultImage = 1 CROSS JOIN tblOrderDocRFQVend " & _
                                                    "WHERE (tblOrderDocRFQDT.strOrdRFQDocID = @SQDocNumber) AND (tblOrderDocRFQDT.bitApproved = 0) AND (tblOrderDocRFQDT.strOrdRFQDocID = tblOrderDocRFQVend.strOrdRFQDocID)"

                ' Each selected item gets its own parameter suffixed with its list index, so the
                ' names stay unique; items at index 0 and 2 give "AND (... = @SQPartNumber0 OR ...
                ' = @SQPartNumber2)".
                If blnEmail Then
                    strSQLString &= " AND ("
                    For Each lviItem As ListViewItem In OptionsForm.lvwItems.SelectedItems
                        strSQLString &= "tblOrderDocRFQDT.strPartNumber = @SQPartNumber" & lviItem.Index & " OR "
                        cmdLines.Parameters.AddWithValue("@SQPartNumber" & lviItem.Index, lviItem.Text)
                    Next
                    ' Cuts the trailing " OR " (4 characters) left by the loop, which assumes at
                    ' least one item was selected.
                    strSQLString = Mid(strSQLString, 1, Len(strSQLString) - 4)
                    strSQLString &= ")"
                End If
                strSQLString &= " ORDER BY tblOrderDocRFQDT.intLineNo"
                cmdLines.CommandText = strSQLString
                ' Parameters are bound by name, so adding @SQDocNumber after the part-number
                ' parameters does not affect the query.
                cmdLines.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

                Dim cmdVend As New SqlCommand
                cmdVend.Connection = cn
                ' Joins the non-empty address parts: description and streets each end with
                ' CHAR(13), city and province are followed by two spaces, and country goes on its
                ' own line. For example, description "D", street "S", city "C" and postal "P" give
                ' "D\rS\rC  P". The result is cut to 500 characters.
                Dim strSQLVendString As String = "SELECT tblOrderDocRFQVend.*, SUBSTRING((CASE WHEN LEN(tblVendors.strVendDesc) > 0 THEN tblVendors.strVendDesc + CHAR(13) ELSE '' END + CASE WHEN LEN(tblVendors.strStreet1) > 0 THEN tblVendors.strStreet1 + CHAR(13) ELSE '' END + CASE WHEN LEN(tblVendors.strStreet2) > 0 THEN tblVendors.strStreet2 + CHAR(13) ELSE '' END + CASE WHEN LEN(tblVendors.strCity) > 0 THEN tblVendors.strCity + '  ' ELSE '' END + CASE WHEN LEN(tblVendors.strProvince) > 0 THEN tblVendors.strProvince + '  ' ELSE '' END + CASE WHEN LEN(tblVendors.strPostal) > 0 THEN tblVendors.strPostal ELSE '' END + CASE WHEN LEN(tblVendors.strCountry) > 0 THEN CHAR(13) + tblVendors.strCountry ELSE '' END),1,500) AS strBoughtFrom " & _
                                                  "FROM tblOrderDocRFQVend INNER JOIN tblVendors ON tblOrderDocRFQVend.strVendName = tblVendors.strVendName " & _
                                                  "WHERE (tblOrderDocRFQVend.strOrdRFQDocID = @SQDocNumber)"
                If blnEmail Then
                    strSQLVendString &= " AND tblOrderDocRFQVend.strVendName = @SQVendName"
                    cmdVend.Parameters.AddWithValue("@SQVendName", strVendName)
                End If
                strSQLVendString &= " ORDER BY tblOrderDocRFQVend.intLineNo"

                cmdVend.CommandText = strSQLVendString

                cmdVend.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

                ' The display flag is echoed back as a column so the report reads it from the same
                ' row as the logo.
                Dim cmdCmpy As New SqlCommand("SELECT imgLogo, @SQbitDisplayLogo AS bitDisplayLogo FROM tblCompany", cn)
                cmdCmpy.Parameters.AddWithValue("@SQbitDisplayLogo", blnDisplayLogo)
                ' Loads the inventory rows for every distinct unapproved part on the document;
                ' unlike the line query, the email filter does not narrow this.
                Dim cmdItems As New SqlCommand("SELECT * FROM tblInv WHERE strPartNumber IN (SELECT DISTINCT strPartNumber FROM tblOrderDocRFQDT WHERE strOrdRFQDocID = @SQDocNumber AND bitApproved = 0)", cn)
                cmdItems.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

                ' strInvPDocID is aliased to strOrdRFQDocID so the rows fit the dataset table's
                ' column name.
                Dim cmdDimensions As New SqlCommand("SELECT strInvPDocID AS strOrdRFQDocID, intDocLineNo, intDimLineNo, intDimColNo, decValue, strDimColHeading, bitVisible FROM tblInvoiceDocPDimensions WHERE strInvPDocID = @SQDocNumber", cn)
                cmdDimensions.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

                Dim daOrder As New SqlDataAdapter(cmdOrder)
                Dim daLines As New SqlDataAdapter(cmdLines)
                Dim daVend As New SqlDataAdapter(cmdVend)
                Dim daCmpy As New SqlDataAdapter(cmdCmpy)
                Dim daItem As New SqlDataAdapter(cmdItems)
                Dim daDimensions As New SqlDataAdapter(cmdDimensions)

                ' The table names passed to Fill must match the dataset's tables for the rows to
                ' land in the typed tables that the loops below read.
                daOrder.Fill(dsGetPrint, "tblOrderDocRFQ")
                daLines.Fill(dsGetPrint, "tblOrderDocRFQDT")
                daVend.Fill(dsGetPrint, "tblOrderDocRFQVend")
                daCmpy.Fill(dsGetPrint, "tblCompany")
                daItem.Fill(dsGetPrint, "tblInv")
                daDimensions.Fill(dsGetPrint, "tblOrderDocRFQDimensions")

                ' Replaces each stored logo with a 120 by 120 version. Any error ends the loop
                ' silently, leaving the logos not yet reached as they were stored.
                Try
                    For Each drCompany As DataRow In .tblCompany
                        If Not IsDBNull(drCompany("imgLogo")) Then
                            Dim imgTempImage As New Bitmap(New System.IO.MemoryStream(CType(drCompany("imgLogo"), Byte())))
                            drCompany("imgLogo") = ImageHelper.ConvertImage(imgTempImage, 120, 120, 100, "")
                        End If
                    Next
                Catch
                   
                End Try

                Try
                    For Each drAiDT As DataRow In .tblOrderDocRFQDT
                        ' Images are resized only when the company option bitShowImage is set and
                        ' the line has an image; errors are swallowed as with the logo.
                        If drAiDT("bitShowImage") = True And Not IsDBNull(drAiDT("imgImage")) Then
                            Dim imgTempImage As New Bitmap(New System.IO.MemoryStream(CType(drAiDT("imgImage"), Byte())))
                            drAiDT("imgImage") = ImageHelper.ConvertImage(imgTempImage, PL_ReportImageWidth, PL_ReportImageHeight, 100, "")
                        End If
                    Next
                Catch

                End Try

                ' Runs the stored HTML through a RichEditControl and keeps only its plain text, so
                ' the report shows no markup; a new control is made for each row.
                For Each drLines As DataRow In .tblOrderDocRFQDT
                    If Not IsDBNull(drLines("strExtendedDesc")) Then
                        Dim objConvert As New RichEditControl
                        objConvert.HtmlText = drLines("strExtendedDesc")
                        drLines("strExtendedDesc") = objConvert.Text
                    End If
                Next


                ' Does the same conversion for the strExtendedDesc column that SELECT * returns
                ' from tblInv.
                For Each drItem As DataRow In .tblInv
                    If Not IsDBNull(drItem("strExtendedDesc")) Then
                        Dim objConvert As New RichEditControl
                        objConvert.HtmlText = drItem("strExtendedDesc")
                        drItem("strExtendedDesc") = objConvert.Text
                    End If
                Next
            End With

            Return dsGetPrint
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Each failed check shows a message and returns before any number is assigned or
    ''' ProcessDocument runs, so nothing is filed until every check passes.
    ''' </summary>
    Private Sub FileRecord()

        ' Commits any cell still being edited so the grid values read below include what the user
        ' just typed.
        flxRequiredItems.FinishEditing()
        flxVendors.FinishEditing()

        ' With the Enabled setting the user may confirm a blank reference; Mandatory always stops;
        ' any other setting skips the check.
        If Len(Trim(txtReference.Text)) = 0 Then
            Select Case ReferenceNumberRequired
                Case mEnums.PL_RefReq.Enabled
                    If MessageBox.Show("Reference Number is Blank." & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                        Exit Sub
                    End If
                Case mEnums.PL_RefReq.Mandatory
                    MessageBox.Show("Your System Administrator has determined that Reference Numbers cannot be left Blank. Please Add the appropriate Reference Number and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
            End Select
        End If

        ' Index 0 is treated as the blank department entry.
        If cboDepartment.SelectedIndex = 0 Then
            Select Case DepartmentRequired
                Case mEnums.PL_DepartmentReq.Enabled
                    If MessageBox.Show("Department is Blank." & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                        Exit Sub
                    End If
                Case mEnums.PL_DepartmentReq.Mandatory
                    MessageBox.Show("Your System Administrator has determined that Department cannot be left Blank. Please Select the appropriate Department and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
            End Select
        End If

        Try
            ' txtDocNumber must already be non-empty here, even though a new number is assigned to
            ' it further down when not adjusting.
            If Len(txtShipTo.Text) = 0 Then Throw New InvalidUserOperationException("Please enter a Ship To Address to continue.")

            If Len(txtDocNumber.Text) = 0 Then
                Throw New Exception("Can't Process Without Doc Number.")
            End If


            ' An index below 0 means nothing at all is selected, which differs from choosing the
            ' blank entry at index 0.
            If PL_DepartmentsEnabled And cboDepartment.SelectedIndex < 0 Then
                Throw New InvalidUserOperationException("Please select a department (or none) to continue.")
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        End Try

        'Check to ensure Date Entered is within 7 days of the session date
        If dtpDocDate.Value > DateAdd(DateInterval.Day, 7, dteSessionDate) Then
            If MessageBox.Show("The transaction date you have selected is more than 7 days beyond your session date." & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
        End If
        ' With a session date of day 10, a document date of day 2 is 8 days earlier and triggers
        ' the prompt, while day 3 does not.
        If dtpDocDate.Value < DateAdd(DateInterval.Day, -7, dteSessionDate) Then
            If MessageBox.Show("The transaction date you have selected is more than 7 days before your session date." & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
        End If

        'Check to ensure at least 1 valid product and 1 valid vendor has been added
        Try
            Dim blnLinesFound As Boolean = False
            ' Walks the rows from the bottom up so removing a row does not shift the rows still to
            ' be visited; row 0 is the header and is never checked.
            For intCount As Integer = flxRequiredItems.Rows.Count - 1 To 1 Step -1
                If Len(CStr(flxRequiredItems.Item(intCount, 1))) > 0 Then
                    blnLinesFound = True
                Else
                    'Delete Extra "blank" Grid Lines
                    flxRequiredItems.Rows.Remove(intCount)
                End If
            Next

            ' Switches to the Items tab so the user sees the grid the message refers to.
            If blnLinesFound = False Then
                If TabControl1.SelectedTab IsNot tpgItems Then TabControl1.SelectedTab = tpgItems
                Throw New InvalidUserOperationException("Please Enter at Least 1 Valid Required Item Line to Continue.")
            End If

            blnLinesFound = False
            For intCount As Integer = flxVendors.Rows.Count - 1 To 1 Step -1
                If Len(CStr(flxVendors.Item(intCount, 1))) > 0 Then
                    blnLinesFound = True
                Else
                    'Delete Extra "blank" Grid Lines
                    flxVendors.Rows.Remove(intCount)
                End If
            Next

            If blnLinesFound = False Then
                If TabControl1.SelectedTab IsNot tpgVendors Then TabControl1.SelectedTab = tpgVendors
                Throw New InvalidUserOperationException("Please Enter at Least 1 Valid " & PL_NameVendors & " Line to Continue.")
            End If

            'Check Each Req Item Line to ensure that Quantity is not zero and Description is not Blank
            For intCount As Integer = 1 To flxRequiredItems.Rows.Count - 1
                ' Column 2 holds the description and column 3 the quantity. A quantity that cannot
                ' convert to Decimal throws here and is reported by the Catch below like any other
                ' check.
                If CStr(flxRequiredItems.Item(intCount, 2)).Length = 0 Then
                    If TabControl1.SelectedTab IsNot tpgItems Then TabControl1.SelectedTab = tpgItems
                    Throw New InvalidUserOperationException("Line #" & intCount & " Does Not Have a Description.")
                ElseIf CType(flxRequiredItems.Item(intCount, 3), Decimal) = 0 Then
                    If TabControl1.SelectedTab IsNot tpgItems Then TabControl1.SelectedTab = tpgItems
                    Throw New InvalidUserOperationException("Line #" & intCount & " Does Not Have a Quantity.")
                End If
            Next
            ' A missing email in column 4 is only a warning; the user may go on for each such
            ' vendor.
            For intCount As Integer = 1 To flxVendors.Rows.Count - 1
                If CStr(flxVendors.Item(intCount, 4)).Length = 0 Then
                    If TabControl1.SelectedTab IsNot tpgVendors Then TabControl1.SelectedTab = tpgVendors
                    If MessageBox.Show(CStr(flxVendors.Item(intCount, 1)) & " Does Not Have an Email Address." & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                        Exit Sub
                    End If
                End If
            Next


            ' A count of 1 means only the header row is left after blank rows were removed.
            If flxRequiredItems.Rows.Count = 1 Then
                Throw New InvalidUserOperationException("Transaction cancelled. No valid Required Items were found to process.")
            End If

            If flxVendors.Rows.Count = 1 Then
                Throw New InvalidUserOperationException("Transaction cancelled. No valid " & PL_NameVendors & "s were found to process.")
            End If


        Catch ex As Exception
            ' Blank rows may have been removed above, so the grid helpers run before returning to
            ' the form.
            ErrorDialog.Show(ex, Me, False)
            ValidateGridAddNewIfNeeded_Items()
            ValidateGridAddNewIfNeeded_Vendors()
            Exit Sub
        End Try

        'Create Document Number
        If blnAdjusting = False Then
            ' The document number is created only for a new document; an adjusted one keeps its
            ' existing number.
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                If blnAdjusting = False Then

                    ' Returns the largest lngRFQNumber plus 1, or 1 when tblLastIDs is empty,
                    ' because ISNULL turns the empty MAX into 0.
                    Dim cmdGetNextLocationID As New SqlCommand("SELECT ISNULL(MAX(lngRFQNumber), 0) + 1 FROM tblLastIDs", cn)
                    ' The reader is closed before GetNextDocNumber runs, so the connection is free
                    ' for any further command.
                    Using drGetNextID As SqlDataReader = cmdGetNextLocationID.ExecuteReader
                        drGetNextID.Read()
                        lngNextRFQNumber = drGetNextID(0)
                        drGetNextID.Close()
                    End Using

                    ' The number shown on the form is the one ProcessDocument will use.
                    txtDocNumber.Text = GetNextDocNumber(0)
                    

                End If

            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                Exit Sub
            Finally
                Try
                    ' Any state other than Closed (value 0) counts as True here, so the connection
                    ' opened above is closed; errors while closing are ignored.
                    If cn.State Then cn.Close()
                Catch

                End Try
            End Try
        End If

        ' Runs for both new and adjusted documents once every check has passed.
        ProcessDocument()
    End Sub
End Class
End Namespace
