' Base for entity classes, giving a shallow copy and property-change notification that subclasses
' raise through OnPropertyChanged.
Imports System.ComponentModel

Namespace NorreLio.PalladiumEnterprise
Public Class BaseEntity
    Implements INotifyPropertyChanged

#Region "Methods"

    ''' <summary>
    ''' MemberwiseClone copies fields shallowly, so arrays stay shared between the copy and the
    ''' original.
    ''' </summary>
    Public Function Clone() As BaseEntity
        Return CType(Me.MemberwiseClone(), BaseEntity)
    End Function

#End Region

#Region "INotifyPropertyChanged Members"

    Private Event INotifyPropertyChanged_PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub OnPropertyChanged(ByVal propertyName As String)
        RaiseEvent INotifyPropertyChanged_PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

#End Region

End Class
End Namespace
