Imports System.Globalization
Imports System.Text.RegularExpressions

''' <summary>
''' Value conversions of the data importer: how a value read from the source package becomes the
''' value written into its staging table.
''' </summary>
Module mFunctions

    ''' <summary>
    ''' Text is trimmed (the source pads its fixed-width fields). Dates come as text from the
    ''' source's CONVERT(..., SQL_CHAR, 20), "yyyy-mm-dd" with an optional time, and are turned into
    ''' dates. NULL stays NULL; other values pass unchanged.
    ''' </summary>
    Friend Function StagingValue(ByVal objValue As Object) As Object
        If objValue Is Nothing OrElse IsDBNull(objValue) Then Return DBNull.Value
        If TypeOf objValue Is String Then
            Dim strValue As String = CStr(objValue).Trim()
            If Regex.IsMatch(strValue, "^\d{4}-\d{2}-\d{2}( \d{2}:\d{2}:\d{2})?$") Then
                Return Date.ParseExact(strValue, {"yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss"}, CultureInfo.InvariantCulture, DateTimeStyles.None)
            End If
            Return strValue
        End If
        Return objValue
    End Function

End Module
