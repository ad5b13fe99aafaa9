/*
 * Wraps two HTTP calls to a file storage service: getting a token with a username and password,
 * and uploading one file as base64 inside a JSON body. UploadFile calls GetToken first, so each
 * upload makes two requests, each on its own HttpClient and each blocking on .Result.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Net.Http;
using System.Text.Json;
using System.Net;
using System.IO;
using Newtonsoft.Json;

namespace SOLMELIN.FilesAPI
{
    public class FilesAPI
    {
        /// <summary>
        /// Posts with no body, sending the credentials as request headers; on success the JSON must
        /// hold a string "token" property, or GetProperty throws. A non-success status throws with
        /// the status code and response body.
        /// </summary>
        public String GetToken(String auth_uri, String username, String password)
        {
            try
            {

                using (HttpClient client = new HttpClient())
                {
                    client.DefaultRequestHeaders.Add("Username", username);
                    client.DefaultRequestHeaders.Add("Password", password);

                    // Send the POST request and wait for the response
                    HttpResponseMessage response = client.PostAsync(auth_uri, null).Result;

                    // Ensure the response was successful
                    if (response.IsSuccessStatusCode)
                    {
                        // Read the response content
                        string responseBody = response.Content.ReadAsStringAsync().Result;

                        // Parse the JSON content
                        using (JsonDocument jsonDoc = JsonDocument.Parse(responseBody))
                        {
                            JsonElement root = jsonDoc.RootElement;

                            // Extract the token from the "token" property
                            string token = root.GetProperty("token").GetString();

                            return token;
                        }
                    }
                    else
                    {
                        // Handle unsuccessful responses
                        string responseBody = response.Content.ReadAsStringAsync().Result;
                        throw new Exception($"Error: {response.StatusCode}, Details: {responseBody}");
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// The uri argument is overwritten before use, so every upload goes to the FilesAPIURL setting's endpoint.
        /// Returns false only when the token is empty; every other failure throws.
        /// </summary>
        public Boolean UploadFile(String auth_uri, String username, String password, String uri, Stream stream, String fileName, String fileType, String subFolder)
        {
            try
            {
                uri = System.Configuration.ConfigurationManager.AppSettings["FilesAPIURL"] ?? "https://dev.files.api.example/api/v1/Files";
                String token = GetToken(auth_uri, username, password);

                if (string.IsNullOrEmpty(token))
                    return false;


                string base64FileData;
                using (var memStream = new MemoryStream())
                {
                    // Copies from the stream's current position to its end into memory, then
                    // encodes; base64 grows the data by 4/3, e.g. 3,000,000 bytes become 4,000,000
                    // chars.
                    stream.CopyTo(memStream);
                    base64FileData = Convert.ToBase64String(memStream.ToArray());
                }

                // One upload request naming the target directory_path, holding a single file entry
                // with name, base64 data and type.
                string jsonPayload = @"
        {
            ""upload_requests"": [
                {
                    ""directory_path"": """ + subFolder + @""",
                    ""files"": [
                        {
                            ""name"": """ + fileName + @""",
                            ""data"": """ + base64FileData + @""",
                            ""type"": """ + fileType + @"""
                        }
                    ]
                }
            ]
        }";


                using (HttpClient client = new HttpClient())
                {
                    // The token from GetToken is sent as a Bearer Authorization header.
                    client.DefaultRequestHeaders.Authorization = new System.Net.Http.Headers.AuthenticationHeaderValue("Bearer", token);
                    var content = new StringContent(jsonPayload, System.Text.Encoding.UTF8, "application/json");

                    var response = client.PostAsync(uri, content).Result;
                    // Any success status returns true; any other status throws with the code and
                    // response body.
                    if (response.IsSuccessStatusCode)
                    {
                        return true;
                    }

                    else
                    {
                        string responseBody = response.Content.ReadAsStringAsync().Result;
                        throw new Exception($"Error: {response.StatusCode}, Details: {responseBody}");
                    }

                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
