/*
 * Lists the payment documents linked to one document number and lets the user open a selected
 * receipt or payment. The constructor stores the number and starts an asynchronous load that fills
 * Documents with currency-formatted amounts. Opening stops the refresh timer and re-queries the
 * list to confirm the selection still exists. If it does and the user holds the matching
 * permission, a method is invoked by reflection on a form type found by name; otherwise a message
 * says it was reversed. The five-second timer reloads silently and starts only at the end of an
 * open.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities.CommonEntity;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Palladium.Common.Shared;

namespace Palladium.ViewModels
{
    public class DocumentViewerViewModel : BaseViewModel
    {

        /// <summary>
        /// Fixed at construction; used by every query and by Message.
        /// </summary>
        string docNumber; 
        public CommonAccessDB commonAccessDB;

        private ObservableCollection<DocumentViewEntity> documents;
        public ObservableCollection<DocumentViewEntity> Documents
        {
            get { return documents; }
            set {
                documents = value;
                RaisePropertyChanged("Documents");
            }
        }
        

        /// <summary>
        /// Only an "IN-" prefix gives the receipt wording; "PI-", other prefixes and null or empty
        /// all give the payment wording. E.g. "IN-42" gives the receipt text followed by "IN-42".
        /// </summary>
        public string Message
        {
            get {

                if (!string.IsNullOrEmpty(docNumber))
                {
                    if (docNumber.StartsWith("IN-"))
                        return Common.Shared.ExceptionMessage.TransactionContainReceiptDocNew + docNumber; 
                    if(docNumber.StartsWith("PI-"))
                        return Common.Shared.ExceptionMessage.TransactionContainPaymentDocNew + docNumber;
                    return Common.Shared.ExceptionMessage.TransactionContainPaymentDocNew + docNumber;
                }
                 return Common.Shared.ExceptionMessage.TransactionContainPaymentDocNew + docNumber; }
        }

        private DocumentViewEntity selectedDocument;

        public DocumentViewEntity SelectedDocument
        {
            get { return selectedDocument; }
            set {
                selectedDocument = value;
                RaisePropertyChanged("SelectedDocument");
            }
        }

        public RelayCommand OpenDocumentCommand { get; set; }


        /// <summary>
        /// Windows Forms timer, so Tick runs on the UI message loop; its interval is set in the
        /// constructor, but it is not started there.
        /// </summary>
        System.Windows.Forms.Timer timer = new System.Windows.Forms.Timer();

        /// <summary>
        /// Errors during a refresh are swallowed so the periodic reload keeps running; GetDocuments
        /// also swallows exceptions raised after its first await.
        /// </summary>
        private void Timer_Tick(object sender, EventArgs e)
        {
            try {
                GetDocuments();
            }
            catch(Exception)
            {
            }
        }

        public DocumentViewerViewModel(string documentNumber)
        {
            
            timer.Interval = 5000;
            timer.Tick += Timer_Tick;

            docNumber = documentNumber;
            OpenDocumentCommand = new RelayCommand(openDocument);
            commonAccessDB = new CommonAccessDB();
            // async void, so the constructor returns before Documents is filled, and Documents
            // stays null until the query completes.
            loadDocuments();
        }

        private async void loadDocuments()
        {
            try
            {
            var docs = await commonAccessDB.GetPaymentDocuments(docNumber);
                Documents = new ObservableCollection<DocumentViewEntity>(docs);
                foreach (var doc in Documents)
                {
                    doc.AmountFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(doc.Amount,doc.Currency);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            


        }

        private async void GetDocuments()
        {
            try
            {
            var docs = await commonAccessDB.GetPaymentDocuments(docNumber);

            // Each refresh replaces the whole collection, so SelectedDocument may be an object no
            // longer in Documents; openDocument matches it by PayId, not by reference.
            Documents = new ObservableCollection<DocumentViewEntity>(docs);
            foreach(var doc in Documents)
            {
                doc.AmountFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(doc.Amount, doc.Currency);
            }
            }
            catch (Exception)
            {
            }

        }

        private async void openDocument()
        {
            try
            {
                // Stopped first so no refresh replaces Documents during the open; every early
                // return below leaves it stopped.
                timer.Stop();
                    if (SelectedDocument == null) { return; }
                if (string.IsNullOrEmpty(SelectedDocument.DocNumber)) { return; }

                // A fresh query, not the cached list, so a document gone since the last load fails
                // the PayId check and gets the reversed message.
                var docs = new ObservableCollection<DocumentViewEntity>(await commonAccessDB.GetPaymentDocuments(docNumber));

                if (docs != null && docs.Any(x => x.PayId == SelectedDocument.PayId))
                {
                    // "RC-" opens receipts and "PY-" opens payments; any other prefix does
                    // nothing.
                    if (SelectedDocument.DocNumber.StartsWith("RC-"))
                    {
                        // Without the ARReceipts permission it returns silently, with no message.
                        if (!CommonProperties.PL_oCurrentUser.ARReceipts) { return; }

                        // The form type is looked up by name and created with its parameterless
                        // constructor; a missing type or OpenReceipts method skips the call
                        // without a message.
                        var formType = CommonFunction.GetPalladiumWinForm("clWPFOptions");
                        if (formType != null)
                        {
                            var formInstance = Activator.CreateInstance(formType);
                            var method = formType.GetMethod("OpenReceipts");
                            if (method != null)
                            {
                                // PayId is the only argument; an exception thrown inside the
                                // invoked method arrives wrapped in TargetInvocationException and
                                // goes to ErrorDialog.
                                method.Invoke(formInstance, new object[] { SelectedDocument.PayId });
                            }
                        }
                    }
                    else if (SelectedDocument.DocNumber.StartsWith("PY-"))
                    {
                        if (!CommonProperties.PL_oCurrentUser.APPayments) { return; }
                        var formType = CommonFunction.GetPalladiumWinForm("clWPFOptions");
                        if (formType != null)
                        {
                            var formInstance = Activator.CreateInstance(formType);
                            var method = formType.GetMethod("OpenPayments");
                            if (method != null)
                            {
                                method.Invoke(formInstance, new object[] { SelectedDocument.PayId });
                            }
                        }
                    }
                }
                else
                {
                    // Reached when the selected PayId is absent from the fresh list; other
                    // prefixes get no message.
                    if (SelectedDocument.DocNumber.StartsWith("RC-"))
                        MessageBox.Show("No Drill-Down is Available on this Document as the Receipt has been Reversed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    else if (SelectedDocument.DocNumber.StartsWith("PY-"))
                        MessageBox.Show("No Drill-Down is Available on this Document as the Payment has been Reversed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);

                }
                timer.Start();
            }
            catch(Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }



    }
}
