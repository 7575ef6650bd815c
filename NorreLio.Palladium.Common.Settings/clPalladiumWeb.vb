Imports NorreLio.Palladium.Common.Settings.PalladiumWeb

''' <summary>
''' Calls to the registration web service that the Help and error windows make: error reports and
''' the lists of dealers and accountants.
''' </summary>
Public Class clPalladiumWeb

    ''' <summary>Sends an error report (the user's e-mail, the version line and the stack trace).</summary>
    Public Sub uReportError(ByVal Email As String, ByVal Version As String, ByVal StackTrace As String)
        Dim web As New SyreRexWPF()
        web.ErrorReport(Email, Version, StackTrace)
    End Sub

    Public Function uGetDealers() As DataSet
        Return New SyreRexWPF().FindDealers()
    End Function

    Public Function uGetAccountants() As DataSet
        Return New SyreRexWPF().FindAccountants()
    End Function

End Class
