Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.jalrevo
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ProductRegistrationSoap", [Namespace]:="http://tempuri.org/")>  _
    Partial Public Class ProductRegistration
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Created on the first async call and reused for every later call of the same operation.
        ''' </summary>
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RegisterFullOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Stays False only while the local-endpoint default from the constructor is in effect. The
        ''' Url setter clears default credentials only in that state.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The endpoint comes from application settings. For a localhost endpoint on port 1024 or
        ''' higher, default credentials are turned on but not marked explicit, so a later switch to
        ''' another host turns them off again.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = Global.TestFtp.My.MySettings.Default.Teldavia_Pro_FTP_com_jalrevo_ProductRegistration
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Example: the URL starts as localhost on port 8080 and no caller has set the credentials.
        ''' Setting a URL on another host first sets UseDefaultCredentials to False, then stores the
        ''' new URL.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment through this property marks the choice as explicit, so later Url changes
        ''' no longer alter it.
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
        
        Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler
        
        Public Event RegisterFullCompleted As RegisterFullCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/HelloWorld", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld() As String
            ' The call sends no arguments and blocks until the reply arrives. Element 0 of the
            ' reply is the string result.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub HelloWorldAsync()
            Me.HelloWorldAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' userState travels unchanged to the completion event, which lets a caller tell
        ''' overlapping calls apart.
        ''' </summary>
        Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' HelloWorldCompletedEvent is the backing field of the HelloWorldCompleted event. Event
        ''' args are built only when at least one handler is attached.
        ''' </summary>
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RegisterFull", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegisterFull(ByVal userid As String, ByVal password As String, ByVal key As String, ByVal PID As String, ByVal HID As String, ByVal Name As String, ByVal Company As String, ByVal ContactNO As String, ByVal Addres As String, ByVal productId As String, ByVal version As String, ByRef ClientNo As Long, ByRef days As Long) As Integer
            ' ClientNo and days are sent with their current values. In the reply, index 0 is the
            ' return code, and indexes 1 and 2 are copied back into ClientNo and days.
            Dim results() As Object = Me.Invoke("RegisterFull", New Object() {userid, password, key, PID, HID, Name, Company, ContactNO, Addres, productId, version, ClientNo, days})
            ClientNo = CType(results(1),Long)
            days = CType(results(2),Long)
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Unlike the synchronous call, ClientNo and days are passed ByVal here. Their returned
        ''' values arrive only through RegisterFullCompletedEventArgs.
        ''' </summary>
        Public Overloads Sub RegisterFullAsync(ByVal userid As String, ByVal password As String, ByVal key As String, ByVal PID As String, ByVal HID As String, ByVal Name As String, ByVal Company As String, ByVal ContactNO As String, ByVal Addres As String, ByVal productId As String, ByVal version As String, ByVal ClientNo As Long, ByVal days As Long)
            Me.RegisterFullAsync(userid, password, key, PID, HID, Name, Company, ContactNO, Addres, productId, version, ClientNo, days, Nothing)
        End Sub
        
        Public Overloads Sub RegisterFullAsync(ByVal userid As String, ByVal password As String, ByVal key As String, ByVal PID As String, ByVal HID As String, ByVal Name As String, ByVal Company As String, ByVal ContactNO As String, ByVal Addres As String, ByVal productId As String, ByVal version As String, ByVal ClientNo As Long, ByVal days As Long, ByVal userState As Object)
            If (Me.RegisterFullOperationCompleted Is Nothing) Then
                Me.RegisterFullOperationCompleted = AddressOf Me.OnRegisterFullOperationCompleted
            End If
            ' The same 13 values go in the same order as the synchronous call, so the server sees
            ' an identical request.
            Me.InvokeAsync("RegisterFull", New Object() {userid, password, key, PID, HID, Name, Company, ContactNO, Addres, productId, version, ClientNo, days}, Me.RegisterFullOperationCompleted, userState)
        End Sub
        
        Private Sub OnRegisterFullOperationCompleted(ByVal arg As Object)
            If (Not (Me.RegisterFullCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RegisterFullCompleted(Me, New RegisterFullCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels only pending calls started with an equal userState.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Example: localhost on port 8080 returns True, and localhost on port 80 returns False.
        ''' Any other host returns False whatever the port. A non-empty URL that is not absolute
        ''' makes New Uri throw.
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class HelloWorldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The raw reply array passed in from InvokeCompletedEventArgs.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' RaiseExceptionIfNecessary throws if the call failed or was cancelled, so reading Result
        ''' rethrows the error instead of returning a value.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class RegisterFullCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Element 0 is the RegisterFull return code.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        ''' <summary>
        ''' Element 1 holds the client number returned by the server.
        ''' </summary>
        Public ReadOnly Property ClientNo() As Long
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Long)
            End Get
        End Property
        
        ''' <summary>
        ''' Element 2 holds the day count returned by the server.
        ''' </summary>
        Public ReadOnly Property days() As Long
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),Long)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handlers receive the client as sender and read the string reply from e.Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)
    
    ''' <summary>
    ''' Handlers read Result, ClientNo and days from e. Each of them throws if the call failed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub RegisterFullCompletedEventHandler(ByVal sender As Object, ByVal e As RegisterFullCompletedEventArgs)
    
End Namespace
