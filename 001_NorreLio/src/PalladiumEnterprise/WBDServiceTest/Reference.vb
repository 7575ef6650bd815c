' Client-side SOAP proxy for one remote operation that submits a batch of parcel dimension lines
' and gets back a code and a message. SetWBD reads its endpoint from application settings. It
' tracks whether default network credentials were chosen by the caller or only implied by a
' localhost endpoint. It offers a blocking call and an event-based asynchronous call. WBDInfo is
' the per-parcel record serialized into the request, and submitWBDCompletedEventArgs passes the
' two reply strings to completion handlers, throwing on access if the call failed or was
' cancelled.
Namespace NorreLio.PalladiumEnterprise.WBDServiceTest

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="SetWBDSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class SetWBD
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback handed to InvokeAsync; it is created on the first asynchronous call
        ''' and reused for every later one.
        ''' </summary>
        Private submitWBDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has assigned UseDefaultCredentials; while False, default
        ''' credentials are only a side effect of a localhost endpoint and are dropped when the
        ''' endpoint moves off localhost.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' Assigning through the shadowed Url setter runs its credential check against whatever
            ' the base Url held before.
            Me.Url = My.MySettings.Default.Palladium_Enterprise_WBDServiceTest_SetWBD
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Order matters: the shadowed setter marks the flag True, so the next line must
                ' reset it to False; otherwise the implied credentials would look explicit and
                ' survive a later move to a remote endpoint.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local starting endpoint sets the flag True, so later Url changes never
                ' turn default credentials off on their own.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Default credentials are cleared only when all three hold: the old endpoint was
                ' localhost on port 1024 or above, the caller never set credentials, and the new
                ' endpoint is not such a localhost address. Example: moving from localhost port
                ' 8080 to a remote host clears them; moving to localhost port 9000 keeps them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                ' The base Url is replaced only after the check, because the check needs the old
                ' value.
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any explicit assignment, True or False, pins the credential choice so Url
                ' changes leave it alone.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        Public Event submitWBDCompleted As submitWBDCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/submitWBD", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub submitWBD(ByVal DimensionLines() As WBDInfo, ByRef returnCode As String, ByRef returnMessage As String)
            ' The ByRef strings are also sent as request parts; the reply's two out values come
            ' back as results(0) and results(1). A SOAP fault makes Invoke throw, leaving both
            ' ByRef arguments unchanged.
            Dim results() As Object = Me.Invoke("submitWBD", New Object() {DimensionLines, returnCode, returnMessage})
            returnCode = CType(results(0),String)
            returnMessage = CType(results(1),String)
        End Sub
        
        Public Overloads Sub submitWBDAsync(ByVal DimensionLines() As WBDInfo, ByVal returnCode As String, ByVal returnMessage As String)
            Me.submitWBDAsync(DimensionLines, returnCode, returnMessage, Nothing)
        End Sub
        
        Public Overloads Sub submitWBDAsync(ByVal DimensionLines() As WBDInfo, ByVal returnCode As String, ByVal returnMessage As String, ByVal userState As Object)
            ' Lazy creation keeps one delegate instance for all asynchronous calls on this proxy.
            If (Me.submitWBDOperationCompleted Is Nothing) Then
                Me.submitWBDOperationCompleted = AddressOf Me.OnsubmitWBDOperationCompleted
            End If
            ' Returns at once; the callback runs later with an InvokeCompletedEventArgs holding
            ' results, error, cancellation state and userState.
            Me.InvokeAsync("submitWBD", New Object() {DimensionLines, returnCode, returnMessage}, Me.submitWBDOperationCompleted, userState)
        End Sub
        
        Private Sub OnsubmitWBDOperationCompleted(ByVal arg As Object)
            ' With no subscribers the outcome, including any error, is silently discarded.
            If (Not (Me.submitWBDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent submitWBDCompleted(Me, New submitWBDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels only the pending call that was started with this same userState.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' A missing URL counts as non-local and is not parsed.
                Return false
            End If
            ' A relative or malformed string makes the Uri constructor throw, so the exception
            ' surfaces from the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Local means the host name localhost in any letter case and a port of 1024 or more;
            ' an http URL with no port uses 80 and so is not local, and a numeric loopback address
            ' fails the host comparison.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class WBDInfo
        
        ''' <summary>
        ''' String members left as Nothing are omitted from the serialized element.
        ''' </summary>
        Private waybillNoField As String
        
        Private parcelField As Integer
        
        ''' <summary>
        ''' The 0.00D starting values match the DefaultValue attributes below, so an untouched
        ''' dimension equals its default.
        ''' </summary>
        Private lengthField As Decimal = 0.00D
        
        Private heightField As Decimal = 0.00D
        
        Private widthField As Decimal = 0.00D
        
        Private massField As Decimal = 0.00D
        
        Private parcelDescriptionField As String
        
        Private parcelNumberField As String
        
        Public Property WaybillNo() As String
            Get
                Return Me.waybillNoField
            End Get
            Set
                Me.waybillNoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Parcel has no DefaultValue, so it is always written, as 0 when never set.
        ''' </summary>
        Public Property Parcel() As Integer
            Get
                Return Me.parcelField
            End Get
            Set
                Me.parcelField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The serializer leaves out a property that equals its DefaultValue, so a zero length,
        ''' whatever its decimal scale, is not sent at all.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute(GetType(Decimal), "0.00")>  _
        Public Property Length() As Decimal
            Get
                Return Me.lengthField
            End Get
            Set
                Me.lengthField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(GetType(Decimal), "0.00")>  _
        Public Property Height() As Decimal
            Get
                Return Me.heightField
            End Get
            Set
                Me.heightField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(GetType(Decimal), "0.00")>  _
        Public Property Width() As Decimal
            Get
                Return Me.widthField
            End Get
            Set
                Me.widthField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(GetType(Decimal), "0.00")>  _
        Public Property Mass() As Decimal
            Get
                Return Me.massField
            End Get
            Set
                Me.massField = value
            End Set
        End Property
        
        Public Property ParcelDescription() As String
            Get
                Return Me.parcelDescriptionField
            End Get
            Set
                Me.parcelDescriptionField = value
            End Set
        End Property
        
        Public Property ParcelNumber() As String
            Get
                Return Me.parcelNumberField
            End Get
            Set
                Me.parcelNumberField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class submitWBDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only this assembly's proxy builds it; the results array is kept as passed and
        ''' indexed only when a property is read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property returnCode() As String
            Get
                ' Throws if the call failed or was cancelled; this must come before indexing
                ' because a failed call may carry no results.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        Public ReadOnly Property returnMessage() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 1 holds the reply's second out value, matching the order the synchronous
                ' call reads.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
End Namespace
