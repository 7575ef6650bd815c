' Client proxy for the currency exchange contract IProcessing: each method passes its arguments
' unchanged to the channel that ClientBase opens and returns the service's reply. The constructors
' decide where that channel points: a configured endpoint, optionally with its address replaced,
' or an explicit binding and address. Each operation comes as a blocking call and a Task-returning
' twin that reach the same service operation. The base class owns the channel, so callers close or
' abort the client when finished.
Option Strict On
Option Explicit On


Namespace NorreLio.PalladiumEnterprise.PalladiumCurrencyExchangeService
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class ProcessingClient
        Inherits System.ServiceModel.ClientBase(Of NorreLio.PalladiumEnterprise.PalladiumCurrencyExchangeService.IProcessing)
        Implements NorreLio.PalladiumEnterprise.PalladiumCurrencyExchangeService.IProcessing
        
        ''' <summary>
        ''' Uses the single endpoint configured for the IProcessing contract; with none or several,
        ''' ClientBase throws.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' The string address replaces the address from the named configuration, while the binding
        ''' still comes from configuration.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        Public Function Test() As String Implements NorreLio.PalladiumEnterprise.PalladiumCurrencyExchangeService.IProcessing.Test
            ' The channel is opened on first use; service faults and transport errors surface here
            ' as exceptions.
            Return MyBase.Channel.Test
        End Function
        
        Public Function TestAsync() As System.Threading.Tasks.Task(Of String) Implements NorreLio.PalladiumEnterprise.PalladiumCurrencyExchangeService.IProcessing.TestAsync
            Return MyBase.Channel.TestAsync
        End Function
        
        Public Function GetExchangeRateByDate(ByVal From As String, ByVal [To] As String, ByVal [Date] As Date) As Double Implements NorreLio.PalladiumEnterprise.PalladiumCurrencyExchangeService.IProcessing.GetExchangeRateByDate
            ' To and Date are bracketed because they are Visual Basic keywords; the values still
            ' go out as the operation's parameters.
            Return MyBase.Channel.GetExchangeRateByDate(From, [To], [Date])
        End Function
        
        Public Function GetExchangeRateByDateAsync(ByVal From As String, ByVal [To] As String, ByVal [Date] As Date) As System.Threading.Tasks.Task(Of Double) Implements NorreLio.PalladiumEnterprise.PalladiumCurrencyExchangeService.IProcessing.GetExchangeRateByDateAsync
            Return MyBase.Channel.GetExchangeRateByDateAsync(From, [To], [Date])
        End Function
        
        Public Function GetExchangeRate(ByVal From As String, ByVal [To] As String) As Double Implements NorreLio.PalladiumEnterprise.PalladiumCurrencyExchangeService.IProcessing.GetExchangeRate
            Return MyBase.Channel.GetExchangeRate(From, [To])
        End Function
        
        Public Function GetExchangeRateAsync(ByVal From As String, ByVal [To] As String) As System.Threading.Tasks.Task(Of Double) Implements NorreLio.PalladiumEnterprise.PalladiumCurrencyExchangeService.IProcessing.GetExchangeRateAsync
            Return MyBase.Channel.GetExchangeRateAsync(From, [To])
        End Function
    End Class
End Namespace
