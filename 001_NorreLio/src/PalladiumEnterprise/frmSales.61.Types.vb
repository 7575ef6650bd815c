Namespace NorreLio.PalladiumEnterprise

Public Class LineDimensionProfile
    Public Property DocGUID As Guid
    Public Property ProfileItems As List(Of Dimensions)
    ''' <summary>
    ''' Constructor to initialize the guid and list of object
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Each new profile gets its own GUID, and the list is never Nothing, so callers can add
        ' items straight away.
        DocGUID = Guid.NewGuid()
        ProfileItems = New List(Of Dimensions)()
    End Sub
End Class

Public Class Dimensions
    Public LineNo As Integer
    Public ColNo As Integer
    Public Value As Decimal
    Public ColHeading As String
    Public Visible As Boolean
    ''' <summary>
    ''' A dimension can be edited unless this is cleared, while Visible starts as False.
    ''' </summary>
    Public AllowEditing As Boolean = True
End Class

Public Class frmSalesItem_WeightList
    Public partNumber As String
    Public partDescription As String
    Public Weight As Decimal
    Public Unit As String
End Class

''' <summary>
''' Holds Number value from Master and DA count related to DocNumber
''' </summary>
''' <remarks></remarks>
Public Class DAPODCount
    Public docNumber As String
    Public number As Integer
End Class

''' <summary>
''' Class to hold data for the order docs selected from the SalesDocPicker form
''' </summary>
''' <remarks></remarks>
Public Class OrderDocSalesDocPicker
    Public LineNo As Integer
    Public strOrdDocID As String
    Public Qty As Decimal
End Class
End Namespace
