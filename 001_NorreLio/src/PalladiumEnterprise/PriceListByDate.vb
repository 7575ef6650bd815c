' Holds an identifier string and a price list string as a plain data object, with each property
' reading and writing its own backing field.
Namespace NorreLio.PalladiumEnterprise
Public Class PriceListByDate

    Private m_uidPriceBasedID As String
    Private m_strPricelist As String

    Public Property uidPriceBasedID As String
        Get
            Return m_uidPriceBasedID
        End Get
        Set(value As String)
            ' Stored exactly as given, with no validation, so Nothing or empty strings pass
            ' through.
            m_uidPriceBasedID = value
        End Set
    End Property

    Public Property strPricelist As String
        Get
            Return m_strPricelist
        End Get
        Set(value As String)
            m_strPricelist = value
        End Set
    End Property
End Class
End Namespace
