Imports System.Windows
Imports System.Windows.Markup

''' <summary>
''' ATTENTION! Please do not change this class by yourself.
''' It is used by markup parser to extend WpfResourceDictionary
''' </summary>
Public MustInherit Class StyleReferenceExtension
    Inherits System.Windows.Markup.MarkupExtension

    ''' <summary>
    ''' One field shared by every subclass; each subclass's shared constructor overwrites it, so the
    ''' last one to run wins.
    ''' </summary>
    Protected Shared CommonResourceDictionary As ResourceDictionary

    Private _resourceKey As String

    Public Property ResourceKey() As String
        Get
            Return _resourceKey
        End Get
        Set(value As String)
            _resourceKey = value
        End Set
    End Property

    Public Overrides Function ProvideValue(serviceProvider As IServiceProvider) As Object
        ' Nothing until some subclass's shared constructor assigns it.
        If CommonResourceDictionary Is Nothing Then
            Throw New System.Exception("You should define CommonResourceDictionary before usage. 
                Please make it in static constructor of extending class!")
        End If

        Return CommonResourceDictionary(ResourceKey)
    End Function
End Class
