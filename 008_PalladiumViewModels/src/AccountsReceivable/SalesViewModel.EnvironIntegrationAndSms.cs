/*
 * Sends a sales document's delivery details to a courier web service and records an automatic SMS
 * for the document. EnvironIntegrationProcess reads the delivery method, the document's parcel
 * rows and customer data, and fills a waybill header object by reflection. It submits that header,
 * then submits one detail record per parcel, using the live or test service chosen by the delivery
 * method. The document's stored status is updated only when both submissions report success, and
 * every failure ends in an error dialog. SendSMSIfNecessary picks a template by transaction type,
 * gated by options, cell number and total, and stores it for the current user; both methods read
 * view-model state such as DocNumber, _transactionType and _cellNumber.
 */
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Entities;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Common.Helpers;
using System.Windows;
using System.Windows.Controls;
using Palladium.CustomControls;
using Palladium.Common.Shared;
using Palladium.Common;
using Palladium.DataAccess.Repository;
using GrapeCity.ActiveReports.Export.Pdf;
using System.ComponentModel;
using GrapeCity.ActiveReports.Export.Word;
using System.Net.Mail;
using System.Data;
using OpenPop.Pop3;
using MimeKit;
using OpenPop.Mime;
using DevExpress.Mvvm;
using System.Windows.Forms;
using Palladium.Reports;
using GrapeCity.ActiveReports.Export.Excel;
using Message = OpenPop.Mime.Message;
using System.Windows.Controls.Primitives;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document.Section;
using Palladium.Common.Enums;
using Palladium.ViewModels.HelperClasses;
using Application = System.Windows.Application;
using MessageBox = System.Windows.MessageBox;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        /// <summary>
        /// Returns silently when environment integration is disabled for the delivery method;
        /// otherwise it submits the header, then the parcel details, then updates the document,
        /// showing any error in a dialog.
        /// </summary>
        private async Task EnvironIntegrationProcess()
        {
            try
            {
                // Typed as object so one variable can hold either the live or the test WBHInfo;
                // every field is then set by property name through reflection, which needs both
                // types to expose the same property names.
                var setWBHInfo = new object();
                // This one flag picks the live or test proxy and payload type for both the header
                // and the detail calls, so the casts further down always match the object created
                // here.
                var isCourierLive = false;
                // Both are filled by the header call through ref parameters; only statusCode is
                // inspected afterwards.
                var statusCode = string.Empty;
                var mySetWbh = string.Empty;
                var customerRef = Reference;
                var deliveryMethodData = await _salesDB.GetDeliveryData(SelectedDeliveryMethod);
                // Parcel rows for every invoice and order are loaded and filtered in memory by
                // DocNumber further down; the same lists feed the receiver lookup, the parcel
                // count and the detail records.
                var invoiceDocParcelsIDList = new ObservableCollection<InvoiceDocParcelsEntity>(await _commonAccessDB.GetAllInvoiceDocParcelsID());
                var orderDocParcelsIDList = new ObservableCollection<InvoiceDocParcelsEntity>(await _commonAccessDB.GetAllOrderDocParcelsID());
                if (deliveryMethodData != null)
                {
                    // IsMethod marks the courier as live; otherwise the test service is used.
                    if (deliveryMethodData.IsMethod)
                    {
                        isCourierLive = true;
                    }
                    // With integration disabled nothing is sent, no status is changed and no
                    // dialog appears.
                    if (!deliveryMethodData.IsEnableEnvironment)
                    {
                        return;
                    }
                    if (isCourierLive)
                    {
                        setWBHInfo = new WBHServiceLive.WBHInfo();
                    }
                    else
                    {
                        setWBHInfo = new WBHService.WBHInfo();
                    }
                    // The text after the first dash of DocNumber is appended to the courier
                    // prefix, e.g. prefix "ABC" and DocNumber "SO-1234" give waybill "ABC1234",
                    // and "SO-12-3" contributes only "12"; a DocNumber with no dash throws
                    // IndexOutOfRangeException, which the outer catch shows as a dialog.
                    var splitedSON = DocNumber.Split('-');
                    // The prefix on the loaded entity itself is changed, and every parcel detail
                    // later reuses this same value as its waybill number.
                    deliveryMethodData.CourierPrefix += splitedSON[1];
                    setWBHInfo.GetType().GetProperty("WaybillNo").SetValue(setWBHInfo, deliveryMethodData.CourierPrefix);
                    setWBHInfo.GetType().GetProperty("SenderAdd1").SetValue(setWBHInfo, deliveryMethodData.CourierSenderAdd1);
                    setWBHInfo.GetType().GetProperty("SenderAdd2").SetValue(setWBHInfo, string.Empty);
                    setWBHInfo.GetType().GetProperty("SenderAdd3").SetValue(setWBHInfo, string.Empty);
                    setWBHInfo.GetType().GetProperty("SenderAdd4").SetValue(setWBHInfo, deliveryMethodData.CourierSenderAdd4);
                    setWBHInfo.GetType().GetProperty("SenderAdd5").SetValue(setWBHInfo, deliveryMethodData.CourierSenderAdd5);
                    setWBHInfo.GetType().GetProperty("SenderAccNo").SetValue(setWBHInfo, deliveryMethodData.CourierSenderAccNo);
                    setWBHInfo.GetType().GetProperty("SenderSite").SetValue(setWBHInfo, deliveryMethodData.CourierSenderWebsite);
                    setWBHInfo.GetType().GetProperty("SenderCompany").SetValue(setWBHInfo, deliveryMethodData.CourierSenderCompany);
                    setWBHInfo.GetType().GetProperty("SenderWorkTel").SetValue(setWBHInfo, deliveryMethodData.CourierSenderWorkTel);
                    setWBHInfo.GetType().GetProperty("SenderHomeTel").SetValue(setWBHInfo, string.Empty);
                    setWBHInfo.GetType().GetProperty("ServiceType").SetValue(setWBHInfo, deliveryMethodData.CourierServiceType);
                    setWBHInfo.GetType().GetProperty("StoreCode").SetValue(setWBHInfo, deliveryMethodData.CourierStoreCode);
                    setWBHInfo.GetType().GetProperty("CustomerRef").SetValue(setWBHInfo, customerRef);
                }

                var customerList = new ObservableCollection<CustomerEntity>(await _shipmentAuditTrailDB.GetAllCustomerInfo());
                var invoiceDocParcelsList = new InvoiceDocParcelsEntity();

                // Every transaction type other than Invoice looks in the order parcel rows.
                if (_transactionType == ARSalesType.Invoice)
                {
                    // Only the first matching parcel row supplies the receiver address lines.
                    invoiceDocParcelsList = invoiceDocParcelsIDList.Where(x => x.InvDocID == DocNumber).FirstOrDefault();
                }
                else
                {
                    invoiceDocParcelsList = orderDocParcelsIDList.Where(x => x.OrdDocID == DocNumber).FirstOrDefault();
                }

                // Receiver fields are set only when the document has a parcel row and a customer's
                // name equals CustName exactly; otherwise the header goes out without them.
                if (invoiceDocParcelsList != null && customerList != null && customerList.Count > 0)
                {
                    var specificCustomer = customerList.Where(x => x.CustomerName == CustName).FirstOrDefault();
                    if (specificCustomer != null)
                    {
                        setWBHInfo.GetType().GetProperty("ReceiverAdd1").SetValue(setWBHInfo, invoiceDocParcelsList.ReceiverAddr1);
                        setWBHInfo.GetType().GetProperty("ReceiverAdd2").SetValue(setWBHInfo, invoiceDocParcelsList.ReceiverAddr2);
                        setWBHInfo.GetType().GetProperty("ReceiverAdd3").SetValue(setWBHInfo, invoiceDocParcelsList.ReceiverAddr3);
                        setWBHInfo.GetType().GetProperty("ReceiverAdd4").SetValue(setWBHInfo, invoiceDocParcelsList.ReceiverAddr4);
                        setWBHInfo.GetType().GetProperty("ReceiverAdd5").SetValue(setWBHInfo, invoiceDocParcelsList.ReceiverAddr5);
                        // The customer description fills both the contact person and company
                        // fields, and the customer name goes into Misc.
                        setWBHInfo.GetType().GetProperty("ReceiverContactPerson").SetValue(setWBHInfo, specificCustomer.CustomerDesc);
                        setWBHInfo.GetType().GetProperty("ReceiverCell").SetValue(setWBHInfo, specificCustomer.Phone);
                        setWBHInfo.GetType().GetProperty("ReceiverCompany").SetValue(setWBHInfo, specificCustomer.CustomerDesc);
                        setWBHInfo.GetType().GetProperty("Misc").SetValue(setWBHInfo, specificCustomer.CustomerName);
                    }
                }

                // Both proxies exist before the branch, so the call below always has an instance;
                // only the one matching isCourierLive is used.
                var mySetWbhLive = new WBHServiceLive.SetWBH();
                var mySetWbhTest = new WBHService.SetWBH();

                if (isCourierLive)
                {
                    mySetWbhLive = new WBHServiceLive.SetWBH();
                }
                else
                {
                    mySetWbhTest = new WBHService.SetWBH();
                }

                try
                {
                    if (isCourierLive == true)
                    {
                        mySetWbhLive.submitWBH((WBHServiceLive.WBHInfo)setWBHInfo, ref statusCode, ref mySetWbh);
                    }
                    else
                    {
                        mySetWbhTest.submitWBH((WBHService.WBHInfo)setWBHInfo, ref statusCode, ref mySetWbh);
                    }
                }
                catch (Exception ex)
                {
                    // Transport errors are recognised by substring of the message: a connection
                    // failure becomes the check-internet message, the four address or HTTP texts
                    // become the invalid header-service address message, and anything else is
                    // rethrown to the outer catch.
                    if (ex.Message.Contains(ExceptionMessage.UnableToConnectRemoteServer))
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.CheckInternetConnection);
                    }
                    else if (ex.Message.Contains(ExceptionMessage.HTTPstatusNotFoundMessage))
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.InvalidSetWBHURI);
                    }
                    else if (ex.Message.Contains(ExceptionMessage.HTTPHeaderNotRecognized))
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.InvalidSetWBHURI);
                    }
                    else if (ex.Message.Contains(ExceptionMessage.URIFormatNotDetermined))
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.InvalidSetWBHURI);
                    }
                    else if (ex.Message.Contains(ExceptionMessage.AuthorityNotParsed))
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.InvalidSetWBHURI);
                    }
                    else
                    {
                        throw ex;
                    }
                }

                ObservableCollection<InvoiceDocParcelsEntity> documentDetailList = null;
                // Header status "0000" or "0001" lets the parcels be sent; any other status ends in
                // the connection-failed error.
                if (statusCode == "0000" || statusCode == "0001")
                {
                    // Counted with the same filter that builds documentDetailList below, so the
                    // array length equals the number of rows iterated.
                    int parcelCounter = 0;

                    if (_transactionType == ARSalesType.Invoice)
                    {
                        parcelCounter = invoiceDocParcelsIDList.Where(x => x.InvDocID == DocNumber).Count();
                    }
                    else
                    {
                        parcelCounter = orderDocParcelsIDList.Where(x => x.OrdDocID == DocNumber).Count();
                    }

                    // Because of that equal count, parcelCtr never passes the array end; only the
                    // array for the selected service is filled, and the other keeps null entries
                    // and is never sent.
                    var myWbdLive = new WBDServiceLive.WBDInfo[parcelCounter];
                    var myWbdTest = new WBDService.WBDInfo[parcelCounter];

                    // As with the array size above, every non-invoice type reads the order parcel
                    // rows.
                    if (_transactionType == ARSalesType.Invoice)
                    {
                        documentDetailList = new ObservableCollection<InvoiceDocParcelsEntity>(invoiceDocParcelsIDList.Where(x => x.InvDocID == DocNumber).ToList());
                    }
                    else
                    {
                        documentDetailList = new ObservableCollection<InvoiceDocParcelsEntity>(orderDocParcelsIDList.Where(x => x.OrdDocID == DocNumber).ToList());
                    }

                    // Index into the detail array and, plus one, the parcel number sent to the
                    // courier.
                    var parcelCtr = 0;

                    // With no parcel rows the header has already been submitted, yet the method
                    // still ends in the connection-failed error.
                    if (documentDetailList != null && documentDetailList.Count > 0)
                    {
                        foreach (var parcelID in documentDetailList)
                        {
                            if (isCourierLive)
                            {
                                myWbdLive[parcelCtr] = new WBDServiceLive.WBDInfo();
                                myWbdLive[parcelCtr].Height = parcelID.Height;
                                myWbdLive[parcelCtr].Width = parcelID.Width;
                                // Every parcel carries the header's waybill number; Parcel numbers
                                // run from 1 in row order, e.g. three rows give 1, 2 and 3.
                                myWbdLive[parcelCtr].WaybillNo = deliveryMethodData.CourierPrefix;
                                myWbdLive[parcelCtr].Length = parcelID.Length;
                                myWbdLive[parcelCtr].Mass = parcelID.Mass;
                                myWbdLive[parcelCtr].Parcel = parcelCtr + 1;
                                parcelCtr++;
                            }
                            else
                            {
                                myWbdTest[parcelCtr] = new WBDService.WBDInfo();
                                myWbdTest[parcelCtr].Height = parcelID.Height;
                                myWbdTest[parcelCtr].Width = parcelID.Width;
                                myWbdTest[parcelCtr].WaybillNo = deliveryMethodData.CourierPrefix;
                                myWbdTest[parcelCtr].Length = parcelID.Length;
                                myWbdTest[parcelCtr].Mass = parcelID.Mass;
                                myWbdTest[parcelCtr].Parcel = parcelCtr + 1;
                                parcelCtr++;
                            }
                        }
                        // Filled by the detail call; only statusCode2 decides success.
                        var statusCode2 = string.Empty;
                        var statusMessage3 = string.Empty;
                        try
                        {
                            if (isCourierLive)
                            {
                                var setDwWb = new WBDServiceLive.SetWBD();
                                setDwWb.submitWBD(myWbdLive, ref statusCode2, ref statusMessage3);
                            }
                            else
                            {
                                var setDwWb = new WBDService.SetWBD();
                                setDwWb.submitWBD(myWbdTest, ref statusCode2, ref statusMessage3);
                            }
                            // Reached only when the detail call returns without throwing.
                            _isFlagAdjustingInv = false;
                        }
                        catch (Exception ex)
                        {
                            // Same message mapping as the header call, but address-type failures
                            // report the detail-service address instead.
                            if (ex.Message.Contains(ExceptionMessage.UnableToConnectRemoteServer))
                            {
                                throw new InvalidUserOperationException(ExceptionMessage.CheckInternetConnection);
                            }
                            else if (ex.Message.Contains(ExceptionMessage.HTTPstatusNotFoundMessage))
                            {
                                throw new InvalidUserOperationException(ExceptionMessage.InvalidSetWBDURI);
                            }
                            else if (ex.Message.Contains(ExceptionMessage.HTTPHeaderNotRecognized))
                            {
                                throw new InvalidUserOperationException(ExceptionMessage.InvalidSetWBDURI);
                            }
                            else if (ex.Message.Contains(ExceptionMessage.URIFormatNotDetermined))
                            {
                                throw new InvalidUserOperationException(ExceptionMessage.InvalidSetWBDURI);
                            }
                            else if (ex.Message.Contains(ExceptionMessage.AuthorityNotParsed))
                            {
                                throw new InvalidUserOperationException(ExceptionMessage.InvalidSetWBDURI);
                            }
                            else
                            {
                                throw ex;
                            }
                        }

                        // Success is decided by the parcel-detail status.
                        if (statusCode2 == "0000")
                        {
                            // Holds the completed flag passed to OrderInvoiceDocUpdate.
                            var markedAsCompleted = false;

                            // The confirmation shows the waybill number read back from the header
                            // object by reflection.
                            System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.InformationPassedSuccessfully, setWBHInfo.GetType().GetProperty("WaybillNo").GetValue(setWBHInfo), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information));

                            // Orders and stock orders are stored as completed (true) and invoices
                            // as not completed (false); quotes, returns and other types skip the
                            // update even though both courier calls succeeded.
                            if (_transactionType == ARSalesType.Invoice || _transactionType == ARSalesType.Order || _transactionType == ARSalesType.StockOrder)
                            {
                                if (_transactionType == ARSalesType.Order || _transactionType == ARSalesType.StockOrder)
                                {
                                    markedAsCompleted = true;
                                }
                                else
                                {
                                    markedAsCompleted = false;
                                }
                                await _salesDB.OrderInvoiceDocUpdate(DocNumber, markedAsCompleted);
                            }
                        }
                        else
                        {
                            // Any detail status other than "0000" gives the same connection-failed
                            // error, even though both calls returned normally.
                            throw new InvalidUserOperationException(ExceptionMessage.ConnectionFailedToDawnWing);
                        }
                    }
                    else
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.ConnectionFailedToDawnWing);
                    }
                }
                else
                {
                    throw new InvalidUserOperationException(ExceptionMessage.ConnectionFailedToDawnWing);
                }
            }
            catch (Exception ex)
            {
                // Every failure in the method, including the InvalidUserOperationException values
                // thrown above, is shown here and not rethrown.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Declared async void, so callers cannot await it or see when the insert finishes; insert
        /// failures are handled inside by the dialog.
        /// </summary>
        private async void SendSMSIfNecessary()
        {
            string message = string.Empty;

            // No SMS is recorded without a stored cell number or when SMS is disabled system-wide.
            if (string.IsNullOrEmpty(_cellNumber))
            {
                return;
            }

            if (SystemVariables.PL_SMSDisabled == true)
            {
                return;
            }

            // Each type has its own enable option and template; orders, stock orders, invoices and
            // returns also need a positive Total, so a total of 0 or -50 sends nothing, while
            // quotes have no total check.
            switch (_transactionType)
            {
                case ARSalesType.Quote:
                    if (!DefaultOptions.IsAutoSMSQu)
                    {
                        return;
                    }
                    message = DefaultOptions.AutoSMSQu;
                    break;
                case ARSalesType.Order:
                case ARSalesType.StockOrder:
                    if (!DefaultOptions.IsAutoSMSSO)
                    {
                        return;
                    }
                    if (Total <= 0m)
                    {
                        return;
                    }
                    message = DefaultOptions.AutoSMSSO;
                    break;
                case ARSalesType.Invoice:
                case ARSalesType.Return:
                    if (!DefaultOptions.IsAutoSMSInv)
                    {
                        return;
                    }
                    if (Total <= 0m)
                    {
                        return;
                    }
                    message = DefaultOptions.AutoSMSInv;
                    break;
                // Allocation, and any type without a case, leaves message empty and still reaches
                // the insert below.
                case ARSalesType.Allocation:
                    break;
            }

            try
            {
                // The template text is stored as read from the options, with no substitution here,
                // together with the cell number and the current user's name.
                await _salesDB.SMSMessageInsert(_cellNumber, message, CommonProperties.PL_oCurrentUser.UserName);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
    }
}
