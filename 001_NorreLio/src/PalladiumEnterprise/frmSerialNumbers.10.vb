' Validates the end of an edit in the serial-number grid: a serial or lot number entered in column
' 3, or a quantity entered in column 4. For column 3, a scan may first be split into item, lot or
' serial, quantity, unit and expiry fields using a layout from tblInvSerialTypes. The number is
' then matched against the list view, checked against a mask, length limits and duplicates, and
' passed to the lot or serial rules before dimensions load. For column 4 the quantity is made
' positive and capped to stock in tblInvLotExt. Failures are thrown as
' InvalidUserOperationException into one Catch, and cn is opened first and closed in Finally.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSerialNumbers
    Inherits Form

    ''' <summary>
    ''' Reacts to an edit of the cell at Row, Col. ListViewSelected skips barcode parsing and
    ''' ItemChecked skips the list-view lookup, for values that came from the list view rather than
    ''' from typing or scanning. No statement returns True: Return Nothing yields False, and the
    ''' closing and Catch paths fall through to the default. The real effects are cell writes,
    ''' list-view check marks, thrown messages and, in one case, cancelling the form.
    ''' </summary>
    Friend Function FlxAfterEdit(ByVal Col As Integer, ByVal Row As Integer, _
                                 Optional ByVal ItemChecked As Boolean = False, _
                                 Optional ByVal ListViewSelected As Boolean = False) As Boolean

        ' While the form is marked as closing, all edit handling is skipped, so cells changed
        ' during shutdown are neither validated nor queried.
        If Not Me.Tag = "Closing" Then

            'reset vars
            Dim ErrorOccured As Boolean = False
            ' Barcode is True while a scan is being parsed or after it parsed successfully. The
            ' Catch uses it to clear the cell without a dialog, and the list-view lookup is
            ' skipped while it is True.
            Dim Barcode As Boolean = False

            Try

                ' Opened only if not already open. The Finally block closes it on every exit,
                ' including the early returns and thrown validation errors.
                If cn.State <> ConnectionState.Open Then cn.Open()

                'check col
                If Col = 3 Then

                    'check for item barcode scanned
                    If (TransactionType = TranType.SalesInvoice Or TransactionType = TranType.InvTransferOut) _
                    And CStr(flxSerialNumbers(Row, Col)).Trim.Length > 0 And Not ListViewSelected Then

                        ' Barcode parsing applies only to sales invoices and transfers out, only
                        ' to a non-empty cell, and only when the value was not picked from the
                        ' list view. Columns are read by index: 0 is the prefix flag, each group
                        ' of four from 1 to 20 is one segment's enabled bit, field type, start and
                        ' end position, and 21 selects pipe-delimited instead of fixed-position
                        ' parsing.
                        Dim Cmd As New SqlClient.SqlCommand(
                            "SELECT strBCFlag, " _
                          & " bitBC1Enabled, strBC1Type, intBC1StartPos, intBC1EndPos, " _
                          & " bitBC2Enabled, strBC2Type, intBC2StartPos, intBC2EndPos, " _
                          & " bitBC3Enabled, strBC3Type, intBC3StartPos, intBC3EndPos, " _
                          & " bitBC4Enabled, strBC4Type, intBC4StartPos, intBC4EndPos, " _
                          & " bitBC5Enabled, strBC5Type, intBC5StartPos, intBC5EndPos, " _
                          & " bitBCFormat FROM tblInvSerialTypes WHERE " _
                          & " bitBCBreakdown = 1 AND strInvSerialType = @SQstrInvSerialType", cn)
                        ' Limits the layout to this form's serial type. Types without
                        ' bitBCBreakdown set return no row and never enter parsing.
                        Cmd.Parameters.AddWithValue("@SQstrInvSerialType", _
                                                        strInvSerialType)

                        Using sda = Cmd.ExecuteReader
                            ' Only the first matching layout row is read. With no row, Barcode
                            ' stays False and the text is handled as an ordinary entry further
                            ' down.
                            If sda.HasRows Then

                                sda.Read()
                                ' Set before any parsing, so an exception thrown by Substring on a
                                ' short or malformed scan is swallowed in the Catch and the cell
                                ' is simply cleared. For example, this happens when the cell is
                                ' shorter than the prefix flag.
                                Barcode = True

                                ' strBC1 holds the prefix, strBC2 the item number, strBC3 the lot
                                ' or serial number, strBC4 the quantity, strBC5 the unit and
                                ' strBC6 the expiry. An empty string means the scan did not supply
                                ' that field.
                                Dim strBC1 As String = ""
                                Dim strBC2 As String = ""
                                Dim strBC3 As String = ""
                                Dim strBC4 As String = ""
                                Dim strBC5 As String = ""
                                Dim strBC6 As String = ""

                                ' Working copy that delimited mode consumes from the left.
                                ' Fixed-position mode always cuts from the original cell text
                                ' instead.
                                Dim strBarcode As String = flxSerialNumbers(Row, Col)

                                ' When column 21 is set, fields are pipe-separated in the order of
                                ' the enabled segments. When it is clear, every field is cut out
                                ' by fixed positions.
                                Dim formating As Boolean = sda(21)
                                If formating Then
                                    ' InStr is 1-based, so Substring(0, pos - 1) is the text
                                    ' before the first pipe and Substring(pos) the text after it.
                                    ' For "PFX|P100|L55|3" the pipe is at 4, giving strBC1 "PFX"
                                    ' and leaving "P100|L55|3".
                                    If InStr(strBarcode, "|") > 0 Then

                                        strBC1 = strBarcode.Substring(0, InStr(strBarcode, "|") - 1)
                                        strBarcode = strBarcode.Substring(InStr(strBarcode, "|"))

                                    Else

                                        ' A scan without any pipe is taken whole as the prefix, so
                                        ' every enabled segment afterwards receives an empty
                                        ' string.
                                        strBC1 = strBarcode : strBarcode = ""

                                    End If
                                Else
                                    ' In fixed mode the prefix is the first Len(flag) characters,
                                    ' so a three-character flag is compared with the first three
                                    ' characters of the scan.
                                    strBC1 = CStr(flxSerialNumbers(Row, Col)).Substring(0, Len(sda(0)))
                                End If

                                ' The prefix is compared case-insensitively with the flag. A scan
                                ' that does not start with it is not treated as a barcode and
                                ' stays in the cell unchanged.
                                If StrComp(strBC1, sda(0), CompareMethod.Text) = 0 Then
                                    ' Segment 1 uses columns 1 to 4. Each field type maps to one
                                    ' strBC variable, with Lot Number and Serial Number sharing
                                    ' strBC3. A later segment of the same type overwrites an
                                    ' earlier one, even with an empty value.
                                    If sda(1) Then
                                        If formating Then
                                            If InStr(strBarcode, "|") > 0 Then

                                                Select Case CStr(sda(2))
                                                    Case "Expiry Date" : strBC6 = strBarcode.Substring(0, InStr(strBarcode, "|") - 1)
                                                    Case "Item Number" : strBC2 = strBarcode.Substring(0, InStr(strBarcode, "|") - 1)
                                                    Case "Lot Number", "Serial Number" : strBC3 = strBarcode.Substring(0, InStr(strBarcode, "|") - 1)
                                                    Case "Quantity" : strBC4 = strBarcode.Substring(0, InStr(strBarcode, "|") - 1)
                                                    Case "Unit" : strBC5 = strBarcode.Substring(0, InStr(strBarcode, "|") - 1)
                                                End Select
                                                ' The field is consumed even when its type matched
                                                ' no case. An unrecognised type therefore still
                                                ' skips one delimited field and keeps later segments
                                                ' aligned.
                                                strBarcode = strBarcode.Substring(InStr(strBarcode, "|"))

                                            Else

                                                ' The last field has no trailing pipe, so the whole
                                                ' remainder is used. strBarcode is then emptied, and
                                                ' any further enabled segments receive empty
                                                ' strings.
                                                Select Case CStr(sda(2))
                                                    Case "Expiry Date" : strBC6 = strBarcode
                                                    Case "Item Number" : strBC2 = strBarcode
                                                    Case "Lot Number", "Serial Number" : strBC3 = strBarcode
                                                    Case "Quantity" : strBC4 = strBarcode
                                                    Case "Unit" : strBC5 = strBarcode
                                                End Select
                                                strBarcode = ""

                                            End If
                                        Else
                                            Select Case CStr(sda(2))
                                                ' Start and end are zero-based and inclusive: start
                                                ' 3 and end 7 give Substring(3, 5), characters 3
                                                ' through 7, which are then trimmed. A position past
                                                ' the end of the scan throws, and the Catch clears
                                                ' the cell.
                                                Case "Expiry Date" : strBC6 = CStr(flxSerialNumbers(Row, Col)).Substring(CInt(sda(3)), (CInt(sda(4)) - CInt(sda(3))) + 1).Trim
                                                Case "Item Number" : strBC2 = CStr(flxSerialNumbers(Row, Col)).Substring(CInt(sda(3)), (CInt(sda(4)) - CInt(sda(3))) + 1).Trim
                                                Case "Lot Number", "Serial Number" : strBC3 = CStr(flxSerialNumbers(Row, Col)).Substring(CInt(sda(3)), (CInt(sda(4)) - CInt(sda(3))) + 1).Trim
                                                Case "Quantity" : strBC4 = CStr(flxSerialNumbers(Row, Col)).Substring(CInt(sda(3)), (CInt(sda(4)) - CInt(sda(3))) + 1).Trim
                                                Case "Unit" : strBC5 = CStr(flxSerialNumbers(Row, Col)).Substring(CInt(sda(3)), (CInt(sda(4)) - CInt(sda(3))) + 1).Trim
                                            End Select
                                        End If
                                    End If
                                    ' Segment 2 uses columns 5 to 8 with the same rules as segment
                                    ' 1. In delimited mode it continues from whatever segment 1
                                    ' left in strBarcode.
                                    If sda(5) Then
                                        If formating Then
                                            If InStr(strBarcode, "|") > 0 Then

                                                Select Case CStr(sda(6))
                                                    Case "Expiry Date" : strBC6 = strBarcode.Substring(0, InStr(strBarcode, "|") - 1)
                                                    Case "Item Number" : strBC2 = strBarcode.Substring(0, InStr(strBarcode, "|") - 1)
                                                    Case "Lot Number", "Serial Number" : strBC3 = strBarcode.Substring(0, InStr(strBarcode, "|") - 1)
                                                    Case "Quantity" : strBC4 = strBarcode.Substring(0, InStr(strBarcode, "|") - 1)
                                                    Case "Unit" : strBC5 = strBarcode.Substring(0, InStr(strBarcode, "|") - 1)
                                                End Select
                                                strBarcode = strBarcode.Substring(InStr(strBarcode, "|"))

                                            Else

                                                Select Case CStr(sda(6))
                                                    Case "Expiry Date" : strBC6 = strBarcode
                                                    Case "Item Number" : strBC2 = strBarcode
                                                    Case "Lot Number", "Serial Number" : strBC3 = strBarcode
                                                    Case "Quantity" : strBC4 = strBarcode
                                                    Case "Unit" : strBC5 = strBarcode
                                                End Select
                                                strBarcode = ""

                                            End If
                                        Else
                                            Select Case CStr(sda(6))
                                                Case "Expiry Date" : strBC6 = CStr(flxSerialNumbers(Row, Col)).Substring(CInt(sda(7)), (CInt(sda(8)) - CInt(sda(7))) + 1).Trim
                                                Case "Item Number" : strBC2 = CStr(flxSerialNumbers(Row, Col)).Substring(CInt(sda(7)), (CInt(sda(8)) - CInt(sda(7))) + 1).Trim
                                                Case "Lot Number", "Serial Number" : strBC3 = CStr(flxSerialNumbers(Row, Col)).Substring(CInt(sda(7)), (CInt(sda(8)) - CInt(sda(7))) + 1).Trim
                                                Case "Quantity" : strBC4 = CStr(flxSerialNumbers(Row, Col)).Substring(CInt(sda(7)), (CInt(sda(8)) - CInt(sda(7))) + 1).Trim
                                                Case "Unit" : strBC5 = CStr(flxSerialNumbers(Row, Col)).Substring(CInt(sda(7)), (CInt(sda(8)) - CInt(sda(7))) + 1).Trim
                                            End Select
                                        End If
                                    End If
                                    ' Segment 3 uses columns 9 to 12 with the same rules.
                                    If sda(9) Then
                                        If formating Then
                                            If InStr(strBarcode, "|") > 0 Then

                                                Select Case CStr(sda(10))
                                                    Case "Expiry Date" : strBC6 = strBarcode.Substring(0, InStr(strBarcode, "|") - 1)
                                                    Case "Item Number" : strBC2 = strBarcode.Substring(0, InStr(strBarcode, "|") - 1)
                                                    Case "Lot Number", "Serial Number" : strBC3 = strBarcode.Substring(0, InStr(strBarcode, "|") - 1)
                                                    Case "Quantity" : strBC4 = strBarcode.Substring(0, InStr(strBarcode, "|") - 1)
                                                    Case "Unit" : strBC5 = strBarcode.Substring(0, InStr(strBarcode, "|") - 1)
                                                End Select
                                                strBarcode = strBarcode.Substring(InStr(strBarcode, "|"))

                                            Else

                                                Select Case CStr(sda(10))
                                                    Case "Expiry Date" : strBC6 = strBarcode
                                                    Case "Item Number" : strBC2 = strBarcode
                                                    Case "Lot Number", "Serial Number" : strBC3 = strBarcode
                                                    Case "Quantity" : strBC4 = strBarcode
                                                    Case "Unit" : strBC5 = strBarcode
                                                End Select
                                                strBarcode = ""

                                            End If
                                        Else
                                            Select Case CStr(sda(10))
                                                Case "Expiry Date" : strBC6 = CStr(flxSerialNumbers(Row, Col)).Substring(CInt(sda(11)), (CInt(sda(12)) - CInt(sda(11))) + 1).Trim
                                                Case "Item Number" : strBC2 = CStr(flxSerialNumbers(Row, Col)).Substring(CInt(sda(11)), (CInt(sda(12)) - CInt(sda(11))) + 1).Trim
                                                Case "Lot Number", "Serial Number" : strBC3 = CStr(flxSerialNumbers(Row, Col)).Substring(CInt(sda(11)), (CInt(sda(12)) - CInt(sda(11))) + 1).Trim
                                                Case "Quantity" : strBC4 = CStr(flxSerialNumbers(Row, Col)).Substring(CInt(sda(11)), (CInt(sda(12)) - CInt(sda(11))) + 1).Trim
                                                Case "Unit" : strBC5 = CStr(flxSerialNumbers(Row, Col)).Substring(CInt(sda(11)), (CInt(sda(12)) - CInt(sda(11))) + 1).Trim
                                            End Select
                                        End If
                                    End If
                                    ' Segment 4 uses columns 13 to 16 with the same rules.
                                    If sda(13) Then
                                        If formating Then
                                            If InStr(strBarcode, "|") > 0 Then

                                                Select Case CStr(sda(14))
                                                    Case "Expiry Date" : strBC6 = strBarcode.Substring(0, InStr(strBarcode, "|") - 1)
                                                    Case "Item Number" : strBC2 = strBarcode.Substring(0, InStr(strBarcode, "|") - 1)
                                                    Case "Lot Number", "Serial Number" : strBC3 = strBarcode.Substring(0, InStr(strBarcode, "|") - 1)
                                                    Case "Quantity" : strBC4 = strBarcode.Substring(0, InStr(strBarcode, "|") - 1)
                                                    Case "Unit" : strBC5 = strBarcode.Substring(0, InStr(strBarcode, "|") - 1)
                                                End Select
                                                strBarcode = strBarcode.Substring(InStr(strBarcode, "|"))

                                            Else

                                                Select Case CStr(sda(14))
                                                    Case "Expiry Date" : strBC6 = strBarcode
                                                    Case "Item Number" : strBC2 = strBarcode
                                                    Case "Lot Number", "Serial Number" : strBC3 = strBarcode
                                                    Case "Quantity" : strBC4 = strBarcode
                                                    Case "Unit" : strBC5 = strBarcode
                                                End Select
                                                strBarcode = ""

                                            End If
                                        Else
                                            Select Case CStr(sda(14))
                                                Case "Expiry Date" : strBC6 = CStr(flxSerialNumbers(Row, Col)).Substring(CInt(sda(15)), (CInt(sda(16)) - CInt(sda(15))) + 1).Trim
                                                Case "Item Number" : strBC2 = CStr(flxSerialNumbers(Row, Col)).Substring(CInt(sda(15)), (CInt(sda(16)) - CInt(sda(15))) + 1).Trim
                                                Case "Lot Number", "Serial Number" : strBC3 = CStr(flxSerialNumbers(Row, Col)).Substring(CInt(sda(15)), (CInt(sda(16)) - CInt(sda(15))) + 1).Trim
                                                Case "Quantity" : strBC4 = CStr(flxSerialNumbers(Row, Col)).Substring(CInt(sda(15)), (CInt(sda(16)) - CInt(sda(15))) + 1).Trim
                                                Case "Unit" : strBC5 = CStr(flxSerialNumbers(Row, Col)).Substring(CInt(sda(15)), (CInt(sda(16)) - CInt(sda(15))) + 1).Trim
                                            End Select
                                        End If
                                    End If
                                    ' Segment 5 uses columns 17 to 20. In delimited mode, any text
                                    ' still left in strBarcode after it is ignored.
                                    If sda(17) Then
                                        If formating Then
                                            If InStr(strBarcode, "|") > 0 Then

                                                Select Case CStr(sda(18))
                                                    Case "Expiry Date" : strBC6 = strBarcode.Substring(0, InStr(strBarcode, "|") - 1)
                                                    Case "Item Number" : strBC2 = strBarcode.Substring(0, InStr(strBarcode, "|") - 1)
                                                    Case "Lot Number", "Serial Number" : strBC3 = strBarcode.Substring(0, InStr(strBarcode, "|") - 1)
                                                    Case "Quantity" : strBC4 = strBarcode.Substring(0, InStr(strBarcode, "|") - 1)
                                                    Case "Unit" : strBC5 = strBarcode.Substring(0, InStr(strBarcode, "|") - 1)
                                                End Select
                                                strBarcode = strBarcode.Substring(InStr(strBarcode, "|"))

                                            Else

                                                Select Case CStr(sda(18))
                                                    Case "Expiry Date" : strBC6 = strBarcode
                                                    Case "Item Number" : strBC2 = strBarcode
                                                    Case "Lot Number", "Serial Number" : strBC3 = strBarcode
                                                    Case "Quantity" : strBC4 = strBarcode
                                                    Case "Unit" : strBC5 = strBarcode
                                                End Select
                                                strBarcode = ""

                                            End If
                                        Else
                                            Select Case CStr(sda(18))
                                                Case "Expiry Date" : strBC6 = CStr(flxSerialNumbers(Row, Col)).Substring(CInt(sda(19)), (CInt(sda(20)) - CInt(sda(19))) + 1).Trim
                                                Case "Item Number" : strBC2 = CStr(flxSerialNumbers(Row, Col)).Substring(CInt(sda(19)), (CInt(sda(20)) - CInt(sda(19))) + 1).Trim
                                                Case "Lot Number", "Serial Number" : strBC3 = CStr(flxSerialNumbers(Row, Col)).Substring(CInt(sda(19)), (CInt(sda(20)) - CInt(sda(19))) + 1).Trim
                                                Case "Quantity" : strBC4 = CStr(flxSerialNumbers(Row, Col)).Substring(CInt(sda(19)), (CInt(sda(20)) - CInt(sda(19))) + 1).Trim
                                                Case "Unit" : strBC5 = CStr(flxSerialNumbers(Row, Col)).Substring(CInt(sda(19)), (CInt(sda(20)) - CInt(sda(19))) + 1).Trim
                                            End Select
                                        End If
                                    End If

                                    ' Cleared before the field checks so their messages reach the
                                    ' error dialog instead of being swallowed as a parse failure.
                                    Barcode = False

                                    If strBC2.Length > 0 Then
                                        ' The item number is checked only when the barcode carries
                                        ' one. A mismatch with this form's part number clears the
                                        ' cell and rejects the scan.
                                        If StrComp(strBC2, Me.strPartNumber, CompareMethod.Text) <> 0 Then
                                            flxSerialNumbers(Row, Col) = ""
                                            Throw New InvalidUserOperationException("Incorrect Barcode Scanned For Item Number (" & Me.strPartNumber & ") - Barcode Item Number (" & strBC2 & ")")
                                        End If
                                    End If

                                    'if serial number entered then set the serial number field
                                    If strBC3.Length > 0 Then
                                        ' The scanned text is replaced by the lot or serial part
                                        ' alone. Without one, the cell is emptied, which leads
                                        ' into the default-value branch below and returns.
                                        flxSerialNumbers(Row, Col) = strBC3
                                    Else
                                        flxSerialNumbers(Row, Col) = ""
                                    End If

                                    'if quantity entered then set the quantity field
                                    If strBC4.Length > 0 Then
                                        ' IsNumeric rejects a quantity such as "3x". An accepted
                                        ' value is written to column 4 as a Decimal.
                                        If Not IsNumeric(strBC4) Then
                                            Throw New InvalidUserOperationException("Barcode Scanned Contains An Invalid Quantity Format (" & strBC4 & ")")
                                        Else
                                            flxSerialNumbers(Row, 4) = CDec(strBC4)
                                        End If
                                    End If

                                    'if measurement unit entered then set the unit field
                                    If strBC5.Length > 0 Then flxSerialNumbers(Row, 5) = strBC5

                                    'if Expiry date entered then set the expiry date field
                                    If strBC6.Length > 0 Then
                                        ' The expiry field is expected as eight characters in
                                        ' year, month, day order and is rebuilt with slashes
                                        ' before IsDate. Fewer than eight characters make
                                        ' Substring throw, which the error dialog reports because
                                        ' Barcode is False here.
                                        strBC6 = strBC6.Substring(0, 4) & "/" & strBC6.Substring(4, 2) & "/" & strBC6.Substring(6, 2)
                                        If Not IsDate(strBC6) Then
                                            Throw New InvalidUserOperationException("Barcode Scanned Contains An Invalid Date Format (" & strBC6 & ")")
                                        Else
                                            flxSerialNumbers(Row, 7) = CDate(strBC6)
                                        End If
                                    End If

                                    ' Marks a successful parse, so the list-view lookup below is
                                    ' skipped and the parsed number goes straight to the format
                                    ' and duplicate checks.
                                    Barcode = True

                                Else
                                    Barcode = False
                                End If

                            End If
                            sda.Close()
                        End Using

                        'get the dimensions
                        If blnDimensions Then
                            ' When dimensions are tracked, the stored dimension for this part and
                            ' the current column-3 value goes into column 15. This runs even when
                            ' the type has no barcode layout. With no matching row ExecuteScalar
                            ' gives Nothing, which the dimension check near the end treats as not
                            ' yet loaded.
                            Cmd = New SqlClient.SqlCommand("SELECT strDimension FROM tblInvSerialExt WHERE strPartNumber = @SQPartNumber AND strSerialNumber = @SQSerialNumber", cn)
                            Cmd.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
                            Cmd.Parameters.AddWithValue("@SQSerialNumber", CStr(flxSerialNumbers(Row, 3)))
                            Dim Dimension As String = Cmd.ExecuteScalar
                            flxSerialNumbers(Row, 15) = Dimension
                        End If

                    End If

                    'if nothing entered set default value depending on type and exit
                    If Len(CStr(flxSerialNumbers(Row, Col))) = 0 Then
                        ' An empty number column ends the edit after filling defaults. Quantity
                        ' becomes 0 for lot types or when dimensions are tracked, otherwise 1.
                        If intType = 1 Or blnDimensions Then
                            flxSerialNumbers(Row, 4) = 0D
                        Else
                            flxSerialNumbers(Row, 4) = 1D
                        End If
                        'set the expiry date to default
                        If blnExpiryDate Then
                            If intType = 1 Then
                                ' Only lot types with expiry tracking get a computed default, from
                                ' GetDefaultExpiryDate given the transaction date and
                                ' intExpireDays. Every other case gets the current time.
                                flxSerialNumbers(Row, 7) = clInvLotNumber.GetDefaultExpiryDate(dtTransactionDate, intExpireDays)
                            Else
                                flxSerialNumbers(Row, 7) = Now
                            End If
                        Else 'set the expiry date to default
                            flxSerialNumbers(Row, 7) = Now
                        End If

                        Return Nothing
                    End If

                    'check if in edititng
                    If Not ItemChecked And Not Barcode Then
                        'search to see if serial number exists within the list
                        Dim SerialNumExist As Boolean = False
                        ' A typed number matching a list-view item (case-insensitive) is taken by
                        ' checking that item instead. The cell is cleared and the method returns,
                        ' so no further validation runs for this edit.
                        For Ind As Integer = 0 To lvwSerialNumbers.Items.Count - 1
                            'clear the flex and check the checkbox
                            If StrComp(lvwSerialNumbers.Items(Ind).Text, flxSerialNumbers(Row, Col), CompareMethod.Text) = 0 Then
                                SerialNumExist = True
                                flxSerialNumbers(Row, Col) = "" : lvwSerialNumbers.Items(Ind).Checked = True
                                Return Nothing
                            End If
                        Next

                        'if manual reversal then dont allow serial number to be added to list, if class allows
                        If blnManReversal And Not SerialNumExist Then
                            Dim SerialNum As String = flxSerialNumbers(Row, Col)
                            flxSerialNumbers(Row, Col) = ""
                            Throw New InvalidUserOperationException(strNameConv & " Number (" & SerialNum & ") doesn't exist within the List of Availabe " & strNameConv & " Numbers.")
                        End If

                    End If

                    ' Reset so any failure from here on is shown in the error dialog rather than
                    ' silently clearing the cell.
                    Barcode = False

                    'check to see if the correct serial number format has been used
                    Dim Str As String = flxSerialNumbers(Row, Col)
                    Dim mValue As String = ""

                    ' intFormat -1 disables the format check. Values 0, 1 and 2 build a mask the
                    ' same length as the entry from L (letter), A (letter or digit) or 0 (digit).
                    ' When IsAutoCreateLotNo is set, format 0 uses 0 and format 2 uses A, and the
                    ' messages change with it.
                    If Me.intFormat <> -1 Then

                        'set default value
                        mskSerialNumber.Mask = "" : mskSerialNumber.Text = "" : mValue = "" : Dim Value As String = Str

                        Select Case Me.intFormat
                            Case 0 : If IsNothing(IsAutoCreateLotNo) OrElse Not IsAutoCreateLotNo Then mValue = mskSerialNumber.Text.PadLeft(Len(Str), "L"c) Else mValue = mskSerialNumber.Text.PadLeft(Len(Str), "0"c)
                            Case 1 : mValue = mskSerialNumber.Text.PadLeft(Len(Str), "A"c)
                            Case 2 : If IsNothing(IsAutoCreateLotNo) OrElse Not IsAutoCreateLotNo Then mValue = mskSerialNumber.Text.PadLeft(Len(Str), "0"c) Else mValue = mskSerialNumber.Text.PadLeft(Len(Str), "A"c)
                        End Select
                        ' Each hyphen in the entry becomes a literal hyphen at the same mask
                        ' position and is swapped for a dot in the working copy, so the loop finds
                        ' the next one. For "AB-12" in format 1, the mask changes from "AAAAA" to
                        ' "AA-AA".
                        While InStr(Value, "-") > 0
                            Dim intD As Integer = InStr(Value, "-")
                            Value = Replace(Mid$(Value, 1, intD), "-", ".") & Mid(Value, intD + 1, Value.Length)
                            mValue = Mid(mValue, 1, intD - 1) & "-" & Mid(mValue, intD + 1, mValue.Length)
                        End While

                        mskSerialNumber.Mask = mValue
                        mskSerialNumber.Text = Str

                        ' MaskCompleted is False when a required position is not filled by a
                        ' matching character, such as a digit where L requires a letter. The cell
                        ' is cleared and reselected before the message naming the configured
                        ' format is thrown.
                        If Not mskSerialNumber.MaskCompleted Then
                            flxSerialNumbers(Row, Col) = ""
                            flxSerialNumbers.Select(Row, Col, True)
                            If IsNothing(IsAutoCreateLotNo) OrElse Not IsAutoCreateLotNo Then
                                Select Case Me.intFormat
                                    Case 0 : Throw New InvalidUserOperationException("The Incorrect " & strNameConv & " Number Format Has Been Captured (" & Str & "). The Following Format Has Been Setup For " & strNameConv & " Numbers: (Alpha)")
                                    Case 1 : Throw New InvalidUserOperationException("The Incorrect " & strNameConv & " Number Format Has Been Captured (" & Str & "). The Following Format Has Been Setup For " & strNameConv & " Numbers: (Alpha-Numeric)")
                                    Case 2 : Throw New InvalidUserOperationException("The Incorrect " & strNameConv & " Number Format Has Been Captured (" & Str & "). The Following Format Has Been Setup For " & strNameConv & " Numbers: (Numeric)")
                                End Select
                            Else
                                Select Case Me.intFormat
                                    Case 0 : Throw New InvalidUserOperationException("The Incorrect " & strNameConv & " Number Format Has Been Captured (" & Str & "). The Following Format Has Been Setup For " & strNameConv & " Numbers: (Numeric)")
                                    Case 1 : Throw New InvalidUserOperationException("The Incorrect " & strNameConv & " Number Format Has Been Captured (" & Str & "). The Following Format Has Been Setup For " & strNameConv & " Numbers: (Date-Number)")
                                    Case 2 : Throw New InvalidUserOperationException("The Incorrect " & strNameConv & " Number Format Has Been Captured (" & Str & "). The Following Format Has Been Setup For " & strNameConv & " Numbers: (Number-Date)")
                                End Select
                            End If
                        End If

                    End If
                    ' Ends any editor still active on the grid before the following checks read
                    ' the cell values.
                    flxSerialNumbers.FinishEditing(True)

                    'check to see if the length has been matched
                    If IsNothing(IsAutoCreateLotNo) OrElse Not IsAutoCreateLotNo Then
                        ' intMin and intMax apply only when lot numbers are not auto-created. A
                        ' too-short or too-long entry is cleared and reselected.
                        If Len(flxSerialNumbers(Row, Col)) < Me.intMin Then
                            flxSerialNumbers(Row, Col) = ""
                            flxSerialNumbers.Select(Row, Col, True)
                            Throw New InvalidUserOperationException(strNameConv & " Number (" & Str & ") Can't Be Less Than The Minimum Characters Allowed (" & Me.intMin & ")")
                        ElseIf Len(flxSerialNumbers(Row, Col)) > Me.intMax Then
                            flxSerialNumbers(Row, Col) = ""
                            flxSerialNumbers.Select(Row, Col, True)
                            Throw New InvalidUserOperationException(strNameConv & " Number (" & Str & ") Can't Be Greater Than The Maximum Characters Allowed (" & Me.intMax & ")")
                        End If
                    End If

                    'if autoload enabled
                    If blnAutoLoad Then
                        ' With auto-load on, the entry must equal, case-insensitively, column 6 of
                        ' some data row (row 0 is skipped). If it does, every row's column 6 is
                        ' copied into the number column.
                        Dim blnExist As Boolean = False

                        For I As Integer = 1 To flxSerialNumbers.Rows.Count - 1
                            'if exists then load detail from detail serial store
                            If StrComp(flxSerialNumbers(I, 6), Str, CompareMethod.Text) = 0 Then
                                blnExist = True : Exit For
                            End If
                        Next

                        'if exists populate grid with detail
                        If blnExist Then
                            'copy the data into serial number
                            For I As Integer = 1 To flxSerialNumbers.Rows.Count - 1
                                'put the old data in the new row
                                flxSerialNumbers(I, Col) = CStr(flxSerialNumbers(I, 6))
                            Next
                        Else
                            ' ErrorOccured makes the Catch click Cancel_Button after showing this
                            ' message. blnAutoLoad stays True, because the reset below is skipped
                            ' by the throw.
                            ErrorOccured = True
                            Throw New InvalidUserOperationException(strNameConv & " Number (" & Str & ") Doesn't Belong To This Part Number (" & strPartNumber & ")" & vbCrLf & vbCrLf _
                           & "The Assign " & strNameConv & " Numbers Screen will now be closed.")
                        End If
                        ' Auto-load therefore applies only up to the first matching entry.
                        blnAutoLoad = False
                    ElseIf intType = 0 Then

                        'if serial number previously captured then throw error
                        For I As Integer = 1 To flxSerialNumbers.Rows.Count - 1
                            If Len(CStr(flxSerialNumbers(I, Col))) > 0 Then
                                'if Row is not the current Row and a duplicate be found
                                If StrComp(Row, I, CompareMethod.Text) <> 0 Then
                                    If StrComp(flxSerialNumbers(I, Col), Str, CompareMethod.Text) = 0 Then
                                        flxSerialNumbers(Row, Col) = ""
                                        flxSerialNumbers.Select(Row, Col, True)
                                        Throw New InvalidUserOperationException("Duplicates Not Allowed For " & strNameConv & " Numbers: (" & Str & ")")
                                    End If
                                End If
                            End If
                        Next

                    End If

                    If intType = 0 Then
                        ' lstSerialNum pairs a number (Key) with a part number (Value). An entry
                        ' is a duplicate only when both match this entry and this form's part
                        ' number.
                        For Each pair As KeyValuePair(Of String, String) In lstSerialNum
                            If StrComp(pair.Key, Str, CompareMethod.Text) = 0 And _
                            StrComp(pair.Value, strPartNumber, CompareMethod.Text) = 0 Then
                                flxSerialNumbers(Row, Col) = ""
                                flxSerialNumbers.Select(Row, Col, True)
                                Throw New InvalidUserOperationException("Duplicates Not Allowed For " & strNameConv & " Numbers: (" & Str & ") Part Number: (" & strPartNumber & ")")
                            End If
                        Next
                    End If

                    If intType = 1 Then
                        ' Lot numbers go through LotNumberAllow. Serial numbers go through
                        ' SerialNumberAlreadyExists and then SerialNumberAllow. A rejection only
                        ' clears and reselects the cell here, with no message from this method.
                        ' For lot types, ValidateGridAddNewIfNeeded runs whether or not the lot
                        ' was accepted.
                        If Not LotNumberAllow(Str, Row) Then
                            flxSerialNumbers(Row, Col) = ""
                            flxSerialNumbers.Select(Row, Col, True)
                        End If

                        ValidateGridAddNewIfNeeded(True, False)
                    Else
                        'check if multiple serial number being added exists within the same location or a different one
                        If SerialNumberAlreadyExists(Str, Row) Then
                            flxSerialNumbers(Row, Col) = ""
                            flxSerialNumbers.Select(Row, Col, True)
                        ElseIf Not SerialNumberAllow(Str, Row) Then
                            flxSerialNumbers(Row, Col) = ""
                            flxSerialNumbers.Select(Row, Col, True)
                        End If

                    End If

                    ' Outside sales invoices, dimensions load only for a non-empty entry whose
                    ' column 15 is still Nothing. On sales invoices they load only with
                    ' blnAccountsPayable, and then without either test. Redraw is switched back on
                    ' first.
                    If blnDimensions And flxSerialNumbers(Row, Col) <> "" And flxSerialNumbers(Row, 15) Is Nothing And TransactionType <> TranType.SalesInvoice Then

                        flxSerialNumbers.Redraw = True
                        LoadDimensions(Row)
                        ValidateGridAddNewIfNeeded(True, False)

                    ElseIf blnDimensions And TransactionType = TranType.SalesInvoice And blnAccountsPayable Then

                        flxSerialNumbers.Redraw = True
                        LoadDimensions(Row)
                        ValidateGridAddNewIfNeeded(True, False)

                    End If

                    ' Reached only when no column-3 check threw or returned early.
                    GoodToGo(False)

                End If

                'if qty field updated
                If Col = 4 Then

                    ' A negative quantity is turned positive with a warning instead of being
                    ' rejected. A non-numeric cell makes CDec throw, and the error dialog reports
                    ' it.
                    If CDec(flxSerialNumbers(Row, Col)) < 0 Then
                        flxSerialNumbers(Row, Col) = CDec(flxSerialNumbers(Row, Col)) * -1
                        MessageBox.Show("Quantity Cannot Be Negative.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If

                    'check the current available stock and make sure entered quantity is not greater than stock
                    'added condition 'Not blnCreditBtnSelected' because credit button code will handle this 

                    If intType = 1 And lvwSerialNumbers.Enabled And Not blnCreditBtnSelected And Not TransactionType = TranType.InventoryStockIn _
                    And CDec(flxSerialNumbers(Row, 4)) > CDec(flxSerialNumbers(Row, 9)) Then

                        ' The stock check runs only for lot types with the list view enabled,
                        ' outside the credit-button path and stock-in transactions, and only when
                        ' the quantity exceeds column 9.
                        Dim BalQty As Decimal
                        ' Reads available stock for this part, the lot in column 3, the location
                        ' and the bin id in column 17. A missing row gives Nothing, which becomes
                        ' 0 in the Decimal, so any positive quantity then exceeds it.
                        Dim Cmd As New SqlClient.SqlCommand("SELECT decQty FROM tblInvLotExt " _
                                                          & "WHERE strPartNumber = @SQPartNumber " _
                                                          & "AND strLotNumber = @SQLotNumber " _
                                                          & "AND strLocName = @SQLocName " _
                                                          & "AND lngBinId=@SQlngBinId", cn)
                        Cmd.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
                        Cmd.Parameters.AddWithValue("@SQLocName", strLocation)
                        Cmd.Parameters.AddWithValue("@SQLotNumber", CStr(flxSerialNumbers(Row, 3)))
                        Cmd.Parameters.AddWithValue("@SQlngBinId", CStr(flxSerialNumbers(Row, 17)))
                        BalQty = Cmd.ExecuteScalar

                        If BalQty < CDec(flxSerialNumbers(Row, Col)) Then
                            ' When converting or adjusting a sales invoice, column 9 is added to
                            ' the allowance. With stock 5, column 9 equal to 2 and an entry of 6,
                            ' these paths keep 6 because 5 + 2 is not below 6, while the last
                            ' branch caps it to 5. An over-limit quantity is always replaced by
                            ' BalQty after a warning.
                            If blnConvertingDA Then
                                If BalQty + CDec(flxSerialNumbers(Row, 9)) < CDec(flxSerialNumbers(Row, Col)) Then
                                    MessageBox.Show("The Entered Quantity (" & CDec(flxSerialNumbers(Row, Col)).ToString("#,##0.00") & ") Cannot Exceed The Stock Quantity Available (" & BalQty.ToString("#,##0.00") & ")" & vbCrLf & vbCrLf _
                                    & "Quantity Will Be Defaulted To The Stock Quantity Available For Lot Number (" & CStr(flxSerialNumbers(Row, 3)) & ")", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    flxSerialNumbers(Row, Col) = BalQty
                                End If
                            ElseIf blnAdjusting AndAlso blnSalesInvoice Then
                                If (BalQty + CDec(flxSerialNumbers(Row, 9)) < CDec(flxSerialNumbers(Row, Col))) Then
                                    MessageBox.Show("The Entered Quantity (" & CDec(flxSerialNumbers(Row, Col)).ToString("#,##0.00") & ") Cannot Exceed The Stock Quantity Available (" & BalQty.ToString("#,##0.00") & ")" & vbCrLf & vbCrLf _
                                   & "Quantity Will Be Defaulted To The Stock Quantity Available For Lot Number (" & CStr(flxSerialNumbers(Row, 3)) & ")", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    flxSerialNumbers(Row, Col) = BalQty
                                End If
                            Else
                                MessageBox.Show("The Entered Quantity (" & CDec(flxSerialNumbers(Row, Col)).ToString("#,##0.00") & ") Cannot Exceed The Stock Quantity Available (" & BalQty.ToString("#,##0.00") & ")" & vbCrLf & vbCrLf _
                                            & "Quantity Will Be Defaulted To The Stock Quantity Available For Lot Number (" & CStr(flxSerialNumbers(Row, 3)) & ")", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                flxSerialNumbers(Row, Col) = BalQty
                            End If
                        End If

                    End If

                    ' DoSearch runs before GoodToGo(True), and lot types then call
                    ' ValidateGridAddNewIfNeeded as the column-3 path does.
                    DoSearch() : GoodToGo(True)

                    If intType = 1 Then ValidateGridAddNewIfNeeded(True, False)

                End If
                ' Return Nothing in a Boolean function yields False.
                Return Nothing

            Catch ex As Exception

                'check if err exists for auto creation
                If Barcode Then
                    ' A failure during barcode parsing only clears the cell and shows no message.
                    flxSerialNumbers(Row, Col) = ""
                Else
                    mSystemVariables.ErrorDialog.Show(ex, Me, False)
                End If
                ' Only the auto-load miss sets ErrorOccured, so only that failure cancels the
                ' form.
                If ErrorOccured Then Cancel_Button.PerformClick()

            Finally

                ' Errors from closing are swallowed, so cleanup never raises out of this handler.
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch

                End Try

            End Try
        End If

    End Function

End Class
End Namespace
