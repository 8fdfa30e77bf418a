Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Audio
    
    ''' <summary>
    ''' Client for the Audio service, in the same form as wEMR: every operation takes one raw XML
    ''' node and returns one, in a blocking form and an event-based async form.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute,  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="wAudioSoap", [Namespace]:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _
        "quest/Audio/01/")>  _
    Partial Public Class wAudio
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Callback for AddFileAsync, created on its first use and reused after. InvokeAsync calls
        ''' it when the call ends, and it turns the outcome into the AddFileCompleted event.
        ''' </summary>
        Private AddFileOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The same kind of callback for AddFilesAsync, also created on its first use.
        ''' </summary>
        Private AddFilesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The same kind of callback for GetFileAsync.
        ''' </summary>
        Private GetFileOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The same kind of callback for GetFilesAsync.
        ''' </summary>
        Private GetFilesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has assigned UseDefaultCredentials, or when the constructor's
        ''' address is not local. While it is False, the Url setter may switch off the default
        ''' credentials that the constructor turned on.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The endpoint comes from the CoreAudio_Audio_wAudio setting, so reaching another address
        ''' means setting Url after construction.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' The address comes from application settings, as for wEMR, and local addresses get
            ' default credentials on the same terms.
            Me.Url = Global.CoreAudio.My.MySettings.Default.CoreAudio_Audio_wAudio
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' This must follow the line above, because the shadowed UseDefaultCredentials
                ' setter sets the flag to True. Resetting it marks the credentials as automatic
                ' rather than chosen, so a later move to a non-local Url can undo them.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local address leaves UseDefaultCredentials as the base class has it and
                ' marks it as settled, so the Url setter will not change it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that moving from a local address to a non-local one drops
        ''' credentials that were switched on automatically.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the old address is local, the caller has not
                ' chosen credentials, and the new address is not local. Moving from localhost:8080
                ' to a remote host turns credentials off; moving from localhost:8080 to
                ' localhost:9090 keeps them. The check reads MyBase.Url before the line below
                ' replaces it.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This assigns MyBase directly so the flag stays False; going through the
                    ' shadowed property would record a caller's choice.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment through this property, even of the current value, records that the caller
        ''' chose. From then on the Url setter leaves credentials alone.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised only for calls started with AddFileAsync; the blocking AddFile raises nothing.
        ''' </summary>
        Public Event AddFileCompleted As AddFileCompletedEventHandler
        
        ''' <summary>
        ''' Raised when an AddFilesAsync call ends, carrying the reply node, the error or the
        ''' cancellation.
        ''' </summary>
        Public Event AddFilesCompleted As AddFilesCompletedEventHandler
        
        Public Event GetFileCompleted As GetFileCompletedEventHandler
        
        Public Event GetFilesCompleted As GetFilesCompletedEventHandler
        
        ''' <summary>
        ''' Sends Request inside the wrapped AddFile element, in the request namespace and with the
        ''' SOAPAction given here. It blocks until the reply arrives, and a SOAP fault from the
        ''' service is thrown by Invoke as a SoapException.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/Audio/01/AddFile", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/Audio/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/Audio/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddFile(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Invoke finds the call's metadata by this name on the proxy type, so the string must
            ' match the method's own name.
            Dim results() As Object = Me.Invoke("AddFile", New Object() {Request})
            ' The wrapped parameter style yields a single result, so index 0 holds the whole reply
            ' node.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub AddFileAsync(ByVal Request As System.Xml.XmlNode)
            Me.AddFileAsync(Request, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns at once, and the outcome arrives only through AddFileCompleted, so a handler
        ''' must be attached before the call ends or the result is lost.
        ''' </summary>
        Public Overloads Sub AddFileAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.AddFileOperationCompleted Is Nothing) Then
                Me.AddFileOperationCompleted = AddressOf Me.OnAddFileOperationCompleted
            End If
            ' userState is passed through to the event args, and it is the key that CancelAsync
            ' uses to cancel this particular call.
            Me.InvokeAsync("AddFile", New Object() {Request}, Me.AddFileOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when InvokeAsync finishes; with no handler attached, the outcome, including any
        ''' error, is dropped.
        ''' </summary>
        Private Sub OnAddFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddFileCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands its callback an InvokeCompletedEventArgs, which is what this
                ' cast relies on.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddFileCompleted(Me, New AddFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Follows the same pattern as AddFile, under the AddFiles SOAPAction; the reply again
        ''' comes back as one raw node.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/Audio/01/AddFiles", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/Audio/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/Audio/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddFiles(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("AddFiles", New Object() {Request})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub AddFilesAsync(ByVal Request As System.Xml.XmlNode)
            Me.AddFilesAsync(Request, Nothing)
        End Sub
        
        ''' <summary>
        ''' Like AddFileAsync: it reports only through AddFilesCompleted, with its callback created
        ''' on first use.
        ''' </summary>
        Public Overloads Sub AddFilesAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.AddFilesOperationCompleted Is Nothing) Then
                Me.AddFilesOperationCompleted = AddressOf Me.OnAddFilesOperationCompleted
            End If
            Me.InvokeAsync("AddFiles", New Object() {Request}, Me.AddFilesOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddFilesOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddFilesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddFilesCompleted(Me, New AddFilesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A blocking GetFile call that sends one request node and returns the reply node.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/Audio/01/GetFile", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/Audio/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/Audio/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFile(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("GetFile", New Object() {Request})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetFileAsync(ByVal Request As System.Xml.XmlNode)
            Me.GetFileAsync(Request, Nothing)
        End Sub
        
        Public Overloads Sub GetFileAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.GetFileOperationCompleted Is Nothing) Then
                Me.GetFileOperationCompleted = AddressOf Me.OnGetFileOperationCompleted
            End If
            Me.InvokeAsync("GetFile", New Object() {Request}, Me.GetFileOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The same hand-off as for AddFile: no handler means the GetFile outcome is discarded.
        ''' </summary>
        Private Sub OnGetFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFileCompleted(Me, New GetFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A blocking GetFiles call that throws on a SOAP fault and otherwise returns the first
        ''' result of the wrapped response.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/Audio/01/GetFiles", RequestNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/Audio/01/", ResponseNamespace:="http://service.solratra.org/Service/Medical/Surgery/OperativeNote/Test01/RR/01/Re"& _ 
            "quest/Audio/01/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFiles(ByVal Request As System.Xml.XmlNode) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("GetFiles", New Object() {Request})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetFilesAsync(ByVal Request As System.Xml.XmlNode)
            Me.GetFilesAsync(Request, Nothing)
        End Sub
        
        ''' <summary>
        ''' The event-based form of GetFiles; its outcome is delivered through GetFilesCompleted
        ''' with this userState.
        ''' </summary>
        Public Overloads Sub GetFilesAsync(ByVal Request As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.GetFilesOperationCompleted Is Nothing) Then
                Me.GetFilesOperationCompleted = AddressOf Me.OnGetFilesOperationCompleted
            End If
            Me.InvokeAsync("GetFiles", New Object() {Request}, Me.GetFilesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFilesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFilesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFilesCompleted(Me, New GetFilesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The base CancelAsync is protected, so this shadow makes it public. It cancels the
        ''' pending call started with the same userState, and that call's event then reports
        ''' Cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed address makes System.Uri throw here, and the exception
            ' reaches the constructor or the Url setter before the address changes.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Carries one AddFile outcome to AddFileCompleted handlers; its constructor is Friend, so only
    ''' code in this assembly creates it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AddFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds InvokeCompletedEventArgs.Results and is read only through Result, after the error
        ''' check.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Throws a TargetInvocationException wrapping Error if the call failed, or an
                ' InvalidOperationException if it was cancelled, so results(0) is read only after
                ' success.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The AddFilesCompleted counterpart, built the same way.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AddFilesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Same guard as for AddFile: a failed or cancelled call throws here instead of
                ' returning a node.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The GetFileCompleted counterpart, holding the raw result array of one call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The GetFilesCompleted counterpart; handlers must read Result only after checking Error or
    ''' Cancelled, or Result throws.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetFilesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' On success, the first element of the result array is returned as the reply node.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
End Namespace
