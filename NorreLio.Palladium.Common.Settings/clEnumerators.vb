''' <summary>Enumerations of customer records.</summary>
Public Class clEnumerators

    ''' <summary>How documents reach a customer (tblCustomers.intDelMethod, same numbers as PL_DelMethod).</summary>
    Public Enum PL_DeliveryMet
        Printer = 0
        Email = 1
        PrintAndEmail = 2
    End Enum

End Class
