/*
 * Fetches the MGA tender settings from the database, decrypts their server address and
 * credentials, and uses them to call a JSON web API over HTTP POST for an auth token, for the
 * value tied to a code, and to mark that code as redeemed. The constructor starts the settings
 * load, and the API methods read the first settings row. GetToken stores its token in a field that
 * GetValueFromCode sends, so it must succeed first; RedeeemCode takes its token as an argument
 * instead. Each call overwrites the shared request, response and redemptionValue fields, which the
 * GetLast… accessors then read back. IsMGAConnection repeats the token call with credentials
 * passed in, and it also replaces the stored token.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Net;
using System.IO;

using Newtonsoft.Json;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;

namespace Palladium.ViewModels.HelperClasses
{
    /// <summary>
    /// Helper class for the MGA service integration
    /// </summary>
    public class MGAServiceHelper
    {
        /// <summary>
        /// Data source for the MGA rows in the tender types settings; created once in the
        /// constructor.
        /// </summary>
        Palladium.DataAccess.Repository.ControlPanel.TenderTypesDB tenderTypesDB;
        #region Private Members
        /// <summary>
        /// Settings loaded by getSettings; the API methods read only index 0, so at least one row
        /// must exist.
        /// </summary>
        private List<Entities.TenderTypesEntity> settings;
        /// <summary>
        /// Raw JSON body of the most recent call, kept so callers can read it back through
        /// GetLastRequestString.
        /// </summary>
        private string request;
        /// <summary>
        /// Raw response body of the most recent call; it stays empty when no body was read, which
        /// the callers treat as failure.
        /// </summary>
        private string response;
        #endregion

        #region Public Members
        /// <summary>
        /// Token from the latest successful auth call; an empty string means no token is held.
        /// </summary>
        private string token = string.Empty;
        /// <summary>
        /// Value from the latest accepted redemption call; every redemption call resets it to zero
        /// first.
        /// </summary>
        private decimal redemptionValue = 0.0M;
        #endregion
        #region Public Functions
        public MGAServiceHelper()
        {
            tenderTypesDB = new DataAccess.Repository.ControlPanel.TenderTypesDB();
            // getSettings is async void and is not awaited, so the constructor returns before
            // settings is filled. Any API call made before the database query finishes finds
            // settings still null.
            getSettings();
        }

        /// <summary>
        /// Decrypts the three connection fields of each row in place, using the ownership key, so
        /// that later requests send plain values.
        /// </summary>
        private async void getSettings()
        {
            var vSettings = await tenderTypesDB.GetMGASettings();
            settings = new List<Entities.TenderTypesEntity>(vSettings);

            foreach (var setting in settings)
            {
                setting.MGAServerUrl = EncryptionHelper.DecryptString(setting.MGAServerUrl, SystemVariables.PL_EncryptKeyOwnership);
                setting.MGAUsername = EncryptionHelper.DecryptString(setting.MGAUsername, SystemVariables.PL_EncryptKeyOwnership);
                setting.MGAPassword = EncryptionHelper.DecryptString(setting.MGAPassword, SystemVariables.PL_EncryptKeyOwnership);
            }
        }

        /// <summary>
        /// Calls the MGA API and gets a token from the response. Returns true if token is retrieved
        /// </summary>
        /// <returns>bool</returns>
        public bool GetToken()
        {
            // Allows up to three attempts (count 0, 1, 2). Errors are shown only when count is 2,
            // so earlier failures retry without any dialog.
            var count = 0;
            do
            {
                // Clearing all three fields on each attempt stops a body or token left over from
                // an earlier call from counting as success.
                request = response = token = string.Empty;
                try
                {
                    var http = (HttpWebRequest)WebRequest.Create(new Uri(settings[0].MGAServerUrl.Trim('/').ToString() + "/auth/get-token/"));

                    http.ContentType = "application/json";
                    http.Method = "POST";

                    // ServicePointManager is process-wide, so this forces TLS 1.2 for every later
                    // HttpWebRequest in the application, not just this one.
                    ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;

                    using (var streamWriter = new StreamWriter(http.GetRequestStream()))
                    {
                        request = JsonConvert.SerializeObject(new { username = settings[0].MGAUsername, password = settings[0].MGAPassword });
                        streamWriter.Write(request);
                        streamWriter.Flush();
                        streamWriter.Close();
                    }

                    HttpWebResponse httpResponse = (HttpWebResponse)http.GetResponse();

                    // A body is read only on 200 OK. Any other success status leaves response
                    // empty, so the loop moves on to the next attempt.
                    if (httpResponse.StatusCode == HttpStatusCode.OK)
                    {
                        using (var streamReader = new StreamReader(httpResponse.GetResponseStream()))
                        {
                            response = streamReader.ReadToEnd();
                        }
                    }
                    else
                    {
                        var errorMessage = "MGA API" + Environment.NewLine + "Falied to get token" + Environment.NewLine + "Status Code: " + httpResponse.StatusCode + "(" + httpResponse.StatusDescription + ")";

                        if (count == 2) ErrorDialog.ShowDialog(new Exception(errorMessage), false);
                    }
                }
                catch (Exception ex)
                {
                    if (count == 2) ErrorDialog.ShowDialog(ex, "MGA API", ex.Message, "An error occured while processing an API call.", false);
                }

                // Example: attempt one throws, so response is empty and count becomes 1. Attempt
                // two returns a body, the token is parsed, and the loop breaks with a return of
                // true.
                if (!string.IsNullOrEmpty(response))
                {
                    token = JsonConvert.DeserializeObject<Entities.CommonEntity.MGATokenResponseEntity>(response.Trim()).Token;
                    break;
                }
                count++;

            } while (count < 3);

            // Success is judged on the token field alone, not on the HTTP status.
            if (token == string.Empty) return false; else return true;
        }

        /// <summary>
        /// Calls the MGA API and gets the value for the code entered. Returns true if value is retrieved
        /// </summary>
        /// <param name="Code"></param>
        /// <returns>bool</returns>
        public bool GetValueFromCode(string Code)
        {
            // Resetting these first makes the GetLast… accessors report this call even when it
            // fails partway through.
            request = response = string.Empty;
            redemptionValue = 0.0M;
            try
            {
                var http = (HttpWebRequest)WebRequest.Create(new Uri(settings[0].MGAServerUrl.Trim('/').ToString() + "/points/redemption/"));

                http.ContentType = "application/json";
                http.Method = "POST";
                // Uses the token field, so GetToken or IsMGAConnection must have succeeded earlier
                // in this instance.
                http.Headers.Add(HttpRequestHeader.Authorization, "Token " + token);

                using (var streamWriter = new StreamWriter(http.GetRequestStream()))
                {
                    // The code is placed into the JSON text by concatenation without escaping, so
                    // a quote or backslash in Code changes the body that is sent.
                    request = "{\"phone_number\":\"" + Code + "\"}";
                    streamWriter.Write(request);
                    streamWriter.Flush();
                    streamWriter.Close();
                }

                // HttpWebRequest.GetResponse throws WebException on 4xx and 5xx statuses, so those
                // cases go to the catch block rather than the else branch below.
                var httpResponse = (HttpWebResponse)http.GetResponse();

                using (var streamReader = new StreamReader(httpResponse.GetResponseStream()))
                {
                    response = streamReader.ReadToEnd();
                }

                if (!string.IsNullOrEmpty(response))
                {
                    var deserResponse = JsonConvert.DeserializeObject<Entities.CommonEntity.MGARedeemResponseEntity>(response.Trim());

                    // Only 202 Accepted counts as success. Any other status that returns a body
                    // shows the Detail text from the API and returns false.
                    if (httpResponse.StatusCode == HttpStatusCode.Accepted)
                    {
                        redemptionValue = deserResponse.Value;
                        return true;
                    }
                    else
                    {
                        MessageBox.Show("MGA API" + Environment.NewLine + deserResponse.Detail, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Hand);
                        return false;
                    }
                }
                else
                    return false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, "MGA API", ex.Message, "An error occured while processing an API call.", false);
                return false;
            }
        }

        /// <summary>
        /// Calls the MGA API and marks the (entered) code as redeemed. Returns true if request is successful
        /// </summary>
        /// <param name="Code"></param>
        /// <returns>bool</returns>
        public bool RedeeemCode(string Code, string Token)
        {
            // Clears the same shared state as GetValueFromCode, so an earlier lookup value is lost
            // once this call starts.
            request = response = string.Empty;
            redemptionValue = 0.0M;
            try
            {
                var http = (HttpWebRequest)WebRequest.Create(new Uri(settings[0].MGAServerUrl.Trim('/').ToString() + "/points/mark-redemption/"));

                http.ContentType = "application/json";
                http.Method = "POST";
                // The token comes from the caller here and not from the token field, so it may
                // differ from the one GetToken stored.
                http.Headers.Add(HttpRequestHeader.Authorization, "Token " + Token);

                using (var streamWriter = new StreamWriter(http.GetRequestStream()))
                {
                    request = "{\"phone_number\":\"" + Code + "\"}";
                    streamWriter.Write(request);
                    streamWriter.Flush();
                    streamWriter.Close();
                }

                var httpResponse = (HttpWebResponse)http.GetResponse();

                using (var streamReader = new StreamReader(httpResponse.GetResponseStream()))
                {
                    response = streamReader.ReadToEnd();
                }

                if (!string.IsNullOrEmpty(response))
                {
                    var deserResponse = JsonConvert.DeserializeObject<Entities.CommonEntity.MGARedeemResponseEntity>(response.Trim());

                    if (httpResponse.StatusCode == HttpStatusCode.Accepted)
                    {
                        redemptionValue = deserResponse.Value;
                        // On success the user is shown the API's Detail text together with the
                        // redeemed value before the method returns true.
                        MessageBox.Show(deserResponse.Detail + " (Value: " + deserResponse.Value + ")", SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Information);
                        return true;
                    }
                    else
                    {
                        MessageBox.Show("MGA API" + Environment.NewLine + deserResponse.Detail, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Hand);
                        return false;
                    }
                }
                else
                    return false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, "MGA API", ex.Message, "An error occured while processing an API call.", false);
                return false;
            }
        }

        /// <summary>
        /// Returns the request string for the last call to the MGA API
        /// </summary>
        /// <returns>string</returns>
        public string GetLastRequestString()
        {
            // Holds the body of whichever call ran last, including a failed one; it is empty if
            // that call failed before writing a body.
            return request;
        }

        /// <summary>
        /// Returns the response for the last call to the MGA API
        /// </summary>
        /// <returns>string</returns>
        public string GetLastResponseString()
        {
            return response;
        }

        /// <summary>
        /// Returns the redemption value for the last call to the MGA API
        /// </summary>
        /// <returns>decimal</returns>
        public decimal GetLastRedemptionValue()
        {
            // Zero unless the last redemption call got a 202 response.
            return redemptionValue;
        }

        /// <summary>
        /// Return the last authentication token retrieved
        /// </summary>
        /// <returns>string</returns>
        public string GetLastToken()
        {
            // Empty after a failed auth attempt, because each attempt clears the field.
            return token;
        }

        /// <summary>
        /// Check connection for MGA
        /// </summary>
        /// <param name="MGAurl"></param>
        /// <param name="MGAusername"></param>
        /// <param name="MGApassword"></param>
        /// <returns>bool</returns>
        public bool IsMGAConnection(string MGAurl, string MGAusername, string MGApassword)
        {
            // Same three-attempt logic as GetToken, but with the address and credentials passed in
            // instead of read from settings, so it works before those values are saved.
            var count = 0;
            do
            {
                request = response = token = string.Empty;
                try
                {
                    var http = (HttpWebRequest)WebRequest.Create(new Uri(MGAurl.Trim('/').ToString() + "/auth/get-token/"));

                    http.ContentType = "application/json";
                    http.Method = "POST";

                    ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;

                    using (var streamWriter = new StreamWriter(http.GetRequestStream()))
                    {
                        request = JsonConvert.SerializeObject(new { username = MGAusername, password = MGApassword });
                        streamWriter.Write(request);
                        streamWriter.Flush();
                        streamWriter.Close();
                    }

                    HttpWebResponse httpResponse = (HttpWebResponse)http.GetResponse();

                    if (httpResponse.StatusCode == HttpStatusCode.OK)
                    {
                        using (var streamReader = new StreamReader(httpResponse.GetResponseStream()))
                        {
                            response = streamReader.ReadToEnd();
                        }
                    }
                    else
                    {
                        var errorMessage = "MGA API" + Environment.NewLine + "Falied to get token" + Environment.NewLine + "Status Code: " + httpResponse.StatusCode + "(" + httpResponse.StatusDescription + ")";

                        if (count == 2) ErrorDialog.ShowDialog(new Exception(errorMessage), false);
                    }
                }
                catch (Exception ex)
                {
                    if (count == 2) ErrorDialog.ShowDialog(ex, "MGA API", ex.Message, "An error occured while processing an API call.", false);
                }

                if (!string.IsNullOrEmpty(response))
                {
                    // The token found here replaces the stored one, so later GetValueFromCode
                    // calls use credentials from this test.
                    token = JsonConvert.DeserializeObject<Entities.CommonEntity.MGATokenResponseEntity>(response.Trim()).Token;
                    break;
                }
                count++;

            } while (count < 3);

            // True whenever a response body was parsed to a token, which confirms that both the
            // address and the credentials were accepted.
            if (token == string.Empty) return false; else return true;
        }
        #endregion
    }
}
