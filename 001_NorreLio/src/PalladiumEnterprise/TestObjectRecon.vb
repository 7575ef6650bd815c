' Holds one reconciliation entry's values and the reasons it may pick from; ReconReasonList stores
' the assigned list reference as is, so callers share that instance.
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Public Class TestObjectRecon
    Public Property strReconReason As VenReconReasons
    Public Property lngID As Long
    Public Property strSource As String
    Public Property strComment As String
    Public Property dteDate As Date
    Public Property decDebit As Decimal
    Public Property decCredit As Decimal
    Public Property IsEnabledReconcilling As Boolean
    Private Property ReconReasonListList As List(Of VenReconReasons)

    ''' <summary>
    ''' Returns Nothing until a list is assigned.
    ''' </summary>
    Public Property ReconReasonList As List(Of VenReconReasons)
        Get
            Return ReconReasonListList
        End Get
        Set(value As List(Of VenReconReasons))
            ReconReasonListList = value
        End Set
    End Property

End Class
End Namespace
