' Declares the client contract for one SOAP operation, CheckAddress, which sends account values
' and address parts as strings and returns the reply as an untyped XmlNode; ConfigurationName must
' match the endpoint contract in the application configuration.
Imports System.ServiceModel

Namespace ServicecheckAddress
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="http://weblabeling.gls-italy.com/", ConfigurationName:="ServicecheckAddress.wsCheckAddressSoap")>  _
    Public Interface wsCheckAddressSoap
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://weblabeling.gls-italy.com/CheckAddress", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function CheckAddress(ByVal SedeGls As String, ByVal CodiceClienteGls As String, ByVal PasswordClienteGls As String, ByVal SiglaProvincia As String, ByVal Cap As String, ByVal Localita As String, ByVal Indirizzo As String) As System.Xml.XmlNode
    End Interface
End Namespace
