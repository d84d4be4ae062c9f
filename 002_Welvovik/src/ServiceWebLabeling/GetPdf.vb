Imports System.ServiceModel

Namespace ServiceWebLabeling

    ''' <summary>
    ''' Messaggi avvolti (wrapped) dell'operazione GetPdf di IlsWebServiceSoap: la richiesta porta
    ''' le stesse credenziali e lo stesso contatore di GetZpl, la risposta il PDF dell'etichetta.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetPdf", WrapperNamespace:="http://weblabeling.gls-italy.com/", IsWrapped:=true)>  _
    Partial Public Class GetPdfRequest

        ''' <summary>
        ''' The Order values 0 to 4 fix the sequence of elements inside the GetPdf wrapper: SedeGls,
        ''' CodiceCliente, Password, CodiceContratto, ContatoreProgressivo. Renumbering or
        ''' reordering them changes the body the service receives.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://weblabeling.gls-italy.com/", Order:=0)>  _
        Public SedeGls As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://weblabeling.gls-italy.com/", Order:=1)>  _
        Public CodiceCliente As Integer

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://weblabeling.gls-italy.com/", Order:=2)>  _
        Public Password As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://weblabeling.gls-italy.com/", Order:=3)>  _
        Public CodiceContratto As Integer

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://weblabeling.gls-italy.com/", Order:=4)>  _
        Public ContatoreProgressivo As Long

        ''' <summary>
        ''' The constructor with no arguments lets the serializer create an empty message before it
        ''' sets the fields.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Each argument goes to the public field of the same name. Me. tells the field apart from
        ''' the parameter that shadows it.
        ''' </summary>
        Public Sub New(ByVal SedeGls As String, ByVal CodiceCliente As Integer, ByVal Password As String, ByVal CodiceContratto As Integer, ByVal ContatoreProgressivo As Long)
            MyBase.New
            Me.SedeGls = SedeGls
            Me.CodiceCliente = CodiceCliente
            Me.Password = Password
            Me.CodiceContratto = CodiceContratto
            Me.ContatoreProgressivo = ContatoreProgressivo
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetPdfResponse", WrapperNamespace:="http://weblabeling.gls-italy.com/", IsWrapped:=true)>  _
    Partial Public Class GetPdfResponse

        ''' <summary>
        ''' This is the only member of the response body. The base64Binary data type makes the PDF
        ''' travel as Base64 text, which is decoded back into the byte array.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://weblabeling.gls-italy.com/", Order:=0)>  _
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public GetPdfResult() As Byte

        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' The array reference is stored as it is, without a copy, so later changes to the caller's
        ''' array show here too.
        ''' </summary>
        Public Sub New(ByVal GetPdfResult() As Byte)
            MyBase.New
            Me.GetPdfResult = GetPdfResult
        End Sub
    End Class
End Namespace
