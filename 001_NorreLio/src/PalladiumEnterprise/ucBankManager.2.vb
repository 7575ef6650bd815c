' Turns bank statement files into rows of a caller-supplied DataTable: an Excel workbook read
' through Office interop, tag-per-line OFX/OFC text, and two CSV layouts. The importers fill an
' eight-slot string array per transaction and add it with dt.Rows.Add, so dt needs at least eight
' columns. Slot 0 holds DEBIT/CREDIT or the raw type, 1 the date, 2 the signed amount, 3 a
' reference, 4 the description, 6 Receipt or Payment by sign, and 7 a running number from 1. They
' reject a file by setting blnInvalidFile, and the Excel and CSV importers update mySplForm and
' call DoSomething once per row.
Imports System.ComponentModel.Design
Imports System.Data.SqlClient
Imports System.IO
Imports DevExpress.XtraEditors
Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid
Imports System.Globalization
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManager
    Inherits System.Windows.Controls.UserControl
    ''' <summary>
    ''' Progress dialog whose label and bar the Excel and CSV importers update for each row. It must
    ''' be created and shown before they run for progress to appear. Every access sits in a Try with
    ''' an empty Catch, so the import still runs without it.
    ''' </summary>
    Dim mySplForm As frmProgressDialog

    ''' <summary>
    ''' Reads one worksheet through Office interop and adds a row to dt for each statement line from
    ''' row 7 of the used range on, with the date in column 1, the description in column 4 and the
    ''' signed amount in column 5.
    ''' </summary>
    Private Sub ImportExcel_StandardBankBusinessOnline(ByVal strFile As String, ByVal dt As DataTable)
        Dim rowX = 1

        Dim info As New System.IO.FileInfo(strFile)
        Dim SheetName = ""
        ' The sheet opened is the file name without its extension, so "May.xlsx" must contain a
        ' sheet named "May". A name with no dot makes LastIndexOf return -1, and Substring throws
        ' before Excel is started.
        SheetName = info.Name.Substring(0, info.Name.LastIndexOf("."))
        Dim xlApp As New Excel.Application
        Dim oWB As Excel.Workbook = Nothing
        Try
        oWB = xlApp.Workbooks.Open(strFile)
        Dim oSheet As Excel.Worksheet = oWB.Sheets(SheetName)
        Dim range As Excel.Range = oSheet.UsedRange
        Dim arrData(7) As String
        'for each excel row
        For iRow As Integer = 7 To range.Rows.Count
            Try

                ' The total is Rows.Count - 6, the lines from row 7 on; with 56 used rows the
                ' label reads "... 1 Of 50".
                mySplForm.lblStatus.Text = "Importing Statement Line ... " & CStr(rowX) & _
       " Of " & CStr(range.Rows.Count - 6)
                mySplForm.proStatusBar.Maximum = range.Rows.Count - 6
                mySplForm.proStatusBar.Value = rowX

            Catch ex As Exception
            End Try


            DoSomething()
            ' A fresh array per row, so slots a failed cell leaves unset are Nothing rather than
            ' values carried over from the previous line.
            arrData = New String(7) {}

            Try
                ' CDate accepts a date cell value or date text the current culture can parse, and
                ' the result is stored as its culture-formatted string.
                Dim strFDate As String = CDate(range.Cells(iRow, 1).Value)
                arrData(1) = strFDate
            Catch fex As Exception

                Dim strFormat = ""
                ' This is the fallback for text that CDate rejects: GetDateFormat supplies the
                ' pattern for ParseExact. An empty result rejects the whole file, and rows already
                ' added stay in dt.
                strFormat = Me.GetDateFormat(Convert.ToString(range.Cells(iRow, 1).Value))
                If strFormat = "" Then
                    System.Windows.MessageBox.Show("Invalid date format. Please change the Date Format to yyyy-MM-dd.", _
                        Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information)
                    blnInvalidFile = True
                    Exit Sub
                End If
                Dim dYYYYMMDD As DateTime
                dYYYYMMDD = DateTime.ParseExact(range.Cells(iRow, 1).Value, strFormat, Globalization.CultureInfo.InvariantCulture)
                ' Going through yyyy-MM-dd and CDate stores the date in the same culture string
                ' form as the CDate branch above.
                Dim sDateString As String = dYYYYMMDD.ToString("yyyy-MM-dd")
                If IsDate(sDateString) = True Then
                    arrData(1) = CDate(sDateString)
                End If
            End Try

            Try
                ' The sign decides the direction: -250.00 gives DEBIT/Payment with amount -250,
                ' while zero and positive amounts give CREDIT/Receipt. An empty cell makes
                ' Value.ToString throw; the Catch swallows it, and slots 0, 2 and 6 stay Nothing.
                If CDec(range.Cells(iRow, 5).Value.ToString()) < 0 Then
                    arrData(0) = "DEBIT"
                    arrData(6) = "Payment"
                    arrData(2) = CDec(range.Cells(iRow, 5).Value.ToString())
                ElseIf CDec(range.Cells(iRow, 5).Value.ToString()) >= 0 Then
                    arrData(0) = "CREDIT"
                    arrData(6) = "Receipt"
                    arrData(2) = CDec(range.Cells(iRow, 5).Value.ToString())
                End If
            Catch ext As Exception
            End Try

            Try
                arrData(4) = CStr(range.Cells(iRow, 4).Value)
                ' Every line of this layout gets the fixed reference 1 in slot 3.
                arrData(3) = 1
            Catch ex As Exception
            End Try
            arrData(7) = rowX
            ' Only lines whose column-4 text converts to a nonzero integer are added. An empty
            ' cell gives Nothing, which CInt turns into 0, so that line is dropped. Non-numeric
            ' text throws here, outside any row Catch, so the Finally closes Excel and the
            ' exception leaves this method. rowX advances only on added rows, keeping slot 7
            ' consecutive.
            If CInt(arrData(4)) <> 0 Then
                dt.Rows.Add(arrData)
                rowX += 1
            End If

        Next
        Finally
        ' Close the workbook and quit Excel even if closing fails partway, so no Excel process
        ' stays open, also after the invalid-date Exit Sub or an error outside the row handlers.
        Try
            If oWB IsNot Nothing Then oWB.Close()
            xlApp.Quit()
        Catch ex As Exception
        End Try
        End Try
    End Sub
    ''' <summary>
    ''' Parses a tag-per-line statement: &lt;STMTTRN&gt; starts a transaction, each known tag line
    ''' fills one slot, and &lt;/STMTTRN&gt; adds the row. Values are cut at fixed offsets equal to
    ''' the tag length, so tags must start at column 0. A closing tag on the same line ends up in
    ''' the value, or makes the date and amount parses fail.
    ''' </summary>
    Public Sub ImportOFC(ByVal file As String, ByVal dt As DataTable)
        Try
            Dim rowX = 1
            Dim lines As String() = Nothing
            Dim success As Boolean = True

            ' Only an ArgumentException from the path marks failure here; other read errors fall
            ' to the outer Catch, which reports them.
            Try
                lines = System.IO.File.ReadAllLines(file)
            Catch ex As ArgumentException
                success = False
            End Try
            ' When the path was rejected, nothing is added and blnInvalidFile is left as it was.
            If success Then
                Dim Line As String
                Dim arrData(7) As String
                For Each Line In lines

                    If Line.Contains("<STMTTRN>") Then

                        arrData = New String(7) {}
                    End If
                    ' These header tags are matched, but nothing is taken from them; only fields
                    ' inside a transaction block are kept.
                    If Line IsNot Nothing AndAlso Line.Contains("<DTSTART>") Then
                        'no code for starts
                    End If
                    If Line IsNot Nothing AndAlso Line.Contains("<DTSTART>") Then
                        'no code for start sdate
                    End If
                    If Line IsNot Nothing AndAlso Line.Contains("<DTEND>") Then
                        'no code for end date
                    End If
                    If Line IsNot Nothing AndAlso Line.Contains("<BANKID>") Then
                        'no code for banks
                    End If
                    If Line.Contains("<ACCTID>") Then
                    End If
                    If Line IsNot Nothing AndAlso Line.Contains("<TRNTYPE>") Then
                        ' Slot 0 keeps the raw text after the 9-character tag, so "<TRNTYPE>DEBIT"
                        ' gives "DEBIT" and other types pass through unchanged.
                        arrData(0) = Line.Substring(9)
                    End If
                    If Line IsNot Nothing AndAlso Line.Contains("<DTPOSTED>") Then

                        ' Int32.Parse needs exactly the eight yyyyMMdd digits after the tag, e.g.
                        ' 20240115 formats to "2024-01-15"; a value with a time part overflows
                        ' Int32, and the outer Catch then ends the whole import and reports it.
                        Dim iVal As Integer = Int32.Parse(Line.Substring(10))
                        arrData(1) = String.Format("{0:0000-00-00}", iVal)
                    End If
                    If Line IsNot Nothing AndAlso Line.Contains("<TRNAMT>") Then
                        ' The amount text after the 8-character tag is stored as read, and its
                        ' sign picks the category: "<TRNAMT>-12.50" gives Payment, while zero and
                        ' positive amounts give Receipt. Decimal.Parse follows the current culture
                        ' and throws on bad text, ending the import through the outer Catch.
                        arrData(2) = Line.Substring(8)
                        Dim dblAmnt As Decimal = Decimal.Parse(Line.Substring(8))
                        If dblAmnt >= 0 Then
                            arrData(6) = "Receipt"
                        ElseIf dblAmnt < 0 Then
                            arrData(6) = "Payment"
                        End If
                    End If

                    If Line IsNot Nothing AndAlso Line.Contains("<FITID>") Then
                        Try
                            Line.Substring(7)
                            ' Slot 3 takes the transaction id text after the 7-character tag.
                            arrData(3) = Line.Substring(7)
                        Catch e As Exception
                            arrData(3) = ""
                        End Try

                    End If
                    If Line IsNot Nothing AndAlso Line.Contains("<CHKNUM>") Then
                        ' A check number is used only when slot 3 is still empty in this block, so
                        ' a FITID wins whichever line comes first.
                        If String.IsNullOrEmpty(arrData(3)) Then
                            arrData(3) = Line.Substring(8)
                        End If
                    End If
                    ' Both tags are 6 characters long, so one Substring serves NAME and MEMO; when
                    ' a block has both, the later line's text stays in slot 4.
                    If Line IsNot Nothing AndAlso Line.Contains("<NAME>") Or Line.Contains("<MEMO>") Then
                        arrData(4) = Line.Substring(6)
                    End If

                    If Line IsNot Nothing AndAlso Line.Contains("</STMTTRN>") Then
                        ' Slot 7 numbers transactions from 1 in file order, and the next <STMTTRN>
                        ' creates a new array.
                        arrData(7) = rowX
                        dt.Rows.Add(arrData)
                        arrData = Nothing
                        rowX += 1
                    End If

                Next
            End If
        Catch ex As Exception
            ' Any parse, substring or read error ends the whole import here; rows added before it
            ' stay in dt, and the file is marked rejected.
            MsgBox("An error occured when trying to import the file" & vbCrLf & ex.ToString)
            blnInvalidFile = True
        End Try
    End Sub


    ''' <summary>
    ''' Loads the file as XML into a local DataTable with DTD processing prohibited and no
    ''' XmlResolver, so a DOCTYPE makes the reader throw and no external resource is fetched.
    ''' </summary>
    Private Sub ImportOFXNew(ByVal strFile As String, ByVal dt As DataTable)
        Try
            Dim rowX = 1
            Dim lines As String() = Nothing
            Dim success As Boolean = True
            Dim sRes = System.IO.File.ReadAllText(strFile)
            Dim oTable As New DataTable
            'put the OFX content into a table

            Dim settings As New Xml.XmlReaderSettings()
            settings.DtdProcessing = Xml.DtdProcessing.Prohibit
            settings.XmlResolver = Nothing
            Using reader As Xml.XmlReader = Xml.XmlReader.Create(strFile, settings)
                oTable.ReadXml(reader)
            End Using
            Dim rCount = oTable.Rows.Count

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Parses a tag-per-line OFX statement, trimming lines before cutting values, reducing the type
    ''' to DEBIT or CREDIT, and tolerating unparsable amounts and ids. Header tags are ignored, and
    ''' each transaction block adds one row at its closing tag.
    ''' </summary>
    Private Sub ImportOFX(ByVal strFile As String, ByVal dt As DataTable)
        Try
            Dim rowX = 1
            Dim lines As String() = Nothing
            Dim success As Boolean = True

            Try
                lines = File.ReadAllLines("" & strFile)
            Catch ex As ArgumentException
                success = False
            End Try
            If success Then
                Dim Line As String
                Dim arrData(7) As String

                For Each Line In lines


                    If Line.Contains("<STMTTRN>") Then
                        arrData = New String(7) {}
                    End If
                    If Line.Contains("<TRNTYPE>") Then

                        ' The type is matched anywhere on the uppercased line, so "<TRNTYPE>debit"
                        ' becomes DEBIT; a type containing neither word leaves slot 0 Nothing.
                        If Line.ToUpper.Contains("DEBIT") Then
                            arrData(0) = "DEBIT"
                        ElseIf Line.ToUpper.Contains("CREDIT") Then
                            arrData(0) = "CREDIT"
                        End If
                    End If
                    If Line.Contains("<DTPOSTED>") Then

                        ' Trimming allows indented tags, and only the 8 digits after the
                        ' 10-character tag are read, so a time part is ignored: "
                        ' <DTPOSTED>20240115120000" gives "2024/01/15". Fewer than 8 characters
                        ' after the tag throws, and the outer Catch ends the import.
                        arrData(1) = String.Format("{0:0000/00/00}", Int32.Parse(Line.Trim.Substring(10, 8)))


                    End If
                    If Line.Contains("<TRNAMT>") Then

                        Dim trnAmount As Decimal = Nothing
                        trnAmount = 0
                        Try
                            ' Both tags are removed rather than cut at an offset, so a closed
                            ' <TRNAMT>…</TRNAMT> line works. Text that still fails to parse leaves
                            ' the amount at 0, which is stored as a "0" Receipt.
                            trnAmount = Decimal.Parse((Line.Replace("<TRNAMT>", "")).Replace("</TRNAMT>", "").ToString)
                        Catch ex As Exception
                        End Try

                        If trnAmount >= 0 Then
                            arrData(6) = "Receipt"
                            arrData(2) = trnAmount.ToString
                        ElseIf trnAmount < 0 Then
                            arrData(6) = "Payment"
                            arrData(2) = trnAmount.ToString
                        Else
                            arrData(6) = "Receipt"
                            arrData(2) = trnAmount.ToString
                        End If
                    End If

                    If Line.Contains("<FITID>") Then
                        Try
                            ' The id is kept only if it parses as a 64-bit integer. A non-numeric
                            ' id, or one followed by </FITID> on the same line, leaves slot 3
                            ' empty.
                            Dim lVal As Long = Int64.Parse(Line.Trim.Substring(7))
                            arrData(3) = Line.Trim.Substring(7)
                        Catch e As Exception
                            arrData(3) = ""
                        End Try
                    End If

                    If Line.Contains("<MEMO>") Then
                        ' MEMO and NAME both feed slot 4, so within a block the last such line
                        ' wins. MEMO is trimmed and cut after its 6-character tag, while NAME only
                        ' has its tags removed and keeps any indentation.
                        arrData(4) = Line.Trim.Substring(6)
                    End If

                    If Line.Contains("<NAME>") Then
                        arrData(4) = Line.Replace("<NAME>", "").Replace("</NAME>", "").ToString
                    End If

                    If Line.Contains("</STMTTRN>") Then
                        arrData(7) = rowX
                        dt.Rows.Add(arrData)
                        arrData = Nothing
                        rowX += 1

                    End If


                Next
            End If
        Catch ex As Exception
            ' Errors outside the inner amount and id Try blocks, such as a short date, land here
            ' and reject the file.
            MsgBox("An error occured when trying to import the file" & vbCrLf & ex.ToString)
            blnInvalidFile = True
        End Try

    End Sub

    ''' <summary>
    ''' Imports a CSV statement read by GetDataTableFromCsv using column positions: 2 holds the
    ''' date, 6 the signed amount and 7 to 9 the description. Column 8 also marks the
    ''' carried-forward balance line, which is skipped.
    ''' </summary>
    Public Sub ImportExcel_ABSACSV(ByVal strFile As String, ByVal dt As DataTable)
        Dim rowX = 1
        Try
            Dim success As Boolean = True
            Dim dtCsvTable As New DataTable

            Try

                dtCsvTable = GetDataTableFromCsv(strFile, True, 0, Nothing)
            Catch ex As ArgumentException
                ' Only an ArgumentException from reading the CSV counts as a bad structure and
                ' gets the message below; other errors go to the outer Catch.
                success = False
            End Try
            If success Then

                Dim arrData(7) As String
                For Each dx As System.Data.DataRow In dtCsvTable.Rows


                    Try
                        mySplForm.lblStatus.Text = "Importing Statement Line ... " & CStr(rowX) & _
     " Of " & CStr(dtCsvTable.Rows.Count)
                        mySplForm.proStatusBar.Maximum = dtCsvTable.Rows.Count
                        mySplForm.proStatusBar.Value = rowX

                    Catch ex As Exception
                    End Try

                    DoSomething()

                    arrData = New String(7) {}
                    ' The balance line is skipped without advancing rowX, so slot 7 numbers
                    ' transactions only.
                    If dx(8) <> "BALANCE B/FORWARD" Then
                        Try
                            ' A date held as a yyyyMMdd number is formatted directly, so 20240115
                            ' gives "2024/01/15". Text that Int32.Parse rejects, such as
                            ' "15/01/2024", goes through GetDateFormat and ParseExact instead, and
                            ' an unknown format rejects the file.
                            arrData(1) = String.Format("{0:0000/00/00}", Int32.Parse(dx(2)))
                        Catch fex As Exception
                            Dim strFormat = ""
                            strFormat = Me.GetDateFormat(Convert.ToString(dx(2)))
                            If strFormat = "" Then
                                System.Windows.MessageBox.Show("Invalid date format. Please change the Date Format to yyyy-MM-dd.", _
                                    Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information)
                                blnInvalidFile = True
                                Exit Sub
                            End If
                            Dim dYYYYMMDD As DateTime
                            dYYYYMMDD = DateTime.ParseExact(dx(2), strFormat, Globalization.CultureInfo.InvariantCulture)
                            Dim sDateString As String = dYYYYMMDD.ToString("yyyy-MM-dd")
                            If IsDate(sDateString) = True Then
                                arrData(1) = CDate(sDateString)
                            End If
                        End Try

                        Try
                            ' Only positive amounts are CREDIT/Receipt; zero falls into
                            ' DEBIT/Payment. CDec only decides the sign, and the cell text is
                            ' copied as read. A non-numeric cell is swallowed and leaves slots 0,
                            ' 2 and 6 empty.
                            If CDec(dx(6)) > 0 Then
                                arrData(0) = "CREDIT"
                                arrData(6) = "Receipt"
                                arrData(2) = dx(6).ToString
                            Else
                                arrData(0) = "DEBIT"
                                arrData(6) = "Payment"
                                arrData(2) = dx(6).ToString
                            End If
                        Catch ext As Exception
                        End Try
                        Try

                            ' The three description columns are joined with single spaces, so
                            ' blank columns leave extra spaces.
                            arrData(4) = dx(7) & " " & dx(8) & " " & dx(9)
                            arrData(3) = 1
                        Catch ex As Exception
                        End Try
                        arrData(7) = rowX
                        dt.Rows.Add(arrData)

                        rowX += 1

                    End If
                Next

            Else
                System.Windows.MessageBox.Show("Invalid file structure", _
                        Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information)
                blnInvalidFile = True
                Return
            End If
        Catch ex As Exception
            ' Errors here are only reported; blnInvalidFile is left as it was.
            MsgBox("An error occured when trying to import the file" & vbCrLf & ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Imports a CSV statement whose columns are found by header name (POSTING DATE, DEBIT, CREDIT
    ''' and NARRATION) and skips the OPENING BALANCE line without advancing rowX.
    ''' </summary>
    Private Sub ImportExcel_DiamondCSV(ByVal strFile As String, ByVal dt As DataTable)
        Dim rowX = 1
        Try
            Dim success As Boolean = True
            Dim dtCsvTable As New DataTable

            Try

                dtCsvTable = GetDataTableFromCsv(strFile, True, 0, Nothing)
            Catch ex As ArgumentException
                success = False
            End Try
            If success Then

                Dim arrData(7) As String
                For Each dx As System.Data.DataRow In dtCsvTable.Rows


                    Try


                        mySplForm.lblStatus.Text = "Importing Statement Line ... " & CStr(rowX) & _
  " Of " & CStr(dtCsvTable.Rows.Count)
                        mySplForm.proStatusBar.Maximum = dtCsvTable.Rows.Count
                        mySplForm.proStatusBar.Value = rowX

                    Catch ex As Exception
                    End Try

                    DoSomething()
                    arrData = New String(7) {}
                    If dx("NARRATION") <> "OPENING BALANCE" Then
                        Try

                            ' The date always goes through GetDateFormat. An empty format shows
                            ' the message and leaves the method, which the Catch below never sees
                            ' because Exit Sub raises no exception.
                            Dim strFormat = Me.GetDateFormat(Convert.ToString(dx("POSTING DATE")))
                            If strFormat = "" Then
                                System.Windows.MessageBox.Show("Invalid date format. Please change the Date Format to yyyy-MM-dd.", _
                                    Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information)
                                blnInvalidFile = True
                                Exit Sub
                            End If
                            Dim dYYYYMMDD As DateTime
                            dYYYYMMDD = DateTime.ParseExact(dx("POSTING DATE"), strFormat, Globalization.CultureInfo.InvariantCulture)

                            Dim sDateString As String = dYYYYMMDD.ToString("yyyy-MM-dd")
                            If IsDate(sDateString) = True Then
                                arrData(1) = CDate(sDateString)
                            End If
                        Catch fex As Exception
                            ' A parse failure is rethrown with only its message, so the outer
                            ' Catch reports it and ends the import; rows added earlier stay in dt.
                            Throw New Exception(fex.Message)
                        End Try

                        Try
                            If dx("DEBIT").ToString.Trim.Length > 0 Then
                                arrData(0) = "DEBIT"
                                arrData(6) = "Payment"
                                ' Debits are stored negated with thousands separators removed, so
                                ' "1,250.00" becomes -1250; CDbl follows the current culture.
                                arrData(2) = CDbl(dx("DEBIT").ToString.Replace(",", "")) * (-1)
                            End If

                        Catch ext As Exception
                        End Try
                        Try
                            ' This is checked after DEBIT, so a line with both columns filled ends
                            ' up as a CREDIT. Credit text keeps its sign-free form with commas
                            ' removed and is not converted. Each check has its own Try, so a bad
                            ' debit still lets the credit through.
                            If dx("CREDIT").ToString.Trim.Length > 0 Then
                                arrData(0) = "CREDIT"
                                arrData(6) = "Receipt"
                                arrData(2) = dx("CREDIT").ToString.Replace(",", "")
                            End If

                        Catch ex As Exception

                        End Try

                        Try
                            arrData(4) = CStr(dx("NARRATION"))
                            ' Every line gets the fixed reference 1 in slot 3, as in the other
                            ' spreadsheet layouts.
                            arrData(3) = 1
                        Catch ex As Exception
                        End Try
                        arrData(7) = rowX
                        dt.Rows.Add(arrData)
                        rowX += 1

                    End If
                Next

            Else
                System.Windows.MessageBox.Show("Invalid file structure", _
                       Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information)
                blnInvalidFile = True
                Return
            End If

        Catch ex As Exception
            MsgBox("An error occured when trying to import the file" & vbCrLf & ex.ToString)
        End Try
    End Sub

End Class
End Namespace
