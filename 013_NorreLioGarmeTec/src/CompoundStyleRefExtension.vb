Imports System.Windows

''' <summary>
''' ATTENTION! Please do not change this class by yourself.
''' It is used by markup parser to extend WpfResourceDictionary
''' </summary>
Public Class CompoundStyleRefExtension
    Inherits StyleReferenceExtension

    ''' <summary>
    ''' Runs before the first instance is created, so ProvideValue always finds the shared
    ''' dictionary set.
    ''' </summary>
    Shared Sub New()
        StyleReferenceExtension.CommonResourceDictionary = New ResourceDictionary() With {.Source = New Uri("pack://application:,,,/PalladiumENTMCR;component/WPFResourceDictionaries/General.xaml")}
    End Sub

End Class
