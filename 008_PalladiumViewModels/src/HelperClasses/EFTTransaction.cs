/*
 * Runs one card payment against a remote EFT host over a raw TCP socket. The constructor
 * normalises the card, document and amount inputs and starts loading merchant, server, port,
 * timeout and terminal settings in the background, and eftTransact waits for that load before it
 * starts any socket I/O. eftTransact then drives a fixed exchange: connect, sign on to get a
 * session ID, send a purchase request, read the host's reply, send a completion, read again, then
 * sign off and close. Every outgoing message is pipe-delimited ASCII text with a six-digit length
 * prefix, and the public Report fields are filled along the way for printing a receipt afterwards.
 */
using Palladium.Common;
using System;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.ControlPanel;
using System.Collections.ObjectModel;
using Palladium.Entities;
using static Palladium.ViewModels.HelperClasses.EFTTransaction;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;

namespace Palladium.ViewModels.HelperClasses
{
    public class EFTTransaction
    {
        #region Variables

        private Socket socClient;
        private int port;
        private bool IsManual;
        private bool IsRefund;

        //Report variables

        private string sessionID = string.Empty;
        private string responseC = string.Empty;
        private string merchantID = string.Empty;
        private string terminalID = string.Empty;
        private string tradeRootServer = string.Empty;
        /// <summary>
        /// Seconds; SocketConnection multiplies it by 1000 for the socket send and receive
        /// timeouts. It stays at 10 unless a settings row replaces it.
        /// </summary>
        private int timeoutPeriod = 10; //10 seconds default
        private string responseMSG = string.Empty;
        /// <summary>
        /// Starts as the amount in minor units, such as "1250" for 12.50, and is overwritten by
        /// getPinPad with the amount the host returns.
        /// </summary>
        public string Amount = "0";
        private string CardNumber = string.Empty;
        private string ExpDate = string.Empty;
        private string CVVNumber = string.Empty;
        private string DocNumber = string.Empty;
        private string UniqueNumber = string.Empty;
        public string PosDrawer = string.Empty;
        /// <summary>
        /// Completed by GetEFTSettings with success or with its exception, so awaiting it in
        /// eftTransact either continues or rethrows the load failure.
        /// </summary>
        private readonly TaskCompletionSource<bool> settingsLoaded = new TaskCompletionSource<bool>();

        /// <summary>
        /// The Report fields stay empty until the request and reply steps of eftTransact fill them.
        /// </summary>
        public string ReportMerchantId = string.Empty;
        public string ReportTerminalId = string.Empty;
        public string ReportMerchantRef = string.Empty;
        public string ReportEMVAPPLabel = string.Empty;
        public string ReportEMVAID = string.Empty;
        public string ReportEMVTVR = string.Empty;
        public string ReportEMVTSI = string.Empty;
        public string ReportEMVTC = string.Empty;
        public string ReportPinStatement = string.Empty;
        public string ReportAuthorization = string.Empty;
        public string ReportUUID = string.Empty;
        public string ReportPOSEntryMode = string.Empty;
        public string ReportStatusSecond = string.Empty;
        public string ReportCardNumber = string.Empty;
        public string ReportStatusFirst = string.Empty;

        #endregion

        #region Methods

        /// <summary>
        /// The constructor returns before the settings have loaded, because GetEFTSettings is async
        /// void and is not awaited; call eftTransact to do the actual payment.
        /// </summary>
        public EFTTransaction(string cardNo, string expDate, string cvvNumber, string docNumber, bool isManual, decimal amount, bool isRefund = false, string posDrawer = "")
        {
            this.CardNumber = cardNo;
            this.ExpDate = expDate;
            this.CVVNumber = cvvNumber;
            // Dashes become zeros, then the number is left-padded to 12 characters, so "INV-123"
            // becomes "INV0123" and then "00000INV0123"; an empty value is left empty.
            this.DocNumber = docNumber.Replace('-', '0');
            if (!string.IsNullOrEmpty(this.DocNumber))
            {
                while (this.DocNumber.Length < 12)
                {
                    this.DocNumber = this.DocNumber.Insert(0, "0");
                }
            }
            // A 12-digit local timestamp such as "240315143005", sent as the merchant reference;
            // two transactions started in the same second get the same value.
            this.UniqueNumber = DateTime.Now.ToString("yyMMddHHmmss");
            this.IsManual = isManual;
            this.IsRefund = isRefund;            

            // Converts to minor units with the decimal Math.Round default (round half to even):
            // 12.50 gives "1250", and 12.345 gives 1234.5, which rounds to "1234".
            this.Amount = Math.Round(amount * 100).ToString();
            this.PosDrawer = posDrawer;

            this.GetEFTSettings();
        }

        /// <summary>
        /// Fills the connection fields and signals settingsLoaded; if the query or the decryption
        /// throws, the exception is stored in settingsLoaded instead of escaping the async void
        /// method.
        /// </summary>
        private async void GetEFTSettings()
        {
            try
            {
                TenderTypesDB _tenderTypesDB = new TenderTypesDB();

                var settings = await _tenderTypesDB.GetEFTSettings();

                var EFTSettings = new ObservableCollection<TenderTypesEntity>(settings);

                foreach (var item in EFTSettings)
                {
                    //decrypt settings to fill
                    item.MerchantId = EncryptionHelper.DecryptString(item.MerchantId, SystemVariables.PL_EncryptKeyOwnership);
                    // Merchant ID and server address are stored encrypted and are decrypted in
                    // place before use.
                    item.TradeRootServer = EncryptionHelper.DecryptString(item.TradeRootServer, SystemVariables.PL_EncryptKeyOwnership);                    
                }

                var posId = await _tenderTypesDB.GetPEDID(this.PosDrawer);

                // Only the first settings row is used. With no rows the server stays empty and the
                // port stays 0, so SocketConnection fails later.
                if (EFTSettings?.Count > 0)
                {
                    merchantID = EFTSettings[0].MerchantId;
                    // Right-pads with spaces to a fixed 15 characters, so "12345" becomes "12345"
                    // followed by ten spaces; longer IDs are left as they are.
                    if (merchantID.Length < 15)
                    {
                        for (int i = merchantID.Length; i < 15; i++)
                        {
                            merchantID += " ";
                        }
                    }

                    tradeRootServer = EFTSettings[0].TradeRootServer;
                    port = EFTSettings[0].EFTPort;
                    timeoutPeriod = EFTSettings[0].TimeoutPeriod;
                }

                // Set even when no settings row exists; it is the PED ID looked up for this POS
                // drawer.
                terminalID = posId;
                settingsLoaded.TrySetResult(true);
            }
            catch (Exception ex)
            {
                settingsLoaded.TrySetException(ex);
            }
        }

        /// <summary>
        /// Returns a pair: ["0","Approved"] when the host code is "00", otherwise ["1", host
        /// message]. The steps after the await run synchronously in a fixed order, because each one
        /// reads what the one before it stored.
        /// </summary>
        public async Task<string[]> eftTransact()
        {
            try
            {
                string[] result = new string[2];
                // A fixed one-second pause before waiting on the settings.
                await Task.Delay(1000);
                await settingsLoaded.Task;
                SocketConnection();
                SignOn();
                // Must come before the purchase request, because it stores the session ID that
                // every later message carries.
                SingOnResponse();
                if (IsManual)
                    PurchaseReqManual();
                else
                    PurchaseRequest();
                // Stores the host's code, amount and message, which PurchaseCompletion sends back
                // and the result check below reads.
                getPinPad();
                PurchaseCompletion();
                PurchaseResponse();
                SignOff();
                SignOffResponse();

                // When the reply had no '|', responseC is still empty, so the result is "1" with
                // an empty message.
                if (responseC == "00")
                {
                    result[0] = "0";
                    result[1] = "Approved";
                }
                else
                {
                    result[0] = "1";
                    result[1] = responseMSG;
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Opens an IPv4 TCP connection. IPAddress.Parse accepts only a literal IP address, not a
        /// host name. The timeouts make a blocking Receive throw SocketException after
        /// timeoutPeriod seconds, for example 10000 ms.
        /// </summary>
        public void SocketConnection()
        {
            try
            {
                //Create a Socket
                socClient = new Socket(AddressFamily.InterNetwork, SocketType.Stream, System.Net.Sockets.ProtocolType.IP);

                //Get end point
                IPEndPoint endPoint = new IPEndPoint(IPAddress.Parse(tradeRootServer), port);

                //Connect to the server
                socClient.ReceiveTimeout = timeoutPeriod * 1000;
                socClient.SendTimeout = timeoutPeriod * 1000;
                socClient.Connect(endPoint);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public void SignOn()
        {
            try
            {
                string result;
                // Framing example: with a 15-character merchant ID and terminal "T1", this body is
                // 25 characters, so the bytes sent are "000025G0800|...".
                String strMsg = "G0800" + "|" + merchantID + "|" + terminalID + "|";
                result = strMsg.Length.ToString();
                // Zero-pads the body length to six digits; the prefix does not count itself.
                while (result.Length < 6)
                {
                    result = "0" + result;
                }
                strMsg = result + strMsg;

                byte[] outBuffer = Encoding.ASCII.GetBytes(strMsg);
                socClient.Send(outBuffer);
            }
            catch (SocketException ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Makes a single Receive of up to 1024 bytes, so the loop body runs at most once. Field
        /// index 2 of the reply becomes the session ID; a shorter reply leaves it empty.
        /// </summary>
        public void SingOnResponse()
        {
            try
            {
                byte[] receiveBuffer = new byte[1024];
                int bytesReceived = socClient.Receive(receiveBuffer);
                string stringReponse = "";
                while (bytesReceived > 0)
                {
                    ASCIIEncoding encodingAscii = new ASCIIEncoding();
                    stringReponse += encodingAscii.GetString(receiveBuffer, 0, bytesReceived);
                    bytesReceived = 0;
                }
                String[] strLists = stringReponse.Split('|');
                if (strLists.Length > 2)
                {
                    sessionID = strLists[2];
                }
            }
            catch (SocketException ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Sends a card-read prompt for the current session, framed the same way as the other
        /// messages.
        /// </summary>
        public void CardRead()
        {
            try
            {
                string result;
                String strMsg = "E0940" + "|" + sessionID + "" + "|00|Please Swipe Card|";
                result = strMsg.Length.ToString();
                while (result.Length < 6)
                {
                    result = "0" + result;
                }
                strMsg = result + strMsg;

                byte[] outBuffer = Encoding.ASCII.GetBytes(strMsg);
                socClient.Send(outBuffer);
            }
            catch (SocketException ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Blocks for one reply and keeps nothing from it.
        /// </summary>
        public void Get950()
        {
            try
            {
                byte[] receiveBuffer = new byte[1024];
                int bytesReceived = socClient.Receive(receiveBuffer);
                string stringReponse = "";
                while (bytesReceived > 0)
                {
                    ASCIIEncoding encodingAscii = new ASCIIEncoding();
                    stringReponse += encodingAscii.GetString(receiveBuffer);
                    bytesReceived--;
                }
            }
            catch (SocketException ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Cast to int when the request is built: a refund sends "20", and goods and services send
        /// 0 with "0" appended, which is also two digits, "00".
        /// </summary>
        public enum TransactionType
        {
            GoodsAndServices = 0,
            Refund = 20
        }

        /// <summary>
        /// Builds the card-present request with entry field "81" and the refund or sale type code.
        /// It records merchant, terminal and reference for the receipt.
        /// </summary>
        public void PurchaseRequest()
        {
            try
            {
                string result;

                String strMsg = string.Empty;

                if (IsRefund)
                {
                    strMsg = "E0200" + "|" + sessionID + "" + "|||" + merchantID + "|" + terminalID + "|" + UniqueNumber + "|81|" + Amount + "|||||||||" + (int)TransactionType.Refund + "||||710|||";
                }
                else
                {
                    strMsg = "E0200" + "|" + sessionID + "" + "|||" + merchantID + "|" + terminalID + "|" + UniqueNumber + "|81|" + Amount + "|||||||||" + (int)TransactionType.GoodsAndServices + "0" + "||||710|||";
                }
                ReportMerchantId = merchantID;
                ReportTerminalId = terminalID;
                ReportMerchantRef = UniqueNumber;
                result = strMsg.Length.ToString();
                while (result.Length < 6)
                {
                    result = "0" + result;
                }
                strMsg = result + strMsg;

                byte[] outBuffer = Encoding.ASCII.GetBytes(strMsg);
                socClient.Send(outBuffer);
            }
            catch (SocketException ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Keyed-entry variant: it puts the card number, expiry and CVV into the message, sends
        /// entry field "30", and always uses the "00" type code.
        /// </summary>
        public void PurchaseReqManual()
        {
            try
            {
                string result;
                String strMsg = "E0200" + "|" + sessionID + "" + "|||" + merchantID + "|" + terminalID + "|" + UniqueNumber + "|30|" + Amount + "|" + CardNumber + "|" + ExpDate + "|" + CVVNumber + "||||||" + (int)TransactionType.GoodsAndServices + "0" + "||||710|||";
                ReportMerchantId = merchantID;
                ReportTerminalId = terminalID;
                ReportMerchantRef = UniqueNumber;
                result = strMsg.Length.ToString();
                while (result.Length < 6)
                {
                    result = "0" + result;
                }
                strMsg = result + strMsg;

                byte[] outBuffer = Encoding.ASCII.GetBytes(strMsg);
                socClient.Send(outBuffer);
            }
            catch (SocketException ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Reads the host's reply to the purchase request with a single Receive. The split indices
        /// need at least 38 fields, and a shorter reply throws IndexOutOfRangeException, which the
        /// SocketException catch does not handle, so it propagates out of eftTransact.
        /// </summary>
        public void getPinPad() // Wait for 950
        {
            try
            {
                byte[] receiveBuffer = new byte[1024];
                int bytesReceived = socClient.Receive(receiveBuffer);
                string stringReponse = "";
                while (bytesReceived > 0)
                {
                    ASCIIEncoding encodingAscii = new ASCIIEncoding();
                    stringReponse += encodingAscii.GetString(receiveBuffer, 0, bytesReceived);
                    bytesReceived = 0;
                }
                // A reply without '|' leaves every field unchanged.
                if (stringReponse.Contains("|"))
                {
                    string[] splitStrs = stringReponse.Split('|');
                    // Index 1 is the response code, 4 the amount, 6 the message and 7 the
                    // authorization; the EMV and receipt fields come from the higher indices.
                    responseC = splitStrs[1];
                    Amount = splitStrs[4];
                    responseMSG = splitStrs[6];
                    ReportEMVAPPLabel = splitStrs[21];
                    ReportEMVAID = splitStrs[17];
                    ReportEMVTVR = splitStrs[18];
                    ReportEMVTSI = splitStrs[19];
                    ReportEMVTC = splitStrs[20];
                    ReportPinStatement = splitStrs[28];
                    ReportAuthorization = splitStrs[7];
                    ReportCardNumber = splitStrs[5];
                    ReportUUID = splitStrs[34];
                    ReportPOSEntryMode = splitStrs[37];
                    ReportStatusSecond = splitStrs[6];
                }
            }
            catch (SocketException ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Blocks for the reply to the completion message and keeps nothing from it.
        /// </summary>
        public void PurchaseResponse()
        {
            try
            {
                byte[] receiveBuffer = new byte[1024];
                int bytesReceived = socClient.Receive(receiveBuffer);
                string stringReponse = "";
                while (bytesReceived > 0)
                {
                    ASCIIEncoding encodingAscii = new ASCIIEncoding();
                    stringReponse += encodingAscii.GetString(receiveBuffer);
                    bytesReceived--;
                }
            }
            catch (SocketException ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Returns the host's response code and amount from getPinPad, so it must run after that
        /// step; it also records that code as the first receipt status.
        /// </summary>
        public void PurchaseCompletion()
        {
            try
            {
                string result;
                String strMsg = "E0202" + "|" + responseC + "|" + sessionID + "" + "||" + Amount + "||";
                ReportStatusFirst = responseC;
                result = strMsg.Length.ToString();
                while (result.Length < 6)
                {
                    result = "0" + result;
                }
                strMsg = result + strMsg;

                byte[] outBuffer = Encoding.ASCII.GetBytes(strMsg);
                socClient.Send(outBuffer);
            }
            catch (SocketException ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Blocks for one reply and keeps nothing from it.
        /// </summary>
        public void PurchaseConfirmation()
        {
            try
            {
                byte[] receiveBuffer = new byte[1024];
                int bytesReceived = socClient.Receive(receiveBuffer);
                string stringReponse = "";
                while (bytesReceived > 0)
                {
                    ASCIIEncoding encodingAscii = new ASCIIEncoding();
                    stringReponse += encodingAscii.GetString(receiveBuffer);
                    bytesReceived--;
                }
            }
            catch (SocketException ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Ends the session that SingOnResponse opened.
        /// </summary>
        public void SignOff()
        {
            try
            {
                string result;
                String strMsg = "G0801" + "|" + sessionID + "" + "|";
                result = strMsg.Length.ToString();
                while (result.Length < 6)
                {
                    result = "0" + result;
                }
                strMsg = result + strMsg;

                byte[] outBuffer = Encoding.ASCII.GetBytes(strMsg);
                socClient.Send(outBuffer);
            }
            catch (SocketException ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Reads the sign-off reply and then closes the socket, ending the connection opened by
        /// SocketConnection.
        /// </summary>
        public void SignOffResponse()
        {
            try
            {
                byte[] receiveBuffer = new byte[1024];
                int bytesReceived = socClient.Receive(receiveBuffer);
                string stringReponse = "";
                while (bytesReceived > 0)
                {
                    ASCIIEncoding encodingAscii = new ASCIIEncoding();
                    stringReponse += encodingAscii.GetString(receiveBuffer);
                    bytesReceived--;
                }
                // The only place where the socket is closed.
                socClient.Close();
            }
            catch (SocketException ex)
            {
                throw ex;
            }
        }

        #endregion
    }
}
