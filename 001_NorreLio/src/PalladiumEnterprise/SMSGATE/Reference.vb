' A SOAP client for an SMS gateway with five operations: CheckCredits, SentDataset,
' RepliesDataset, BulkSMS and SingleSMS. Each operation has a blocking method that calls Invoke
' and returns element 0 of the response, and two Async overloads that call InvokeAsync. An Async
' call ends in a private callback, which wraps the base InvokeCompletedEventArgs in that
' operation's own event-args class and raises its Completed event. The shadowed Url and
' UseDefaultCredentials properties share one flag, which decides whether a later change of address
' turns off the default Windows credentials that the constructor switched on.
Namespace NorreLio.PalladiumEnterprise.SMSGATE

    ''' <summary>
    ''' Client for the SMS gateway. Every operation sends the account user name and password as
    ''' ordinary call parameters, so each request carries them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="SendSMSSoap", [Namespace]:="http://smsgate.example/")>  _
    Public Class SendSMS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Holds the delegate handed to InvokeAsync for CheckCredits and stays Nothing until the
        ''' first Async call; the four fields below do the same for their operations.
        ''' </summary>
        Private CheckCreditsOperationCompleted As System.Threading.SendOrPostCallback

        Private SentDatasetOperationCompleted As System.Threading.SendOrPostCallback

        Private RepliesDatasetOperationCompleted As System.Threading.SendOrPostCallback

        Private BulkSMSOperationCompleted As System.Threading.SendOrPostCallback

        Private SingleSMSOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' False only when the constructor itself turned default credentials on for a local
        ''' address. Any caller assignment to UseDefaultCredentials sets it to true, and the Url
        ''' setter reads it to decide whether to undo the constructor's choice.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        Public Sub New()
            MyBase.New
            ' This goes through the shadowed Url setter while the inherited Url holds no address
            ' yet. The local check therefore sees no old address, and credentials are left alone.
            Me.Url = Global.My.MySettings.Default.Palladium_Enterprise_SMSGATE_SendSMS
            ' The address comes from the application settings. IsLocalFileSystemWebService counts
            ' it as local only when the host is localhost and the port is 1024 or higher, so
            ' localhost on port 8080 is local but localhost on the default HTTP port 80 is not.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Setting this through the shadowed property marks it explicit, so the next line
                ' must follow it and clear the flag. Without that, a later move to a remote Url
                ' would keep sending the process's Windows credentials.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' With a remote address the flag is fixed at true, so later Url changes never
                ' touch UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        ''' <summary>
        ''' Shadows only hides the base property. Code that sets Url through a
        ''' SoapHttpClientProtocol reference reaches MyBase.Url directly and skips the credential
        ''' check below.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Default credentials are dropped only when three things hold. The current address
                ' is local, the constructor rather than a caller switched them on, and the new
                ' address is remote. MyBase.Url must be read here, before the assignment below
                ' overwrites it.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Worked trace: the constructor finds a local address, so credentials are on
                    ' and the flag is false. A caller then sets a remote Url, and this line turns
                    ' them off. Setting a local Url again later does not turn them back on.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new address is stored whatever the check decided, so every later Invoke or
                ' InvokeAsync goes to it.
                MyBase.Url = value
            End Set
        End Property

        ''' <summary>
        ''' Also a Shadows member, so an assignment through a base-typed reference changes the
        ''' credentials without pinning the flag.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment by a caller, true or false, pins the value, and later Url changes
                ' no longer alter it.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property

        ''' <summary>
        ''' Raised by OnCheckCreditsOperationCompleted when a CheckCreditsAsync call finishes. A
        ''' handler must be attached before the call completes, or that completion is missed. The
        ''' other four events pair with their operations the same way.
        ''' </summary>
        Public Event CheckCreditsCompleted As CheckCreditsCompletedEventHandler

        Public Event SentDatasetCompleted As SentDatasetCompletedEventHandler

        Public Event RepliesDatasetCompleted As RepliesDatasetCompletedEventHandler

        Public Event BulkSMSCompleted As BulkSMSCompletedEventHandler

        Public Event SingleSMSCompleted As SingleSMSCompletedEventHandler

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://smsgate.example/CheckCredits", RequestNamespace:="http://smsgate.example/", ResponseNamespace:="http://smsgate.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckCredits(ByVal UserName As String, ByVal Password As String) As String
            ' Blocks until the response arrives. A SOAP fault from the service is thrown here as
            ' SoapException.
            Dim results() As Object = Me.Invoke("CheckCredits", New Object() {UserName, Password})
            ' Element 0 is the operation's only return value. If the response carries no value,
            ' CType of Nothing to String gives Nothing.
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Passes Nothing as userState. Use the overload that takes userState when the call must be
        ''' told apart in the event args or cancelled.
        ''' </summary>
        Public Overloads Sub CheckCreditsAsync(ByVal UserName As String, ByVal Password As String)
            Me.CheckCreditsAsync(UserName, Password, Nothing)
        End Sub

        Public Overloads Sub CheckCreditsAsync(ByVal UserName As String, ByVal Password As String, ByVal userState As Object)
            ' The callback delegate is created on first use and reused for every later call of
            ' this operation.
            If (Me.CheckCreditsOperationCompleted Is Nothing) Then
                Me.CheckCreditsOperationCompleted = AddressOf Me.OnCheckCreditsOperationCompleted
            End If
            ' userState identifies this call to CancelAsync and comes back in the event args.
            ' Overlapping calls need distinct objects, because the base class rejects a userState
            ' that a pending call already uses.
            Me.InvokeAsync("CheckCredits", New Object() {UserName, Password}, Me.CheckCreditsOperationCompleted, userState)
        End Sub

        Private Sub OnCheckCreditsOperationCompleted(ByVal arg As Object)
            ' The event is raised only when a handler is attached. With none, the result and any
            ' error of the call are dropped silently. When the call was started on a Windows Forms
            ' UI thread, this runs back on that thread.
            If (Not (Me.CheckCreditsCompletedEvent) Is Nothing) Then
                ' The base class always invokes this callback with an InvokeCompletedEventArgs,
                ' which carries the response array, any error, the cancelled state and the
                ' caller's userState.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is handed on as given. The new args object reads only element 0, and
                ' only after RaiseExceptionIfNecessary, so a failed call never gets as far as
                ' indexing into it.
                RaiseEvent CheckCreditsCompleted(Me, New CheckCreditsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same request shape as CheckCredits, but the response element is read as a DataSet. The
        ''' tables and columns in it are whatever the service returns.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://smsgate.example/SentDataset", RequestNamespace:="http://smsgate.example/", ResponseNamespace:="http://smsgate.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SentDataset(ByVal UserName As String, ByVal Password As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("SentDataset", New Object() {UserName, Password})
            ' A direct cast of the deserialized object, so a response with no value gives Nothing
            ' rather than an empty DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function

        Public Overloads Sub SentDatasetAsync(ByVal UserName As String, ByVal Password As String)
            ' The same Nothing-userState shortcut as CheckCreditsAsync.
            Me.SentDatasetAsync(UserName, Password, Nothing)
        End Sub

        Public Overloads Sub SentDatasetAsync(ByVal UserName As String, ByVal Password As String, ByVal userState As Object)
            If (Me.SentDatasetOperationCompleted Is Nothing) Then
                Me.SentDatasetOperationCompleted = AddressOf Me.OnSentDatasetOperationCompleted
            End If
            ' The parameter array must keep the order of the method's declared parameters, because
            ' Invoke matches the values to them by position.
            Me.InvokeAsync("SentDataset", New Object() {UserName, Password}, Me.SentDatasetOperationCompleted, userState)
        End Sub

        Private Sub OnSentDatasetOperationCompleted(ByVal arg As Object)
            ' As with CheckCredits, the result or error is dropped when no handler is attached.
            If (Not (Me.SentDatasetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SentDatasetCompleted(Me, New SentDatasetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://smsgate.example/RepliesDataset", RequestNamespace:="http://smsgate.example/", ResponseNamespace:="http://smsgate.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RepliesDataset(ByVal UserName As String, ByVal Password As String, ByVal LastReplyID As Long) As System.Data.DataSet
            ' A third argument is added to the array in the same position as LastReplyID in the
            ' signature. Reordering either one would send the values under the wrong element
            ' names.
            Dim results() As Object = Me.Invoke("RepliesDataset", New Object() {UserName, Password, LastReplyID})
            Return CType(results(0),System.Data.DataSet)
        End Function

        Public Overloads Sub RepliesDatasetAsync(ByVal UserName As String, ByVal Password As String, ByVal LastReplyID As Long)
            ' Shortcut overload with Nothing as userState.
            Me.RepliesDatasetAsync(UserName, Password, LastReplyID, Nothing)
        End Sub

        Public Overloads Sub RepliesDatasetAsync(ByVal UserName As String, ByVal Password As String, ByVal LastReplyID As Long, ByVal userState As Object)
            If (Me.RepliesDatasetOperationCompleted Is Nothing) Then
                Me.RepliesDatasetOperationCompleted = AddressOf Me.OnRepliesDatasetOperationCompleted
            End If
            ' The Long LastReplyID is boxed into the Object array together with the two strings.
            Me.InvokeAsync("RepliesDataset", New Object() {UserName, Password, LastReplyID}, Me.RepliesDatasetOperationCompleted, userState)
        End Sub

        Private Sub OnRepliesDatasetOperationCompleted(ByVal arg As Object)
            If (Not (Me.RepliesDatasetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results carries the response DataSet at index 0, which the Result property reads
                ' later.
                RaiseEvent RepliesDatasetCompleted(Me, New RepliesDatasetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' SMSDetails is the only operation argument that is a DataSet rather than a scalar. Its
        ''' schema and rows are serialized into the request body.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://smsgate.example/BulkSMS", RequestNamespace:="http://smsgate.example/", ResponseNamespace:="http://smsgate.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BulkSMS(ByVal UserName As String, ByVal Password As String, ByVal SMSDetails As System.Data.DataSet) As Long
            ' The DataSet is serialized into the request as passed. The returned Long is whatever
            ' the service sends back.
            Dim results() As Object = Me.Invoke("BulkSMS", New Object() {UserName, Password, SMSDetails})
            ' CType unboxes the response value to Long. If the response element is absent, CType
            ' of Nothing to Long gives 0, not an exception.
            Return CType(results(0),Long)
        End Function

        Public Overloads Sub BulkSMSAsync(ByVal UserName As String, ByVal Password As String, ByVal SMSDetails As System.Data.DataSet)
            ' Shortcut overload with Nothing as userState.
            Me.BulkSMSAsync(UserName, Password, SMSDetails, Nothing)
        End Sub

        Public Overloads Sub BulkSMSAsync(ByVal UserName As String, ByVal Password As String, ByVal SMSDetails As System.Data.DataSet, ByVal userState As Object)
            If (Me.BulkSMSOperationCompleted Is Nothing) Then
                Me.BulkSMSOperationCompleted = AddressOf Me.OnBulkSMSOperationCompleted
            End If
            ' The DataSet goes into the array as the given object, so changes made to it before
            ' the request is serialized may still be sent.
            Me.InvokeAsync("BulkSMS", New Object() {UserName, Password, SMSDetails}, Me.BulkSMSOperationCompleted, userState)
        End Sub

        Private Sub OnBulkSMSOperationCompleted(ByVal arg As Object)
            If (Not (Me.BulkSMSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' When the call fails, BulkSMSCompletedEventArgs.Result throws instead of
                ' returning 0, so handlers should check Error first.
                RaiseEvent BulkSMSCompleted(Me, New BulkSMSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://smsgate.example/SingleSMS", RequestNamespace:="http://smsgate.example/", ResponseNamespace:="http://smsgate.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SingleSMS(ByVal UserName As String, ByVal Password As String, ByVal CellNumber As String, ByVal Message As String) As Long
            ' The four values go in declared order: user name, password, cell number, message. The
            ' cell number and message go out as given; this method does not validate them.
            Dim results() As Object = Me.Invoke("SingleSMS", New Object() {UserName, Password, CellNumber, Message})
            ' The same Long unboxing as BulkSMS, so an empty response reads as 0.
            Return CType(results(0),Long)
        End Function

        Public Overloads Sub SingleSMSAsync(ByVal UserName As String, ByVal Password As String, ByVal CellNumber As String, ByVal Message As String)
            ' Shortcut overload with Nothing as userState.
            Me.SingleSMSAsync(UserName, Password, CellNumber, Message, Nothing)
        End Sub

        Public Overloads Sub SingleSMSAsync(ByVal UserName As String, ByVal Password As String, ByVal CellNumber As String, ByVal Message As String, ByVal userState As Object)
            If (Me.SingleSMSOperationCompleted Is Nothing) Then
                Me.SingleSMSOperationCompleted = AddressOf Me.OnSingleSMSOperationCompleted
            End If
            ' The userState passed here is the object that CancelAsync must later receive to stop
            ' this particular send.
            Me.InvokeAsync("SingleSMS", New Object() {UserName, Password, CellNumber, Message}, Me.SingleSMSOperationCompleted, userState)
        End Sub

        Private Sub OnSingleSMSOperationCompleted(ByVal arg As Object)
            If (Not (Me.SingleSMSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler receives Me as sender, so one handler can serve several SendSMS
                ' instances.
                RaiseEvent SingleSMSCompleted(Me, New SingleSMSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Cancels only the pending call started with this same userState object.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Forwards to the base class unchanged. The pending call is matched there by the
            ' userState object passed to one of the Async overloads.
            MyBase.CancelAsync(userState)
        End Sub

        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing or an empty string counts as not local, so the constructor and the Url
            ' setter treat a missing address as remote.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed address makes the Uri constructor throw UriFormatException.
            ' That exception comes out of the constructor or the Url setter, and in the setter it
            ' comes before the new address is stored.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class

    ''' <summary>
    ''' Completion arguments for CheckCredits. The other four classes below follow the same pattern
    ''' with their own result type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CheckCreditsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Response values in wire order. Index 0 is the operation's return value.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend, so only code in this assembly, namely the completion callback, builds these
        ''' args. Error, Cancelled and UserState are kept by the base class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array is kept and read only when Result is first accessed.
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' After a failed call this throws TargetInvocationException wrapping the error,
                ' and after cancellation it throws InvalidOperationException. Check Error and
                ' Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                ' A successful call whose response held no value gives Nothing here.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion arguments for SentDataset, with a DataSet result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SentDatasetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the DataSet from the response as it is, or Nothing if the response
                ' carried none.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion arguments for RepliesDataset, with a DataSet result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RepliesDatasetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' The same guard-then-cast as SentDataset. Cancelled and failed calls never reach
                ' this cast.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion arguments for BulkSMS, with a Long result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BulkSMSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Long
            Get
                Me.RaiseExceptionIfNecessary
                ' Unboxes element 0 to Long. A missing value reads as 0, so 0 alone does not tell
                ' an empty response from a real 0.
                Return CType(Me.results(0),Long)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion arguments for SingleSMS, with a Long result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SingleSMSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Long
            Get
                Me.RaiseExceptionIfNecessary
                ' The same Long handling as BulkSMS: an absent value gives 0 after the error and
                ' cancellation checks have passed.
                Return CType(Me.results(0),Long)
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Handler signature for CheckCreditsCompleted. The sender is the SendSMS instance that started
    ''' the call, and e carries its result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0")>  _
    Public Delegate Sub CheckCreditsCompletedEventHandler(ByVal sender As Object, ByVal e As CheckCreditsCompletedEventArgs)

    ''' <summary>
    ''' Handler signature for SentDatasetCompleted, with the response DataSet in e.Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0")>  _
    Public Delegate Sub SentDatasetCompletedEventHandler(ByVal sender As Object, ByVal e As SentDatasetCompletedEventArgs)

    ''' <summary>
    ''' Handler signature for RepliesDatasetCompleted, with the response DataSet in e.Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0")>  _
    Public Delegate Sub RepliesDatasetCompletedEventHandler(ByVal sender As Object, ByVal e As RepliesDatasetCompletedEventArgs)

    ''' <summary>
    ''' Handler signature for BulkSMSCompleted, with the returned Long in e.Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0")>  _
    Public Delegate Sub BulkSMSCompletedEventHandler(ByVal sender As Object, ByVal e As BulkSMSCompletedEventArgs)

    ''' <summary>
    ''' Handler signature for SingleSMSCompleted, with the returned Long in e.Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0")>  _
    Public Delegate Sub SingleSMSCompletedEventHandler(ByVal sender As Object, ByVal e As SingleSMSCompletedEventArgs)
End Namespace
