// Stand-in for It.FattureInCloud.Sdk.Api (FattureInCloud C# SDK): the two API calls the code makes.
using It.FattureInCloud.Sdk.Client;
using It.FattureInCloud.Sdk.Model;
using RestSharp;

namespace It.FattureInCloud.Sdk.Api
{
    /// <summary>
    /// Offers only the synchronous call, while the SDK's generated API classes also have Async and
    /// WithHttpInfo variants of each method.
    /// </summary>
    public class IssuedDocumentsApi
    {
        private readonly Configuration _config;
        public IssuedDocumentsApi(Configuration configuration) { _config = configuration; }

        /// <summary>POST /c/{companyId}/issued_documents</summary>
        public CreateIssuedDocumentResponse CreateIssuedDocument(int companyId, CreateIssuedDocumentRequest createIssuedDocumentRequest = null)
        {
            return ApiClient.Call<CreateIssuedDocumentResponse>(_config, "CreateIssuedDocument", Method.POST,
                "/c/" + companyId + "/issued_documents", createIssuedDocumentRequest);
        }
    }

    public class UserApi
    {
        private readonly Configuration _config;
        public UserApi(Configuration configuration) { _config = configuration; }

        /// <summary>GET /user/companies</summary>
        public ListUserCompaniesResponse ListUserCompanies()
        {
            return ApiClient.Call<ListUserCompaniesResponse>(_config, "ListUserCompanies", Method.GET, "/user/companies", null);
        }
    }
}
