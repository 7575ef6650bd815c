''' <summary>
''' One authorisation given by a supervisor during an entry (price or discount change, return,
''' adjustment …): the document type (AuthType), the kind of change (ChangeType), who authorised
''' it for whom, the reason and the item or values concerned. The form collects them and records
''' them with the document.
''' </summary>
Public Class clAuthTrack

    Public Enum DocTypes
        SALESINV = mEntEnums.AuthType.Sales
    End Enum

    Public Enum eDocType
        MFBOM = mEntEnums.AuthType.Manufacture
    End Enum

    Public Enum AuthTrackTyp
        dcTypManufacture = mEntEnums.AuthType.Manufacture
    End Enum

    Public Enum ChangeTypes
        CREATE = 10
    End Enum

    Public Enum AuthTrackChangeTypes
        OvrallDisc = mEntEnums.ChangeType.Discount
    End Enum

    Public Enum AuthTrackOp
        dcOpSerialLotOutOfSequence = 11
    End Enum

    Public Enum eChangeType
        Adjust = 12
    End Enum

    Public Enum enAuthType
        ARChangeSalesPerson = mEntEnums.ChangeType.SalesPerson
    End Enum

    ''' <summary>The document type (an AuthType number).</summary>
    Public Property DocType As Integer
    ''' <summary>The kind of change (a ChangeType number).</summary>
    Public Property ChangeType As Integer
    ''' <summary>True for an adjustment of an existing document, False for a new entry.</summary>
    Public Property Adjust As Boolean
    Public Property AuthUserName As String = ""
    Public Property UserName As String = ""
    Public Property ReasonCode As String = ""
    Public Property PartNumber As String = ""
    Public Property OverdueValue As Decimal
    Public Property TransactionValue As Decimal

End Class
