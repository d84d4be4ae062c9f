' Static helpers that call the Fatture in Cloud REST API for one company. Each method builds a URL
' from the base address in My.Settings, the company id and a resource path. It sends the bearer
' token in the authorization header and blocks until the reply arrives. Read helpers either print
' the raw body to the console or deserialize it with Json.NET. The e-invoice pair lets a caller
' send an issued document to the exchange system and then fetch its XML. Requests use RestSharp or
' HttpClient depending on the method.
Imports System.Configuration.ConfigurationSettings
Imports System.Net.Http
Imports System.Text.Json
Imports Newtonsoft.Json
Imports RestSharp
Imports It.FattureInCloud.Sdk

Class Lista

    ''' <summary>
    ''' With the default 0, or Nothing, the comparison is not true and the whole invoice list is
    ''' requested; for example, document_id 42 yields .../issued_documents/42?type=invoice.
    ''' </summary>
    Public Shared Sub Issued_documents(token As String, companyId As Integer, Optional document_id As Integer? = 0)
        Dim url = My.Settings.UrlFattureInCloudApi & "/c/" + companyId.ToString + "/issued_documents" + If(document_id > 0, "/" & document_id.ToString, "")
        Dim client As RestClient = New RestClient(url)
        Dim request As RestRequest = New RestRequest("", Method.Get)
        request.AddQueryParameter("type", "invoice")
        request.AddHeader("authorization", "Bearer " + token)
        ' Execute runs synchronously, the body is written to the console and nothing is returned.
        Dim response As RestResponse = client.Execute(request)
        Console.Write(response.Content.ToString)
    End Sub

    Public Shared Sub Payment_accounts(token As String, companyId As Integer)
        Dim url = My.Settings.UrlFattureInCloudApi & "/c/" + companyId.ToString + "/info/payment_accounts"
        Dim client As RestClient = New RestClient(url)
        Dim request As RestRequest = New RestRequest("", Method.Get)
        request.AddHeader("authorization", "Bearer " + token)
        Dim response As RestResponse = client.Execute(request)
        Console.Write(response.Content.ToString)
    End Sub

    Public Shared Function Vat_types(token As String, companyId As Integer) As Vat_type_Data

        Dim client = New HttpClient()
        Dim url = My.Settings.UrlFattureInCloudApi & "/c/" + companyId.ToString + "/info/vat_types"

        client.DefaultRequestHeaders.Add("authorization", "Bearer " + token)

        Dim queryParams = New Dictionary(Of String, String)()

        ' queryParams is empty, so the joined query is empty and the URL is requested as built.
        Dim uriBuilder = New UriBuilder(url)
        Dim queryString As List(Of String) = New List(Of String)()

        For Each keyValuePair In queryParams
            queryString.Add(Uri.EscapeDataString(keyValuePair.Key) + "=" + Uri.EscapeDataString(keyValuePair.Value))
        Next

        uriBuilder.Query = String.Join("&", queryString)

        ' .Result blocks the calling thread until the response arrives.
        Dim response = client.GetAsync(uriBuilder.ToString()).Result

        ' Any non-2xx status prints the code and returns Nothing, so callers must check for
        ' Nothing before using Data.
        If response.IsSuccessStatusCode Then
            Dim responseBody = response.Content.ReadAsStringAsync().Result
            Return JsonConvert.DeserializeObject(Of Vat_type_Data)(responseBody)

        Else
            Console.WriteLine("Errore nella chiamata all'API. Codice di stato: " & response.StatusCode)
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' The client list is deserialized into Vat_type_Data. Json.NET fills only properties whose
    ''' names match the JSON keys, ignoring case, and leaves the rest at their defaults.
    ''' </summary>
    Public Shared Function Clienti(token As String, companyId As Integer) As Vat_type_Data
        Dim url = My.Settings.UrlFattureInCloudApi & "/c/" + companyId.ToString + "/entities/clients"
        Dim client As RestClient = New RestClient(url)
        Dim request As RestRequest = New RestRequest("", Method.Get)
        request.AddHeader("authorization", "Bearer " + token)
        Dim response As RestResponse = client.Execute(request)
        Return JsonConvert.DeserializeObject(Of Vat_type_Data)(response.Content.ToString)
    End Function

    ''' <summary>
    ''' No return type is declared, so the Vat_type_Data result is returned as Object.
    ''' </summary>
    Public Shared Function ClienteScheda(token As String, companyId As Integer)
        Dim url = My.Settings.UrlFattureInCloudApi & "/c/" + companyId.ToString + "/entities/clients/59872641"
        Dim client As RestClient = New RestClient(url)
        Dim request As RestRequest = New RestRequest("", Method.Get)
        request.AddHeader("authorization", "Bearer " + token)
        Dim response As RestResponse = client.Execute(request)
        Return JsonConvert.DeserializeObject(Of Vat_type_Data)(response.Content.ToString)
    End Function

    ''' <summary>
    ''' Posts with no body and returns True on a 2xx reply, or prints the status code and returns
    ''' False otherwise.
    ''' </summary>
    Public Shared Function InvioFatturaElettronica(token As String, companyId As Integer, document_id As Long) As Boolean
        Dim client = New HttpClient()

        Dim url = My.Settings.UrlFattureInCloudApi & "/c/" & companyId & "/issued_documents/" & document_id.ToString & "/e_invoice/send"

        client.DefaultRequestHeaders.Add("authorization", "Bearer " + token)

        Dim queryParams = New Dictionary(Of String, String)()

        Dim uriBuilder = New UriBuilder(url)
        Dim queryString As List(Of String) = New List(Of String)()

        For Each keyValuePair In queryParams
            queryString.Add(Uri.EscapeDataString(keyValuePair.Key) + "=" + Uri.EscapeDataString(keyValuePair.Value))
        Next

        uriBuilder.Query = String.Join("&", queryString)

        Dim response = client.PostAsync(uriBuilder.ToString(), Nothing).Result

        If response.IsSuccessStatusCode Then
            Dim responseBody = response.Content.ReadAsStringAsync().Result
            Return True
        Else

            Console.WriteLine("Errore nella chiamata all'API. Codice di stato: " & response.StatusCode)
            Return False
        End If

    End Function

    ''' <summary>
    ''' Returns the response body as is, with no status check, so an error reply comes back as its
    ''' text.
    ''' </summary>
    Public Shared Function RiceviXMLFatturaElettronica(token As String, companyId As Integer, document_id As Integer) As String
        Dim url = My.Settings.UrlFattureInCloudApi & "/c/" + companyId.ToString + "/issued_documents/" + document_id.ToString + "/e_invoice/xml"
        Dim client As RestClient = New RestClient(url)
        Dim request As RestRequest = New RestRequest("", Method.Get)
        request.AddHeader("authorization", "Bearer " + token)
        Dim response As RestResponse = client.Execute(request)
        Return response.Content
    End Function

End Class

Public Class Vat_type_Data
    Public Property Data As List(Of Vat_type)
End Class


Public Class Vat_type
    Public Property ID As Integer
    Public Property Value As Integer
    Public Property Description As String
    Public Property Is_disabled As Boolean
End Class
