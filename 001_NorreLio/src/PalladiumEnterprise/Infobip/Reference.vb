' Reports the outcome of an asynchronous web-service call that yields a DataSet. The event args
' keep the raw results array alongside the error, cancellation flag and caller state, and the
' delegate is the handler shape for that completion event.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NorreLio.PalladiumEnterprise.Infobip
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SentDatasetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly can create it; the results array is stored as
        ''' given.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws before any cast when the call failed or was cancelled.
                Me.RaiseExceptionIfNecessary
                ' Only element 0 is read; anything there other than a DataSet or Nothing makes
                ' CType throw.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub SentDatasetCompletedEventHandler(ByVal sender As Object, ByVal e As SentDatasetCompletedEventArgs)
    
End Namespace
