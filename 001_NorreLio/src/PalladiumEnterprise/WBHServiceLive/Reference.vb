' Client-side SOAP proxy for one remote operation that submits a single waybill header and gets
' back a code and a message. SetWBH takes its endpoint from application settings. It tracks
' whether default network credentials were set by the caller or only implied by a localhost
' endpoint, so moving the endpoint off localhost can drop the implied ones. Callers use either the
' blocking submitWBH or submitWBHAsync together with the submitWBHCompleted event. WBHInfo is the
' header serialized into the request, and submitWBHCompletedEventArgs hands the two reply strings
' to handlers, throwing on access when the call failed or was cancelled.
Namespace NorreLio.PalladiumEnterprise.WBHServiceLive
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="SetWBHSoap", [Namespace]:="http://swat.dawnwing.co.za/")>  _
    Public Class SetWBH
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Delegate passed to InvokeAsync as the completion callback; it is created lazily on the
        ''' first asynchronous submission and then shared.
        ''' </summary>
        Private submitWBHOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Records whether UseDefaultCredentials was assigned by the caller; False means the
        ''' current value came only from the constructor's localhost rule and may be reset by the
        ''' Url setter.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' Goes through the shadowed Url setter, whose credential check looks at the base Url
            ' held before this assignment.
            Me.Url = My.MySettings.Default.Palladium_Enterprise_WBHServiceLive_SetWBH
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' The shadowed setter flips the flag to True, so the next line puts it back to
                ' False; swapping these two lines would make the implied setting look explicit.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' With the flag True from the start, and no code path that sets it back to False,
                ' the Url setter never clears credentials on this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Clears default credentials only when three things hold: the previous endpoint
                ' was localhost on port 1024 or above, the caller never assigned
                ' UseDefaultCredentials, and the new endpoint fails that local test. For example,
                ' going from localhost port 8080 to a remote host clears them, while going to
                ' localhost port 5000 keeps them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                ' Assigned last because the check above must see the outgoing value.
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Both True and False count as explicit, after which Url changes no longer touch
                ' credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        Public Event submitWBHCompleted As submitWBHCompletedEventHandler
        
        ''' <summary>
        ''' Document/literal wrapped: the three parameters travel as child elements of one submitWBH
        ''' request element in the service's own namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://swat.dawnwing.co.za/submitWBH", RequestNamespace:="http://swat.dawnwing.co.za/", ResponseNamespace:="http://swat.dawnwing.co.za/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub submitWBH(ByVal WaybillHeader As WBHInfo, ByRef returnCode As String, ByRef returnMessage As String)
            ' Both ByRef strings are also sent in the request; the reply's two out values arrive
            ' as results(0) and results(1) and overwrite them. If the service returns a fault,
            ' Invoke throws and neither argument changes.
            Dim results() As Object = Me.Invoke("submitWBH", New Object() {WaybillHeader, returnCode, returnMessage})
            returnCode = CType(results(0),String)
            returnMessage = CType(results(1),String)
        End Sub
        
        Public Overloads Sub submitWBHAsync(ByVal WaybillHeader As WBHInfo, ByVal returnCode As String, ByVal returnMessage As String)
            ' Passes Nothing as userState, so the completion event cannot tell several concurrent
            ' untagged calls apart.
            Me.submitWBHAsync(WaybillHeader, returnCode, returnMessage, Nothing)
        End Sub
        
        Public Overloads Sub submitWBHAsync(ByVal WaybillHeader As WBHInfo, ByVal returnCode As String, ByVal returnMessage As String, ByVal userState As Object)
            If (Me.submitWBHOperationCompleted Is Nothing) Then
                Me.submitWBHOperationCompleted = AddressOf Me.OnsubmitWBHOperationCompleted
            End If
            ' Returns immediately; the callback later receives an InvokeCompletedEventArgs
            ' carrying results, error, cancellation state and the userState given here.
            Me.InvokeAsync("submitWBH", New Object() {WaybillHeader, returnCode, returnMessage}, Me.submitWBHOperationCompleted, userState)
        End Sub
        
        Private Sub OnsubmitWBHOperationCompleted(ByVal arg As Object)
            ' The event field is Nothing when no handler is attached, in which case the result and
            ' any error are dropped.
            If (Not (Me.submitWBHCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the raw results so handlers read typed strings instead of indexing the
                ' object array.
                RaiseEvent submitWBHCompleted(Me, New submitWBHCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending call whose userState matches; its handlers then see Cancelled
            ' set.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' A missing URL is treated as non-local without parsing.
                Return false
            End If
            ' Throws for a relative or malformed URL, and that exception then surfaces from the
            ' constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Only the host name localhost in any letter case with port 1024 or more counts; an
            ' http URL without a port gets 80 and fails, and a numeric loopback address fails the
            ' name comparison.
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://swat.dawnwing.co.za/")>  _
    Public Class WBHInfo
        
        ''' <summary>
        ''' Each string member left as Nothing is omitted from the serialized header element.
        ''' </summary>
        Private waybillNoField As String
        
        Private senderAccNoField As String
        
        Private senderSiteField As String
        
        Private senderCompanyField As String
        
        ''' <summary>
        ''' The sender address is split into five free-form lines, each serialized as its own
        ''' element; nothing in this class checks their length or content.
        ''' </summary>
        Private senderAdd1Field As String
        
        Private senderAdd2Field As String
        
        Private senderAdd3Field As String
        
        Private senderAdd4Field As String
        
        Private senderAdd5Field As String
        
        Private senderContactPersonField As String
        
        ''' <summary>
        ''' Three separate sender phone numbers; this class requires none of them.
        ''' </summary>
        Private senderHomeTelField As String
        
        Private senderWorkTelField As String
        
        Private senderCellField As String
        
        Private receiverCompanyField As String
        
        ''' <summary>
        ''' The receiver address uses the same five-line layout as the sender's, again with no
        ''' checks here.
        ''' </summary>
        Private receiverAdd1Field As String
        
        Private receiverAdd2Field As String
        
        Private receiverAdd3Field As String
        
        Private receiverAdd4Field As String
        
        Private receiverAdd5Field As String
        
        Private receiverContactPersonField As String
        
        ''' <summary>
        ''' Receiver phone numbers mirror the sender's three; any left as Nothing are not sent.
        ''' </summary>
        Private receiverHomeTelField As String
        
        Private receiverWorkTelField As String
        
        Private receiverCellField As String
        
        Private specialInstructionsField As String
        
        Private serviceTypeField As String
        
        ''' <summary>
        ''' UseInsurance has no DefaultValue, so it is always written and defaults to False; nothing
        ''' here ties it to InsuranceValue.
        ''' </summary>
        Private useInsuranceField As Boolean
        
        ''' <summary>
        ''' These initial values equal the DefaultValue attributes below, so an untouched header
        ''' leaves insurance value, total quantity and total mass out of the request.
        ''' </summary>
        Private insuranceValueField As Decimal = 0.00D
        
        Private totalQuantityField As Integer = 0
        
        Private totalMassField As Decimal = 0D
        
        Private miscField As String
        
        Private customerRefField As String
        
        Private storeCodeField As String
        
        Public Property WaybillNo() As String
            Get
                Return Me.waybillNoField
            End Get
            Set
                Me.waybillNoField = value
            End Set
        End Property
        
        Public Property SenderAccNo() As String
            Get
                Return Me.senderAccNoField
            End Get
            Set
                Me.senderAccNoField = value
            End Set
        End Property
        
        Public Property SenderSite() As String
            Get
                Return Me.senderSiteField
            End Get
            Set
                Me.senderSiteField = value
            End Set
        End Property
        
        Public Property SenderCompany() As String
            Get
                Return Me.senderCompanyField
            End Get
            Set
                Me.senderCompanyField = value
            End Set
        End Property
        
        Public Property SenderAdd1() As String
            Get
                Return Me.senderAdd1Field
            End Get
            Set
                Me.senderAdd1Field = value
            End Set
        End Property
        
        Public Property SenderAdd2() As String
            Get
                Return Me.senderAdd2Field
            End Get
            Set
                Me.senderAdd2Field = value
            End Set
        End Property
        
        Public Property SenderAdd3() As String
            Get
                Return Me.senderAdd3Field
            End Get
            Set
                Me.senderAdd3Field = value
            End Set
        End Property
        
        Public Property SenderAdd4() As String
            Get
                Return Me.senderAdd4Field
            End Get
            Set
                Me.senderAdd4Field = value
            End Set
        End Property
        
        Public Property SenderAdd5() As String
            Get
                Return Me.senderAdd5Field
            End Get
            Set
                Me.senderAdd5Field = value
            End Set
        End Property
        
        Public Property SenderContactPerson() As String
            Get
                Return Me.senderContactPersonField
            End Get
            Set
                Me.senderContactPersonField = value
            End Set
        End Property
        
        Public Property SenderHomeTel() As String
            Get
                Return Me.senderHomeTelField
            End Get
            Set
                Me.senderHomeTelField = value
            End Set
        End Property
        
        Public Property SenderWorkTel() As String
            Get
                Return Me.senderWorkTelField
            End Get
            Set
                Me.senderWorkTelField = value
            End Set
        End Property
        
        Public Property SenderCell() As String
            Get
                Return Me.senderCellField
            End Get
            Set
                Me.senderCellField = value
            End Set
        End Property
        
        Public Property ReceiverCompany() As String
            Get
                Return Me.receiverCompanyField
            End Get
            Set
                Me.receiverCompanyField = value
            End Set
        End Property
        
        Public Property ReceiverAdd1() As String
            Get
                Return Me.receiverAdd1Field
            End Get
            Set
                Me.receiverAdd1Field = value
            End Set
        End Property
        
        Public Property ReceiverAdd2() As String
            Get
                Return Me.receiverAdd2Field
            End Get
            Set
                Me.receiverAdd2Field = value
            End Set
        End Property
        
        Public Property ReceiverAdd3() As String
            Get
                Return Me.receiverAdd3Field
            End Get
            Set
                Me.receiverAdd3Field = value
            End Set
        End Property
        
        Public Property ReceiverAdd4() As String
            Get
                Return Me.receiverAdd4Field
            End Get
            Set
                Me.receiverAdd4Field = value
            End Set
        End Property
        
        Public Property ReceiverAdd5() As String
            Get
                Return Me.receiverAdd5Field
            End Get
            Set
                Me.receiverAdd5Field = value
            End Set
        End Property
        
        Public Property ReceiverContactPerson() As String
            Get
                Return Me.receiverContactPersonField
            End Get
            Set
                Me.receiverContactPersonField = value
            End Set
        End Property
        
        Public Property ReceiverHomeTel() As String
            Get
                Return Me.receiverHomeTelField
            End Get
            Set
                Me.receiverHomeTelField = value
            End Set
        End Property
        
        Public Property ReceiverWorkTel() As String
            Get
                Return Me.receiverWorkTelField
            End Get
            Set
                Me.receiverWorkTelField = value
            End Set
        End Property
        
        Public Property ReceiverCell() As String
            Get
                Return Me.receiverCellField
            End Get
            Set
                Me.receiverCellField = value
            End Set
        End Property
        
        Public Property SpecialInstructions() As String
            Get
                Return Me.specialInstructionsField
            End Get
            Set
                Me.specialInstructionsField = value
            End Set
        End Property
        
        Public Property ServiceType() As String
            Get
                Return Me.serviceTypeField
            End Get
            Set
                Me.serviceTypeField = value
            End Set
        End Property
        
        Public Property UseInsurance() As Boolean
            Get
                Return Me.useInsuranceField
            End Get
            Set
                Me.useInsuranceField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any zero amount equals the default and is left out of the request; a nonzero value is
        ''' sent.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute(GetType(Decimal), "0.00")>  _
        Public Property InsuranceValue() As Decimal
            Get
                Return Me.insuranceValueField
            End Get
            Set
                Me.insuranceValueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The Integer default of 0 works the same way: a zero total quantity is not serialized.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute(0)>  _
        Public Property TotalQuantity() As Integer
            Get
                Return Me.totalQuantityField
            End Get
            Set
                Me.totalQuantityField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The default is written as "0" rather than "0.00", but decimal equality ignores scale, so
        ''' 0.00 is also omitted.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute(GetType(Decimal), "0")>  _
        Public Property TotalMass() As Decimal
            Get
                Return Me.totalMassField
            End Get
            Set
                Me.totalMassField = value
            End Set
        End Property
        
        Public Property Misc() As String
            Get
                Return Me.miscField
            End Get
            Set
                Me.miscField = value
            End Set
        End Property
        
        Public Property CustomerRef() As String
            Get
                Return Me.customerRefField
            End Get
            Set
                Me.customerRefField = value
            End Set
        End Property
        
        Public Property StoreCode() As String
            Get
                Return Me.storeCodeField
            End Get
            Set
                Me.storeCodeField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class submitWBHCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Friend constructor, so only code in this assembly builds these args; the results array
        ''' is stored and read on demand.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property returnCode() As String
            Get
                ' Throws the stored error, wrapped, or reports cancellation before the array is
                ' touched, since a failed call may carry no results.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        Public ReadOnly Property returnMessage() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Second reply value, in the same order the synchronous call reads it.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
End Namespace
