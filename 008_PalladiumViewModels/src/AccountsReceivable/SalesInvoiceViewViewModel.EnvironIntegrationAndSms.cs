/*
 * Sends a sales document's waybill to a courier web service and stores an automatic SMS for the
 * document's customer. EnvironIntegrationProcess reads the selected delivery method and the parcel
 * rows for DocNumber, and fills a waybill header by reflection on either the live or the non-live
 * service type. It submits the header, and on an accepted header it submits one detail entry per
 * parcel, then updates the stored order or invoice. SendSMSIfNecessary picks the message text for
 * the current transaction type from the default options and passes it to SMSMessageInsert. Both
 * methods read shared view-model state such as DocNumber, _transactionType and Total, and show
 * caught exceptions through ErrorDialog instead of passing them to the caller.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Documents;
using System.Windows.Forms;
using DevExpress.Mvvm.POCO;
using DevExpress.Xpf.PivotGrid.Printing.Native;
using GalaSoft.MvvmLight.Command;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        #region "Methods"

        /// <summary>
        /// Returns without calling either service when the delivery method has environment
        /// integration turned off. Any exception, including the user-facing ones raised below, ends
        /// in ErrorDialog, so the returned task completes normally for the caller.
        /// </summary>
        private async Task EnvironIntegrationProcess()
        {
            try
            {
                // Typed as object so the same reflection calls can fill either WBHInfo type; the
                // casts before submitWBH rely on isCourierLive matching the type created here.
                object setWBHInfo = new object();
                bool isCourierLive = false;
                string responseData = String.Empty;
                string responseCode = String.Empty;

                string customerRef = Reference;

                DeliveryMethodsEntity deliveryMethodData = await _salesDB.GetDeliveryData(SelectedDeliveryMethod);

                // Both parcel lists are loaded in full and filtered by DocNumber in memory: the
                // invoice list by InvDocID, the order list by OrdDocID.
                List<InvoiceDocParcelsEntity> invDocParcelsIDByDocID = (await _commonAccessDB.GetAllInvoiceDocParcelsID()).ToList();
                List<InvoiceDocParcelsEntity> ordDocParcelsIDByDocID = (await _commonAccessDB.GetAllOrderDocParcelsID()).ToList();

                if (deliveryMethodData != null)
                {
                    // IsMethod picks the live service types; when it is false, every call below
                    // goes to the non-live WBHService and WBDService types.
                    if (deliveryMethodData.IsMethod)
                        isCourierLive = true;

                    if (!deliveryMethodData.IsEnableEnvironment)
                        return;

                    if (isCourierLive)
                        setWBHInfo = new WBHServiceLive.WBHInfo();
                    else
                        setWBHInfo = new WBHService.WBHInfo();

                    // DocNumber needs a '-', or data[1] throws IndexOutOfRangeException, which
                    // reaches the outer handler. For example, prefix "WB" and DocNumber "INV-1050"
                    // give waybill "WB1050".
                    var data = DocNumber.Split('-');

                    // This changes CourierPrefix on the loaded entity itself, so each parcel entry
                    // built later reads this same combined waybill number.
                    deliveryMethodData.CourierPrefix += data[1];

                    //sender details
                    setWBHInfo.GetType().GetProperty("WaybillNo").SetValue(setWBHInfo, deliveryMethodData.CourierPrefix);
                    // Each property name must exist on the WBHInfo type, or GetProperty returns
                    // null and SetValue throws. Add2, Add3 and HomeTel are sent blank.
                    setWBHInfo.GetType().GetProperty("SenderAdd1").SetValue(setWBHInfo, deliveryMethodData.CourierSenderAdd1);
                    setWBHInfo.GetType().GetProperty("SenderAdd2").SetValue(setWBHInfo, String.Empty);
                    setWBHInfo.GetType().GetProperty("SenderAdd3").SetValue(setWBHInfo, String.Empty);
                    setWBHInfo.GetType().GetProperty("SenderAdd4").SetValue(setWBHInfo, deliveryMethodData.CourierSenderAdd4);
                    setWBHInfo.GetType().GetProperty("SenderAdd5").SetValue(setWBHInfo, deliveryMethodData.CourierSenderAdd5);
                    setWBHInfo.GetType().GetProperty("SenderAccNo").SetValue(setWBHInfo, deliveryMethodData.CourierSenderAccNo);
                    setWBHInfo.GetType().GetProperty("SenderSite").SetValue(setWBHInfo, deliveryMethodData.CourierSenderWebsite);
                    setWBHInfo.GetType().GetProperty("SenderCompany").SetValue(setWBHInfo, deliveryMethodData.CourierSenderCompany);
                    setWBHInfo.GetType().GetProperty("SenderWorkTel").SetValue(setWBHInfo, deliveryMethodData.CourierSenderWorkTel);
                    setWBHInfo.GetType().GetProperty("SenderHomeTel").SetValue(setWBHInfo, String.Empty);

                    setWBHInfo.GetType().GetProperty("ServiceType").SetValue(setWBHInfo, deliveryMethodData.CourierServiceType);
                    setWBHInfo.GetType().GetProperty("StoreCode").SetValue(setWBHInfo, deliveryMethodData.CourierStoreCode);
                    setWBHInfo.GetType().GetProperty("CustomerRef").SetValue(setWBHInfo, customerRef);
                }

                CustomerEntity custData = await _commonAccessDB.GetCustomerAccountInfo(CustName);

                InvoiceDocParcelsEntity docParcelData = new InvoiceDocParcelsEntity();

                // Any type other than an invoice reads the order list. FirstOrDefault gives null
                // when no parcel row matches DocNumber, and that skips the receiver block below.
                if (_transactionType == ARSalesType.InvoiceTransaction)
                    docParcelData = invDocParcelsIDByDocID.Where(x => x.InvDocID == DocNumber).FirstOrDefault();
                else
                    docParcelData = ordDocParcelsIDByDocID.Where(x => x.OrdDocID == DocNumber).FirstOrDefault();

                // The receiver fields are filled only when both a parcel row and a customer
                // account are found; otherwise the header goes out with only the fields set above.
                if (docParcelData != null && custData != null)
                {
                    //receiver details
                    setWBHInfo.GetType().GetProperty("ReceiverAdd1").SetValue(setWBHInfo, docParcelData.ReceiverAddr1);
                    setWBHInfo.GetType().GetProperty("ReceiverAdd2").SetValue(setWBHInfo, docParcelData.ReceiverAddr2);
                    setWBHInfo.GetType().GetProperty("ReceiverAdd3").SetValue(setWBHInfo, docParcelData.ReceiverAddr3);
                    setWBHInfo.GetType().GetProperty("ReceiverAdd4").SetValue(setWBHInfo, docParcelData.ReceiverAddr4);
                    setWBHInfo.GetType().GetProperty("ReceiverAdd5").SetValue(setWBHInfo, docParcelData.ReceiverAddr5);
                    setWBHInfo.GetType().GetProperty("ReceiverContactPerson").SetValue(setWBHInfo, custData.CustomerDesc);
                    setWBHInfo.GetType().GetProperty("ReceiverCell").SetValue(setWBHInfo, custData.Phone);

                    // Misc carries the customer name, while the contact person gets CustomerDesc.
                    setWBHInfo.GetType().GetProperty("Misc").SetValue(setWBHInfo, custData.CustomerName);
                }

                responseData = String.Empty;
                responseCode = String.Empty;

                // Both clients are built, but only the one that matches isCourierLive is called.
                // The code and the data come back through the ref parameters.
                WBHServiceLive.SetWBH webServiceLive = new WBHServiceLive.SetWBH();
                WBHService.SetWBH webService = new WBHService.SetWBH();

                try
                {
                    if (isCourierLive)
                        webServiceLive.submitWBH((WBHServiceLive.WBHInfo)setWBHInfo, ref responseCode, ref responseData);
                    else
                        webService.submitWBH((WBHService.WBHInfo)setWBHInfo, ref responseCode, ref responseData);
                }
                catch (Exception ex)
                {
                    // The exception text is matched against known fragments. A connection failure
                    // becomes the internet-check message, and the four address or HTTP problems
                    // become the invalid WBH address message. Anything else is rethrown to the
                    // outer handler.
                    if (ex.Message.Contains(ExceptionMessage.UnableToConnectRemoteServer))
                        throw new InvalidUserOperationException(ExceptionMessage.CheckInternetConnection);
                    else if (ex.Message.Contains(ExceptionMessage.HTTPstatusNotFoundMessage))
                        throw new InvalidUserOperationException(ExceptionMessage.InvalidSetWBHURI);
                    else if (ex.Message.Contains(ExceptionMessage.HTTPHeaderNotRecognized))
                        throw new InvalidUserOperationException(ExceptionMessage.InvalidSetWBHURI);
                    else if (ex.Message.Contains(ExceptionMessage.URIFormatNotDetermined))
                        throw new InvalidUserOperationException(ExceptionMessage.InvalidSetWBHURI);
                    else if (ex.Message.Contains(ExceptionMessage.AuthorityNotParsed))
                        throw new InvalidUserOperationException(ExceptionMessage.InvalidSetWBHURI);
                    else { throw ex; }
                }

                List<InvoiceDocParcelsEntity> invDocParcelsIDList = null;
                
                // Both codes are taken as an accepted header, and both allow the parcel details to
                // be sent. Any other code ends in the connection-failed error.
                if (responseCode == "0000" || responseCode == "0001")
                {
                    int docIDCount = 0;
                    string nxtWhSerNum = String.Empty;

                    if(_transactionType == ARSalesType.InvoiceTransaction)
                        docIDCount = invDocParcelsIDByDocID.Where(x => x.InvDocID == DocNumber).Count();
                    else
                        docIDCount = ordDocParcelsIDByDocID.Where(x => x.OrdDocID == DocNumber).Count();

                    
                    // Both arrays are sized to the number of rows for DocNumber, and the two
                    // checks use the same list and filter, so each row gets a slot. Only the array
                    // that matches isCourierLive is filled and sent.
                    WBDServiceLive.WBDInfo[] webServiceLiveData = new WBDServiceLive.WBDInfo[docIDCount];
                    WBDService.WBDInfo[] webServiceData = new WBDService.WBDInfo[docIDCount];

                    // As with the count above, any non-invoice type reads the order list here.
                    if(_transactionType == ARSalesType.InvoiceTransaction)
                        invDocParcelsIDList = invDocParcelsIDByDocID.Where(x => x.InvDocID == DocNumber).ToList();
                    else
                        invDocParcelsIDList = ordDocParcelsIDByDocID.Where(x => x.OrdDocID == DocNumber).ToList();

                    // i indexes the array and also numbers the parcels from 1: three rows give
                    // Parcel 1, 2 and 3.
                    int i = 0;

                    // No parcel rows for DocNumber ends in the connection-failed error, even
                    // though the header was accepted.
                    if (invDocParcelsIDList != null && invDocParcelsIDList.Count > 0)
                    {
                        foreach (InvoiceDocParcelsEntity docData in invDocParcelsIDList)
                        {
                            if (isCourierLive)
                            {
                                webServiceLiveData[i] = new WBDServiceLive.WBDInfo();
                                webServiceLiveData[i].Height = docData.Height;
                                webServiceLiveData[i].Width = docData.Width;
                                webServiceLiveData[i].WaybillNo = deliveryMethodData.CourierPrefix;
                                webServiceLiveData[i].Length = docData.Length;
                                webServiceLiveData[i].Mass = docData.Mass;
                                webServiceLiveData[i].Parcel = i + 1;
                                i++;
                            }
                            else
                            {
                                webServiceData[i] = new WBDService.WBDInfo();
                                webServiceData[i].Height = docData.Height;
                                webServiceData[i].Width = docData.Width;
                                webServiceData[i].WaybillNo = deliveryMethodData.CourierPrefix;
                                webServiceData[i].Length = docData.Length;
                                webServiceData[i].Mass = docData.Mass;
                                webServiceData[i].Parcel = i + 1;
                                i++;
                            }
                        }

                        string responseDataWBD = String.Empty;
                        string responseCodeWBD = String.Empty;
                        try
                        {
                            if (isCourierLive)
                            {
                                WBDServiceLive.SetWBD webServiceWBD = new WBDServiceLive.SetWBD();
                                webServiceWBD.submitWBD(webServiceLiveData, ref responseCodeWBD, ref responseDataWBD);
                            }
                            else
                            {
                                WBDService.SetWBD webServiceWBD = new WBDService.SetWBD();
                                webServiceWBD.submitWBD(webServiceData, ref responseCodeWBD, ref responseDataWBD);
                            }

                            // This flag is cleared once submitWBD returns without throwing, before
                            // its response code is checked.
                            _isFlagAdjustingInv = false;
                        }
                        catch (Exception ex)
                        {
                            // Same message matching as for the header, but the address problems
                            // map to the WBD address message.
                            if (ex.Message.Contains(ExceptionMessage.UnableToConnectRemoteServer))
                                throw new InvalidUserOperationException(ExceptionMessage.CheckInternetConnection);
                            else if (ex.Message.Contains(ExceptionMessage.HTTPstatusNotFoundMessage))
                                throw new InvalidUserOperationException(ExceptionMessage.InvalidSetWBDURI);
                            else if (ex.Message.Contains(ExceptionMessage.HTTPHeaderNotRecognized))
                                throw new InvalidUserOperationException(ExceptionMessage.InvalidSetWBDURI);
                            else if (ex.Message.Contains(ExceptionMessage.URIFormatNotDetermined))
                                throw new InvalidUserOperationException(ExceptionMessage.InvalidSetWBDURI);
                            else if (ex.Message.Contains(ExceptionMessage.AuthorityNotParsed))
                                throw new InvalidUserOperationException(ExceptionMessage.InvalidSetWBDURI);
                            else { throw ex; }
                        }

                        // Success is judged from the parcel-detail response code.
                        if (responseCodeWBD == "0000")
                        {
                            bool isOrder = false;

                            // The waybill number is read back from the header object by
                            // reflection, because setWBHInfo is typed as object.
                            System.Windows.Forms.MessageBox.Show(String.Format(SystemVariables.InformationPassedSuccessfully,
                                                            setWBHInfo.GetType().GetProperty("WaybillNo").GetValue(setWBHInfo),
                                                            SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK,
                                                            System.Windows.Forms.MessageBoxIcon.Asterisk)); //show response

                            // Only order slips and invoices update the stored document. isOrder is
                            // true for an order slip and false for an invoice, and any other type
                            // skips the update.
                            if (_transactionType == ARSalesType.OrderSlipTransaction || _transactionType == ARSalesType.InvoiceTransaction)
                            {
                                if (_transactionType == ARSalesType.OrderSlipTransaction)
                                    isOrder = true;
                                else
                                    isOrder = false;

                                await _salesDB.OrderInvoiceDocUpdate(DocNumber, isOrder);
                            }
                        }
                        else
                            throw new InvalidUserOperationException(ExceptionMessage.ConnectionFailedToDawnWing);

                    }
                    else
                        throw new InvalidUserOperationException(ExceptionMessage.ConnectionFailedToDawnWing);
                }
                else
                    throw new InvalidUserOperationException(ExceptionMessage.ConnectionFailedToDawnWing);
            }
            catch (Exception exception)
            {
                // Every failure, including the connection-failed cases thrown above, is shown here
                // and not rethrown.
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Declared async void, so callers cannot await it or see its failures. Checks run in
        /// order: a missing cell number, then the global SMS switch, then the option for the
        /// transaction type.
        /// </summary>
        private async void SendSMSIfNecessary()
        {
            var content =  string.Empty;

            if (string.IsNullOrEmpty(_cellNumber))
                return;

            if (SystemVariables.PL_SMSDisabled)
                return;

            // Quotations need only their option flag. Order slips, invoices and DAE documents also
            // need a positive Total, so a total of zero or less sends nothing. Any other
            // transaction type leaves content empty and still reaches the insert.
            switch (_transactionType)
            {
                case ARSalesType.QuotationTransaction:
                    if (!_defaultOptions.IsAutoSMSQu)
                        return;
                    content = _defaultOptions.AutoSMSQu;
                    break;
                case ARSalesType.OrderSlipTransaction:
                    if (!_defaultOptions.IsAutoSMSSO)
                        return;
                    if (Total <= 0)
                        return;
                    content = _defaultOptions.AutoSMSSO;
                    break;
                // Invoices and DAE documents share the same option flag and message text.
                case ARSalesType.InvoiceTransaction:
                case ARSalesType.DAETransaction:
                    if (!_defaultOptions.IsAutoSMSInv)
                        return;
                    if (Total <= 0)
                        return;
                    content = _defaultOptions.AutoSMSInv;
                    break;
            }

            try
            {
                // Stores the cell number, the chosen text and the current user's name. A failure
                // here is shown in ErrorDialog instead of reaching the caller.
                await _salesDB.SMSMessageInsert(_cellNumber, content, CommonProperties.PL_oCurrentUser.UserName);
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }
        #endregion
    }
}
