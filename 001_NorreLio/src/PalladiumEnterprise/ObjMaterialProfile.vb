' Holds the data for one material: part number, description, category, unit, budget quantity and
' budget frequency. Each new instance also fills its own fixed list of six frequency choices. The
' plain fields are simple get/set holders with no checks.
Namespace NorreLio.PalladiumEnterprise
Public Class ObjMaterialProfile
    ''' <summary>
    ''' Field initializers run before the constructor body, so this list already exists when New
    ''' adds entries to it.
    ''' </summary>
    Public intBudgetFreqList As New List(Of BudgetFreq)
    ''' <summary>
    ''' This is separate from intBudgetFreqList and is never set here, so it stays Nothing until a
    ''' caller assigns a list.
    ''' </summary>
    Private _intBudgetFreq As List(Of BudgetFreq)
    Public Property intBudgetFreq As List(Of BudgetFreq)
        Get
            Return _intBudgetFreq
        End Get
        Set(value As List(Of BudgetFreq))
            _intBudgetFreq = value
        End Set
    End Property
    Private _lngID As Long
    Property lngID() As Long
        Get
            Return _lngID
        End Get
        Set(value As Long)
            _lngID = value
        End Set
    End Property
    Private _strPartNumber As String
    Property strPartNumber() As String
        Get
            Return _strPartNumber
        End Get
        Set(value As String)
            _strPartNumber = value
        End Set
    End Property

    Private _strDesc As String
    Property strDesc() As String
        Get
            Return _strDesc
        End Get
        Set(value As String)
            _strDesc = value
        End Set
    End Property
    Private _strCategory As String
    Property strCategory() As String
        Get
            Return _strCategory
        End Get
        Set(value As String)
            _strCategory = value
        End Set
    End Property
    Private _strUnit As String
    Property strUnit() As String
        Get
            Return _strUnit
        End Get
        Set(value As String)
            _strUnit = value
        End Set
    End Property
    Private _decBudgetQty As Decimal
    Property decBudgetQty() As Decimal
        Get
            Return _decBudgetQty
        End Get
        Set(value As Decimal)
            _decBudgetQty = value
        End Set
    End Property
    ''' <summary>
    ''' This is an Integer while the choice IDs are Long values from 1 to 6. The shown code does not
    ''' tie the two together.
    ''' </summary>
    Private _intBudgetFrequency As Integer
    Property intBudgetFrequency() As Integer
        Get
            Return _intBudgetFrequency
        End Get
        Set(value As Integer)
            _intBudgetFrequency = value
        End Set
    End Property
    ''' <summary>
    ''' Adds choices in ID order, so each list index is the ID minus one. For example, Quarterly has
    ''' ID 3 and sits at index 2.
    ''' </summary>
    Sub New()
        Dim objMaterialProfileBudgetFreq As New BudgetFreq
        Dim objConVal As New BudgetFreq
        objConVal.strName = "Yearly"
        objConVal.lngID = 1
        intBudgetFreqList.Add(objConVal)

        ' A fresh instance is needed here because Add stores a reference. Reusing the old object
        ' would make every entry in the list the same object.
        objConVal = New BudgetFreq
        objConVal.strName = "Half Yearly"
        objConVal.lngID = 2
        intBudgetFreqList.Add(objConVal)

        objConVal = New BudgetFreq
        objConVal.strName = "Quarterly"
        objConVal.lngID = 3
        intBudgetFreqList.Add(objConVal)

        objConVal = New BudgetFreq
        objConVal.strName = "Monthly"
        objConVal.lngID = 4
        intBudgetFreqList.Add(objConVal)

        objConVal = New BudgetFreq
        objConVal.strName = "Weekly"
        objConVal.lngID = 5
        intBudgetFreqList.Add(objConVal)

        objConVal = New BudgetFreq
        ' No Budget is a regular choice in the list with ID 6, not an empty value.
        objConVal.strName = "No Budget"
        objConVal.lngID = 6
        intBudgetFreqList.Add(objConVal)
    End Sub

End Class
End Namespace
