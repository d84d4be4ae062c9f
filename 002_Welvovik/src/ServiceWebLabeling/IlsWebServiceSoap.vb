' Declares the client-side contract for a remote SOAP service, which a WCF channel or client proxy
' turns into one request per method call. Each operation is matched to the server by its Action
' value and serialized with XmlSerializer. GetPdf exchanges whole request and response message
' objects. The other operations take plain values and return the reply body as an untyped XmlNode,
' which the caller must read itself.
Imports System.ServiceModel

Namespace ServiceWebLabeling
    
    ''' <summary>
    ''' ConfigurationName must match the contract attribute of the client endpoint in the
    ''' application configuration, and Namespace must match the service's, or the endpoint cannot be
    ''' found or calls fail.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="http://weblabeling.gls-italy.com/", ConfigurationName:="ServiceWebLabeling.IlsWebServiceSoap")>  _
    Public Interface IlsWebServiceSoap
        
        ''' <summary>
        ''' A ReplyAction of * accepts a reply carrying any action, and SupportFaults lets SOAP
        ''' faults from the server surface as FaultException.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://weblabeling.gls-italy.com/GetPdf", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetPdf(ByVal request As GetPdfRequest) As GetPdfResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://weblabeling.gls-italy.com/GetZpl", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetZpl(ByVal SedeGls As String, ByVal CodiceCliente As Integer, ByVal Password As String, ByVal CodiceContratto As Integer, ByVal ContatoreProgressivo As Long) As System.Xml.XmlNode
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://weblabeling.gls-italy.com/AddParcel", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function AddParcel(ByVal XMLInfoParcel As String) As System.Xml.XmlNode
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://weblabeling.gls-italy.com/CloseWorkDay", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function CloseWorkDay(ByVal XMLCloseInfoParcel As String) As System.Xml.XmlNode
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://weblabeling.gls-italy.com/DeleteSped", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function DeleteSped(ByVal SedeGls As String, ByVal CodiceClienteGls As String, ByVal PasswordClienteGls As String, ByVal NumSpedizione As String) As System.Xml.XmlNode
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://weblabeling.gls-italy.com/ListSped", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ListSped(ByVal SedeGls As String, ByVal CodiceClienteGls As String, ByVal PasswordClienteGls As String) As System.Xml.XmlNode
    End Interface
End Namespace
