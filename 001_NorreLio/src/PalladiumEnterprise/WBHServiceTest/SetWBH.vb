' SOAP proxy for submitting one waybill header, taking its endpoint from its own application
' setting and binding to its own request namespace. The constructor and the Url setter together
' keep default network credentials on only while a localhost endpoint implies them, unless the
' caller sets them explicitly. submitWBH blocks until the reply arrives, while submitWBHAsync
' reports through the submitWBHCompleted event.
Namespace NorreLio.PalladiumEnterprise.WBHServiceTest

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="SetWBHSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class SetWBH
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback, built on the first asynchronous call and reused after that.
        ''' </summary>
        Private submitWBHOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only after the constructor applied the localhost rule itself; any caller
        ''' assignment sets it True for good.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.Palladium_Enterprise_WBHServiceTest_SetWBH
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' The shadowed setter marks the flag True, so the next line must reset it to keep
                ' the setting counted as implied.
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
                ' Drops implied credentials when leaving a localhost endpoint on port 1024 or
                ' above for any non-local one; for example, moving from localhost port 8080 to a
                ' remote host clears them.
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
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        Public Event submitWBHCompleted As submitWBHCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/submitWBH", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub submitWBH(ByVal WaybillHeader As WBHInfo, ByRef returnCode As String, ByRef returnMessage As String)
            ' The reply's two out values overwrite the ByRef arguments; on a SOAP fault Invoke
            ' throws and they stay unchanged.
            Dim results() As Object = Me.Invoke("submitWBH", New Object() {WaybillHeader, returnCode, returnMessage})
            returnCode = CType(results(0),String)
            returnMessage = CType(results(1),String)
        End Sub
        
        Public Overloads Sub submitWBHAsync(ByVal WaybillHeader As WBHInfo, ByVal returnCode As String, ByVal returnMessage As String)
            Me.submitWBHAsync(WaybillHeader, returnCode, returnMessage, Nothing)
        End Sub
        
        Public Overloads Sub submitWBHAsync(ByVal WaybillHeader As WBHInfo, ByVal returnCode As String, ByVal returnMessage As String, ByVal userState As Object)
            If (Me.submitWBHOperationCompleted Is Nothing) Then
                Me.submitWBHOperationCompleted = AddressOf Me.OnsubmitWBHOperationCompleted
            End If
            Me.InvokeAsync("submitWBH", New Object() {WaybillHeader, returnCode, returnMessage}, Me.submitWBHOperationCompleted, userState)
        End Sub
        
        Private Sub OnsubmitWBHOperationCompleted(ByVal arg As Object)
            ' Without handlers, the result and any error are discarded.
            If (Not (Me.submitWBHCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent submitWBHCompleted(Me, New submitWBHCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed URL makes this throw, and the exception surfaces from the
            ' constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' An http URL with no port defaults to 80 and so is not local.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
