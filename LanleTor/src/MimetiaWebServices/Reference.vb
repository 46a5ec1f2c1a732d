Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace MimetiaWebServices
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="finWebServiceSoap", [Namespace]:="http://tempuri.org/")>  _
    Partial Public Class finWebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Assigned on the first call to the two-argument gf_CurrentVersionAsync and reused by
        ''' every later call, so all completions go through one delegate instance.
        ''' </summary>
        Private gf_CurrentVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Assigned on the first call to the five-argument gf_OnlineLicenseAsync and reused in the
        ''' same way as the gf_CurrentVersion callback.
        ''' </summary>
        Private gf_OnlineLicenseOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once a caller has assigned UseDefaultCredentials, or when the client started on a
        ''' non-local URL; while it is false, the Url setter may switch default credentials off when
        ''' leaving a local endpoint.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' The endpoint comes from application settings and is assigned through the shadowed
            ' Url setter below.
            Me.Url = Global.LanleTor.My.MySettings.Default.LanleTor_MimetiaWebServices_finWebService
            ' A local endpoint gets the current Windows credentials by default; the flag stays
            ' false so that a later move to a remote URL can withdraw them.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a remote starting endpoint the flag is set as though credentials were
                ' chosen, so later Url changes never alter UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Credentials are cleared only when all three hold: the old URL is local,
                ' credentials were never chosen explicitly, and the new URL is not local. Moving
                ' from localhost on port 8080 to a remote host drops default credentials, while
                ' moving between two local endpoints keeps them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly, bypassing the shadowed setter, so the
                    ' explicit-choice flag stays false.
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
                ' Any explicit assignment, true or false, stops the Url setter from changing
                ' credentials later.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event gf_CurrentVersionCompleted As gf_CurrentVersionCompletedEventHandler
        
        '''<remarks/>
        Public Event gf_OnlineLicenseCompleted As gf_OnlineLicenseCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/gf_CurrentVersion", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function gf_CurrentVersion(ByVal strConsole As String) As String
            ' Blocks until the SOAP response arrives. The argument array must match the wrapped
            ' request element's parameters, and the string reply is the first element of the
            ' results array.
            Dim results() As Object = Me.Invoke("gf_CurrentVersion", New Object() {strConsole})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub gf_CurrentVersionAsync(ByVal strConsole As String)
            Me.gf_CurrentVersionAsync(strConsole, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub gf_CurrentVersionAsync(ByVal strConsole As String, ByVal userState As Object)
            If (Me.gf_CurrentVersionOperationCompleted Is Nothing) Then
                Me.gf_CurrentVersionOperationCompleted = AddressOf Me.Ongf_CurrentVersionOperationCompleted
            End If
            ' userState is handed back in the completion args and is the token that CancelAsync
            ' matches to cancel this call.
            Me.InvokeAsync("gf_CurrentVersion", New Object() {strConsole}, Me.gf_CurrentVersionOperationCompleted, userState)
        End Sub
        
        Private Sub Ongf_CurrentVersionOperationCompleted(ByVal arg As Object)
            ' Checking the event's backing field drops completions that have no subscriber,
            ' without building event args.
            If (Not (Me.gf_CurrentVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are carried in the args rather than thrown here, so a
                ' handler sees a failure only when it reads Result.
                RaiseEvent gf_CurrentVersionCompleted(Me, New gf_CurrentVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/gf_OnlineLicense", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function gf_OnlineLicense(ByVal strCode As String, ByVal strLicensed As String, ByVal strProductId As String, ByVal intUser As Integer) As String
            ' The four arguments are sent in this order, with intUser as an integer element;
            ' results(0) holds the service's string reply.
            Dim results() As Object = Me.Invoke("gf_OnlineLicense", New Object() {strCode, strLicensed, strProductId, intUser})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub gf_OnlineLicenseAsync(ByVal strCode As String, ByVal strLicensed As String, ByVal strProductId As String, ByVal intUser As Integer)
            Me.gf_OnlineLicenseAsync(strCode, strLicensed, strProductId, intUser, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub gf_OnlineLicenseAsync(ByVal strCode As String, ByVal strLicensed As String, ByVal strProductId As String, ByVal intUser As Integer, ByVal userState As Object)
            If (Me.gf_OnlineLicenseOperationCompleted Is Nothing) Then
                Me.gf_OnlineLicenseOperationCompleted = AddressOf Me.Ongf_OnlineLicenseOperationCompleted
            End If
            Me.InvokeAsync("gf_OnlineLicense", New Object() {strCode, strLicensed, strProductId, intUser}, Me.gf_OnlineLicenseOperationCompleted, userState)
        End Sub
        
        Private Sub Ongf_OnlineLicenseOperationCompleted(ByVal arg As Object)
            ' Same no-subscriber check as the gf_CurrentVersion completion handler.
            If (Not (Me.gf_OnlineLicenseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent gf_OnlineLicenseCompleted(Me, New gf_OnlineLicenseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels only a pending call that was started with this same userState object.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing or an empty string counts as non-local without being parsed.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Throws UriFormatException if the string is not an absolute URI.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Both checks must pass: the host must equal localhost, ignoring case, and the port
            ' must be at least 1024. Localhost on port 8080 gives true, localhost on default HTTP
            ' port 80 gives false, and a numeric loopback address gives false because only the
            ' host name is compared.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class gf_CurrentVersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw reply array from the SOAP call; only element 0 is read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Rethrows the call's stored exception, or throws InvalidOperationException if the
                ' call was cancelled, before any result is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class gf_OnlineLicenseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Friend scope means these args are only built inside this assembly, from the values of an
        ''' InvokeCompletedEventArgs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Uses the same guard as the gf_CurrentVersion Result, so a failed or cancelled
                ' license call throws here instead of returning a reply.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub gf_CurrentVersionCompletedEventHandler(ByVal sender As Object, ByVal e As gf_CurrentVersionCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub gf_OnlineLicenseCompletedEventHandler(ByVal sender As Object, ByVal e As gf_OnlineLicenseCompletedEventArgs)
    
End Namespace
