' Acts as a SOAP client for one remote operation, which submits an array of parcel dimension
' records and receives a return code and a message. SetWBD can call it synchronously through
' submitWBD, which copies both output values out of the response array. It can also call it
' asynchronously through submitWBDAsync, whose completion callback wraps the raw results in
' submitWBDCompletedEventArgs and raises submitWBDCompleted. WBDInfo is the per-parcel record
' serialized into the request. The constructor reads the endpoint from application settings, and
' the Url and UseDefaultCredentials overrides share a flag that decides whether default
' credentials are dropped when the address moves off the local machine.
Namespace NorreLio.PalladiumEnterprise.WBDServiceLive

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="SetWBDSoap", [Namespace]:="http://swat.dawnwing.co.za/")>  _
    Public Class SetWBD
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Delegate created on the first asynchronous call and reused for every later one, so each
        ''' InvokeAsync completes through OnsubmitWBDOperationCompleted.
        ''' </summary>
        Private submitWBDOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' Becomes true when the caller sets UseDefaultCredentials or when the constructor finds a
        ''' non-local address. While it is false, the Url setter may clear default credentials that
        ''' were switched on automatically.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        Public Sub New()
            MyBase.New
            Me.Url = Global.My.MySettings.Default.Palladium_Enterprise_WBDServiceLive_SetWBD
            ' Default credentials are switched on only for a local endpoint, and the flag stays
            ' false so that a later move to a remote Url can undo this automatic choice.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Clears default credentials only when all three conditions hold: the old address
                ' is local, nobody set the credentials explicitly, and the new address is not
                ' local. For example, moving from localhost on port 8080 to a remote host turns
                ' them off, while moving between two local ports keeps them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property

        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Marks the choice as explicit so that later Url changes never override it.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property

        Public Event submitWBDCompleted As submitWBDCompletedEventHandler

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://swat.dawnwing.co.za/submitWBD", RequestNamespace:="http://swat.dawnwing.co.za/", ResponseNamespace:="http://swat.dawnwing.co.za/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub submitWBD(ByVal DimensionLines() As WBDInfo, ByRef returnCode As String, ByRef returnMessage As String)
            ' The ByRef output arguments are sent along with the request. The response array holds
            ' returnCode at index 0 and returnMessage at index 1, and the next two lines copy
            ' those values back to the caller.
            Dim results() As Object = Me.Invoke("submitWBD", New Object() {DimensionLines, returnCode, returnMessage})
            returnCode = CType(results(0),String)
            returnMessage = CType(results(1),String)
        End Sub

        Public Overloads Sub submitWBDAsync(ByVal DimensionLines() As WBDInfo, ByVal returnCode As String, ByVal returnMessage As String)
            Me.submitWBDAsync(DimensionLines, returnCode, returnMessage, Nothing)
        End Sub

        Public Overloads Sub submitWBDAsync(ByVal DimensionLines() As WBDInfo, ByVal returnCode As String, ByVal returnMessage As String, ByVal userState As Object)
            If (Me.submitWBDOperationCompleted Is Nothing) Then
                Me.submitWBDOperationCompleted = AddressOf Me.OnsubmitWBDOperationCompleted
            End If
            ' returnCode and returnMessage are passed by value here, so the results reach the
            ' caller only through the submitWBDCompleted event and never through these arguments.
            Me.InvokeAsync("submitWBD", New Object() {DimensionLines, returnCode, returnMessage}, Me.submitWBDOperationCompleted, userState)
        End Sub

        Private Sub OnsubmitWBDOperationCompleted(ByVal arg As Object)
            ' With no subscribers the completion is discarded, including any error, because only
            ' the event arguments would expose it.
            If (Not (Me.submitWBDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent submitWBDCompleted(Me, New submitWBDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub

        ''' <summary>
        ''' Treats an address as local only when its host is localhost in any letter case and its
        ''' port is 1024 or higher; a null or empty string gives false. For example, localhost on
        ''' port 80 is not local, but localhost on port 8080 is. A malformed non-empty string makes
        ''' the Uri constructor throw.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class

    ''' <summary>
    ''' One parcel's record: waybill number, parcel number, length, height, width, mass and a
    ''' description, sent as an element of the submitted array.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://swat.dawnwing.co.za/")>  _
    Public Class WBDInfo

        Private waybillNoField As String

        Private parcelField As Integer

        ''' <summary>
        ''' Decimal built with scale 2, so the default is 0.00 and matches the DefaultValue
        ''' attributes on the properties. XmlSerializer may omit a value equal to that default from
        ''' the request.
        ''' </summary>
        Private lengthField As Decimal = New Decimal(0, 0, 0, false, CType(2,Byte))

        Private heightField As Decimal = New Decimal(0, 0, 0, false, CType(2,Byte))

        Private widthField As Decimal = New Decimal(0, 0, 0, false, CType(2,Byte))

        Private massField As Decimal = New Decimal(0, 0, 0, false, CType(2,Byte))

        Private parcelDescriptionField As String

        Public Property WaybillNo() As String
            Get
                Return Me.waybillNoField
            End Get
            Set
                Me.waybillNoField = value
            End Set
        End Property

        Public Property Parcel() As Integer
            Get
                Return Me.parcelField
            End Get
            Set
                Me.parcelField = value
            End Set
        End Property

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
    End Class

    ''' <summary>
    ''' Result of an asynchronous submission, built by OnsubmitWBDOperationCompleted from the raw
    ''' invocation results, the error, the cancellation flag and the user state.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class submitWBDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Keeps the raw result array. returnCode reads index 0 and returnMessage reads index
            ' 1, the same order the synchronous call uses.
            Me.results = results
        End Sub

        Public ReadOnly Property returnCode() As String
            Get
                ' Throws if the call failed or was cancelled, so a result is returned only after a
                ' successful completion.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property

        Public ReadOnly Property returnMessage() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
End Namespace
