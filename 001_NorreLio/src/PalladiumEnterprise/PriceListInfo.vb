' Holds the values of one price list row in plain read-write properties, each backed by its own
' private field. Every getter returns its field and every setter overwrites it, so no property
' depends on another and any order of calls gives the same result. Current costs and selling
' prices sit beside their OLD counterparts, letting a caller keep both values on the same object.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' This class holds the values of one price list row. The amount and date properties are Strings,
''' so callers must parse and format them. Setters store the value as given, with no validation or
''' change notification.
''' </summary>
Public Class PriceListInfo

    ''' <summary>
    ''' The String fields stay Nothing, not empty, until they are set.
    ''' </summary>
    Private m_strPricelist As String
    ''' <summary>
    ''' Kept as text with no format check, so any string or Nothing is accepted.
    ''' </summary>
    Private m_strGuid As String
    Private m_strStartDate As String
    Private m_strEndDate As String
    ''' <summary>
    ''' Although these fields are prefixed dec, they hold text: "10" and "10.00" are stored as
    ''' different strings, so a caller must parse them before comparing or adding values.
    ''' </summary>
    Private m_decSelling As String
    Private m_decEstLocalCost As String
    Private m_decEstImportCost As String
    ''' <summary>
    ''' Nothing in this class copies current values into the OLD fields; setting decEstLocalCost
    ''' leaves decEstLocalCostOLD unchanged until a caller sets it separately.
    ''' </summary>
    Private m_decEstLocalCostOLD As String
    Private m_decEstImportCostOLD As String
    Private m_strPartNumber As String
    ''' <summary>
    ''' This field is likewise independent of m_decSelling, so both can be held at once.
    ''' </summary>
    Private m_decOldSelling As String
    ''' <summary>
    ''' Stays False until a caller sets it.
    ''' </summary>
    Private m_blnIsUpdatedInDB As Boolean

    Public Property strPricelist() As String
        Get
            Return m_strPricelist
        End Get
        Set(ByVal value As String)
            m_strPricelist = value
        End Set
    End Property

    Public Property strGuid() As String
        Get
            Return m_strGuid
        End Get
        Set(ByVal value As String)
            m_strGuid = value
        End Set
    End Property
    ''' <summary>
    ''' The start and end dates are not checked against each other, so an end earlier than the start
    ''' is stored as given.
    ''' </summary>
    Public Property strStartDate() As String
        Get
            Return m_strStartDate
        End Get
        Set(ByVal value As String)
            m_strStartDate = value
        End Set
    End Property
    Public Property strEndDate() As String
        Get
            Return m_strEndDate
        End Get
        Set(ByVal value As String)
            m_strEndDate = value
        End Set
    End Property

    Public Property decSelling() As String
        Get
            Return m_decSelling
        End Get
        Set(ByVal value As String)
            m_decSelling = value
        End Set
    End Property
    Public Property decEstLocalCost() As String
        Get
            Return m_decEstLocalCost
        End Get
        Set(ByVal value As String)
            m_decEstLocalCost = value
        End Set
    End Property
    Public Property decEstImportCost() As String
        Get
            Return m_decEstImportCost
        End Get
        Set(ByVal value As String)
            m_decEstImportCost = value
        End Set
    End Property
    Public Property decEstLocalCostOLD() As String
        Get
            Return m_decEstLocalCostOLD
        End Get
        Set(ByVal value As String)
            m_decEstLocalCostOLD = value
        End Set
    End Property
    Public Property decEstImportCostOLD() As String
        Get
            Return m_decEstImportCostOLD
        End Get
        Set(ByVal value As String)
            m_decEstImportCostOLD = value
        End Set
    End Property

    Public Property strPartNumber() As String
        Get
            Return m_strPartNumber
        End Get
        Set(ByVal value As String)
            m_strPartNumber = value
        End Set
    End Property

    Public Property decOldSelling() As String
        Get
            Return m_decOldSelling
        End Get
        Set(ByVal value As String)
            m_decOldSelling = value
        End Set
    End Property

    ''' <summary>
    ''' The flag is not tied to the other properties, so changing a price or date leaves it as it
    ''' was.
    ''' </summary>
    Public Property blnIsUpdatedInDB() As Boolean
        Get
            Return m_blnIsUpdatedInDB
        End Get
        Set(ByVal value As Boolean)
            m_blnIsUpdatedInDB = value
        End Set
    End Property

End Class
End Namespace
