' Defines the callback delegates and completion arguments for two asynchronous calls, one yielding
' a clUpdate and one a String. Each argument object holds the raw results array with any error,
' cancel flag and caller state, and its typed Result is read by the handler only after the error
' check passes.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209")>  _
Public Delegate Sub UpdatesCheck2017CompletedEventHandler(ByVal sender As Object, ByVal e As UpdatesCheck2017CompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209")>  _
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class UpdatesCheck2017CompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Only element 0 is ever read, so after a successful call the array must hold at least one
    ''' item.
    ''' </summary>
    Private results() As Object
    
    ''' <summary>
    ''' Friend, so only code in this assembly can build these arguments; the error, cancel flag and
    ''' state go to the base class.
    ''' </summary>
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As clUpdate
        Get
            ' Throws if the call was cancelled or failed, so the cast below only runs on a
            ' successful result.
            Me.RaiseExceptionIfNecessary
            ' A Nothing element returns Nothing; an element of another type throws
            ' InvalidCastException.
            Return CType(Me.results(0),clUpdate)
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209")>  _
Public Delegate Sub ComputeHashCompletedEventHandler(ByVal sender As Object, ByVal e As ComputeHashCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209")>  _
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ComputeHashCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            ' Throws if the call was cancelled or failed.
            Me.RaiseExceptionIfNecessary
            ' The hash comes back as the first element, converted to String.
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class
