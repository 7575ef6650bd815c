' Holds one revaluation row as plain text values plus a Boolean flag. Each property reads and
' writes only its own private backing field, with no validation, conversion or cross-field logic.
Namespace NorreLio.PalladiumEnterprise
Public Class TestObjectRevaluation
    ''' <summary>
    ''' Every string backing field starts as Nothing, so reading a property before its setter runs
    ''' returns Nothing rather than an empty string.
    ''' </summary>
    Private strAccountNumbersText As String
    Private strModuleText As String
    Private strAccountDescriptionText As String
    Private strCurrencyCodeText As String
    Private strReferenceText As String
    Private strForeignAmountText As String
    Private strCurrentROEText As String
    Private strLocalAmountText As String
    Private strREOText As String
    Private strRevaluationAmountText As String
    ''' <summary>
    ''' Starts as False and changes only through the blnIsInserted setter, since nothing in this
    ''' class sets it.
    ''' </summary>
    Private blnIsInsertedBool As Boolean

    ''' <summary>
    ''' The property name differs from its backing field strAccountNumbersText, but both refer to
    ''' the same single string.
    ''' </summary>
    Public Property strAccountNumber() As String
        Get
            Return Me.strAccountNumbersText
        End Get
        Set(ByVal value As String)
            Me.strAccountNumbersText = value
        End Set
    End Property

    Public Property strModule() As String
        Get
            Return Me.strModuleText
        End Get
        Set(ByVal value As String)
            Me.strModuleText = value
        End Set
    End Property

    Public Property strAccountDescription() As String
        Get
            Return Me.strAccountDescriptionText
        End Get
        Set(ByVal value As String)
            Me.strAccountDescriptionText = value
        End Set
    End Property

    Public Property strCurrencyCode() As String
        Get
            Return Me.strCurrencyCodeText
        End Get
        Set(ByVal value As String)
            Me.strCurrencyCodeText = value
        End Set
    End Property

    Public Property strReference() As String
        Get
            Return Me.strReferenceText
        End Get
        Set(ByVal value As String)
            Me.strReferenceText = value
        End Set
    End Property

    ''' <summary>
    ''' Amounts are kept as strings, so any arithmetic or formatting rests with the caller; a value
    ''' such as "1,250.00" is stored exactly as given.
    ''' </summary>
    Public Property strForeignAmount() As String
        Get
            Return Me.strForeignAmountText
        End Get
        Set(ByVal value As String)
            Me.strForeignAmountText = value
        End Set
    End Property

    ''' <summary>
    ''' strCurrentROE and strREO are separate fields, and setting one never updates the other.
    ''' </summary>
    Public Property strCurrentROE() As String
        Get
            Return Me.strCurrentROEText
        End Get
        Set(ByVal value As String)
            Me.strCurrentROEText = value
        End Set
    End Property
    Public Property strLocalAmount() As String
        Get
            Return Me.strLocalAmountText
        End Get
        Set(ByVal value As String)
            Me.strLocalAmountText = value
        End Set
    End Property
    Public Property strREO() As String
        Get
            Return Me.strREOText
        End Get
        Set(ByVal value As String)
            Me.strREOText = value
        End Set
    End Property
    ''' <summary>
    ''' The revaluation amount is stored as supplied and is not derived here from the foreign
    ''' amount, strCurrentROE or the local amount.
    ''' </summary>
    Public Property strRevaluationAmount() As String
        Get
            Return Me.strRevaluationAmountText
        End Get
        Set(ByVal value As String)
            Me.strRevaluationAmountText = value
        End Set
    End Property

    Public Property blnIsInserted() As Boolean
        Get
            Return Me.blnIsInsertedBool
        End Get
        Set(ByVal value As Boolean)
            Me.blnIsInsertedBool = value
        End Set
    End Property
End Class
End Namespace
