/*
 * Sends queued outgoing SMS messages and collects incoming replies through one of two providers
 * picked by the stored SMS control settings, and reports the account's credit balance.
 * SendAndReceive loads the control record, decrypts its password, sends each waiting message,
 * records the sent ones, then for the default provider reads replies, stores them and advances the
 * last receive id. CheckCredits loads the same record and asks the chosen provider for a balance.
 * For the API-based provider, both first ping a relay service and then post JSON to it, reading
 * its short replies by string offsets.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Threading.Tasks;
using Palladium.Entities;
using System.Collections.ObjectModel;
using Palladium.DataAccess.Repository.SMS;
using Palladium.DataAccess.Repository;
using Microsoft.VisualBasic;
using Palladium.Common.Shared;
using Palladium.Common.Helpers;
using System.Net;
using System.IO;
using System.Data;
using System.Windows;



namespace Palladium.ViewModels.HelperClasses
{
  /// <summary>
  /// Stateless between calls apart from smsControl, which each entry point reloads from the
  /// database before use.
  /// </summary>
  public class SMSGateway
  {
    #region Field
    #pragma warning disable CS0414
    private SMSMessagesDB _smsMessagesdb = new SMSMessagesDB();
    private CommonAccessDB _commonAccessDB = new CommonAccessDB();
    /// <summary>
    /// Shared by SendAndReceive and CheckCredits; after loading it holds the decrypted password, so
    /// it is only valid for the call that loaded it.
    /// </summary>
    private SMSControlEntity smsControl;
    #pragma warning restore CS0414 

    #endregion

    #region Method   
  
    #region [SendAndReceive]
    internal async Task SendAndReceive()
    {
      try
      {
        // The control record chooses the provider and supplies the credentials; with no record
        // there is nothing to send with, so the call stops with a user-facing exception.
        smsControl = await _commonAccessDB.GetSMSControlData();

        if (smsControl == null)
          throw new InvalidUserOperationException(ExceptionMessage.SMSNotSetupMessage);

        // Do encryption / decryption for storage
        try
        {
          // If decryption throws, the empty catch keeps the stored value unchanged and the call
          // goes on with it.
          smsControl.SMSPwd = EncryptionHelper.DecryptString(smsControl.SMSPwd, SystemVariables.PL_EncryptKeyOwnership);
        }
        catch { };

        // Checked after decryption but before any message is read, so a disabled gateway sends
        // nothing and reads no replies.
        if (smsControl.DisableSMS)
          throw new InvalidUserOperationException(ExceptionMessage.SMSDisabled);

        // Filled only by the default-provider branch: one line per failing cell number, shown in
        // one message box at the end.
        string _messageResult = ""; // To store all numbers that errored
        int _displayMessageLength = 25; // To shorten message to specific length

        // *** SEND MESSAGES ***        
        ObservableCollection<SMSMessagesEntity> _allMessages = new ObservableCollection<SMSMessagesEntity>(await _smsMessagesdb.GetSMSMessages());
        // Waiting means not yet processed and not itself a reply; replies stored by the receive
        // step below are saved as processed replies, so they never come back here.
        ObservableCollection<SMSMessagesEntity> _waitingMessages = new ObservableCollection<SMSMessagesEntity>(_allMessages.Where(a => a.IsProcessed == false && a.IsReply == false));

        // An empty Provider falls back to the default provider, so older control records without a
        // provider value keep working.
        if (smsControl.Provider == "SMSPortal" || string.IsNullOrEmpty(smsControl.Provider))
        {
          // Send Messages
          SendSMS _sendClass = new SendSMS();

          try
          {
            foreach (SMSMessagesEntity messageEntity in _waitingMessages)
            {
              // For this provider the returned server message id becomes the stored ServerResponse
              // text.
              long _serverMsgId = _sendClass.SingleSMS(smsControl.SMSUser, smsControl.SMSPwd, messageEntity.CellNumber, messageEntity.Message);
              messageEntity.ServerResponse = _serverMsgId.ToString();

              // Check for errors
              if (Information.IsNumeric(_serverMsgId))
                messageEntity.IsSent = true;
              else
              {
                // Only the first failure per cell number is listed. Example: a 40-character
                // message is shown as its first 25 characters followed by "...", while a
                // 20-character one is shown whole.
                if(!_messageResult.Contains(messageEntity.CellNumber))
                  _messageResult = _messageResult + messageEntity.CellNumber + " :  " + (messageEntity.Message.Length > _displayMessageLength ? messageEntity.Message.Substring(0, _displayMessageLength) + "..." : messageEntity.Message) + Environment.NewLine;
              }
            }
            goto AfterSend;
          }
          catch (Exception)
          {
            // On an exception part way through the loop, the messages already marked sent are
            // saved before rethrowing, so the partial progress is recorded and the receive step is
            // skipped.
            List<SMSMessagesEntity> _sentSoFar = _waitingMessages.Where(m => m.IsSent == true).ToList();
            if (_sentSoFar.Count > 0)
              await _smsMessagesdb.UpdateSentMessages(_sentSoFar);
            throw;
          }
        }
        else if (smsControl.Provider == "Infobip")
        {
          try
          {            
            // SMSAPIRunning returns true or throws, so when the relay is down the exception leaves
            // this method and no message is attempted.
            if(SMSAPIRunning())
            {              
              foreach (SMSMessagesEntity messageEntity in _waitingMessages)
              {
                // A failure on one message is shown in a dialog and the loop goes on to the next;
                // that message's IsSent is left as it was, so it stays out of the saved list
                // below.
                try
                {
                  // Check for errors - On single message errors continue to avoid skipping to the next message
                  messageEntity.IsSent = InfobipSingleSMS(smsControl.SMSUser, smsControl.SMSPwd, smsControl.Sender, messageEntity.Message, messageEntity.CellNumber);
                }
                catch(Exception cc)
                {
                  CustomControls.ErrorDialog.ShowDialog(cc, false);
                }
              } 
              goto AfterSend; 
            }            
          }          
          catch (Exception)
          {
            throw;
          }
        }

        // Both provider branches join here; with any other Provider value nothing was sent and the
        // successful list is empty.
        AfterSend:
        // Save Sent Messages that is succesfull
        List<SMSMessagesEntity> _successfullMessages = _waitingMessages.Where(m => m.IsSent == true).ToList();
        // Only messages flagged sent are saved; unsent ones keep their stored state and are picked
        // up again on a later run.
        if (_successfullMessages != null && _successfullMessages.Count > 0)
          await _smsMessagesdb.UpdateSentMessages(_successfullMessages);

        // *** RECEIVE REPLIES ***
        ObservableCollection<SMSMessagesEntity> _replyMessages = new ObservableCollection<SMSMessagesEntity>();

        if (smsControl.Provider == "SMSPortal" || string.IsNullOrEmpty(smsControl.Provider))
        {
          SendSMS sendClass = new SendSMS();

          // ReceiveID from the control record is passed along with the credentials when fetching
          // the replies table.
          DataTableReader rdr = sendClass.RepliesDataset(smsControl.SMSUser, smsControl.SMSPwd, smsControl.ReceiveID).CreateDataReader();
          if (rdr.HasRows)
          {
            while (rdr.Read())
            {
              SMSMessagesEntity entity = new SMSMessagesEntity();

              // Get ServerID
              if (!rdr.IsDBNull(0))
              {
                // Column 0 is kept only if it converts to an int; a null or non-numeric id is
                // stored as "0".
                try
                {
                  string serverId = Convert.ToInt32(rdr[0]).ToString();
                  entity.ServerID = serverId;
                }
                catch
                {
                  entity.ServerID = "0";
                }
              }
              else
              {
                entity.ServerID = "0";
              }

              entity.CellNumber = Convert.ToString(rdr[2]);
              // A number beginning "+27" is rewritten to a leading zero: "+27" followed by nine
              // digits becomes "0" followed by the same nine digits.
              if (entity.CellNumber.StartsWith("+27"))
                entity.CellNumber = "0" + entity.CellNumber.Substring(3);
              string message = Convert.ToString(rdr[3]);
              // The reply text is joined with column 5 under an "ORIG MESSAGE" marker, then capped
              // at 2000 characters.
              message = message + "  ORIG MESSAGE: " + Convert.ToString(rdr[5]);
              if (message.Length > 2000)
                message = message.Substring(0, 2000);
              entity.Message = message;
              entity.SentDate = Convert.ToDateTime(rdr[7]);
              string sentBy = Convert.ToString(rdr[4]);
              // The sender text is cut to its first 50 characters.
              entity.SentBy = sentBy.Length > 50 ? sentBy.Substring(0, 50) : sentBy;
              entity.IsProcessed = true; // Marked as processed since it is a reply message
              entity.IsReply = true; // Marked as reply message
              _replyMessages.Add(entity);
            }
          }
          // The reader is closed whether or not it had rows.
          rdr.Close();
        }
        else if (smsControl.Provider == "Infobip")
        {
          // NO RESPONSES FOR INFOBIP NO FUNCTIONS ARE NEEDED HERE AT THE MOMENT
        }

        foreach (SMSMessagesEntity _replyMessage in _replyMessages)
        {
          // Each reply is stored one at a time, awaited in order.
          await _smsMessagesdb.AddSMSMessage(_replyMessage);
        }

        // Update Last ReceiveID
        if (_replyMessages.Count > 0)
          await _smsMessagesdb.UpdateLastReceiveId(_replyMessages.Max(m => Convert.ToInt64(m.ServerID)));


        // Collect un-sent messages and show to the user with the number and a part of the message to indicate the error
        List<SMSMessagesEntity> _unSuccessfullMessages = _waitingMessages.Where(m => m.IsSent != true).ToList();

        if (_messageResult.Length > 0)
        {
          // Shown only for failures gathered by the default-provider branch; failures in the other
          // branch were already shown one by one.
          MessageBox.Show(string.Format(SystemVariables.MessageNotSent, _messageResult), SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
        }
      }
      catch (Exception ex)
      {
        throw ex;
      }
    }
    #endregion

    #region [CheckCredits]
    /// <summary>
    /// Returns the provider's credit count as an int, after the same control-record load and
    /// password decryption that SendAndReceive does.
    /// </summary>
    internal async Task<int> CheckCredits()
    {
      try
      {
        smsControl = await _commonAccessDB.GetSMSControlData();

        if (smsControl == null)
          throw new InvalidUserOperationException(ExceptionMessage.SMSNotSetupMessage);

        // Do encryption / decryption for storage
        try
        {
          smsControl.SMSPwd = EncryptionHelper.DecryptString(smsControl.SMSPwd, SystemVariables.PL_EncryptKeyOwnership);
        }
        catch { };

        if (smsControl.Provider == "SMSPortal" || string.IsNullOrEmpty(smsControl.Provider))
        {
          SendSMS sendClass = new SendSMS();

          string result = sendClass.CheckCredits(smsControl.SMSUser, smsControl.SMSPwd);

          // A non-numeric reply is taken as a credential failure, and the text is not converted.
          if (!Information.IsNumeric(result))
            throw new SMSGatewayException(ExceptionMessage.SMSGatewayCredentialFailure);

          return Convert.ToInt32(result);
        }
        else
        {
          // SMSAPIRunning either returns true or throws, so this branch ends by returning a credit
          // value or by throwing.
          if(SMSAPIRunning())
          {
            try
            {
              // Getting Credits
              int _credit;
              // The balance text must parse as a whole int. Example: a balance read as "12.5"
              // fails TryParse and raises the base URL / API key exception.
              if (!int.TryParse(InfobipCredits(smsControl.SMSUser, smsControl.SMSPwd), out _credit))
                throw new SMSGatewayException("Base URL / API Key failure.");

              return _credit;
            }
            catch (Exception ex)
            {
              throw ex;
            }
          }
        }

        return 0;
      }
      catch (Exception ex)
      {
        throw ex;
      }
    }
    #endregion    

    // New SMS API - Check if you can reach the service first
    public bool SMSAPIRunning()
    {
      // Returns true only when the ping body reports success; every other outcome ends in an
      // exception, so callers never see false.
      try
      {
        // SMS API Url
        string url = @"https://smsapi-test.example:61029/PalladSMSAPI/ping";

        // Use securityProtocol which supports most secure type of communication over HTTPS
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;

        // Setting SecurityProtocol on ServicePointManager is process-wide and affects every later
        // request in the application, not just this one.
        var httpWebRequest = (HttpWebRequest)WebRequest.Create(url);
        httpWebRequest.Method = "GET";
        // A redirect is not followed, and the ping waits at most 10000 ms, which is 10 seconds.
        httpWebRequest.AllowAutoRedirect = false;
        httpWebRequest.Timeout = 10000;

        // Receive response
        using (var httpResponse = (HttpWebResponse)httpWebRequest.GetResponse())
        {
          using (var streamReader = new StreamReader(httpResponse.GetResponseStream()))
          {
            string result = streamReader.ReadToEnd();
            // The value is cut out by offsets rather than parsed as JSON. For a body like
            // {"isSuccess":true,"message":"ok"}, skipping 11 characters from the key leaves
            // true,"message"...; "MESSAGE" then sits at index 6, and 6 minus 2 leaves "true".
            string isSuccess = result.Substring(result.ToUpper().IndexOf("ISSUCCESS") + 11);
            isSuccess = isSuccess.Substring(0, isSuccess.ToUpper().IndexOf("MESSAGE") - 2);

            // The comparison ignores case, so "true" and "True" both count as success.
            if (isSuccess.ToUpper() == "TRUE")
              return true;
            else
              throw new InvalidOperationException("The SMS API Service Is Not Running.");
          }
        }
      }
      catch
      {
        throw;
      }
    }



    // [Infobip SMS Functions Start] - New SMS API
    public string InfobipCredits(string strBaseUrl, string strAPIKey)
    {
      // SMS API Url
      string url = @"https://smsapi-test.example:61029/PalladSMSAPI/api/infobip/account/balance";

      try
      {
        // The anonymous type's property names become the JSON keys, for example
        // {"BaseUrl":...,"APIKey":...}.
        var data = new
        {
          BaseUrl = strBaseUrl,
          APIKey = strAPIKey          
        };

        // create instance of json serializer
        var js = new System.Web.Script.Serialization.JavaScriptSerializer();
        string myJSONString = js.Serialize(data);   // Serialize to JSON string

        // Use securityProtocol which supports most secure type of communication over HTTPS
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;

        // Send data
        var httpWebRequest = (HttpWebRequest)WebRequest.Create(url);
        httpWebRequest.Method = "POST";
        httpWebRequest.ContentType = "application/json";
        httpWebRequest.Accept = "application/json";

        byte[] bytes = System.Text.Encoding.UTF8.GetBytes(myJSONString);
        // ContentLength is the UTF-8 byte count, not the string length, because non-ASCII
        // characters take more than one byte, and it must be set before the request stream is
        // opened.
        httpWebRequest.ContentLength = bytes.Length;

        // Write and Send Data
        using (var sendStream = httpWebRequest.GetRequestStream())
        {
          sendStream.Write(bytes, 0, bytes.Length);
        }

        // Receive response
        using (var httpResponse = (HttpWebResponse)httpWebRequest.GetResponse())
        {
          using (var streamReader = new StreamReader(httpResponse.GetResponseStream()))
          {
            string result = streamReader.ReadToEnd();
            // Same offset scheme as the ping. For {"balance":12.5,"currency":"X"}, skipping 9 from
            // "BALANCE" leaves 12.5,"currency"...; "CURRENCY" is at index 6, and cutting 2 before
            // it returns "12.5" as text.
            string balance = result.Substring(result.ToUpper().IndexOf("BALANCE") + 9);
            balance = balance.Substring(0, balance.ToUpper().IndexOf("CURRENCY") - 2);
            return balance;
          }
        }
      }
      catch (WebException ex)
      {
        // When the server answered with an error status, its body is put into the exception
        // message; otherwise only the transport error text is used.
        if (ex.Response != null)
        {
          using (var streamReader = new StreamReader(ex.Response.GetResponseStream()))
          {
            throw new InvalidOperationException("Error: " + streamReader.ReadToEnd());
          }
        }
        else
        {
          throw new InvalidOperationException("Request failed: " + ex.Message);
        }
      }
      catch (Exception ex)
      {
        // Any other failure, including a substring error on an unexpected body, is rewrapped with
        // only its message, so the original stack trace is not carried along.
        throw new InvalidOperationException("Unexpected error: " + ex.Message);
      }
    }
    // New SMS API
    internal bool InfobipSingleSMS(string strBaseUrl, string strAPIKey, string strSender, string strMessage, string strRecipient)
    {
      //Url
      string url = @"https://smsapi-test.example:61029/PalladSMSAPI/api/infobip/sms/single";

      try
      {
        // Carries the provider credentials along with the message, so the relay service needs no
        // stored credentials of its own.
        var data = new
        {
          Sender = strSender,
          Recipient = strRecipient,
          Message = strMessage,
          BaseUrl = strBaseUrl,
          APIKey = strAPIKey
        };

        // create instance of json serializer
        var js = new System.Web.Script.Serialization.JavaScriptSerializer();
        string myJSONString = js.Serialize(data);   // Serialize to JSON string

        // Use securityProtocol which supports most secure type of communication over HTTPS
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;

        // Send data
        var httpWebRequest = (HttpWebRequest)WebRequest.Create(url);
        httpWebRequest.Method = "POST";
        httpWebRequest.ContentType = "application/json";
        httpWebRequest.Accept = "application/json";

        byte[] bytes = System.Text.Encoding.UTF8.GetBytes(myJSONString);
        httpWebRequest.ContentLength = bytes.Length;

        // Write and Send Data
        using (var sendStream = httpWebRequest.GetRequestStream())
        {
          sendStream.Write(bytes, 0, bytes.Length);
        }

        // Receive response
        using (var httpResponse = (HttpWebResponse)httpWebRequest.GetResponse())
        {
          using (var streamReader = new StreamReader(httpResponse.GetResponseStream()))
          {
            string result = streamReader.ReadToEnd();
            string isSuccess = result.Substring(result.ToUpper().IndexOf("ISSUCCESS") + 11);
            isSuccess = isSuccess.Substring(0, isSuccess.ToUpper().IndexOf("MESSAGE") - 2);

            // Any value other than "true" throws. Because that throw happens inside the try, the
            // general catch below rewraps it, and callers see "Unexpected error: Sending SMS
            // failure."
            if (isSuccess.ToUpper() == "TRUE")
              return true;
            else
              throw new InvalidOperationException("Sending SMS failure.");
          }
        }
      }
      catch (WebException ex)
      {
        if (ex.Response != null)
        {
          using (var streamReader = new StreamReader(ex.Response.GetResponseStream()))
          {
            throw new InvalidOperationException("Error: " + streamReader.ReadToEnd());
          }
        }
        else
        {
          throw new InvalidOperationException("Request failed: " + ex.Message);
        }
      }
      catch (Exception ex)
      {
        throw new InvalidOperationException("Unexpected error: " + ex.Message);
      }
    }
    // New SMS API
    internal bool InfobipBulkSMS(string strBaseUrl, string strAPIKey, string strSender, string strMessage, string[] strRecipients)
    {
      //Url
      string url = @"https://smsapi-test.example:61029/PalladSMSAPI/api/infobip/sms/bulk";

      try
      {
        var data = new
        {
          Sender = strSender,
          Recipients = strRecipients,
          Message = strMessage,
          BaseUrl = strBaseUrl,
          APIKey = strAPIKey          
        };

        // create instance of json serializer
        var js = new System.Web.Script.Serialization.JavaScriptSerializer();
        string myJSONString = js.Serialize(data);   // Serialize to JSON string

        // Use securityProtocol which supports most secure type of communication over HTTPS
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;

        // Send data
        var httpWebRequest = (HttpWebRequest)WebRequest.Create(url);
        httpWebRequest.Method = "POST";
        httpWebRequest.ContentType = "application/json";
        httpWebRequest.Accept = "application/json";

        byte[] bytes = System.Text.Encoding.UTF8.GetBytes(myJSONString);
        httpWebRequest.ContentLength = bytes.Length;

        // Write and Send Data
        using (var sendStream = httpWebRequest.GetRequestStream())
        {
          sendStream.Write(bytes, 0, bytes.Length);
        }

        // Receive response
        using (var httpResponse = (HttpWebResponse)httpWebRequest.GetResponse())
        {
          using (var streamReader = new StreamReader(httpResponse.GetResponseStream()))
          {
            string result = streamReader.ReadToEnd();
            string isSuccess = result.Substring(result.ToUpper().IndexOf("ISSUCCESS") + 11);
            isSuccess = isSuccess.Substring(0, isSuccess.ToUpper().IndexOf("MESSAGE") - 2);

            // One success flag covers the whole batch; a failure gives no per-recipient result.
            if (isSuccess.ToUpper() == "TRUE")
              return true;
            else
              throw new InvalidOperationException("Sending SMS failure.");
          }
        }
      }
      catch (WebException ex)
      {
        if (ex.Response != null)
        {
          using (var streamReader = new StreamReader(ex.Response.GetResponseStream()))
          {
            throw new InvalidOperationException("Error: " + streamReader.ReadToEnd());
          }
        }
        else
        {
          throw new InvalidOperationException("Request failed: " + ex.Message);
        }
      }
      catch (Exception ex)
      {
        throw new InvalidOperationException("Unexpected error: " + ex.Message);
      }
    }
    // [Infobip SMS Functions End] - New SMS API

    #endregion
  }
}
