using System;
using System.Collections.Generic;
using System.Net;
using Palladium.Entities;

namespace Palladium.Common.Services
{
    /// <summary>
    /// Talks to the Fortified EFT server that the tender types with Fortified EFT integration name
    /// (their ServerUrl): here, whether the server can be reached.
    /// </summary>
    public class FEFTServiceHelper
    {
        public FEFTServiceHelper(List<TenderTypesEntity> tenderTypes)
        {
        }

        /// <summary>True when the server at the address answers an HTTP request (any status); false when it cannot be reached.</summary>
        public bool IsFEFTConnection(string serverUrl)
        {
            try
            {
                var request = (HttpWebRequest)WebRequest.Create(serverUrl);
                request.Method = "GET";
                request.Timeout = 10000;
                using (request.GetResponse())
                    return true;
            }
            catch (WebException ex) when (ex.Response != null)
            {
                ex.Response.Dispose();
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }
    }
}
