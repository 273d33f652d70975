' Client side of a SOAP web service. XmlDataServiceCO sends each call through its
' SoapHttpClientProtocol base, which serializes the named operation and its arguments into a
' request to the endpoint read from settings. The base returns the deserialized reply, and each
' wrapper casts the reply's first element to its declared type. FormType, EDI_Site and StaffUser
' are plain field-backed holders that XmlSerializer fills from reply elements. The
' CompletedEventArgs classes and delegates carry the outcome of asynchronous calls: the reply
' array, an error and a cancel flag, with Result rethrowing the stored error before it reads the
' first element. A GetWebResponse override sits on the response path of every synchronous call and
' turns a proxy-authentication refusal into an exception before the reply is used.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace BackgroundWorkerService
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class FormType
        
        ''' <summary>
        ''' Backs Code with the element text as received, with no trimming or checking; if the
        ''' element is absent from the reply the field keeps its default of Nothing.
        ''' </summary>
        Private codeField As String
        
        ''' <summary>
        ''' Backs Description the same way, so callers must allow for Nothing.
        ''' </summary>
        Private descriptionField As String
        
        '''<remarks/>
        Public Property Code() As String
            Get
                Return Me.codeField
            End Get
            Set
                Me.codeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class EDI_Site
        
        ''' <summary>
        ''' Backs SiteID as raw text; any numeric meaning is left to callers.
        ''' </summary>
        Private siteIDField As String
        
        ''' <summary>
        ''' Backs SiteName; like the other fields, it stays Nothing when the reply omits it.
        ''' </summary>
        Private siteNameField As String
        
        '''<remarks/>
        Public Property SiteID() As String
            Get
                Return Me.siteIDField
            End Get
            Set
                Me.siteIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SiteName() As String
            Get
                Return Me.siteNameField
            End Get
            Set
                Me.siteNameField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class StaffUser
        
        ''' <summary>
        ''' Backs UserName, the only value a StaffUser carries.
        ''' </summary>
        Private userNameField As String
        
        '''<remarks/>
        Public Property UserName() As String
            Get
                Return Me.userNameField
            End Get
            Set
                Me.userNameField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetEDIFormTypeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the reply array exactly as passed to the constructor; index 0 is the operation's
        ''' return value, which Result reads.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base keeps the error, cancel flag and user state that RaiseExceptionIfNecessary
            ' and UserState read later.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As FormType()
            Get
                ' Throws first if the call failed or was cancelled: a failure throws the stored
                ' Error wrapped in a TargetInvocationException, and a cancel throws an
                ' InvalidOperationException. Result therefore never hands back data from a failed
                ' call.
                Me.RaiseExceptionIfNecessary
                ' A Nothing element casts to Nothing, and an empty array stays empty; an element
                ' of another type throws InvalidCastException.
                Return CType(Me.results(0),FormType())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetStaffBySiteIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As StaffUser()
            Get
                ' Same guard as the other Result properties, so reading Result after a cancel
                ' throws instead of returning Nothing.
                Me.RaiseExceptionIfNecessary
                ' Yields the staff list for the requested site; callers should handle both Nothing
                ' and a zero-length array.
                Return CType(Me.results(0),StaffUser())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetEDISiteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As EDI_Site()
            Get
                ' Rethrows the stored failure before any cast is tried.
                Me.RaiseExceptionIfNecessary
                ' Same cast pattern, typed as an EDI_Site array.
                Return CType(Me.results(0),EDI_Site())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetUserSignatureImageCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Same guard; a failed call never yields an empty string here.
                Me.RaiseExceptionIfNecessary
                ' The string is passed through as the server sent it, with no decoding on this
                ' side.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub GetEDIFormTypeCompletedEventHandler(ByVal sender As Object, ByVal e As GetEDIFormTypeCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub GetStaffBySiteIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetStaffBySiteIDCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub GetEDISiteCompletedEventHandler(ByVal sender As Object, ByVal e As GetEDISiteCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub GetUserSignatureImageCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserSignatureImageCompletedEventArgs)
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="XmlDataServiceCOSoap", [Namespace]:="http://tempuri.org/")>  _
    Partial Public Class XmlDataServiceCO
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Takes the endpoint from application settings at construction; assigning Url
            ' afterwards redirects later calls, because each Invoke reads it.
            Me.Url = Global.My.MySettings.Default.SignXML_BackgroundWorkerService1_RemoteService
        End Sub
        
        '''<remarks>Mono's client reports a refused request without its status, so a proxy's 407 is raised
        ''' with the message that names it, which the login window looks for.</remarks>
        Protected Overrides Function GetWebResponse(ByVal request As System.Net.WebRequest) As System.Net.WebResponse
            ' The base sends the request and returns the response; the check below runs before the
            ' caller reads the SOAP body.
            Dim response As System.Net.WebResponse = MyBase.GetWebResponse(request)
            Dim http As System.Net.HttpWebResponse = TryCast(response, System.Net.HttpWebResponse)
            ' TryCast gives Nothing for responses that are not HTTP, so those responses, and every
            ' status other than 407, pass through unchanged.
            If http IsNot Nothing AndAlso http.StatusCode = System.Net.HttpStatusCode.ProxyAuthenticationRequired Then
                ' The message is "(407) " followed by the server's description, so a description
                ' of "Proxy Authentication Required" gives "(407) Proxy Authentication Required";
                ' any code that matches on the prefix depends on this exact format.
                Throw New InvalidOperationException("(407) " & http.StatusDescription)
            End If
            Return response
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RegLoginXmlDSCO", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegLoginXmlDSCO(ByVal username As String, ByVal password As String) As System.Data.DataTable
            ' Invoke pairs the operation name with this method's SOAP attribute, and the arguments
            ' go in declared order. Reordering either the array or the parameters changes what the
            ' server receives.
            Dim results() As Object = Me.Invoke("RegLoginXmlDSCO", New Object() {username, password})
            ' A table under any other type in the reply throws InvalidCastException, while a
            ' missing one returns Nothing.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckUpdate", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckUpdate(ByVal version As String) As String
            ' The version text is sent as given; the returned string is whatever the server
            ' reports, and this method does not interpret it.
            Dim results() As Object = Me.Invoke("CheckUpdate", New Object() {version})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UploadFileDS", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadFileDS(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal data() As Byte, ByVal fileName As String, ByVal companyTaxno As String, ByVal fileType As Integer, ByVal un As String, ByVal pw As String) As String
            ' The data travels as base64 text, as the parameter's attribute requires, so the
            ' request grows by about a third: a 3,000-byte file becomes 4,000 characters. The un
            ' and pw values are ordinary elements of each request, so callers must supply them on
            ' every call.
            Dim results() As Object = Me.Invoke("UploadFileDS", New Object() {data, fileName, companyTaxno, fileType, un, pw})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LoadHeaderListAll", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LoadHeaderListAll(ByVal taxno As String, ByVal fromDate As String, ByVal toDate As String, ByVal un As String, ByVal pw As String) As System.Data.DataSet
            ' The dates go as strings with no check on this side, so their format must match what
            ' the server parses. An empty reply comes back as Nothing, not as an empty DataSet.
            Dim results() As Object = Me.Invoke("LoadHeaderListAll", New Object() {taxno, fromDate, toDate, un, pw})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LoadDraftListAll", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LoadDraftListAll(ByVal taxno As String, ByVal fromDate As String, ByVal toDate As String, ByVal un As String, ByVal pw As String) As System.Data.DataSet
            ' Same argument shape and order as LoadHeaderListAll; only the operation name differs.
            Dim results() As Object = Me.Invoke("LoadDraftListAll", New Object() {taxno, fromDate, toDate, un, pw})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetResultMsgError", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetResultMsgError(ByVal reference As String) As System.Data.DataSet
            ' Sends only the reference, with no credentials, and returns the server's DataSet, or
            ' Nothing if the reply is empty.
            Dim results() As Object = Me.Invoke("GetResultMsgError", New Object() {reference})
            Return CType(results(0),System.Data.DataSet)
        End Function
    End Class
    
End Namespace

