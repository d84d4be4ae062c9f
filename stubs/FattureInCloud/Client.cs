// Stand-in for It.FattureInCloud.Sdk.Client (FattureInCloud C# SDK): Configuration, ApiException and
// the JSON call over RestSharp 106 that the API classes share.
using System;
using Newtonsoft.Json;
using RestSharp;

namespace It.FattureInCloud.Sdk.Client
{
    public class Configuration
    {
        public string BasePath { get; set; } = "https://api-v2.fattureincloud.it";
        public string AccessToken { get; set; }
    }

    /// <summary>
    /// This stub's exception carries no response headers, while the SDK's ApiException also exposes
    /// them in a Headers property.
    /// </summary>
    public class ApiException : Exception
    {
        public int ErrorCode { get; set; }
        public object ErrorContent { get; private set; }

        public ApiException(int errorCode, string message, object errorContent = null) : base(message)
        {
            ErrorCode = errorCode;
            ErrorContent = errorContent;
        }
    }

    internal static class ApiClient
    {
        internal static readonly JsonSerializerSettings Settings = new JsonSerializerSettings
        {
            NullValueHandling = NullValueHandling.Ignore,
            DateFormatString = "yyyy-MM-dd"
        };

        /// <summary>Sends body (if any) as JSON to BasePath + path and reads the JSON answer as T.</summary>
        internal static T Call<T>(Configuration config, string operation, Method method, string path, object body)
        {
            var client = new RestClient(config.BasePath.TrimEnd('/'));
            var request = new RestRequest(path, method);
            request.AddHeader("Accept", "application/json");
            if (!string.IsNullOrEmpty(config.AccessToken))
                request.AddHeader("Authorization", "Bearer " + config.AccessToken);
            if (body != null)
                request.AddParameter("application/json", JsonConvert.SerializeObject(body, Settings), ParameterType.RequestBody);
            IRestResponse response = client.Execute(request);
            int status = (int)response.StatusCode;
            if (status == 0)
                throw new ApiException(0, "Error calling " + operation + ": " + response.ErrorMessage, response.ErrorMessage);
            if (status >= 400)
                throw new ApiException(status, "Error calling " + operation + ": " + response.Content, response.Content);
            return JsonConvert.DeserializeObject<T>(response.Content, Settings);
        }
    }
}
