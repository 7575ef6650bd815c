' Loads every tblCurrency row into a private list of format records and uses them to convert
' between decimals and display strings for a currency code. The constructor fills the list through
' ReLoadObject, which can be called again to refresh it. Lookups go through the string indexer of
' clFormats, which returns Nothing for an unknown code. FormatNumberToCurrency builds the text by
' hand from the record's symbol, separators and decimal count. FormatCurrencyToNumber strips those
' pieces out again before converting with the current culture.
Namespace NorreLio.PalladiumEnterprise
Public Class clCurrencyFormat
	''' <summary>
	''' Reloads the currency object in this class instance.
	''' </summary>
	Friend Sub ReLoadObject()
		' bConnClosed records that this method opened cn, so only then is it closed again, leaving
		' a caller's open connection as it was.
		Dim bConnClosed As Boolean = False
		Try
			If cn.State <> ConnectionState.Open Then
				cn.Open()
				bConnClosed = True
			End If

			' Clearing first makes a reload replace the list rather than append duplicates.
			oCurrency.Clear()

			Dim Com As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT * FROM tblCurrency", cn)
			Using drCurr As SqlClient.SqlDataReader = Com.ExecuteReader
				While drCurr.Read
					Dim oCurrencyFormat As clFormat = New clFormat
					' Columns are read by position 0 to 8, so the table's column order must match
					' these fields; a null value makes the conversion throw.
					oCurrencyFormat.Currency = CStr(drCurr.Item(0))
					oCurrencyFormat.CurrencyName = CStr(drCurr.Item(1))
					oCurrencyFormat.CurrencySymbol = CStr(drCurr.Item(2))
					oCurrencyFormat.TrailingSymbol = CBool(drCurr.Item(3))
					oCurrencyFormat.ThousandsSep = CStr(drCurr.Item(4))
					oCurrencyFormat.DecimalSymbol = CStr(drCurr.Item(5))
					oCurrencyFormat.Decimals = CInt(drCurr.Item(6))
					oCurrencyFormat.CentsName = CStr(drCurr.Item(7))
					oCurrencyFormat.HomeCurrency = CBool(drCurr.Item(8))
					oCurrency.Add(oCurrencyFormat)
				End While
				drCurr.Close()
			End Using
		Catch ex As Exception
			Throw ex
		Finally
			If bConnClosed = True Then
				Try
					If cn.State <> ConnectionState.Closed Then cn.Close()
				Catch
				End Try
			End If
		End Try
	End Sub
	''' <summary>
	''' Formats a number into a string with currency symbol, thousands separator, cents separators and no. of decimals.
	''' </summary>
	Friend Function FormatNumberToCurrency(ByVal NumberToFormat As Decimal, ByVal Currency As String) As String
		Try
			Dim bLessThanZero As Boolean = False
			' An unknown code yields Nothing. Its exception, like the failed decimals check, lands
			' in the Catch, which falls back to plain #,##0.00.
			Dim oCurr As clFormat = oCurrency(Currency)
			If oCurr.Decimals > 2 Or oCurr.Decimals < 0 Then
				'max decimals allowed is 2 as the underlying database only accepts this.
				Throw New ArgumentException("Number of decimals in currency format is invalid.")
			End If
			Dim thousands As String = ""
			Dim thousand As String
			' The blank-separator defaults are written into the shared record, so they persist
			' until the next reload.
			If Len(oCurr.ThousandsSep) = 0 Then
				oCurr.ThousandsSep = ","
			End If
			If Len(oCurr.DecimalSymbol) = 0 Then
				oCurr.DecimalSymbol = "."
			End If
			Dim decNumberToCalc As Decimal = NumberToFormat
			decNumberToCalc = Math.Round(decNumberToCalc, oCurr.Decimals)
			If decNumberToCalc < 0 Then
				decNumberToCalc = decNumberToCalc * -1
				bLessThanZero = True
			End If
			' V1 is the whole part and V2 is the fraction in cents, for example 1234567.89 gives
			' 1234567 and 89.
			Dim V1 As Decimal = Math.Truncate(decNumberToCalc)
			Dim V2 As Decimal = (decNumberToCalc - V1) * 100D

			thousand = CStr(V1)
			' Digits are grouped in threes from the right: 567, then 234,567, then 1,234,567 once
			' the short leading group is prefixed.
			While Len(thousand) <> 0
				If Len(thousand) > 3 Then
					If Len(thousands) = 0 Then
						thousands = Mid(thousand, Len(thousand) - 2, 3)
						thousand = Mid(thousand, 1, Len(thousand) - 3)
					Else
						thousands = Mid(thousand, Len(thousand) - 2, 3) & oCurr.ThousandsSep & thousands
						thousand = Mid(thousand, 1, Len(thousand) - 3)
					End If
				ElseIf Len(thousand) < 4 And Len(thousand) > 0 And Len(thousands) = 0 Then
					thousands = thousand
					thousand = ""
				Else
					If Len(thousand) > 0 Then
						thousands = thousand & oCurr.ThousandsSep & thousands
						thousand = ""
					End If
				End If
			End While

			Dim V3 As String = Format(V2, "00")

			' With one decimal only the first digit of V3 is kept, so 0.9 becomes 90 and shows as
			' 9. Zero decimals adds no fraction.
			If oCurr.Decimals = 2 Then
				thousands = thousands & oCurr.DecimalSymbol & V3
			ElseIf oCurr.Decimals = 1 Then
				thousands = thousands & oCurr.DecimalSymbol & Mid(V3, 1, 1)
			ElseIf oCurr.Decimals = 0 Then
			End If

			'Add units before or after the sAmount depending on the currency format
			If oCurr.TrailingSymbol = False Then
				thousands = oCurr.CurrencySymbol & " " & thousands
			Else
				thousands = thousands & " " & oCurr.CurrencySymbol
			End If
			' The minus sign goes before the symbol, so -1234567.891 with a leading symbol X gives
			' -X 1,234,567.89.
			If bLessThanZero = True Then thousands = "-" & thousands
			Return thousands
		Catch
			Return Format(NumberToFormat, "#,##0.00")
		End Try
	End Function
	''' <summary>
	''' Formats a currency string into a number.
	''' </summary>
	''' <param name="Currency">The currency code to look up.</param>
	Friend Function FormatCurrencyToNumber(ByVal CurrencyValue As String, ByVal Currency As String) As Decimal
		Try
			Dim bLessThanZero As Boolean = False
			Dim oCurr As clFormat = oCurrency(Currency)
			If oCurr.Decimals > 2 Or oCurr.Decimals < 0 Then
				'max decimals allowed is 2 as the underlying database only accepts this.
				Throw New ArgumentException("Number of decimals in currency format is invalid.")
			End If
			If Len(oCurr.ThousandsSep) = 0 Then
				oCurr.ThousandsSep = ","
			End If
			If Len(oCurr.DecimalSymbol) = 0 Then
				oCurr.DecimalSymbol = "."
			End If
			Dim strNumber As String = CurrencyValue
			If strNumber.StartsWith("-") = True Then
				strNumber = strNumber.TrimStart(New Char() {"-"c}).Trim
				bLessThanZero = True
			End If
			' Grouping is removed before the decimal symbol is swapped. For example, 1.234,50
			' becomes 1234,50, and then 1234.50 under a culture that uses a point.
			strNumber = strNumber.Replace(oCurr.ThousandsSep, "")
			' The stored decimal symbol is replaced with the current culture's separator, the culture
			' CDec converts with.
			Dim sDecimalSymbol As String = Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator
			strNumber = strNumber.Replace(oCurr.DecimalSymbol, sDecimalSymbol)
			If oCurr.TrailingSymbol = False Then
				strNumber = strNumber.Trim.Replace(oCurr.CurrencySymbol.Trim, "")
			Else
				strNumber = strNumber.Trim.Replace(oCurr.CurrencySymbol.Trim, "")
			End If
			If bLessThanZero = True Then strNumber = "-" & strNumber
			' CDec throws on unparseable text, and an unknown code throws on lookup; both
			' exceptions reach the caller.
			Return CDec(strNumber)
		Catch ex As Exception
			Throw ex
		End Try
	End Function
	''' <summary>
	''' Returns the name of the home currency.
	''' </summary>
	Friend Function ReturnHomeCurrencyName() As String
		' This throws if the home code has no loaded record, unlike CurrencySymbol, which returns
		' an empty string on any failure.
		Return oCurrency(mSystemVariables.PL_HomeCurrencyCode).CurrencyName
	End Function
	Friend Function CurrencySymbol(ByVal Currency As String) As String
		Try
			Return oCurrency(Currency).CurrencySymbol
		Catch ex As Exception
			Return ""
		End Try
	End Function
	Friend Function ReturnCurrencyThousandSeprator(ByVal Currency As String) As String
		Return oCurrency(Currency).ThousandsSep
	End Function
	''' <summary>
	''' Initialises a new instance of clCurrencyFormat.
	''' </summary>
	Public Sub New()
		ReLoadObject()
	End Sub

	Private oCurrency As clFormats = New clFormats

	Private Class clFormats
		Inherits CollectionBase
		Friend Sub Add(ByVal Entry As clFormat)
			InnerList.Add(Entry)
		End Sub
		Default Friend ReadOnly Property Format(ByVal Index As Integer) As clFormat
			Get
				Return CType(InnerList.Item(Index), clFormat)
			End Get
		End Property
		Default Friend ReadOnly Property Format(ByVal Currency As String) As clFormat
			Get
				Dim i As Integer
				For i = 0 To InnerList.Count - 1
					Dim oCurr As clFormat = CType(InnerList.Item(i), clFormat)
					If oCurr.Currency = Currency Then
						Return oCurr
					End If
				Next
				Return Nothing
			End Get
		End Property
		''' <summary>
		''' HasCurrency ignores case through CompareMethod.Text, whereas the string indexer uses =,
		''' which follows the Option Compare setting.
		''' </summary>
		Friend Function HasCurrency(ByVal Currency As String) As Boolean
			Dim i As Integer
			For i = 0 To InnerList.Count - 1
				Dim oCurr As clFormat = CType(InnerList.Item(i), clFormat)
				If StrComp(oCurr.Currency, Currency, CompareMethod.Text) = 0 Then Return True
			Next
			Return False
		End Function
	End Class

	Private Class clFormat
		Friend Currency As String
		Friend CurrencyName As String
		Friend CurrencySymbol As String
		Friend TrailingSymbol As Boolean
		Friend ThousandsSep As String
		Friend DecimalSymbol As String
		Friend Decimals As Integer
		Friend CentsName As String
		Friend HomeCurrency As Boolean
	End Class
End Class
End Namespace
