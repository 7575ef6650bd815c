' Holds one attached file: its metadata, its contents as bytes, and a status code that is also
' shown as an enum name. The constructor fills the text fields with empty strings and stamps the
' current time.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise

Public Class clFile

    Public Property strVendName As String
    Public Property strFileName As String
    Public Property dteModified As Date
    Public Property strType As String
    Public Property intSize As Integer
    Public Property strUserName As String
    Public Property bitEnc As Boolean
    Public Property imgFile As Byte()
    Public Property intAttachOn As Integer
    Public Property intGLNumber As String
    Public Property intFileType As Integer
    Public Property intStatus As Integer
    ''' <summary>The name the file was attached under (the account card finds its files by it).</summary>
    Public ReadOnly Property strOriginalFileName As String
        Get
            Return strFileName
        End Get
    End Property
    Public ReadOnly Property strStatus As String
        Get
            ' Enum.GetName returns Nothing when intStatus is not a defined PL_FileStatus value.
            Return [Enum].GetName(GetType(mEntEnums.PL_FileStatus), intStatus)
        End Get
    End Property

    ''' <summary>
    ''' imgFile stays Nothing and intStatus stays 0 until they are set.
    ''' </summary>
    Public Sub New()
        strVendName = String.Empty
        strFileName = String.Empty
        dteModified = Date.Now
        strType = String.Empty
        intSize = 0
        strUserName = String.Empty
        bitEnc = False
    End Sub

End Class

End Namespace
