' Calls a remote SOAP service in two ways: checkVat sends a country code and number, while
' checkVatApprox also sends trader details and a requester pair and gets per-field match codes
' back. Each operation has a blocking method that returns the reply through ByRef arguments. Each
' also has an Async pair that completes by raising an event whose args class exposes the same
' reply. Both paths share one layout: slot 0 of the results array holds the request date, and
' later slots follow the order of the ByRef parameters. The Url and UseDefaultCredentials
' overrides share one flag, so credentials chosen automatically for a local endpoint are dropped
' when the address moves elsewhere.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace eu.europa.ec
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="checkVatBinding", [Namespace]:="urn:ec.europa.eu:taxud:vies:services:checkVat")>  _
Public Class checkVatService
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' Completion delegate for checkVatAsync, created on first use and reused by every later call
    ''' on this instance.
    ''' </summary>
    Private checkVatOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' Completion delegate for checkVatApproxAsync, created lazily in the same way.
    ''' </summary>
    Private checkVatApproxOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' True once the credential choice is settled, either by the caller or by the constructor for a
    ''' non-local address; while it is False, the Url setter may switch default credentials off.
    ''' </summary>
    Private useDefaultCredentialsSetExplicitly As Boolean
    
    ''' <summary>
    ''' Order matters here: assigning UseDefaultCredentials through the shadowing property sets the
    ''' flag to True, so the next statement resets it to False to mark the choice as automatic.
    ''' </summary>
    Public Sub New()
        MyBase.New
        ' The endpoint address comes from application settings, so changing the setting redirects
        ' every new instance.
        Me.Url = Global.Welvovik.My.MySettings.Default.WelvovikNMySql_eu_europa_ec_checkVatService
        ' An address on host localhost with port 8080 gives True, so the current Windows identity
        ' is sent; any other address leaves credentials as the base class set them and pins the
        ' flag.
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
            ' All three conditions must hold: the old address was local, credentials were set
            ' automatically, and the new address is not local. For example, moving from
            ' localhost:8080 to a remote host switches default credentials off, but a choice the
            ' caller made is kept.
            If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                        AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                        AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                ' This writes to MyBase rather than the shadowing property, so the flag stays
                ' False and later address changes are still checked.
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
            ' Any explicit assignment, True or False, pins the choice, so the Url setter stops
            ' overriding it.
            MyBase.UseDefaultCredentials = value
            Me.useDefaultCredentialsSetExplicitly = true
        End Set
    End Property
    
    Public Event checkVatCompleted As checkVatCompletedEventHandler
    
    Public Event checkVatApproxCompleted As checkVatApproxCompletedEventHandler
    
    ''' <summary>
    ''' In wrapped literal style, the parameters become child elements of one request element in the
    ''' types namespace, and the reply's elements are read back in declared order.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:ec.europa.eu:taxud:vies:services:checkVat:types", ResponseNamespace:="urn:ec.europa.eu:taxud:vies:services:checkVat:types", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function checkVat(ByRef countryCode As String, ByRef vatNumber As String, ByRef valid As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByRef name As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByRef address As String) As <System.Xml.Serialization.XmlElementAttribute("requestDate", DataType:="date")> Date
        ' Only countryCode and vatNumber go out, so the values passed in for valid, name and
        ' address are ignored and overwritten; name and address are nillable and may come back as
        ' Nothing.
        Dim results() As Object = Me.Invoke("checkVat", New Object() {countryCode, vatNumber})
        countryCode = CType(results(1),String)
        vatNumber = CType(results(2),String)
        valid = CType(results(3),Boolean)
        name = CType(results(4),String)
        address = CType(results(5),String)
        ' The reply's requestDate element is read as an xs:date, so the returned Date has no
        ' meaningful time of day.
        Return CType(results(0),Date)
    End Function
    
    ''' <summary>
    ''' Passes Nothing as the user state, so handlers cannot tell concurrent calls apart and
    ''' CancelAsync has no distinct token to target.
    ''' </summary>
    Public Overloads Sub checkVatAsync(ByVal countryCode As String, ByVal vatNumber As String)
        Me.checkVatAsync(countryCode, vatNumber, Nothing)
    End Sub
    
    Public Overloads Sub checkVatAsync(ByVal countryCode As String, ByVal vatNumber As String, ByVal userState As Object)
        If (Me.checkVatOperationCompleted Is Nothing) Then
            Me.checkVatOperationCompleted = AddressOf Me.OncheckVatOperationCompleted
        End If
        ' Sends the same two inputs as the blocking call; the base class later calls the cached
        ' delegate with an InvokeCompletedEventArgs.
        Me.InvokeAsync("checkVat", New Object() {countryCode, vatNumber}, Me.checkVatOperationCompleted, userState)
    End Sub
    
    Private Sub OncheckVatOperationCompleted(ByVal arg As Object)
        ' checkVatCompletedEvent is the backing delegate the language creates for the event, and
        ' checking it skips building args when no handler is attached.
        If (Not (Me.checkVatCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The raw results array is handed over unchanged, so the args class reads it with the
            ' same indices as the blocking method; an error or cancellation travels inside the
            ' args instead of being thrown here.
            RaiseEvent checkVatCompleted(Me, New checkVatCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:ec.europa.eu:taxud:vies:services:checkVat:types", ResponseNamespace:="urn:ec.europa.eu:taxud:vies:services:checkVat:types", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function checkVatApprox(ByRef countryCode As String, ByRef vatNumber As String, ByRef traderName As String, ByRef traderCompanyType As String, ByRef traderStreet As String, ByRef traderPostcode As String, ByRef traderCity As String, ByVal requesterCountryCode As String, ByVal requesterVatNumber As String, ByRef valid As Boolean, ByRef traderAddress As String, ByRef traderNameMatch As matchCode, <System.Xml.Serialization.XmlIgnoreAttribute()> ByRef traderNameMatchSpecified As Boolean, ByRef traderCompanyTypeMatch As matchCode, <System.Xml.Serialization.XmlIgnoreAttribute()> ByRef traderCompanyTypeMatchSpecified As Boolean, ByRef traderStreetMatch As matchCode, <System.Xml.Serialization.XmlIgnoreAttribute()> ByRef traderStreetMatchSpecified As Boolean, ByRef traderPostcodeMatch As matchCode, <System.Xml.Serialization.XmlIgnoreAttribute()> ByRef traderPostcodeMatchSpecified As Boolean, ByRef traderCityMatch As matchCode, <System.Xml.Serialization.XmlIgnoreAttribute()> ByRef traderCityMatchSpecified As Boolean, ByRef requestIdentifier As String) As <System.Xml.Serialization.XmlElementAttribute("requestDate", DataType:="date")> Date
        ' Nine values go out; the requester pair is ByVal because the reply does not echo it. The
        ' results array has 21 slots: 0 is the date, 1 to 7 echo countryCode through traderCity, 8
        ' is valid, 9 is traderAddress, 10 to 19 alternate each match code with its Specified
        ' flag, and 20 is the request identifier.
        Dim results() As Object = Me.Invoke("checkVatApprox", New Object() {countryCode, vatNumber, traderName, traderCompanyType, traderStreet, traderPostcode, traderCity, requesterCountryCode, requesterVatNumber})
        countryCode = CType(results(1),String)
        vatNumber = CType(results(2),String)
        traderName = CType(results(3),String)
        traderCompanyType = CType(results(4),String)
        traderStreet = CType(results(5),String)
        traderPostcode = CType(results(6),String)
        traderCity = CType(results(7),String)
        valid = CType(results(8),Boolean)
        traderAddress = CType(results(9),String)
        traderNameMatch = CType(results(10),matchCode)
        ' Each Specified flag tells whether that match element was present in the reply, so the
        ' match code beside it is meaningful only when the flag is True.
        traderNameMatchSpecified = CType(results(11),Boolean)
        traderCompanyTypeMatch = CType(results(12),matchCode)
        traderCompanyTypeMatchSpecified = CType(results(13),Boolean)
        traderStreetMatch = CType(results(14),matchCode)
        traderStreetMatchSpecified = CType(results(15),Boolean)
        traderPostcodeMatch = CType(results(16),matchCode)
        traderPostcodeMatchSpecified = CType(results(17),Boolean)
        traderCityMatch = CType(results(18),matchCode)
        traderCityMatchSpecified = CType(results(19),Boolean)
        requestIdentifier = CType(results(20),String)
        Return CType(results(0),Date)
    End Function
    
    ''' <summary>
    ''' Passes Nothing as the user state, as the short checkVatAsync overload does.
    ''' </summary>
    Public Overloads Sub checkVatApproxAsync(ByVal countryCode As String, ByVal vatNumber As String, ByVal traderName As String, ByVal traderCompanyType As String, ByVal traderStreet As String, ByVal traderPostcode As String, ByVal traderCity As String, ByVal requesterCountryCode As String, ByVal requesterVatNumber As String)
        Me.checkVatApproxAsync(countryCode, vatNumber, traderName, traderCompanyType, traderStreet, traderPostcode, traderCity, requesterCountryCode, requesterVatNumber, Nothing)
    End Sub
    
    Public Overloads Sub checkVatApproxAsync(ByVal countryCode As String, ByVal vatNumber As String, ByVal traderName As String, ByVal traderCompanyType As String, ByVal traderStreet As String, ByVal traderPostcode As String, ByVal traderCity As String, ByVal requesterCountryCode As String, ByVal requesterVatNumber As String, ByVal userState As Object)
        ' Creates the delegate on first use, so repeated async calls share one instance.
        If (Me.checkVatApproxOperationCompleted Is Nothing) Then
            Me.checkVatApproxOperationCompleted = AddressOf Me.OncheckVatApproxOperationCompleted
        End If
        ' Sends the same nine inputs as the blocking call; the echoed fields and match codes come
        ' back only through the completion event.
        Me.InvokeAsync("checkVatApprox", New Object() {countryCode, vatNumber, traderName, traderCompanyType, traderStreet, traderPostcode, traderCity, requesterCountryCode, requesterVatNumber}, Me.checkVatApproxOperationCompleted, userState)
    End Sub
    
    Private Sub OncheckVatApproxOperationCompleted(ByVal arg As Object)
        ' Raises the event only when a handler is attached, passing the full 21-slot results array
        ' along.
        If (Not (Me.checkVatApproxCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent checkVatApproxCompleted(Me, New checkVatApproxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Forwards to the base class, which cancels the pending call started with this same userState.
    ''' </summary>
    Public Shadows Sub CancelAsync(ByVal userState As Object)
        MyBase.CancelAsync(userState)
    End Sub
    
    ''' <summary>
    ''' Decides whether an address points at localhost on a port of 1024 or higher. For example,
    ''' localhost with port 8080 gives True, while localhost with no port (80 for http) gives False,
    ''' as does any other host. A string that is not an absolute URI makes the Uri constructor
    ''' throw, and the exception reaches the constructor or the Url setter.
    ''' </summary>
    Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
        If ((url Is Nothing)  _
                    OrElse (url Is String.Empty)) Then
            Return false
        End If
        Dim wsUri As System.Uri = New System.Uri(url)
        ' The host comparison ignores case, so LOCALHOST also matches, but a numeric loopback
        ' address does not.
        If ((wsUri.Port >= 1024)  _
                    AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
            Return true
        End If
        Return false
    End Function
End Class

''' <summary>
''' Carries the reply of an async checkVat call to event handlers.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class checkVatCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' The raw results array from the call, indexed like the ByRef layout of checkVat with the date
    ''' at 0.
    ''' </summary>
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    ''' <summary>
    ''' Each getter first calls RaiseExceptionIfNecessary, which throws InvalidOperationException if
    ''' the call was cancelled, or TargetInvocationException wrapping Error if it failed; check
    ''' Error and Cancelled before reading any value.
    ''' </summary>
    Public ReadOnly Property Result() As Date
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),Date)
        End Get
    End Property
    
    Public ReadOnly Property countryCode() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(1),String)
        End Get
    End Property
    
    Public ReadOnly Property vatNumber() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(2),String)
        End Get
    End Property
    
    Public ReadOnly Property valid() As Boolean
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(3),Boolean)
        End Get
    End Property
    
    Public ReadOnly Property name() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(4),String)
        End Get
    End Property
    
    Public ReadOnly Property address() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(5),String)
        End Get
    End Property
End Class

''' <summary>
''' Carries the reply of an async checkVatApprox call; its indices mirror the blocking method, with
''' the date at 0, the match codes and their flags at 10 to 19, and the identifier at 20.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class checkVatApproxCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As Date
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),Date)
        End Get
    End Property
    
    Public ReadOnly Property countryCode() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(1),String)
        End Get
    End Property
    
    Public ReadOnly Property vatNumber() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(2),String)
        End Get
    End Property
    
    Public ReadOnly Property traderName() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(3),String)
        End Get
    End Property
    
    Public ReadOnly Property traderCompanyType() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(4),String)
        End Get
    End Property
    
    Public ReadOnly Property traderStreet() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(5),String)
        End Get
    End Property
    
    Public ReadOnly Property traderPostcode() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(6),String)
        End Get
    End Property
    
    Public ReadOnly Property traderCity() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(7),String)
        End Get
    End Property
    
    Public ReadOnly Property valid() As Boolean
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(8),Boolean)
        End Get
    End Property
    
    Public ReadOnly Property traderAddress() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(9),String)
        End Get
    End Property
    
    ''' <summary>
    ''' Read this together with traderNameMatchSpecified, because the code is meaningful only when
    ''' that flag is True.
    ''' </summary>
    Public ReadOnly Property traderNameMatch() As matchCode
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(10),matchCode)
        End Get
    End Property
    
    Public ReadOnly Property traderNameMatchSpecified() As Boolean
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(11),Boolean)
        End Get
    End Property
    
    ''' <summary>
    ''' Read this together with traderCompanyTypeMatchSpecified at slot 13.
    ''' </summary>
    Public ReadOnly Property traderCompanyTypeMatch() As matchCode
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(12),matchCode)
        End Get
    End Property
    
    Public ReadOnly Property traderCompanyTypeMatchSpecified() As Boolean
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(13),Boolean)
        End Get
    End Property
    
    ''' <summary>
    ''' Read this together with traderStreetMatchSpecified at slot 15.
    ''' </summary>
    Public ReadOnly Property traderStreetMatch() As matchCode
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(14),matchCode)
        End Get
    End Property
    
    Public ReadOnly Property traderStreetMatchSpecified() As Boolean
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(15),Boolean)
        End Get
    End Property
    
    ''' <summary>
    ''' Read this together with traderPostcodeMatchSpecified at slot 17.
    ''' </summary>
    Public ReadOnly Property traderPostcodeMatch() As matchCode
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(16),matchCode)
        End Get
    End Property
    
    Public ReadOnly Property traderPostcodeMatchSpecified() As Boolean
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(17),Boolean)
        End Get
    End Property
    
    ''' <summary>
    ''' Read this together with traderCityMatchSpecified at slot 19.
    ''' </summary>
    Public ReadOnly Property traderCityMatch() As matchCode
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(18),matchCode)
        End Get
    End Property
    
    Public ReadOnly Property traderCityMatchSpecified() As Boolean
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(19),Boolean)
        End Get
    End Property
    
    ''' <summary>
    ''' The last slot of the array, so the reply must supply all 21 values for this index to exist.
    ''' </summary>
    Public ReadOnly Property requestIdentifier() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(20),String)
        End Get
    End Property
End Class

''' <summary>
''' Handlers for checkVatApproxCompleted must have this signature; sender is the client instance
''' that made the call.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
Public Delegate Sub checkVatApproxCompletedEventHandler(ByVal sender As Object, ByVal e As checkVatApproxCompletedEventArgs)

''' <summary>
''' Handlers for checkVatCompleted must have this signature; sender is the client instance.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
Public Delegate Sub checkVatCompletedEventHandler(ByVal sender As Object, ByVal e As checkVatCompletedEventArgs)

''' <summary>
''' XmlEnum maps the wire values 1, 2 and 3 to Item1, Item2 and Item3, and any other value in a
''' reply makes deserialization throw. Item1 is also the default value 0, so an unset code reads as
''' Item1.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ec.europa.eu:taxud:vies:services:checkVat:types")>  _
Public Enum matchCode
    
    <System.Xml.Serialization.XmlEnumAttribute("1")>  _
    Item1
    
    <System.Xml.Serialization.XmlEnumAttribute("2")>  _
    Item2
    
    <System.Xml.Serialization.XmlEnumAttribute("3")>  _
    Item3
End Enum
End Namespace
