' Holds one inventory line for a part at a location: quantity, unit price and total value are
' fixed at construction, while on-hand quantity is the only member that can change afterwards.
Imports System

Namespace NorreLio.PalladiumEnterprise
Friend Class clInvDetail
    Private _partnumber As String
    Private _location As String
    Private _QTY As Decimal
    Private _UnitPrice As Decimal
    Private _Value As Decimal
    ''' <summary>
    ''' Starts at zero, since no constructor parameter sets it; only the QTYOnHand setter changes
    ''' it.
    ''' </summary>
    Private _qtyOnHand As Decimal
    Public ReadOnly Property PartNumber() As String
        Get
            PartNumber = _partnumber
        End Get
    End Property
    Public ReadOnly Property Location() As String
        Get
            Location = _location
        End Get
    End Property
    Public ReadOnly Property QTY() As Decimal
        Get
            Qty = _QTY
        End Get
    End Property
    Public ReadOnly Property UnitPrice() As Decimal
        Get
            UnitPrice = _UnitPrice
        End Get
    End Property
    Public ReadOnly Property Value() As Decimal
        Get
            Value = _Value
        End Get
    End Property

    Public Property QTYOnHand() As Decimal
        Get
            QTYOnHand = _qtyOnHand
        End Get
        Set(ByVal Value As Decimal)
            _qtyOnHand = Value
        End Set
    End Property

    ''' <summary>
    ''' Total is stored as given and not computed from Qty and UnitPrice, so Qty 3, UnitPrice 2 and
    ''' Total 7 leaves Value at 7.
    ''' </summary>
    Friend Sub New(ByVal PartNumber As String, ByVal Location As String, ByVal Qty As Decimal, ByVal UnitPrice As Decimal, ByVal Total As Decimal)
        _partnumber = PartNumber
        _location = Location
        _QTY = Qty
        _UnitPrice = UnitPrice
        _Value = Total
    End Sub
End Class
End Namespace
