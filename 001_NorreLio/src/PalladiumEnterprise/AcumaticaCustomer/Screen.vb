' Wraps a remote SOAP endpoint in a client class with thirteen operations. Each operation has a
' blocking method that calls Invoke and casts the first returned element, plus two async overloads
' that start InvokeAsync and send the completion through a lazily created callback into a public
' Completed event. The endpoint address is read from application settings at construction. The Url
' and UseDefaultCredentials properties share one flag: default credentials are switched on
' automatically for a localhost endpoint on port 1024 or higher, and switched off when the address
' moves elsewhere, unless the caller set them explicitly. Option Strict Off permits late binding
' and implicit narrowing, though the casts here are written out with CType.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NorreLio.PalladiumEnterprise.AcumaticaCustomer
    
    ''' <summary>
    ''' Binds the class to the ScreenSoap binding, whose namespace is reused as the request and
    ''' response namespace of every operation below. The XmlInclude entries register Filter arrays
    ''' and Value arrays with the XML serializer, so instances of them can be written and read where
    ''' a member's declared type is broader than its runtime value. DebuggerStepThrough makes the
    ''' debugger step over these members rather than into them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ScreenSoap", [Namespace]:="http://www.acumatica.com/typed/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Filter())),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Value()))>  _
    Public Class Screen
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Holds the completion delegate for the async Clear call. It stays Nothing until the first
        ''' ClearAsync and is then reused, so repeated async calls do not allocate a new delegate
        ''' each time. Every OperationCompleted field below follows the same pattern for its own
        ''' operation.
        ''' </summary>
        Private ClearOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetProcessStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetScenarioOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSchemaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetSchemaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ExportOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ImportOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SubmitOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LogoutOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetBusinessDateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetLocaleNameOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetSchemaModeOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Records whether UseDefaultCredentials counts as chosen by the caller. While it is False,
        ''' the Url setter may turn default credentials off again when the endpoint leaves
        ''' localhost. Once it is True, the Url setter no longer touches credentials.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Sets the endpoint from the settings value and then decides credentials from where that
        ''' endpoint points. The Url assignment has to come first, because the credential decision
        ''' reads Me.Url.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Goes through the shadowed Url setter below, not straight to the base property.
            Me.Url = My.MySettings.Default.Palladium_Enterprise_AcumaticaCustomer_Screen
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Marks the automatic choice as not explicit, so a later move to a remote Url can
                ' undo it.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint, the current credential setting is treated as final and
                ' is never changed by later Url assignments.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that changing the address can also withdraw credentials that
        ''' were only switched on because the old address was local.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes MyBase.UseDefaultCredentials rather than Me's property, so the
                    ' explicit flag stays False and this stays an automatic change.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The old address has to be tested before this assignment, because afterwards
                ' MyBase.Url already holds the new value.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property only so that any caller assignment also marks the choice as
        ''' explicit.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Setting the flag after any caller write stops the Url setter from overriding it,
                ' even when the value written equals the current one.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each Completed event is raised by its matching On...OperationCompleted method once the
        ''' async SOAP call ends, whether it succeeded, failed or was cancelled. The base async
        ''' machinery posts completion to the synchronization context captured when the Async call
        ''' began, so handlers on a UI thread can touch controls.
        ''' </summary>
        Public Event ClearCompleted As ClearCompletedEventHandler
        
        Public Event GetProcessStatusCompleted As GetProcessStatusCompletedEventHandler
        
        Public Event GetScenarioCompleted As GetScenarioCompletedEventHandler
        
        Public Event GetSchemaCompleted As GetSchemaCompletedEventHandler
        
        Public Event SetSchemaCompleted As SetSchemaCompletedEventHandler
        
        Public Event ExportCompleted As ExportCompletedEventHandler
        
        Public Event ImportCompleted As ImportCompletedEventHandler
        
        Public Event SubmitCompleted As SubmitCompletedEventHandler
        
        Public Event LoginCompleted As LoginCompletedEventHandler
        
        Public Event LogoutCompleted As LogoutCompletedEventHandler
        
        Public Event SetBusinessDateCompleted As SetBusinessDateCompletedEventHandler
        
        Public Event SetLocaleNameCompleted As SetLocaleNameCompletedEventHandler
        
        Public Event SetSchemaModeCompleted As SetSchemaModeCompletedEventHandler
        
        ''' <summary>
        ''' Maps the method to the Clear SOAP action with document/literal wrapped encoding. The
        ''' request element is named after the operation, and the parameters become its child
        ''' elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.acumatica.com/typed/Clear", RequestNamespace:="http://www.acumatica.com/typed/", ResponseNamespace:="http://www.acumatica.com/typed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub [Clear]()
            ' New Object(-1) {} is a zero-length argument array, meaning the operation sends no
            ' parameters. The returned object array is ignored because the operation yields no
            ' value.
            Me.Invoke("Clear", New Object(-1) {})
        End Sub
        
        ''' <summary>
        ''' Passes Nothing as userState. A call started this way cannot be picked out later by
        ''' CancelAsync.
        ''' </summary>
        Public Overloads Sub ClearAsync()
            Me.ClearAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' A userState other than Nothing identifies this pending call for CancelAsync and comes
        ''' back unchanged in the event args. The base class expects it to be distinct from the
        ''' userState of any other call still pending.
        ''' </summary>
        Public Overloads Sub ClearAsync(ByVal userState As Object)
            ' Creates the callback on first use only. Later calls reuse the cached delegate stored
            ' in the field.
            If (Me.ClearOperationCompleted Is Nothing) Then
                Me.ClearOperationCompleted = AddressOf Me.OnClearOperationCompleted
            End If
            Me.InvokeAsync("Clear", New Object(-1) {}, Me.ClearOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Adapts the base completion argument into the public ClearCompleted event.
        ''' </summary>
        Private Sub OnClearOperationCompleted(ByVal arg As Object)
            ' ClearCompletedEvent is the hidden backing field of the ClearCompleted event. Testing
            ' it skips building event args when no handler is attached.
            If (Not (Me.ClearCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Clear returns nothing, so only the error, the cancellation state and the
                ' caller's userState are passed on. Handlers must check Error, since a failed call
                ' still ends up here.
                RaiseEvent ClearCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.acumatica.com/typed/GetProcessStatus", RequestNamespace:="http://www.acumatica.com/typed/", ResponseNamespace:="http://www.acumatica.com/typed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProcessStatus() As ProcessResult
            ' Invoke serialises the arguments, posts the request and blocks until the response is
            ' deserialised. Faults and transport errors surface as exceptions from this line.
            Dim results() As Object = Me.Invoke("GetProcessStatus", New Object(-1) {})
            ' Element 0 of the results is the operation's return value. Later elements would hold
            ' out parameters, and this operation has none.
            Return CType(results(0),ProcessResult)
        End Function
        
        Public Overloads Sub GetProcessStatusAsync()
            Me.GetProcessStatusAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Follows the same lazy-callback pattern as ClearAsync. The call returns at once, and the
        ''' ProcessResult arrives through GetProcessStatusCompleted.
        ''' </summary>
        Public Overloads Sub GetProcessStatusAsync(ByVal userState As Object)
            If (Me.GetProcessStatusOperationCompleted Is Nothing) Then
                Me.GetProcessStatusOperationCompleted = AddressOf Me.OnGetProcessStatusOperationCompleted
            End If
            Me.InvokeAsync("GetProcessStatus", New Object(-1) {}, Me.GetProcessStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetProcessStatusOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetProcessStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Unlike the value-less operations, this passes invokeArgs.Results, the same array
                ' the blocking method indexes at 0, into a typed args class that exposes the
                ' ProcessResult.
                RaiseEvent GetProcessStatusCompleted(Me, New GetProcessStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.acumatica.com/typed/GetScenario", RequestNamespace:="http://www.acumatica.com/typed/", ResponseNamespace:="http://www.acumatica.com/typed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetScenario(ByVal scenario As String) As Command()
            ' The scenario string is sent as the single request parameter.
            Dim results() As Object = Me.Invoke("GetScenario", New Object() {scenario})
            ' The reply deserialises to a Command array, which can be passed as the commands
            ' argument of Export, Import or Submit below.
            Return CType(results(0),Command())
        End Function
        
        Public Overloads Sub GetScenarioAsync(ByVal scenario As String)
            Me.GetScenarioAsync(scenario, Nothing)
        End Sub
        
        ''' <summary>
        ''' The scenario argument is boxed into the argument array exactly as in the blocking
        ''' GetScenario, so both paths send the same request.
        ''' </summary>
        Public Overloads Sub GetScenarioAsync(ByVal scenario As String, ByVal userState As Object)
            If (Me.GetScenarioOperationCompleted Is Nothing) Then
                Me.GetScenarioOperationCompleted = AddressOf Me.OnGetScenarioOperationCompleted
            End If
            Me.InvokeAsync("GetScenario", New Object() {scenario}, Me.GetScenarioOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetScenarioOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetScenarioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetScenarioCompleted(Me, New GetScenarioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.acumatica.com/typed/GetSchema", RequestNamespace:="http://www.acumatica.com/typed/", ResponseNamespace:="http://www.acumatica.com/typed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSchema() As Content
            ' The returned Content has the same type that SetSchema accepts, so a schema read here
            ' can be edited and sent back.
            Dim results() As Object = Me.Invoke("GetSchema", New Object(-1) {})
            Return CType(results(0),Content)
        End Function
        
        Public Overloads Sub GetSchemaAsync()
            Me.GetSchemaAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetSchemaAsync(ByVal userState As Object)
            If (Me.GetSchemaOperationCompleted Is Nothing) Then
                Me.GetSchemaOperationCompleted = AddressOf Me.OnGetSchemaOperationCompleted
            End If
            Me.InvokeAsync("GetSchema", New Object(-1) {}, Me.GetSchemaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSchemaOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSchemaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSchemaCompleted(Me, New GetSchemaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.acumatica.com/typed/SetSchema", RequestNamespace:="http://www.acumatica.com/typed/", ResponseNamespace:="http://www.acumatica.com/typed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SetSchema(ByVal schema As Content)
            ' Sends the Content object as the only parameter. The base class serialises it to XML,
            ' so any member the serializer cannot handle fails here with an exception.
            Me.Invoke("SetSchema", New Object() {schema})
        End Sub
        
        Public Overloads Sub SetSchemaAsync(ByVal schema As Content)
            Me.SetSchemaAsync(schema, Nothing)
        End Sub
        
        Public Overloads Sub SetSchemaAsync(ByVal schema As Content, ByVal userState As Object)
            If (Me.SetSchemaOperationCompleted Is Nothing) Then
                Me.SetSchemaOperationCompleted = AddressOf Me.OnSetSchemaOperationCompleted
            End If
            Me.InvokeAsync("SetSchema", New Object() {schema}, Me.SetSchemaOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetSchemaOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetSchemaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' SetSchema returns nothing, so plain AsyncCompletedEventArgs are used, just as
                ' for Clear.
                RaiseEvent SetSchemaCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.acumatica.com/typed/Export", RequestNamespace:="http://www.acumatica.com/typed/", ResponseNamespace:="http://www.acumatica.com/typed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Export(ByVal commands() As Command, ByVal filters() As Filter, ByVal topCount As Integer, ByVal includeHeaders As Boolean, ByVal breakOnError As Boolean) As <System.Xml.Serialization.XmlArrayItemAttribute("ArrayOfString"),  _
                System.Xml.Serialization.XmlArrayItemAttribute(NestingLevel:=1)> String()()
            ' The argument array order must match the parameter order of the SOAP operation.
            ' Reordering the elements would send values under the wrong element names.
            Dim results() As Object = Me.Invoke("Export", New Object() {commands, filters, topCount, includeHeaders, breakOnError})
            ' The cast to a jagged String()() matches the declared return type. Each inner array
            ' is one row, and its length may differ from other rows.
            Return CType(results(0),String()())
        End Function
        
        Public Overloads Sub ExportAsync(ByVal commands() As Command, ByVal filters() As Filter, ByVal topCount As Integer, ByVal includeHeaders As Boolean, ByVal breakOnError As Boolean)
            Me.ExportAsync(commands, filters, topCount, includeHeaders, breakOnError, Nothing)
        End Sub
        
        Public Overloads Sub ExportAsync(ByVal commands() As Command, ByVal filters() As Filter, ByVal topCount As Integer, ByVal includeHeaders As Boolean, ByVal breakOnError As Boolean, ByVal userState As Object)
            If (Me.ExportOperationCompleted Is Nothing) Then
                Me.ExportOperationCompleted = AddressOf Me.OnExportOperationCompleted
            End If
            ' Boxes topCount and the two Boolean flags into the argument array. Their values are
            ' sent as given, with no range checks here.
            Me.InvokeAsync("Export", New Object() {commands, filters, topCount, includeHeaders, breakOnError}, Me.ExportOperationCompleted, userState)
        End Sub
        
        Private Sub OnExportOperationCompleted(ByVal arg As Object)
            If (Not (Me.ExportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ExportCompleted(Me, New ExportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.acumatica.com/typed/Import", RequestNamespace:="http://www.acumatica.com/typed/", ResponseNamespace:="http://www.acumatica.com/typed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Import(ByVal commands() As Command, ByVal filters() As Filter, <System.Xml.Serialization.XmlArrayItemAttribute("ArrayOfString"),  _
                System.Xml.Serialization.XmlArrayItemAttribute(NestingLevel:=1)> ByVal data()() As String, ByVal includedHeaders As Boolean, ByVal breakOnError As Boolean, ByVal breakOnIncorrectTarget As Boolean) As ImportResult()
            ' Six arguments in the operation's parameter order. The three Boolean flags are only
            ' forwarded, and their effect is decided by the remote service.
            Dim results() As Object = Me.Invoke("Import", New Object() {commands, filters, data, includedHeaders, breakOnError, breakOnIncorrectTarget})
            ' Returns an ImportResult array deserialised from element 0 of the results.
            Return CType(results(0),ImportResult())
        End Function
        
        Public Overloads Sub ImportAsync(ByVal commands() As Command, ByVal filters() As Filter, ByVal data()() As String, ByVal includedHeaders As Boolean, ByVal breakOnError As Boolean, ByVal breakOnIncorrectTarget As Boolean)
            Me.ImportAsync(commands, filters, data, includedHeaders, breakOnError, breakOnIncorrectTarget, Nothing)
        End Sub
        
        Public Overloads Sub ImportAsync(ByVal commands() As Command, ByVal filters() As Filter, ByVal data()() As String, ByVal includedHeaders As Boolean, ByVal breakOnError As Boolean, ByVal breakOnIncorrectTarget As Boolean, ByVal userState As Object)
            If (Me.ImportOperationCompleted Is Nothing) Then
                Me.ImportOperationCompleted = AddressOf Me.OnImportOperationCompleted
            End If
            ' Arrays are passed by reference into the argument array. A caller that changes
            ' commands, filters or data after this call returns may affect what is serialised,
            ' since the request is built asynchronously.
            Me.InvokeAsync("Import", New Object() {commands, filters, data, includedHeaders, breakOnError, breakOnIncorrectTarget}, Me.ImportOperationCompleted, userState)
        End Sub
        
        Private Sub OnImportOperationCompleted(ByVal arg As Object)
            If (Not (Me.ImportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ImportCompleted(Me, New ImportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.acumatica.com/typed/Submit", RequestNamespace:="http://www.acumatica.com/typed/", ResponseNamespace:="http://www.acumatica.com/typed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Submit(ByVal commands() As Command) As Content()
            ' Sends the command array as one parameter and receives a Content array in return.
            Dim results() As Object = Me.Invoke("Submit", New Object() {commands})
            Return CType(results(0),Content())
        End Function
        
        Public Overloads Sub SubmitAsync(ByVal commands() As Command)
            Me.SubmitAsync(commands, Nothing)
        End Sub
        
        Public Overloads Sub SubmitAsync(ByVal commands() As Command, ByVal userState As Object)
            If (Me.SubmitOperationCompleted Is Nothing) Then
                Me.SubmitOperationCompleted = AddressOf Me.OnSubmitOperationCompleted
            End If
            Me.InvokeAsync("Submit", New Object() {commands}, Me.SubmitOperationCompleted, userState)
        End Sub
        
        Private Sub OnSubmitOperationCompleted(ByVal arg As Object)
            If (Not (Me.SubmitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' SubmitCompletedEventArgs wraps the same results array, so handlers get the
                ' Content array without a second call.
                RaiseEvent SubmitCompleted(Me, New SubmitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.acumatica.com/typed/Login", RequestNamespace:="http://www.acumatica.com/typed/", ResponseNamespace:="http://www.acumatica.com/typed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Login(ByVal name As String, ByVal password As String) As LoginResult
            ' Name and password go out as two plain string parameters in the SOAP body of the
            ' request to the current Url.
            Dim results() As Object = Me.Invoke("Login", New Object() {name, password})
            ' The LoginResult is returned as deserialised from the response, and this method
            ' applies no further checks to it.
            Return CType(results(0),LoginResult)
        End Function
        
        Public Overloads Sub LoginAsync(ByVal name As String, ByVal password As String)
            Me.LoginAsync(name, password, Nothing)
        End Sub
        
        Public Overloads Sub LoginAsync(ByVal name As String, ByVal password As String, ByVal userState As Object)
            If (Me.LoginOperationCompleted Is Nothing) Then
                Me.LoginOperationCompleted = AddressOf Me.OnLoginOperationCompleted
            End If
            ' Starts the same Login request without blocking. The LoginResult is delivered later
            ' through LoginCompletedEventArgs.
            Me.InvokeAsync("Login", New Object() {name, password}, Me.LoginOperationCompleted, userState)
        End Sub
        
        Private Sub OnLoginOperationCompleted(ByVal arg As Object)
            If (Not (Me.LoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LoginCompleted(Me, New LoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.acumatica.com/typed/Logout", RequestNamespace:="http://www.acumatica.com/typed/", ResponseNamespace:="http://www.acumatica.com/typed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub Logout()
            ' Takes no arguments and returns nothing. Like every blocking call here, it throws if
            ' the request fails.
            Me.Invoke("Logout", New Object(-1) {})
        End Sub
        
        Public Overloads Sub LogoutAsync()
            Me.LogoutAsync(Nothing)
        End Sub
        
        Public Overloads Sub LogoutAsync(ByVal userState As Object)
            If (Me.LogoutOperationCompleted Is Nothing) Then
                Me.LogoutOperationCompleted = AddressOf Me.OnLogoutOperationCompleted
            End If
            Me.InvokeAsync("Logout", New Object(-1) {}, Me.LogoutOperationCompleted, userState)
        End Sub
        
        Private Sub OnLogoutOperationCompleted(ByVal arg As Object)
            If (Not (Me.LogoutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LogoutCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.acumatica.com/typed/SetBusinessDate", RequestNamespace:="http://www.acumatica.com/typed/", ResponseNamespace:="http://www.acumatica.com/typed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SetBusinessDate(ByVal [date] As Date)
            Me.Invoke("SetBusinessDate", New Object() {[date]})
        End Sub
        
        Public Overloads Sub SetBusinessDateAsync(ByVal [date] As Date)
            Me.SetBusinessDateAsync([date], Nothing)
        End Sub
        
        Public Overloads Sub SetBusinessDateAsync(ByVal [date] As Date, ByVal userState As Object)
            If (Me.SetBusinessDateOperationCompleted Is Nothing) Then
                Me.SetBusinessDateOperationCompleted = AddressOf Me.OnSetBusinessDateOperationCompleted
            End If
            Me.InvokeAsync("SetBusinessDate", New Object() {[date]}, Me.SetBusinessDateOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetBusinessDateOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetBusinessDateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetBusinessDateCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.acumatica.com/typed/SetLocaleName", RequestNamespace:="http://www.acumatica.com/typed/", ResponseNamespace:="http://www.acumatica.com/typed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SetLocaleName(ByVal localeName As String)
            ' Sends the locale name string as the only parameter.
            Me.Invoke("SetLocaleName", New Object() {localeName})
        End Sub
        
        Public Overloads Sub SetLocaleNameAsync(ByVal localeName As String)
            Me.SetLocaleNameAsync(localeName, Nothing)
        End Sub
        
        Public Overloads Sub SetLocaleNameAsync(ByVal localeName As String, ByVal userState As Object)
            If (Me.SetLocaleNameOperationCompleted Is Nothing) Then
                Me.SetLocaleNameOperationCompleted = AddressOf Me.OnSetLocaleNameOperationCompleted
            End If
            Me.InvokeAsync("SetLocaleName", New Object() {localeName}, Me.SetLocaleNameOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetLocaleNameOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetLocaleNameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetLocaleNameCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.acumatica.com/typed/SetSchemaMode", RequestNamespace:="http://www.acumatica.com/typed/", ResponseNamespace:="http://www.acumatica.com/typed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SetSchemaMode(ByVal mode As SchemaMode)
            ' The SchemaMode enumeration value is serialised by name as the single parameter.
            Me.Invoke("SetSchemaMode", New Object() {mode})
        End Sub
        
        Public Overloads Sub SetSchemaModeAsync(ByVal mode As SchemaMode)
            Me.SetSchemaModeAsync(mode, Nothing)
        End Sub
        
        Public Overloads Sub SetSchemaModeAsync(ByVal mode As SchemaMode, ByVal userState As Object)
            If (Me.SetSchemaModeOperationCompleted Is Nothing) Then
                Me.SetSchemaModeOperationCompleted = AddressOf Me.OnSetSchemaModeOperationCompleted
            End If
            Me.InvokeAsync("SetSchemaMode", New Object() {mode}, Me.SetSchemaModeOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetSchemaModeOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetSchemaModeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetSchemaModeCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base CancelAsync, which cancels the pending call started with the same
        ''' userState. The cancelled call still completes through its OperationCompleted callback,
        ''' with Cancelled set.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True for an absolute address whose host is localhost and whose port is 1024 or
        ''' higher. The constructor and the Url setter use it to decide credentials.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing returns False before Uri construction, and so does the String.Empty
            ' instance, compared here by reference.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor throws for a relative or malformed address. That exception
            ' propagates from the constructor or from the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
