/*
 * Moves printer and form settings between stored records and the form setup screen's bound state,
 * and opens the invoice and receipt document editors. SetLocalPrinterData turns each stored
 * printer name on CurrentFormsSets into a "use default" check flag or a combo index in
 * InstalledPrinters, through FindPrinterIndex. FindPrinterName does the reverse lookup with bounds
 * checks. SetDocGridData copies _CurrentFormDocSets and _CurrentLabelFormDocSets into four display
 * lists, and IsGlobalSetsLoaded decides whether blank printers become "DEFAULT". The PTBL methods
 * load and save per-user rows through _FormsSetdb, showing "Default Printer" for rows flagged
 * UseDefault. The Add and Edit methods set edit-mode flags, panel visibility, combo positions and
 * focus requests.
 */
namespace Palladium.ViewModels.ControlPanel
{
    using DevExpress.Mvvm;
    using DevExpress.Mvvm.DataAnnotations;
    using GalaSoft.MvvmLight.Messaging;
    using Microsoft.Practices.ServiceLocation;
    using Palladium.BusinessService;
    using Palladium.Common;
    using Palladium.Common.Enums;
    using Palladium.CustomControls;
    using Palladium.Entities;
    using Palladium.Reports;
    using Palladium.ViewModels.HelperClasses;
    using System;
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.Drawing.Printing;
    using System.Threading.Tasks;

    /// <summary>
    /// Form setup view model
    /// </summary>
    public partial class FormSetupViewModel : BaseViewModel
    {
        /// <summary>
        /// Sets the local printer data.
        /// </summary>
        private void SetLocalPrinterData()
        {
            // Delivery Note
            if (this.CurrentFormsSets.PrinterDN == null || this.CurrentFormsSets.PrinterDN.Length == 0)
            {
                // Every block in this method follows one rule. A null or empty stored name means
                // the default printer, so the check flag is set and the combo index is not
                // touched, keeping whatever value it already had. Any other name clears the flag
                // and puts the combo at that name's position in InstalledPrinters.
                this.IsChkDN = true;
            }
            else
            {
                this.IsChkDN = false;
                // Example: PrinterDN "Office Laser" with InstalledPrinters ["A", "Office Laser"]
                // gives IsChkDN false and CboDNSelectedIndex 1. A stored name that is not
                // installed on this machine still clears the flag, but the index becomes -1.
                this.CboDNSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterDN);
            }

            // Delivery Advice
            if (this.CurrentFormsSets.PrinterDA == null || this.CurrentFormsSets.PrinterDA.Length == 0)
            {
                // Same rule as the block above. Each block reads only its own field and writes
                // only its own flag and index, so the blocks can be reordered without changing the
                // result.
                this.IsChkDA = true;
            }
            else
            {
                this.IsChkDA = false;
                this.CboDASelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterDA);
            }

            // Air Voucher
            if (this.CurrentFormsSets.PrinterVoucher == null || this.CurrentFormsSets.PrinterVoucher.Length == 0)
            {
                this.IsChkAir = true;
            }
            else
            {
                this.IsChkAir = false;
                this.CboAirSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterVoucher);
            }

            // HP Report
            if (this.CurrentFormsSets.PrinterHP == null || this.CurrentFormsSets.PrinterHP.Length == 0)
            {
                this.IsChkHP = true;
            }
            else
            {
                this.IsChkHP = false;
                this.CboHPSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterHP);
            }

            // HP Case Sheet
            if (this.CurrentFormsSets.PrinterHPCS == null || this.CurrentFormsSets.PrinterHPCS.Length == 0)
            {
                this.IsChkHPCS = true;
            }
            else
            {
                this.IsChkHPCS = false;
                this.CboHPCSSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterHPCS);
            }

            // Purchase Invoice
            if (this.CurrentFormsSets.PrinterPI == null || this.CurrentFormsSets.PrinterPI.Length == 0)
            {
                this.IsChkPI = true;
            }
            else
            {
                this.IsChkPI = false;
                this.CboPISelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterPI);
            }

            // Purchase Order
            if (this.CurrentFormsSets.PrinterPO == null || this.CurrentFormsSets.PrinterPO.Length == 0)
            {
                this.IsChkPO = true;
            }
            else
            {
                this.IsChkPO = false;
                this.CboPOSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterPO);
            }

            // The unlabelled POS-prefixed settings from here on keep the same empty-means-default
            // rule, each with its own flag and combo index pair.
            if (this.CurrentFormsSets.PrinterPOS == null || this.CurrentFormsSets.PrinterPOS.Length == 0)
            {
                this.IsChkPOS = true;
            }
            else
            {
                this.IsChkPOS = false;
                this.CboPOSSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterPOS);
            }

            if (this.CurrentFormsSets.PrinterPOSSO == null || this.CurrentFormsSets.PrinterPOSSO.Length == 0)
            {
                this.IsChkPOSSO = true;
            }
            else
            {
                this.IsChkPOSSO = false;
                this.CboPOSSOSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterPOSSO);
            }

            if (this.CurrentFormsSets.PrinterPOSSQ == null || this.CurrentFormsSets.PrinterPOSSQ.Length == 0)
            {
                this.IsChkPOSSQ = true;
            }
            else
            {
                this.IsChkPOSSQ = false;
                this.CboPOSSQSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterPOSSQ);
            }

            if (this.CurrentFormsSets.PrinterPOSLB == null || this.CurrentFormsSets.PrinterPOSLB.Length == 0)
            {
                this.IsChkPOSLB = true;
            }
            else
            {
                this.IsChkPOSLB = false;
                this.CboPOSLBSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterPOSLB);
            }

            if (this.CurrentFormsSets.PrinterPOSVP == null || this.CurrentFormsSets.PrinterPOSVP.Length == 0)
            {
                this.IsChkPOSVP = true;
            }
            else
            {
                this.IsChkPOSVP = false;
                this.CboPOSVPSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterPOSVP);
            }

            if (this.CurrentFormsSets.PrinterPOSRC == null || this.CurrentFormsSets.PrinterPOSRC.Length == 0)
            {
                this.IsChkPOSRC = true;
            }
            else
            {
                this.IsChkPOSRC = false;
                this.CboPOSRCSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterPOSRC);
            }

            if (this.CurrentFormsSets.PrinterPOSRCCopy == null || this.CurrentFormsSets.PrinterPOSRCCopy.Length == 0)
            {
                this.IsChkPOSRCCopy = true;
            }
            else
            {
                this.IsChkPOSRCCopy = false;
                this.CboPOSRCCopySelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterPOSRCCopy);
            }

            if (this.CurrentFormsSets.PrinterPOSDE == null || this.CurrentFormsSets.PrinterPOSDE.Length == 0)
            {
                this.IsChkPOSDE = true;
            }
            else
            {
                this.IsChkPOSDE = false;
                this.CboPOSDESelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterPOSDE);
            }

            if (this.CurrentFormsSets.PrinterPOSCD == null || this.CurrentFormsSets.PrinterPOSCD.Length == 0)
            {
                this.IsChkPOSCD = true;
            }
            else
            {
                this.IsChkPOSCD = false;
                this.CboPOSCDSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterPOSCD);
            }

            if (this.CurrentFormsSets.PrinterPOSMR == null || this.CurrentFormsSets.PrinterPOSMR.Length == 0)
            {
                this.IsChkPOSMR = true;
            }
            else
            {
                this.IsChkPOSMR = false;
                this.CboPOSMRSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterPOSMR);
            }

            // Receive
            if (this.CurrentFormsSets.PrinterRC == null || this.CurrentFormsSets.PrinterRC.Length == 0)
            {
                this.IsChkRC = true;
            }
            else
            {
                this.IsChkRC = false;
                this.CboRCSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterRC);
            }

            // Requisition
            if (this.CurrentFormsSets.PrinterRM == null || this.CurrentFormsSets.PrinterRM.Length == 0)
            {
                this.IsChkRM = true;
            }
            else
            {
                this.IsChkRM = false;
                this.CboRMSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterRM);
            }

            if (this.CurrentFormsSets.PrinterRQ == null || this.CurrentFormsSets.PrinterRQ.Length == 0)
            {
                this.IsChkRQ = true;
            }
            else
            {
                this.IsChkRQ = false;
                this.CboRQSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterRQ);
            }

            if (this.CurrentFormsSets.PrinterRFQ == null || this.CurrentFormsSets.PrinterRFQ.Length == 0)
            {
                this.IsChkRFQ = true;
            }
            else
            {
                this.IsChkRFQ = false;
                this.CboRFQSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterRFQ);
            }

            // Stocktake
            if (this.CurrentFormsSets.PrinterST == null || this.CurrentFormsSets.PrinterST.Length == 0)
            {
                // These four stocktake-related settings are mapped one by one in the same way,
                // with no sharing of combo indexes between them.
                this.IsChkST = true;
            }
            else
            {
                this.IsChkST = false;
                this.CboSTSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterST);
            }

            if (this.CurrentFormsSets.PrinterSTBBF == null || this.CurrentFormsSets.PrinterSTBBF.Length == 0)
            {
                this.IsChkSTBBF = true;
            }
            else
            {
                this.IsChkSTBBF = false;
                this.CboSTBBFSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterSTBBF);
            }

            if (this.CurrentFormsSets.PrinterSTSLS == null || this.CurrentFormsSets.PrinterSTSLS.Length == 0)
            {
                this.IsChkSTSLS = true;
            }
            else
            {
                this.IsChkSTSLS = false;
                this.CboSTSLSSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterSTSLS);
            }

            if (this.CurrentFormsSets.PrinterSTORD == null || this.CurrentFormsSets.PrinterSTORD.Length == 0)
            {
                this.IsChkSTORD = true;
            }
            else
            {
                this.IsChkSTORD = false;
                this.CboSTORDSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterSTORD);
            }

            // Goods Return
            if (this.CurrentFormsSets.PrinterGR == null || this.CurrentFormsSets.PrinterGR.Length == 0)
            {
                this.IsChkGR = true;
            }
            else
            {
                this.IsChkGR = false;
                this.CboGRSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterGR);
            }

            // Label
            if (this.CurrentFormsSets.PrinterLBL == null || this.CurrentFormsSets.PrinterLBL.Length == 0)
            {
                this.IsChkLBL = true;
            }
            else
            {
                this.IsChkLBL = false;
                this.CboLBLSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterLBL);
            }

            // Each of these unlabelled settings has a matching IsChk and Cbo pair whose suffix is
            // spelled the same as the stored field's suffix.
            if (this.CurrentFormsSets.PrinterTK == null || this.CurrentFormsSets.PrinterTK.Length == 0)
            {
                this.IsChkTK = true;
            }
            else
            {
                this.IsChkTK = false;
                this.CboTKSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterTK);
            }

            if (this.CurrentFormsSets.PrinterSP == null || this.CurrentFormsSets.PrinterSP.Length == 0)
            {
                this.IsChkSP = true;
            }
            else
            {
                this.IsChkSP = false;
                this.CboSPSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterSP);
            }

            if (this.CurrentFormsSets.PrinterSH == null || this.CurrentFormsSets.PrinterSH.Length == 0)
            {
                this.IsChkSH = true;
            }
            else
            {
                this.IsChkSH = false;
                this.CboSHSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterSH);
            }

            if (this.CurrentFormsSets.PrinterMS == null || this.CurrentFormsSets.PrinterMS.Length == 0)
            {
                this.IsChkMS = true;
            }
            else
            {
                this.IsChkMS = false;
                this.CboMSSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterMS);
            }

            if (this.CurrentFormsSets.PrinterSHLBL == null || this.CurrentFormsSets.PrinterSHLBL.Length == 0)
            {
                this.IsChkSHLBL = true;
            }
            else
            {
                this.IsChkSHLBL = false;
                this.CboSHLBLSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterSHLBL);
            }

            if (this.CurrentFormsSets.PrinterMSLBL == null || this.CurrentFormsSets.PrinterMSLBL.Length == 0)
            {
                this.IsChkMSLBL = true;
            }
            else
            {
                this.IsChkMSLBL = false;
                this.CboMSLBLSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterMSLBL);
            }

            // Collection 1
            if (this.CurrentFormsSets.PrinterCollection1 == null || this.CurrentFormsSets.PrinterCollection1.Length == 0)
            {
                // The three collection settings are kept apart, so each one can use a different
                // printer or the default independently.
                this.IsChkCol1 = true;
            }
            else
            {
                this.IsChkCol1 = false;
                this.CboCol1SelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterCollection1);
            }

            // Collection 2
            if (this.CurrentFormsSets.PrinterCollection2 == null || this.CurrentFormsSets.PrinterCollection2.Length == 0)
            {
                this.IsChkCol2 = true;
            }
            else
            {
                this.IsChkCol2 = false;
                this.CboCol2SelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterCollection2);
            }

            // Collection 3
            if (this.CurrentFormsSets.PrinterCollection3 == null || this.CurrentFormsSets.PrinterCollection3.Length == 0)
            {
                this.IsChkCol3 = true;
            }
            else
            {
                this.IsChkCol3 = false;
                this.CboCol3SelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterCollection3);
            }

            if (this.CurrentFormsSets.PrinterInvPL == null || this.CurrentFormsSets.PrinterInvPL.Length == 0)
            {
                this.IsChkInvPL = true;
            }
            else
            {
                this.IsChkInvPL = false;
                this.CboInvPLSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterInvPL);
            }

            // Inventory Adjustment
            if (this.CurrentFormsSets.PrinterInvADJ == null || this.CurrentFormsSets.PrinterInvADJ.Length == 0)
            {
                // The inventory settings continue the pattern, and a blank value sets only the
                // check flag for that one document.
                this.IsChkInvADJ = true;
            }
            else
            {
                this.IsChkInvADJ = false;
                this.CboInvADJSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterInvADJ);
            }

            // Inventory Internal Request
            if (this.CurrentFormsSets.PrinterInvIntReq == null || this.CurrentFormsSets.PrinterInvIntReq.Length == 0)
            {
                this.IsChkInvIntReq = true;
            }
            else
            {
                this.IsChkInvIntReq = false;
                this.CboInvIntReqSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterInvIntReq);
            }

            // Inventory Issue Request
            if (this.CurrentFormsSets.PrinterInvIssReq == null || this.CurrentFormsSets.PrinterInvIssReq.Length == 0)
            {
                this.IsChkInvIssReq = true;
            }
            else
            {
                this.IsChkInvIssReq = false;
                this.CboInvIssReqSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterInvIssReq);
            }

            // Inventory Transfer
            if (this.CurrentFormsSets.PrinterInvTRF == null || this.CurrentFormsSets.PrinterInvTRF.Length == 0)
            {
                this.IsChkInvTRF = true;
            }
            else
            {
                this.IsChkInvTRF = false;
                this.CboInvTRFSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterInvTRF);
            }

            if (this.CurrentFormsSets.PrinterInvWO == null || this.CurrentFormsSets.PrinterInvWO.Length == 0)
            {
                this.IsChkInvWO = true;
            }
            else
            {
                this.IsChkInvWO = false;
                this.CboInvWOSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterInvWO);
            }

            if (this.CurrentFormsSets.PrinterInvBTO == null || this.CurrentFormsSets.PrinterInvBTO.Length == 0)
            {
                this.IsChkInvBTO = true;
            }
            else
            {
                this.IsChkInvBTO = false;
                this.CboInvBTOSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterInvBTO);
            }

            if (this.CurrentFormsSets.PrinterInvBT == null || this.CurrentFormsSets.PrinterInvBT.Length == 0)
            {
                this.IsChkInvBT = true;
            }
            else
            {
                this.IsChkInvBT = false;
                this.CboInvBTSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterInvBT);
            }

            if (this.CurrentFormsSets.PrinterInvBRC == null || this.CurrentFormsSets.PrinterInvBRC.Length == 0)
            {
                this.IsChkInvBRC = true;
            }
            else
            {
                this.IsChkInvBRC = false;
                this.CboInvBRCSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterInvBRC);
            }

            // Requisition Approved
            if (this.CurrentFormsSets.PrinterRMApproved == null || this.CurrentFormsSets.PrinterRMApproved.Length == 0)
            {
                // The approved variant is stored separately from PrinterRM, so the two can point
                // at different printers.
                this.IsChkRMApproved = true;
            }
            else
            {
                this.IsChkRMApproved = false;
                this.CboRMApprovedSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterRMApproved);
            }

            // Manufacturing Job
            if (this.CurrentFormsSets.PrinterManJob == null || this.CurrentFormsSets.PrinterManJob.Length == 0)
            {
                this.IsChkManJob = true;
            }
            else
            {
                this.IsChkManJob = false;
                this.CboManJobSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterManJob);
            }

            // Manufacturing Work In Progress
            if (this.CurrentFormsSets.PrinterManWIP == null || this.CurrentFormsSets.PrinterManWIP.Length == 0)
            {
                this.IsChkManWIP = true;
            }
            else
            {
                this.IsChkManWIP = false;
                this.CboManWIPSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterManWIP);
            }

            // Service Invoice Job
            if (this.CurrentFormsSets.PrinterWSIJB == null || this.CurrentFormsSets.PrinterWSIJB.Length == 0)
            {
                this.IsChkWSIJB = true;
            }
            else
            {
                this.IsChkWSIJB = false;
                // From here the combo index property names do not follow the stored field suffix
                // (PrinterWSIJB feeds CboInvoiceJobSelectedIndex). Any code that writes these back
                // must pair the same names.
                this.CboInvoiceJobSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterWSIJB);
            }

            // Service Process Job
            if (this.CurrentFormsSets.PrinterWSPJB == null || this.CurrentFormsSets.PrinterWSPJB.Length == 0)
            {
                this.IsChkWSPJB = true;
            }
            else
            {
                this.IsChkWSPJB = false;
                this.CboProcessJobSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterWSPJB);
            }

            // Service Quotation
            if (this.CurrentFormsSets.PrinterWSQU == null || this.CurrentFormsSets.PrinterWSQU.Length == 0)
            {
                this.IsChkWSQU = true;
            }
            else
            {
                this.IsChkWSQU = false;
                this.CboQuotationSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterWSQU);
            }

            // Service Work In Progress
            if (this.CurrentFormsSets.PrinterWSWIP == null || this.CurrentFormsSets.PrinterWSWIP.Length == 0)
            {
                this.IsChkWSWIP = true;
            }
            else
            {
                this.IsChkWSWIP = false;
                this.CboWIPSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterWSWIP);
            }

            // Service Serviceable Item
            if (this.CurrentFormsSets.PrinterWSSI == null || this.CurrentFormsSets.PrinterWSSI.Length == 0)
            {
                this.IsChkWSSI = true;
            }
            else
            {
                this.IsChkWSSI = false;
                // This is the last mapping. The method only sets flags and indexes and never
                // writes back to CurrentFormsSets.
                this.CboServiceableItemSelectedIndex = this.FindPrinterIndex(this.CurrentFormsSets.PrinterWSSI);
            }
        }

        /// <summary>
        /// Finds the index of the printer.
        /// </summary>
        /// <param name="pPrinterName">Name of the printer.</param>
        /// <returns>Index Number</returns>
        private int FindPrinterIndex(string pPrinterName)
        {
            // Looks the name up with the list's equality match, so a name that differs in case or
            // spacing from an installed printer gives -1. The edit methods below treat -1 as "not
            // found, use the default printer". A document printer of "DEFAULT" from SetDocGridData
            // gives -1 unless some printer has exactly that name.
            return InstalledPrinters.IndexOf(pPrinterName);
        }

        /// <summary>
        /// Finds the name of the printer.
        /// </summary>
        /// <param name="pPrinterIndex">Index of the printer.</param>
        /// <returns>Printer name</returns>
        private string FindPrinterName(int pPrinterIndex)
        {
            // Any negative index, including the -1 that FindPrinterIndex returns for a missing
            // name, yields an empty string. An empty name is what SetLocalPrinterData reads as
            // "use the default printer", so a round trip for an uninstalled printer comes back as
            // default.
            if (pPrinterIndex >= 0)
            {
                // Guards both a null list and an index past the end, so the method returns an
                // empty string instead of throwing. Example: with three printers, index 2 returns
                // the third name and index 3 returns "".
                if (this.InstalledPrinters != null && this.InstalledPrinters.Count > pPrinterIndex)
                {
                    return this.InstalledPrinters[pPrinterIndex];
                }

                // The index was non-negative but out of range or the list was missing, and this is
                // handled the same as a negative index.
                return string.Empty;
            }

            return string.Empty;
        }

        /// <summary>
        /// Sets the document grid data.
        /// </summary>
        private void SetDocGridData()
        {
            // The four lists are replaced with new instances rather than cleared. Bindings
            // therefore see them only through the RaisePropertyChanged calls at the end, and
            // calling this again throws away whatever the previous lists held.
            this._InvDocList = new ObservableCollection<FormDocsEntity>();
            this._SODocList = new ObservableCollection<FormDocsEntity>();
            this._LblDocList = new ObservableCollection<FormLabelDocsEntity>();
            this._ReceiptDocList = new ObservableCollection<FormDocsEntity>();
            // Each source entry is copied into a new entity, so edits made in the grids do not
            // change the objects in _CurrentFormDocSets.
            for (int i = 0; i < this._CurrentFormDocSets.Count; i++)
            {
                FormDocsEntity docDet = this._CurrentFormDocSets[i];
                // Classification depends on the enum's numeric order. Every type whose value is
                // below InvoiceDocType goes to the sales order list. A new member placed below
                // InvoiceDocType lands there too, and gets no TypeDescription unless the switch
                // below is extended.
                if ((int)docDet.Type < (int)PL_INV_SO_DocType.InvoiceDocType)
                {
                    FormDocsEntity soDocs = new FormDocsEntity();
                    soDocs.Name = docDet.Name;
                    soDocs.Type = docDet.Type;
                    soDocs.DocDefault = docDet.DocDefault;
                    soDocs.Form = docDet.Form;
                    if (!this.IsGlobalSetsLoaded)
                    {
                        // Without global settings, a null or empty printer is stored as the
                        // literal "DEFAULT" for display. With global settings loaded, the printer
                        // is copied as it is and can stay null or empty.
                        if (docDet.Printer == null || docDet.Printer.Length == 0)
                        {
                            soDocs.Printer = "DEFAULT";
                        }
                        else
                        {
                            soDocs.Printer = docDet.Printer;
                        }
                    }
                    else
                    {
                        soDocs.Printer = docDet.Printer;
                    }

                    soDocs.GlobalDoc = docDet.GlobalDoc;
                    // Types with no case here keep the TypeDescription that a new FormDocsEntity
                    // starts with. The edit methods read this text, so these strings must stay in
                    // step with them.
                    switch (docDet.Type)
                    {
                        case PL_INV_SO_DocType.SalesOrderDocType:
                            soDocs.TypeDescription = "Sales Order";
                            break;
                        case PL_INV_SO_DocType.LaybyDocType:
                            soDocs.TypeDescription = "Lay-By";
                            break;
                        case PL_INV_SO_DocType.QuoteDocType:
                            soDocs.TypeDescription = "Sales Quote";
                            break;
                        case PL_INV_SO_DocType.CreditDocType:
                            soDocs.TypeDescription = "Credit Request";
                            break;
                        case PL_INV_SO_DocType.QuoteFreehandDocType:
                            soDocs.TypeDescription = "Freehand Quote";
                            break;
                    }

                    this._SODocList.Add(soDocs);
                }
                else if (docDet.Type == PL_INV_SO_DocType.ReceiptDocType || docDet.Type == PL_INV_SO_DocType.ReceiptCopyDocType)
                {
                    // The receipt types reach this branch only if their enum values are not below
                    // InvoiceDocType, because the first test above is checked first. Otherwise
                    // they would be listed as sales order documents.
                    FormDocsEntity receiptDoc = new FormDocsEntity();
                    receiptDoc.Name = docDet.Name;
                    receiptDoc.Type = docDet.Type;
                    receiptDoc.DocDefault = docDet.DocDefault;
                    receiptDoc.Form = docDet.Form;
                    if (!this.IsGlobalSetsLoaded)
                    {
                        if (docDet.Printer == null || docDet.Printer.Length == 0)
                        {
                            // Same blank-printer substitution as the sales order branch, applied
                            // to receipts.
                            receiptDoc.Printer = "DEFAULT";
                        }
                        else
                        {
                            receiptDoc.Printer = docDet.Printer;
                        }
                    }
                    else
                    {
                        receiptDoc.Printer = docDet.Printer;
                    }

                    receiptDoc.GlobalDoc = docDet.GlobalDoc;

                    // EditReceiptDoc maps "Receipt" to type index 0 and any other description to
                    // 1, so these two strings decide the edit panel's type selection.
                    switch (docDet.Type)
                    {
                        case PL_INV_SO_DocType.ReceiptDocType:
                            receiptDoc.TypeDescription = "Receipt";
                            break;
                        case PL_INV_SO_DocType.ReceiptCopyDocType:
                            receiptDoc.TypeDescription = "Receipt Copy";
                            break;
                    }

                    this._ReceiptDocList.Add(receiptDoc);
                }
                else
                {
                    // Every remaining type, meaning neither below InvoiceDocType nor a receipt
                    // type, is treated as an invoice document.
                    FormDocsEntity invDocs = new FormDocsEntity();
                    invDocs.Name = docDet.Name;
                    invDocs.Type = docDet.Type;
                    invDocs.DocDefault = docDet.DocDefault;
                    invDocs.Form = docDet.Form;
                    if (!this.IsGlobalSetsLoaded)
                    {
                        if (docDet.Printer == null || docDet.Printer.Length == 0)
                        {
                            invDocs.Printer = "DEFAULT";
                        }
                        else
                        {
                            invDocs.Printer = docDet.Printer;
                        }
                    }
                    else
                    {
                        invDocs.Printer = docDet.Printer;
                    }

                    invDocs.GlobalDoc = docDet.GlobalDoc;
                    // EditInvoiceDoc picks type index 0 only for the exact text "Sales Invoice",
                    // and any other description here gives index 1. Changing these strings changes
                    // that mapping.
                    switch (docDet.Type)
                    {
                        case PL_INV_SO_DocType.InvoiceDocType:
                            invDocs.TypeDescription = "Sales Invoice";
                            break;
                        case PL_INV_SO_DocType.InvoiceDocTypeCopy:
                            invDocs.TypeDescription = "Sales Invoice Copy";
                            break;
                        case PL_INV_SO_DocType.InvoiceDocTypeMobile:
                            invDocs.TypeDescription = "Mobile Sales Invoice";
                            break;
                    }

                    this._InvDocList.Add(invDocs);
                }
            }

            // Label documents have no type to sort on, so all of them go into one list with the
            // same blank-printer rule.
            for (int i = 0; i < this._CurrentLabelFormDocSets.Count; i++)
            {
                FormLabelDocsEntity labelDoc = this._CurrentLabelFormDocSets[i];

                FormLabelDocsEntity LblDocs = new FormLabelDocsEntity();
                LblDocs.Name = labelDoc.Name;
                LblDocs.DocDefault = labelDoc.DocDefault;
                LblDocs.Form = labelDoc.Form;
                // The same IsGlobalSetsLoaded choice as the other branches: "DEFAULT" replaces a
                // blank printer only when global settings are not loaded.
                if (!this.IsGlobalSetsLoaded)
                {
                    if (labelDoc.Printer == null || labelDoc.Printer.Length == 0)
                    {
                        LblDocs.Printer = "DEFAULT";
                    }
                    else
                    {
                        LblDocs.Printer = labelDoc.Printer;
                    }
                }
                else
                {
                    LblDocs.Printer = labelDoc.Printer;
                }

                LblDocs.GlobalDoc = labelDoc.GlobalDoc;

                this._LblDocList.Add(LblDocs);
            }

            // These notifications are required because the backing fields were assigned directly.
            // Without them, the grids would keep showing the old collections.
            this.RaisePropertyChanged(() => this.InvDocList);
            this.RaisePropertyChanged(() => this.SODocList);
            this.RaisePropertyChanged(() => this.LblDocList);
            this.RaisePropertyChanged(() => this.ReceiptDocList);
        }

        /// <summary>
        /// Sets the aptomdap.
        /// </summary>
        private async Task SetAPToMDaP()
        {
            // Reads the flag from the data service. When it is false, the PTBL tab page is marked
            // for removal. Nothing here sets IsRemovePTBLTabPage back to false, so a later true
            // value does not undo an earlier removal.
            this._IsAPToMDap = await this._FormsSetdb.GetAPToMDaPValue();
            if (!this._IsAPToMDap) { this.IsRemovePTBLTabPage = true; }
            // Raised whatever the flag's value, so bindings re-read IsPickTicketVisible after
            // _IsAPToMDap changes.
            this.RaisePropertyChanged(() => this.IsPickTicketVisible);
        }

        /// <summary>
        /// Populates the picknbill.
        /// </summary>
        private async Task PopulatePTbL()
        {
            // Rows are loaded for the current user's name only, so each user sees and saves their
            // own PTBL printer choices.
            IEnumerable<FormsPTBLEntity> FormPTBLCollection = await this._FormsSetdb.GetFormPTBLData(CommonProperties.PL_oCurrentUser.UserName);
            this._FormPTBLData = new ObservableCollection<FormsPTBLEntity>(FormPTBLCollection);
            if (this._FormPTBLData != null && this._FormPTBLData.Count > 0)
            {
                foreach (FormsPTBLEntity item in this._FormPTBLData)
                {
                    // Rows flagged UseDefault show the display text "Default Printer" in place of
                    // the stored name. SavePTBLSettings turns that text back into an empty name
                    // with UseDefault set.
                    if (item.UseDefault == true)
                    {
                        item.PrinterName = "Default Printer";
                    }
                };

                // set printer
                this._PTBLPrinters = new ObservableCollection<string> { };
                // "Default Printer" sits at position 0, followed by the operating system's printer
                // list from System.Drawing.Printing. When no rows were loaded, _PTBLPrinters is
                // not rebuilt and keeps its previous value.
                this._PTBLPrinters.Add("Default Printer");
                foreach (string sPrinter in PrinterSettings.InstalledPrinters)
                {
                    this._PTBLPrinters.Add(sPrinter);
                }
            }

            // Raised even when nothing was loaded, so the view refreshes against whatever the
            // fields now hold.
            this.RaisePropertyChanged(() => this.PTBLPrinters);
            this.RaisePropertyChanged(() => this.FormPTBLData);
        }

        /// <summary>
        /// Saves the picknbill settings.
        /// </summary>
        private async Task SavePTBLSettings()
        {
            // commit to db
            try
            {
                // New entities are built rather than the bound rows being sent, and each one is
                // stamped with the current user's name. The grid rows are not changed by saving.
                if (this.FormPTBLData != null)
                {
                    List<FormsPTBLEntity> FormPTBLCollection = new List<FormsPTBLEntity>();
                    foreach (FormsPTBLEntity item in this.FormPTBLData)
                    {
                        FormsPTBLEntity PTBLItems = new FormsPTBLEntity();
                        PTBLItems.UserName = CommonProperties.PL_oCurrentUser.UserName;
                        PTBLItems.Description = item.Description;
                        PTBLItems.Location = item.Location;
                        // This is an exact text comparison with the display text set in
                        // PopulatePTbL. Example: a row showing "Default Printer" is saved with
                        // PrinterName "" and UseDefault true, and a real printer named exactly
                        // "Default Printer" would be saved the same way.
                        if (item.PrinterName == "Default Printer")
                        {
                            PTBLItems.PrinterName = string.Empty;
                            PTBLItems.UseDefault = true;
                        }
                        else
                        {
                            PTBLItems.PrinterName = item.PrinterName;
                            PTBLItems.UseDefault = false;
                        }

                        FormPTBLCollection.Add(PTBLItems);
                    }

                    // All rows go to the data service in one call rather than one call per row.
                    await this._FormsSetdb.UpdatePTBLSettings(FormPTBLCollection);
                }
            }
            catch (Exception ex)
            {
                // Any exception from building the list or from the update is shown in a dialog and
                // not rethrown, so the awaited task still completes normally.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Adds the invoice document.
        /// </summary>
        public void AddInvoiceDoc()
        {
            // reset the bool because new data is being added
            this._IsInvDocEditMode = false;

            // reset controls
            this.InvDocNameOldValue = string.Empty;
            // The OK button starts disabled and the printer check flag starts set, so a new
            // document uses the default printer until a printer is chosen. _IsInvDocEditMode is
            // false at this point, marking the panel as adding rather than editing.
            this.IsOkayButtonEnable = false;
            this.IsInvDocEditPanelVisible = true;
            this.IsPnlInvDocVisible = true;
            this.IsChkInvDocPrinter = true;
            // Without global settings, the name is chosen from FormInvDocsNameList: the first
            // entry is preselected, or -1 when the list is null or empty. With global settings,
            // the name is typed instead, and the focus request targets the text box.
            if (!this.IsGlobalSetsLoaded)
            {
                if (this.FormInvDocsNameList != null && this.FormInvDocsNameList.Count > 0)
                {
                    this.CboInvDocNameSelectedIndex = 0;
                }
                else
                {
                    this.CboInvDocNameSelectedIndex = -1;
                }

                this.eventFocusControl(FocusControlType.InvDocNameCbo);
            }
            else
            {
                this.eventFocusControl(FocusControlType.InvDocNameTxtBx);
            }

            // Type index 0 is the position that EditInvoiceDoc uses for "Sales Invoice", so a new
            // document starts as that type.
            this.InvDOCSelectedIndex = 0;
        }

        /// <summary>
        /// Adds the receipt document.
        /// </summary>
        public void AddReceiptDoc()
        {
            // reset the bool because new data is being added
            this._IsReceiptDocEditMode = false;

            // reset controls
            this.InvReceiptNameOldValue = string.Empty;
            // Mirrors AddInvoiceDoc for receipts and shares IsOkayButtonEnable with it. The old
            // name is blank because a new receipt has no previous name.
            this.IsOkayButtonEnable = false;
            this.IsReceiptDocEditPanelVisible = true;
            this.IsPnlReceiptDocVisible = true;
            this.IsChkReceiptDocPrinter = true;
            // Same name source choice as invoices: a combo over FormReceiptDocsNameList without
            // global settings, a text box with them.
            if (!this.IsGlobalSetsLoaded)
            {
                if (this.FormReceiptDocsNameList != null && this.FormReceiptDocsNameList.Count > 0)
                {
                    this.CboReceiptDocNameSelectedIndex = 0;
                }
                else
                {
                    this.CboReceiptDocNameSelectedIndex = -1;
                }

                this.eventFocusControl(FocusControlType.ReceiptDocNameCbo);
            }
            else
            {
                this.eventFocusControl(FocusControlType.ReceiptDocNameTxt);
            }

            // Index 0 matches the "Receipt" description that EditReceiptDoc maps to 0.
            this.ReceiptDOCSelectedIndex = 0;
        }

        /// <summary>
        /// Edits the invoice document.
        /// </summary>
        public void EditInvoiceDoc()
        {
            // With no selected invoice document, the method changes nothing, including the
            // edit-mode flag.
            if (this.SelectedInvDoc != null)
            {
                // set the bool because data is being edited
                this._IsInvDocEditMode = true;

                // load data
                this.IsOkayButtonEnable = false;
                this.IsInvDocEditPanelVisible = true;
                this.IsPnlInvDocVisible = true;
                this.IsChkInvDocPrinter = true;
                // With global settings, the name goes into the text field. Otherwise the combo
                // index is the name's position in FormInvDocsNameList, which is -1 if the name is
                // not in that list.
                if (this.IsGlobalSetsLoaded)
                {
                    this.InvDocName = this.SelectedInvDoc.Name;
                }
                else
                {
                    if (this.FormInvDocsNameList != null && this.FormInvDocsNameList.Count > 0)
                    {
                        this.CboInvDocNameSelectedIndex = this.FormInvDocsNameList.IndexOf(this.SelectedInvDoc.Name);
                    }
                    else
                    {
                        this.CboInvDocNameSelectedIndex = -1;
                    }
                }

                // Records the name the document had when editing began, separately from the name
                // field the user can change.
                this.InvDocNameOldValue = this.SelectedInvDoc.Name;
                if (this.SelectedInvDoc.TypeDescription == "Sales Invoice")
                {
                    this.InvDOCSelectedIndex = 0;
                }
                else
                {
                    this.InvDOCSelectedIndex = 1;
                }

                // The type combo is disabled while editing, so an existing document's type cannot
                // change here.
                this.IsCboInvDocTypeEnable = false;
                this.InvDocForm = this.SelectedInvDoc.Form;

                // check first if printer is accessible to user
                if (this.IsDocPrinterVisible)
                {
                    // The printer is resolved only when IsDocPrinterVisible is true. Otherwise the
                    // check flag set above stays true. Example: Printer "DEFAULT" or an
                    // uninstalled name gives index -1, so the check flag stays set and the default
                    // printer applies.
                    this.CboInvDocPrinterSelectedIndex = this.FindPrinterIndex(this.SelectedInvDoc.Printer);
                    if (this.CboInvDocPrinterSelectedIndex == -1)
                    {
                        this.IsChkInvDocPrinter = true;
                    }
                    else
                    {
                        this.IsChkInvDocPrinter = false;
                    }
                }

                // The focus request targets the same kind of name control that was filled above,
                // matching the IsGlobalSetsLoaded branch.
                if (!this.IsGlobalSetsLoaded)
                {
                    this.eventFocusControl(FocusControlType.InvDocNameCbo);
                }
                else
                {
                    this.eventFocusControl(FocusControlType.InvDocNameTxtBx);
                }
            }
        }

        /// <summary>
        /// Edits the receipt document.
        /// </summary>
        public void EditReceiptDoc()
        {
            // Mirrors EditInvoiceDoc for receipts, and does nothing when no receipt is selected.
            if (this.SelectedReceiptDoc != null)
            {
                // set the bool because data is being edited
                this._IsReceiptDocEditMode = true;

                // load data
                this.IsOkayButtonEnable = false;
                this.IsReceiptDocEditPanelVisible = true;
                this.IsPnlReceiptDocVisible = true;
                this.IsChkReceiptDocPrinter = true;
                if (this.IsGlobalSetsLoaded)
                {
                    this.ReceiptDocName = this.SelectedReceiptDoc.Name;
                }
                else
                {
                    // Index -1 results both from an empty name list and from a name that is
                    // missing from a non-empty list.
                    if (this.FormReceiptDocsNameList != null && this.FormReceiptDocsNameList.Count > 0)
                    {
                        this.CboReceiptDocNameSelectedIndex = this.FormReceiptDocsNameList.IndexOf(this.SelectedReceiptDoc.Name);
                    }
                    else
                    {
                        this.CboReceiptDocNameSelectedIndex = -1;
                    }
                }

                this.InvReceiptNameOldValue = this.SelectedReceiptDoc.Name;
                // "Receipt" maps to 0 and any other description, such as "Receipt Copy", maps to
                // 1, matching the order set in SetDocGridData.
                if (this.SelectedReceiptDoc.TypeDescription == "Receipt")
                {
                    this.ReceiptDOCSelectedIndex = 0;
                }
                else
                {
                    this.ReceiptDOCSelectedIndex = 1;
                }

                this.IsCboReceiptDocTypeEnable = false;
                this.ReceiptDocForm = this.SelectedReceiptDoc.Form;

                // check first if printer is accessible to user
                if (this.IsDocPrinterVisible)
                {
                    // As with invoices, a printer that cannot be found leaves the default printer
                    // check flag set.
                    this.CboReceiptDocPrinterSelectedIndex = this.FindPrinterIndex(this.SelectedReceiptDoc.Printer);
                    if (this.CboReceiptDocPrinterSelectedIndex == -1)
                    {
                        this.IsChkReceiptDocPrinter = true;
                    }
                    else
                    {
                        this.IsChkReceiptDocPrinter = false;
                    }
                }

                if (!this.IsGlobalSetsLoaded)
                {
                    this.eventFocusControl(FocusControlType.ReceiptDocNameCbo);
                }
                else
                {
                    this.eventFocusControl(FocusControlType.ReceiptDocNameTxt);
                }
            }
        }
    }
}
