' Describes one required input field. Its label, control name, control type and maximum length are
' fixed by the assembly-internal constructor, while its value, item list and selected index can
' still be set.
Namespace NorreLio.PalladiumEnterprise
Public Class MandatoryFieldsDetail
    Dim _labelText As String
    Dim _controlName As String
    Dim _controlType As String
    ''' <summary>
    ''' Empty rather than Nothing until ControlValue is set.
    ''' </summary>
    Dim _controlValue As String = ""
    Dim _controlMaxLenght As Integer
    Dim _controlComboBoxItems As List(Of String)
    ''' <summary>
    ''' Starts at -1 and stays so until SelectedIndex is assigned.
    ''' </summary>
    Dim _selectedIndex As Integer = -1

    Public ReadOnly Property LabelText() As String
        Get
            Return _labelText
        End Get
    End Property

    Public ReadOnly Property ControlName() As String
        Get
            Return _controlName
        End Get
    End Property

    Public ReadOnly Property ControlType() As String
        Get
            Return _controlType
        End Get
    End Property

    Public Property ControlValue() As String
        Get
            Return _controlValue
        End Get
        Set(ByVal value As String)
            _controlValue = value
        End Set
    End Property

    ''' <summary>
    ''' The Integer converts to text on read, so the default 0 comes back as "0".
    ''' </summary>
    Public ReadOnly Property ControlMaxLenght() As String
        Get
            Return _controlMaxLenght
        End Get
    End Property

    Public Property ControlItems() As List(Of String)
        Get
            Return _controlComboBoxItems
        End Get
        Set(ByVal value As List(Of String))
            _controlComboBoxItems = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as an Integer: "2" converts on set, while non-numeric text raises InvalidCastException.
    ''' </summary>
    Public Property SelectedIndex() As String
        Get
            Return _selectedIndex
        End Get
        Set(ByVal value As String)
            _selectedIndex = value
        End Set
    End Property

    Friend Sub New(ByVal labelText As String, ByVal controlName As String, ByVal controlType As String, Optional ByVal controlMaxLenght As Integer = 0)
        _labelText = labelText
        _controlName = controlName
        _controlType = controlType
        _controlMaxLenght = controlMaxLenght
        ' Items start as an empty list, not Nothing; the ControlItems setter may replace it.
        _controlComboBoxItems = New List(Of String)
    End Sub

End Class
End Namespace
