' Downloads purchase-order data as XML from an address built from the form's text boxes and loads
' it into a typed DataSet with three tables: order headers, order lines and line serial numbers.
' One forward pass of an XmlTextReader tracks the current section and the last opened element,
' copies each text value into a local holder, and on each closing row tag writes the holders into
' a new row of the current table and resets them. If parsing fails once, the address is fetched
' again and its first line is read as a status code. A progress dialog reports each stage.
Imports System.Xml
Imports System.Net
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmVendor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the filled dsEComPOSync on success, or Nothing after an error has been shown to the
    ''' user, so callers must test the result before using it. All the work runs on the UI thread,
    ''' and the window stays responsive only through the Application.DoEvents calls placed between
    ''' steps.
    ''' </summary>
    Private Function FetchPO() As DataSet
        ' Owned by this method: created here, shown below, and closed by the outer Finally on
        ' every exit, including the Return inside the inner Catch.
        Dim frmProgressDialog As New frmProgressDialog
        Try
            With frmProgressDialog
                ' Starts at zero. Each row added to any of the three tables moves it one step, up
                ' to the Maximum set after the status-line check.
                .proStatusBar.Value = 0
                .lblStatus.Text = "Connecting to URL...."
                .Show()
                ' Lets the dialog paint its text before the blocking download starts. Without it
                ' the window could stay blank until the method finishes.
                Application.DoEvents()
                ' Receives every parsed row and is what the method returns on success. Values go
                ' into its tables by column index, so the assignments below depend on the column
                ' order of all three tables.
                Dim dsPOSync As New dsEComPOSync
                Dim strURL As String = ""
                ' Becomes True after the first parse failure. It changes what the code after the
                ' jump target does: the response is then read as a single status line rather than
                ' as XML.
                Dim FirstTime As Boolean = False
                ' Holds the first parse error. If the status line on the retry matches none of the
                ' known codes, the user sees this original failure instead.
                Dim exParse As Exception = Nothing
                ' Each query value is percent-encoded, so a password containing &, = or spaces
                ' cannot split or corrupt the query string. For example, a&b is sent as a%26b. The
                ' prefix and the address are joined with no separator, and the fixed path supplies
                ' its own leading slash.
                strURL = txtURLPrefix.Text & txtURLAddress.Text & "/AM_GET_SHIPMENTS.Am?key=" & Uri.EscapeDataString(txtCustomerPassword.Text) & "&AmUser=" & Uri.EscapeDataString(txtERPAccountNo.Text) & "&AmPw=" & Uri.EscapeDataString(txtERPPassword.Text)
140:            Dim WRFPP As WebClient = New WebClient
                ' Blocks until the server answers. Connection or HTTP errors raised here are
                ' outside the inner Try, so they go straight to the outer Catch and get no retry.
                ' On the retry pass this line runs again with a fresh client and downloads the
                ' same response a second time.
                Dim sDocFile As IO.Stream = WRFPP.OpenRead(strURL)
                ' Wraps the response stream. Closing this reader also closes that stream, and the
                ' error paths rely on that because they close only this reader and the client.
                Dim xmlFile As IO.StreamReader = New IO.StreamReader(sDocFile)
                Dim xmlReader As XmlTextReader = Nothing
                Dim elementName As String = ""
                ' The first sign to the user that OpenRead returned. It also shows on the retry
                ' pass, even though that response will be read as an error line.
                .lblStatus.Text = "Connected to URL...."
                Application.DoEvents()

                ' True only on the retry that follows a failed first parse. Every branch of this
                ' Select throws, so the retry never loads rows. Codes "-1" to "-7" get their own
                ' message and any other first line reports the error from the first parse.
                If FirstTime = True Then
                    ' Only the first line is examined. Mid keeps its first two characters, so a
                    ' line such as -3 followed by further text still matches "-3". A longer code
                    ' such as -12 would match "-1".
                    Dim strFirstLine As String = xmlFile.ReadLine
                    ' Reader and client are released here because each branch below leaves through
                    ' the outer Catch, which does not touch them.
                    xmlFile.Close()
                    WRFPP.Dispose()
                    Select Case Mid(strFirstLine, 1, 2)
                        Case "-1" : Throw New Palladium.Common.Settings.InvalidUserOperationException("Invalid Palladium Key")
                        Case "-2" : Throw New Palladium.Common.Settings.InvalidUserOperationException("Invalid ERP Account Number")
                        Case "-3" : Throw New Palladium.Common.Settings.InvalidUserOperationException("Invalid ERP Account Password")
                        Case "-4" : Throw New Palladium.Common.Settings.InvalidUserOperationException("Accountmate SQL Error")
                        Case "-5" : Throw New Palladium.Common.Settings.InvalidUserOperationException("No Such ERP Account Number on Accountmate")
                        Case "-6" : Throw New Palladium.Common.Settings.InvalidUserOperationException("Authentication Failure (Key Not Registered)")
                        Case "-7" : Throw New Palladium.Common.Settings.InvalidUserOperationException("No Record Found")
                        Case Else : Throw exParse
                    End Select
                End If
                ' Built over the same StreamReader the status branch would have used. On the first
                ' pass nothing has been read from it yet, so parsing starts at the beginning of
                ' the document.
                xmlReader = New XmlTextReader(xmlFile)
                ' With no resolver, the reader does not fetch external DTDs or entities that the
                ' downloaded document refers to.
                xmlReader.XmlResolver = Nothing
                ' The bar stops advancing after 5000 rows in total across all three tables.
                ' Parsing and loading continue past that point.
                .proStatusBar.Maximum = 5000
                Application.DoEvents()


                ' This status stays for the whole parse; after this point only the bar moves.
                .lblStatus.Text = "Fetching Purchase Orders...."
                Application.DoEvents()

                ' Section flags. Once any section tag has been seen, exactly one flag is True,
                ' because each section tag sets all three. Before the first section tag all are
                ' False, so text and row ends are ignored.
                Dim IsOrderDocP As Boolean = False
                Dim IsOrderDocPDT As Boolean = False
                Dim IsOrderDocPDTSerial As Boolean = False
                ' Header holders, one for each column of tblOrderDocP. Numeric and Boolean holders
                ' initialised with Nothing start at 0 or False, which is what a header row stores
                ' for any element absent from it.
                Dim m_strORDPDocID As String = ""
                Dim m_strVendCode As String = ""
                Dim m_strVendName As String = ""
                Dim m_strShipTo As String = ""
                ' Declaring a Decimal with Nothing gives 0, not a missing value. The table
                ' therefore cannot tell an absent amount from a real zero.
                Dim m_decSubTotal As Decimal = Nothing
                Dim m_decVAT As Decimal = Nothing
                Dim m_decTotal As Decimal = Nothing
                Dim m_strNotes As String = ""
                Dim m_bitPrinted As Boolean = Nothing
                Dim m_bitEmailed As Boolean = Nothing
                Dim m_bitCleared As Boolean = Nothing
                Dim m_intDocType As Integer = Nothing
                Dim m_strBoughtFrom As String = ""
                Dim m_strCurrency As String = ""
                Dim m_bitIsForeign As Boolean = Nothing
                Dim m_decSubTotalF As Decimal = Nothing
                Dim m_decVATF As Decimal = Nothing
                Dim m_decTotalF As Decimal = Nothing
                Dim m_decExchange As Decimal = Nothing
                Dim m_strTerm As String = ""
                Dim m_intDept As Integer = Nothing
                Dim m_strField1 As String = ""
                Dim m_strField2 As String = ""
                Dim m_strField3 As String = ""
                Dim m_strField4 As String = ""
                Dim m_strField5 As String = ""
                Dim m_strField6 As String = ""
                Dim m_strField7 As String = ""
                Dim m_strField8 As String = ""
                Dim m_strField9 As String = ""
                Dim m_strField10 As String = ""
                Dim m_strField11 As String = ""
                Dim m_strField12 As String = ""
                Dim m_strSubTotalFormated As String = ""
                Dim m_strVATFormatted As String = ""
                Dim m_strTotFormatted As String = ""
                Dim m_decDiscPerc As Decimal = Nothing
                Dim m_decDiscAmt As Decimal = Nothing
                Dim m_decDiscAmtF As Decimal = Nothing
                Dim m_strDiscFormatted As String = ""
                Dim m_strORDFQDocID As String = ""
                Dim m_bitFQConvert As Boolean = Nothing
                Dim m_bitSOCopy As Boolean = Nothing
                Dim m_bitSOCopyMulti As Boolean = Nothing
                Dim m_strStatusTypeCode As String = ""
                Dim m_bitBookmark As Boolean = Nothing
                Dim m_strAddInfo As String = ""
                Dim m_strReference As String = ""
                ' A date missing from a row is stored as this fixed value rather than left empty.
                ' The same value is restored after each header row.
                Dim m_dteSystemDate As Date = New Date(1999, 1, 1)
                Dim m_dteJournalDate As Date = New Date(1999, 1, 1)
                Dim m_dteRequired As Date = New Date(1999, 1, 1)

                ' Line holders for tblOrderDocPDT. Element names such as strordpdocid, strcurrency
                ' and bitisforeign occur in both the header and line sections. The current section
                ' flag decides whether a value lands here or in the header holders.
                Dim m_strORDPDocID1 As String = ""
                Dim m_intLineNo1 As Integer = Nothing
                Dim m_strPartNumber1 As String = ""
                Dim m_strLocation1 As String = ""
                Dim m_strPartDesc1 As String = ""
                Dim m_decBuyQty1 As Decimal = Nothing
                Dim m_decBuyQtyRemain1 As Decimal = Nothing
                Dim m_strBuyUnit1 As String = ""
                Dim m_decStockQty1 As Decimal = Nothing
                Dim m_decStockQtyRemain1 As Decimal = Nothing
                Dim m_strStockUnit1 As String = ""
                Dim m_intType1 As Integer = Nothing
                Dim m_decPriceEAExc1 As Decimal = Nothing
                Dim m_decLineTotExc1 As Decimal = Nothing
                Dim m_decLineTaxAmt1 As Decimal = Nothing
                Dim m_strTaxCode1 As String = ""
                Dim m_decEAIncTax1 As Decimal = Nothing
                Dim m_decTotIncTax1 As Decimal = Nothing
                Dim m_strCurrency1 As String = ""
                Dim m_bitIsForeign1 As Boolean = Nothing
                Dim m_DecPriceEAExcF1 As Decimal = Nothing
                Dim m_DecLineTotExcF1 As Decimal = Nothing
                Dim m_DecLineTaxAmtF1 As Decimal = Nothing
                Dim m_DecEAIncTaxF1 As Decimal = Nothing
                Dim m_DecTotIncTaxF1 As Decimal = Nothing
                Dim m_strInvField1 As String = ""
                Dim m_strInvField2 As String = ""
                Dim m_strInvField3 As String = ""
                Dim m_strInvField4 As String = ""
                Dim m_strInvField5 As String = ""
                Dim m_strInvField6 As String = ""
                Dim m_strLineField1 As String = ""
                Dim m_strLineField2 As String = ""
                Dim m_strLineField3 As String = ""
                Dim m_strLineField4 As String = ""
                Dim m_strLineField5 As String = ""
                Dim m_strLineField6 As String = ""
                Dim m_strLineField7 As String = ""
                Dim m_strLineField8 As String = ""
                Dim m_strLineField9 As String = ""
                Dim m_strLineField10 As String = ""
                Dim m_strLineField11 As String = ""
                Dim m_strLineField12 As String = ""

                Dim m_decLineDiscPerc As Decimal = Nothing
                Dim m_decLineDiscAmt As Decimal = Nothing
                Dim m_decLineDiscAmtF As Decimal = Nothing
                Dim m_bitDiscountTax As Boolean = Nothing
                Dim m_strORDSODocID As String = ""

                ' Serial holders for tblOrderDocPDTSerial. Here strordpdocid and intlineno fill
                ' m_strORDPDocID2 and m_intLineNo2, kept apart from the values with the same names
                ' in the line section.
                Dim m_strORDPDocID2 As String = ""
                Dim m_strSerialNumber As String = ""
                Dim m_intLineNo2 As Integer = Nothing
                Dim m_Qty As Decimal = Nothing

                ' Saved so that the invariant culture used for parsing does not stay on the UI
                ' thread. The Finally restores it on success, on the jump back for the retry, and
                ' on the error return.
                Dim ciOriginal As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
                Try
                    ' Makes the implicit string conversions below read a period as the decimal
                    ' separator, regardless of the user's regional settings. For example, 12.50 is
                    ' read as twelve and a half even on a machine whose culture uses a comma.
                    System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
                    ' Read advances one node at a time through the whole document. The loop reacts
                    ' only to element starts, text and element ends. Whitespace, comments and
                    ' declarations pass through, and so does text inside a CDATA section, because
                    ' it arrives as a CDATA node rather than Text.
                    While xmlReader.Read
                        Select Case xmlReader.NodeType
                            Case XmlNodeType.Element
                                ' Only the three section names change the flags. Every other
                                ' element, including row, leaves them as they are.
                                Select Case xmlReader.Name
                                    ' An orderdocp tag sends all following text and row ends to
                                    ' the header table until another section tag appears. The
                                    ' order of sections in the document, not the row tags, decides
                                    ' where rows go.
                                    Case "orderdocp" : IsOrderDocP = True : IsOrderDocPDT = False : IsOrderDocPDTSerial = False
                                    Case "orderdocpdt" : IsOrderDocP = False : IsOrderDocPDT = True : IsOrderDocPDTSerial = False
                                    Case "orderdocpdtserial" : IsOrderDocP = False : IsOrderDocPDT = False : IsOrderDocPDTSerial = True
                                End Select
                                ' Remembered for the Text case. It is set for every element,
                                ' section tags included, and is not cleared at element ends. A
                                ' text node therefore takes the name of the most recent opening
                                ' tag.
                                elementName = xmlReader.Name
                            ' An empty element produces no Text node, so its holder keeps its
                            ' reset default instead of receiving an empty string. For a numeric
                            ' field this yields 0 rather than a conversion error.
                            Case XmlNodeType.Text
                                ' The three sections are tested with separate Ifs, but only one
                                ' flag can be True, so at most one Select runs per text node.
                                ' Element names not listed in the current section's Select are
                                ' ignored.
                                If IsOrderDocP = True Then
                                    Select Case elementName
                                        ' Header text is routed by element name. Note that
                                        ' strusername is the element that fills m_strVendCode,
                                        ' which is written to column 4.
                                        Case "strordpdocid" : m_strORDPDocID = xmlReader.Value
                                        ' These assignments convert the string implicitly using
                                        ' the invariant culture. Text that does not fit the target
                                        ' type throws into the inner Catch and starts the retry.
                                        ' Booleans accept "True"/"False" or numeric text, where 0
                                        ' means False.
                                        Case "dtesystemdate" : m_dteSystemDate = xmlReader.Value
                                        Case "dtejournaldate" : m_dteJournalDate = xmlReader.Value
                                        Case "dterequired" : m_dteRequired = xmlReader.Value
                                        Case "strusername" : m_strVendCode = xmlReader.Value
                                        Case "strvendname" : m_strVendName = xmlReader.Value
                                        Case "strshipto" : m_strShipTo = xmlReader.Value
                                        Case "decsubtotal" : m_decSubTotal = xmlReader.Value
                                        Case "decvat" : m_decVAT = xmlReader.Value
                                        Case "dectotal" : m_decTotal = xmlReader.Value
                                        Case "strnotes" : m_strNotes = xmlReader.Value
                                        Case "bitprinted" : m_bitPrinted = xmlReader.Value
                                        Case "bitemailed" : m_bitEmailed = xmlReader.Value
                                        Case "bitcleared" : m_bitCleared = xmlReader.Value
                                        Case "intdoctype" : m_intDocType = xmlReader.Value
                                        Case "strboughtfrom" : m_strBoughtFrom = xmlReader.Value
                                        Case "strcurrency" : m_strCurrency = xmlReader.Value
                                        Case "bitisforeign" : m_bitIsForeign = xmlReader.Value
                                        Case "decsubtotalf" : m_decSubTotalF = xmlReader.Value
                                        Case "decvatf" : m_decVATF = xmlReader.Value
                                        Case "dectotalf" : m_decTotalF = xmlReader.Value
                                        Case "decexchange" : m_decExchange = xmlReader.Value
                                        Case "strterm" : m_strTerm = xmlReader.Value
                                        Case "intdept" : m_intDept = xmlReader.Value
                                        Case "strfield1" : m_strField1 = xmlReader.Value
                                        Case "strfield2" : m_strField2 = xmlReader.Value
                                        Case "strfield3" : m_strField3 = xmlReader.Value
                                        Case "strfield4" : m_strField4 = xmlReader.Value
                                        Case "strfield5" : m_strField5 = xmlReader.Value
                                        Case "strfield6" : m_strField6 = xmlReader.Value
                                        Case "strfield7" : m_strField7 = xmlReader.Value
                                        Case "strfield8" : m_strField8 = xmlReader.Value
                                        Case "strfield9" : m_strField9 = xmlReader.Value
                                        Case "strfield10" : m_strField10 = xmlReader.Value
                                        Case "strfield11" : m_strField11 = xmlReader.Value
                                        Case "strfield12" : m_strField12 = xmlReader.Value
                                        Case "strsubformated" : m_strSubTotalFormated = xmlReader.Value
                                        Case "strvatformatted" : m_strVATFormatted = xmlReader.Value
                                        Case "strtotformatted" : m_strTotFormatted = xmlReader.Value
                                        Case "decdiscperc" : m_decDiscPerc = xmlReader.Value
                                        Case "decdiscamt" : m_decDiscAmt = xmlReader.Value
                                        Case "decdiscamtf" : m_decDiscAmtF = xmlReader.Value
                                        Case "strdiscformatted" : m_strDiscFormatted = xmlReader.Value
                                        Case "strordfqdocid" : m_strORDFQDocID = xmlReader.Value
                                        Case "bitfqconvert" : m_bitFQConvert = xmlReader.Value
                                        Case "bitsocopy" : m_bitSOCopy = xmlReader.Value
                                        Case "bitsocopymulti" : m_bitSOCopyMulti = xmlReader.Value
                                        Case "strstatustypecode" : m_strStatusTypeCode = xmlReader.Value
                                        Case "bitbookmark" : m_bitBookmark = xmlReader.Value
                                        Case "straddinfo" : m_strAddInfo = xmlReader.Value
                                        Case "strreference" : m_strReference = xmlReader.Value
                                    End Select
                                End If
                                ' Same routing for line rows. These holders feed tblOrderDocPDT
                                ' columns 0 to 47 when the row closes.
                                If IsOrderDocPDT = True Then
                                    Select Case elementName
                                        Case "strordpdocid" : m_strORDPDocID1 = xmlReader.Value
                                        Case "intlineno" : m_intLineNo1 = xmlReader.Value
                                        Case "strpartnumber" : m_strPartNumber1 = xmlReader.Value
                                        Case "strlocation" : m_strLocation1 = xmlReader.Value
                                        Case "strpartdesc" : m_strPartDesc1 = xmlReader.Value
                                        ' Quantity text such as 2.5 becomes a Decimal. Remaining
                                        ' quantities come from their own elements and are not
                                        ' derived here from the ordered amount.
                                        Case "decbuyqty" : m_decBuyQty1 = xmlReader.Value
                                        Case "decbuyqtyremain" : m_decBuyQtyRemain1 = xmlReader.Value
                                        Case "strbuyunit" : m_strBuyUnit1 = xmlReader.Value
                                        Case "decstockqty" : m_decStockQty1 = xmlReader.Value
                                        Case "decstockqtyremain" : m_decStockQtyRemain1 = xmlReader.Value
                                        Case "strstockunit" : m_strStockUnit1 = xmlReader.Value
                                        Case "inttype" : m_intType1 = xmlReader.Value
                                        Case "decpriceeaexc" : m_decPriceEAExc1 = xmlReader.Value
                                        Case "declinetotexc" : m_decLineTotExc1 = xmlReader.Value
                                        Case "declinetaxamt" : m_decLineTaxAmt1 = xmlReader.Value
                                        Case "strtaxcode" : m_strTaxCode1 = xmlReader.Value
                                        Case "deceainctax" : m_decEAIncTax1 = xmlReader.Value
                                        Case "dectotinctax" : m_decTotIncTax1 = xmlReader.Value
                                        Case "strcurrency" : m_strCurrency1 = xmlReader.Value
                                        Case "bitisforeign" : m_bitIsForeign1 = xmlReader.Value
                                        Case "decpriceeaexcf" : m_DecPriceEAExcF1 = xmlReader.Value
                                        Case "declinetotexcf" : m_DecLineTotExcF1 = xmlReader.Value
                                        Case "declinetaxamtf" : m_DecLineTaxAmtF1 = xmlReader.Value
                                        Case "deceainctaxf" : m_DecEAIncTaxF1 = xmlReader.Value
                                        Case "dectotinctaxf" : m_DecTotIncTaxF1 = xmlReader.Value
                                        Case "strinvfield1" : m_strInvField1 = xmlReader.Value
                                        Case "strinvfield2" : m_strInvField2 = xmlReader.Value
                                        Case "strinvfield3" : m_strInvField3 = xmlReader.Value
                                        Case "strinvfield4" : m_strInvField4 = xmlReader.Value
                                        Case "strinvfield5" : m_strInvField5 = xmlReader.Value
                                        Case "strinvfield6" : m_strInvField6 = xmlReader.Value
                                        Case "strlinefield1" : m_strLineField1 = xmlReader.Value
                                        Case "strlinefield2" : m_strLineField2 = xmlReader.Value
                                        Case "strlinefield3" : m_strLineField3 = xmlReader.Value
                                        Case "strlinefield4" : m_strLineField4 = xmlReader.Value
                                        Case "strlinefield5" : m_strLineField5 = xmlReader.Value
                                        Case "strlinefield6" : m_strLineField6 = xmlReader.Value
                                        Case "strlinefield7" : m_strLineField7 = xmlReader.Value
                                        Case "strlinefield8" : m_strLineField8 = xmlReader.Value
                                        Case "strlinefield9" : m_strLineField9 = xmlReader.Value
                                        Case "strlinefield10" : m_strLineField10 = xmlReader.Value
                                        Case "strlinefield11" : m_strLineField11 = xmlReader.Value
                                        Case "strlinefield12" : m_strLineField12 = xmlReader.Value
                                        Case "declinediscperc" : m_decLineDiscPerc = xmlReader.Value
                                        Case "declinediscamt" : m_decLineDiscAmt = xmlReader.Value
                                        Case "declinediscamtf" : m_decLineDiscAmtF = xmlReader.Value
                                        Case "bitdiscounttax" : m_bitDiscountTax = xmlReader.Value
                                        Case "strordsodocid" : m_strORDSODocID = xmlReader.Value
                                    End Select
                                End If
                                ' Serial rows carry only four values. A serial row without decqty
                                ' stores a quantity of 0.
                                If IsOrderDocPDTSerial = True Then
                                    Select Case elementName
                                        Case "strordpdocid" : m_strORDPDocID2 = xmlReader.Value
                                        Case "intlineno" : m_intLineNo2 = xmlReader.Value
                                        Case "strserialnumber" : m_strSerialNumber = xmlReader.Value
                                        Case "decqty" : m_Qty = xmlReader.Value
                                    End Select
                                End If
                            ' A row is written only at its closing tag, so all of that row's child
                            ' elements have been read by then. A document cut off mid-row makes
                            ' Read throw an XmlException, which goes to the inner Catch instead of
                            ' saving a partial row.
                            Case XmlNodeType.EndElement
                                ' Only closing row tags act here; ends of section and field
                                ' elements do nothing. The flags, not the tag, decide which table
                                ' receives the row.
                                If xmlReader.Name = "row" Then
                                    If IsOrderDocP = True Then
                                        ' Keeps Value within Maximum, because setting a
                                        ' ProgressBar value above its Maximum throws. Each table's
                                        ' branch repeats this guard.
                                        If .proStatusBar.Value <> .proStatusBar.Maximum Then
                                            .proStatusBar.Value += 1
                                            Application.DoEvents()
                                        End If
                                        ' Rows.Add with no values creates a row with column
                                        ' defaults and appends it immediately. The assignments
                                        ' below therefore edit a row that is already in the table.
                                        Dim row As DataRow = dsPOSync.tblOrderDocP.Rows.Add
                                        ' Text columns are cut with Mid to a fixed length per
                                        ' column, and Mid returns the whole string when it is
                                        ' shorter. An 8-character ID is stored as is, while a
                                        ' 60-character one keeps only its first 50 characters.
                                        row(0) = Mid(m_strORDPDocID, 1, 50)
                                        row(1) = m_dteSystemDate
                                        row(2) = m_dteJournalDate
                                        row(3) = m_dteRequired
                                        ' The vendor code keeps at most 20 characters, as does the
                                        ' status type code. A 25-character code silently loses its
                                        ' last 5 characters.
                                        row(4) = Mid(m_strVendCode, 1, 20)
                                        row(5) = Mid(m_strVendName, 1, 50)
                                        row(6) = Mid(m_strShipTo, 1, 500)
                                        row(7) = m_decSubTotal
                                        row(8) = m_decVAT
                                        row(9) = m_decTotal
                                        row(10) = Mid(m_strNotes, 1, 500)
                                        row(11) = m_bitPrinted
                                        row(12) = m_bitEmailed
                                        row(13) = m_bitCleared
                                        row(14) = m_intDocType
                                        row(15) = Mid(m_strBoughtFrom, 1, 500)
                                        ' Currency is cut to three characters, so a value such as
                                        ' "USD " with a trailing space is stored as "USD". The
                                        ' line table's currency at index 18 uses the same limit.
                                        row(16) = Mid(m_strCurrency, 1, 3)
                                        row(17) = m_bitIsForeign
                                        row(18) = m_decSubTotalF
                                        row(19) = m_decVATF
                                        row(20) = m_decTotalF
                                        row(21) = m_decExchange
                                        row(22) = Mid(m_strTerm, 1, 50)
                                        row(23) = m_intDept
                                        row(24) = Mid(m_strField1, 1, 50)
                                        row(25) = Mid(m_strField2, 1, 50)
                                        row(26) = Mid(m_strField3, 1, 50)
                                        row(27) = Mid(m_strField4, 1, 50)
                                        row(28) = Mid(m_strField5, 1, 50)
                                        row(29) = Mid(m_strField6, 1, 50)
                                        row(30) = Mid(m_strField7, 1, 50)
                                        row(31) = Mid(m_strField8, 1, 50)
                                        row(32) = Mid(m_strField9, 1, 50)
                                        row(33) = Mid(m_strField10, 1, 50)
                                        row(34) = Mid(m_strField11, 1, 50)
                                        row(35) = Mid(m_strField12, 1, 50)
                                        row(36) = Mid(m_strSubTotalFormated, 1, 50)
                                        row(37) = Mid(m_strVATFormatted, 1, 50)
                                        row(38) = Mid(m_strTotFormatted, 1, 50)
                                        row(39) = m_decDiscPerc
                                        row(40) = m_decDiscAmt
                                        row(41) = m_decDiscAmtF
                                        row(42) = Mid(m_strDiscFormatted, 1, 50)
                                        row(43) = Mid(m_strORDFQDocID, 1, 50)
                                        row(44) = m_bitFQConvert
                                        row(45) = m_bitSOCopy
                                        row(46) = m_bitSOCopyMulti
                                        row(47) = Mid(m_strStatusTypeCode, 1, 20)
                                        row(48) = m_bitBookmark
                                        row(49) = Mid(m_strAddInfo, 1, 50)
                                        row(50) = Mid(m_strReference, 1, 50)

                                        ' Every header holder is reset after its row is saved, so
                                        ' an element missing from the next header row does not
                                        ' inherit this row's value. A new header field needs a
                                        ' declaration, a Case, a column assignment and an entry in
                                        ' this reset block.
                                        m_strORDPDocID = ""
                                        m_strVendCode = ""
                                        m_strVendName = ""
                                        m_strShipTo = ""
                                        ' Decimal, Integer and Boolean holders reset with Nothing
                                        ' return to 0 or False, the same as their starting values.
                                        m_decSubTotal = Nothing
                                        m_decVAT = Nothing
                                        m_decTotal = Nothing
                                        m_strNotes = ""
                                        m_bitPrinted = Nothing
                                        m_bitEmailed = Nothing
                                        m_bitCleared = Nothing
                                        m_intDocType = Nothing
                                        m_strBoughtFrom = ""
                                        m_strCurrency = ""
                                        m_bitIsForeign = Nothing
                                        m_decSubTotalF = Nothing
                                        m_decVATF = Nothing
                                        m_decTotalF = Nothing
                                        m_decExchange = Nothing
                                        m_strTerm = ""
                                        m_intDept = Nothing
                                        m_strField1 = ""
                                        m_strField2 = ""
                                        m_strField3 = ""
                                        m_strField4 = ""
                                        m_strField5 = ""
                                        m_strField6 = ""
                                        m_strField7 = ""
                                        m_strField8 = ""
                                        m_strField9 = ""
                                        m_strField10 = ""
                                        m_strField11 = ""
                                        m_strField12 = ""
                                        m_strSubTotalFormated = ""
                                        m_strVATFormatted = ""
                                        m_strTotFormatted = ""
                                        m_decDiscPerc = Nothing
                                        m_decDiscAmt = Nothing
                                        m_decDiscAmtF = Nothing
                                        m_strDiscFormatted = ""
                                        m_strORDFQDocID = ""
                                        m_bitFQConvert = Nothing
                                        m_bitSOCopy = Nothing
                                        m_bitSOCopyMulti = Nothing
                                        m_strStatusTypeCode = ""
                                        m_bitBookmark = Nothing
                                        m_strAddInfo = ""
                                        m_strReference = ""
                                        ' The dates go back to the fixed value used at
                                        ' declaration, so the first row and later rows treat
                                        ' missing dates the same way.
                                        m_dteSystemDate = New Date(1999, 1, 1)
                                        m_dteJournalDate = New Date(1999, 1, 1)
                                        m_dteRequired = New Date(1999, 1, 1)
                                    End If
                                    ' Line branch. It mirrors the header branch for
                                    ' tblOrderDocPDT, with column indexes 0 to 47.
                                    If IsOrderDocPDT = True Then
                                        If .proStatusBar.Value <> .proStatusBar.Maximum Then
                                            .proStatusBar.Value += 1
                                            Application.DoEvents()
                                        End If
                                        Dim row As DataRow = dsPOSync.tblOrderDocPDT.Rows.Add
                                        row(0) = Mid(m_strORDPDocID1, 1, 50)
                                        row(1) = m_intLineNo1
                                        row(2) = Mid(m_strPartNumber1, 1, 20)
                                        row(3) = Mid(m_strLocation1, 1, 10)
                                        row(4) = Mid(m_strPartDesc1, 1, 500)
                                        row(5) = m_decBuyQty1
                                        row(6) = m_decBuyQtyRemain1
                                        row(7) = Mid(m_strBuyUnit1, 1, 15)
                                        row(8) = m_decStockQty1
                                        row(9) = m_decStockQtyRemain1
                                        row(10) = Mid(m_strStockUnit1, 1, 15)
                                        row(11) = m_intType1
                                        row(12) = m_decPriceEAExc1
                                        row(13) = m_decLineTotExc1
                                        row(14) = m_decLineTaxAmt1
                                        ' Tax codes keep only their first two characters,
                                        ' locations ten and units fifteen.
                                        row(15) = Mid(m_strTaxCode1, 1, 2)
                                        row(16) = m_decEAIncTax1
                                        row(17) = m_decTotIncTax1
                                        row(18) = Mid(m_strCurrency1, 1, 3)
                                        row(19) = m_bitIsForeign1
                                        row(20) = m_DecPriceEAExcF1
                                        row(21) = m_DecLineTotExcF1
                                        row(22) = m_DecLineTaxAmtF1
                                        row(23) = m_DecEAIncTaxF1
                                        row(24) = m_DecTotIncTaxF1
                                        row(25) = Mid(m_strInvField1, 1, 50)
                                        row(26) = Mid(m_strInvField2, 1, 50)
                                        row(27) = Mid(m_strInvField3, 1, 50)
                                        row(28) = Mid(m_strInvField4, 1, 50)
                                        row(29) = Mid(m_strInvField5, 1, 50)
                                        row(30) = Mid(m_strInvField6, 1, 50)
                                        row(31) = Mid(m_strLineField1, 1, 50)
                                        row(32) = Mid(m_strLineField2, 1, 50)
                                        row(33) = Mid(m_strLineField3, 1, 50)
                                        row(34) = Mid(m_strLineField4, 1, 50)
                                        row(35) = Mid(m_strLineField5, 1, 50)
                                        row(36) = Mid(m_strLineField6, 1, 50)
                                        row(37) = Mid(m_strLineField7, 1, 50)
                                        row(38) = Mid(m_strLineField8, 1, 50)
                                        row(39) = Mid(m_strLineField9, 1, 50)
                                        row(40) = Mid(m_strLineField10, 1, 50)
                                        row(41) = Mid(m_strLineField11, 1, 50)
                                        row(42) = Mid(m_strLineField12, 1, 50)
                                        row(43) = m_decLineDiscPerc
                                        row(44) = m_decLineDiscAmt
                                        row(45) = m_decLineDiscAmtF
                                        row(46) = m_bitDiscountTax
                                        row(47) = Mid(m_strORDSODocID, 1, 50)

                                        ' Resetting the line holders keeps values from one order
                                        ' line, such as a discount or a sales-order ID, from
                                        ' carrying into a following line that omits them.
                                        m_strORDPDocID1 = ""
                                        m_intLineNo1 = Nothing
                                        m_strPartNumber1 = ""
                                        m_strLocation1 = ""
                                        m_strPartDesc1 = ""
                                        m_decBuyQty1 = Nothing
                                        m_decBuyQtyRemain1 = Nothing
                                        m_strBuyUnit1 = ""
                                        m_decStockQty1 = Nothing
                                        m_decStockQtyRemain1 = Nothing
                                        m_strStockUnit1 = ""
                                        m_intType1 = Nothing
                                        m_decPriceEAExc1 = Nothing
                                        m_decLineTotExc1 = Nothing
                                        m_decLineTaxAmt1 = Nothing
                                        m_strTaxCode1 = ""
                                        m_decEAIncTax1 = Nothing
                                        m_decTotIncTax1 = Nothing
                                        m_strCurrency1 = ""
                                        m_bitIsForeign1 = Nothing
                                        m_DecPriceEAExcF1 = Nothing
                                        m_DecLineTotExcF1 = Nothing
                                        m_DecLineTaxAmtF1 = Nothing
                                        m_DecEAIncTaxF1 = Nothing
                                        m_DecTotIncTaxF1 = Nothing
                                        m_strInvField1 = ""
                                        m_strInvField2 = ""
                                        m_strInvField3 = ""
                                        m_strInvField4 = ""
                                        m_strInvField5 = ""
                                        m_strInvField6 = ""
                                        m_strLineField1 = ""
                                        m_strLineField2 = ""
                                        m_strLineField3 = ""
                                        m_strLineField4 = ""
                                        m_strLineField5 = ""
                                        m_strLineField6 = ""
                                        m_strLineField7 = ""
                                        m_strLineField8 = ""
                                        m_strLineField9 = ""
                                        m_strLineField10 = ""
                                        m_strLineField11 = ""
                                        m_strLineField12 = ""

                                        m_decLineDiscPerc = Nothing
                                        m_decLineDiscAmt = Nothing
                                        m_decLineDiscAmtF = Nothing
                                        m_bitDiscountTax = Nothing
                                        m_strORDSODocID = ""
                                    End If
                                    ' Serial branch. It writes one row per closing row tag in the
                                    ' serial section and keeps at most 100 characters of the
                                    ' serial number.
                                    If IsOrderDocPDTSerial = True Then
                                        If .proStatusBar.Value <> .proStatusBar.Maximum Then
                                            .proStatusBar.Value += 1
                                            Application.DoEvents()
                                        End If
                                        Dim row As DataRow = dsPOSync.tblOrderDocPDTSerial.Rows.Add
                                        row(0) = Mid(m_strORDPDocID2, 1, 50)
                                        row(1) = m_intLineNo2
                                        row(2) = Mid(m_strSerialNumber, 1, 100)
                                        row(3) = m_Qty

                                        ' Reset so the next serial row starts from an empty serial
                                        ' number and zero quantity.
                                        m_strORDPDocID2 = ""
                                        m_strSerialNumber = ""
                                        m_intLineNo2 = Nothing
                                        m_Qty = Nothing
                                    End If
                                End If

                        End Select
                    End While

                Catch ex As Exception
                    ' Failures during parsing land here, including malformed XML and conversion
                    ' errors from the implicit casts. The reader and client are released first
                    ' because the jump below creates new ones.
                    xmlFile.Close()
                    WRFPP.Dispose()
                    If FirstTime = True Then
                        ErrorDialog.Show(ex, Me, False)
                        Return Nothing
                    Else
                        ' Switches the next pass to status-line mode and keeps this error for Case
                        ' Else. A response such as -2 is not XML, so the reader fails on it, and
                        ' this path lets the line be read as text instead.
                        FirstTime = True
                        exParse = ex
                    End If
                    ' Jumps back to create a new client and download the same URL again. Leaving
                    ' the Try this way still runs the Finally, so the culture is restored before
                    ' the next request.
                    GoTo 140
                Finally
                    ' Runs on normal completion, on the jump back and on the Return in the Catch.
                    System.Threading.Thread.CurrentThread.CurrentCulture = ciOriginal
                End Try

                ' Success path. The reader, the text reader and the response stream are closed
                ' before the DataSet is returned.
                xmlReader.Close()
                xmlReader = Nothing
                xmlFile.Close()
                sDocFile.Close()
                xmlFile = Nothing
                sDocFile = Nothing
                ' The tables can be empty if the document had no row elements inside a section.
                Return dsPOSync
            End With
        Catch ex As Exception
            ' Reached by download errors, by the status-code exceptions of the retry pass and by
            ' any other failure outside the parse loop. For known codes, the user sees the
            ' InvalidUserOperationException message.
            frmProgressDialog.Close()
            ErrorDialog.Show(ex, Me, False)
            Return Nothing
        Finally
            ' Runs on every exit, so the dialog also closes after success and after the Return
            ' inside the inner Catch.
            frmProgressDialog.Close()
        End Try
    End Function
End Class
End Namespace
