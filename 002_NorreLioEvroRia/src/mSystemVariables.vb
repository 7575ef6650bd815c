' Holds program-wide label strings and one shared SQL Server connection.
Imports ADODB

Module mSystemVariables

#Region "Data members"

    Friend PL_NameCustomer As String = "Customer"
    Friend PL_NameVendors As String = "Vendor"
    ''' <summary>
    ''' Starts as Nothing until some caller assigns it.
    ''' </summary>
    Friend cn As System.Data.SqlClient.SqlConnection

#End Region

End Module
