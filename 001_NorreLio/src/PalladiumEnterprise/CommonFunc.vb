Namespace NorreLio.PalladiumEnterprise
''' <summary>Values shared by the document forms' serial number routines.</summary>
Public Class CommonFunc
    ''' <summary>
    ''' How a row's serial / lot numbers are refreshed. The WIP issue passes IssueNormal where
    ''' RefreshSerialNumbers takes its quantity, whose default is 1.
    ''' </summary>
    Public Enum EnumSerialType
        IssueNormal = 1
    End Enum
End Class
End Namespace
