/*
 * Prepares the point-of-sale dashboard for a cashout session. It reads defaults, document
 * counters, sales persons, note options, the drawer assigned to the current user and terminal, POS
 * options, drawer department settings, pole display settings and user permissions from
 * _posDashboardDB, and copies them into view-model properties and fields. The drawer lookup has to
 * succeed first, because its name keys the later center and department queries. A session-date
 * mismatch can end setup early through a cash-out or by closing the form. A drawer with status 0
 * is opened and written back, and any exception is shown in an error dialog before the form
 * closes.
 */
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Reflection;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.PointOfSale;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using NorreLio.Palladium.Common.Tax;
using Microsoft.VisualBasic;
using Palladium.Common;
using System.Windows.Forms;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.POS;
using Palladium.Common.Shared;
using Palladium.Common.Enums;
using static NorreLio.Palladium.Common.Settings.mEntEnums;
using static NorreLio.Palladium.Common.Settings.mEnums;
using FormWindowState = System.Windows.Forms.FormWindowState;

namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSDashboardViewModel : BaseViewModel
    {
        #region setup stock mode 
        /// <summary>
        /// Being async void, this method hands control back to its caller at the first await that
        /// does not complete synchronously, so callers cannot wait for setup to finish. Failures
        /// never reach the caller because the catch block handles them here.
        /// </summary>
        public async void SetupCashoutMode(string _POSMode)
        {
            // Every failure, including the InvalidUserOperationException thrown for a missing
            // drawer, a wrong terminal, a session-date mismatch or a missing cash customer, ends
            // in the catch block below.
            try
            {

                // The picker range opens one month before the session date and ends at the current
                // year end; for example, a session date of 15 March gives a start of 15 February.
                PickerStartDate = mSysVariables.dteSessionDate.AddMonths(-1);
                PickerEndDate = mSysVariables.dteCurrentYearEnds;

                DefaultSalesPersonDepartmentEntity mDefaultAR = new DefaultSalesPersonDepartmentEntity();
                mDefaultAR = await _posDashboardDB.GetDefaultSalesPersonAndDepartment();
                // When no default record comes back, these flags keep whatever values they already
                // had.
                if (mDefaultAR != null)
                {
                    IsARDefSP = mDefaultAR.ARDefSP;
                    IsMandatoryFields = mDefaultAR.POSEnableUDF;
                    _isUpsell = mDefaultAR.POSEnableUpsell;
                    _isRequestVAT = mDefaultAR.ARRequestVAT;
                    _minValueForVAT = Convert.ToDecimal(mDefaultAR.ARMinValueForVAT);
                    IsAllowReceiptOnSalesOrder = mDefaultAR.ARReceiptsOnSalesOrder;
                }

                NextDocNumbersPosSalesEntity mNextDoc = new NextDocNumbersPosSalesEntity();
                // Unlike the surrounding loads, this call is not awaited and returns its entity
                // directly.
                mNextDoc = _posDashboardDB.GetNextDocNumbersPosSales();
                if (mNextDoc != null)
                {
                    // These cached counters hold the next number for each document type (invoice,
                    // credit note, order, quote, layby).
                    _nextInvoiceNumber = mNextDoc.NextInvoiceNumber;
                    _nextCNNumber = mNextDoc.NextCNNumber;
                    _nextOrderNumber = mNextDoc.NextOrderNumber;
                    _nextQuoteNumber = mNextDoc.NextQuoteNumber;
                    _nextLBNumber = mNextDoc.NextLBNumber;
                }

                var mSalesPersons = await _posDashboardDB.GetSalesPersons();
                SalesPersons = mSalesPersons.ToList();

                // The price list is chosen in order: the POS price list, then the customer price
                // list when the POS list is turned off, then the layby price list when layby is
                // checked and the layby option is on, so the last rule that matches wins.
                string mDefPriceList = SystemVariables.PL_PosPricelist;
                if (!SystemVariables.PL_UsePosPricelist)
                    mDefPriceList = CustomerPricelist;
                if (IsLBChecked && _defaultOptions.IsLaybyPriceList)
                    mDefPriceList = _defaultOptions.ARLaybyPricelist;

                var mCrediNoteReason = await _posDashboardDB.GetCreditNoteReasons();
                // The credit note reason list is replaced only when the query returns something,
                // and the reason selector starts hidden.
                if (mCrediNoteReason != null)
                    ListCNReason = mCrediNoteReason.ToList();
                IsCNReasonVisible = false;


                //Fill Information
                DefaultNoteOptionPosEntity mDefaultNote = new DefaultNoteOptionPosEntity();
                mDefaultNote = await _posDashboardDB.GetDefaultNotesOptions();
                if (mDefaultNote != null)
                {
                    // These automatic SMS and note options for invoices, orders, quotes and laybys
                    // are copied only when the options record exists.
                    _autoSMSInv = mDefaultNote.AutoSMSInv;
                    _isAutoSMSInv = mDefaultNote.IsAutoSMSInv;

                    _AutoInvoice = mDefaultNote.AutoInv;
                    _AutoSO = mDefaultNote.AutoSO;
                    _AutoQuote = mDefaultNote.AutoQU;
                    _AutoLB = mDefaultNote.AutoLB;
                }

                var mLoadOptionalFieldNames = await _posDashboardDB.GetOptionalFieldNames();
                LoadOptionalFieldNames = mLoadOptionalFieldNames;

                #region Serial/Lot Visibility

                // Sets whether the serial and lot fields are visible before the drawer settings
                // are loaded.
                SerialLotvisible();

                #endregion

                // connectEntity
                GetConnection();
                //' create Tax Object
                oTaxCodes = new clTaxCodes(modTxFunctions.PL_TaxType.AR, ref connect);

                // Load all settings for the current drawer assigned for the logged in user
                POSDrawersEntity mDrawer =
                    await
                        _posDashboardDB.GetUserAssignedDrawerPOS(CommonProperties.PL_oCurrentUser.UserName,
                            GetTerminalId());
                POSDrawersEntity oDrawerName = mDrawer;
                if (oDrawerName != null)
                {
                    PL_POSDrawerName = oDrawerName.DrawerName;
                    PL_POSDrawerSessionID = oDrawerName.SessionID.ToString();
                    Status = oDrawerName.Status;
                    DrawerSessionDate = oDrawerName.SessionDate;
                    Open = oDrawerName.OpenVal;

                    var MenuScreenId = 0;
                    var ShortCutID = 0;
                    // A null offline terminal ID on the drawer counts as 0, which the terminal
                    // check below treats as unassigned.
                    var mAssignOfflineTerminal = oDrawerName.OfflineTerminalId ?? 0;
                    // A positive profile menu on the drawer takes priority, and otherwise the
                    // default dashboard menu screen ID is fetched.
                    if (oDrawerName.ProfileMenuId > 0)
                    {
                        MenuScreenId = oDrawerName.ProfileMenuId ?? 0;
                    }
                    else
                    {
                        MenuScreenId = await _posDashboardDB.GetDefaultDashboardMenuScreenId();
                    }
                    DefaultMenuScreenId = MenuScreenId;
                    // The shortcut bar is loaded only when the drawer names a positive shortcut
                    // bar ID.
                    if (oDrawerName.ShortcutbarId > 0)
                    {
                        ShortCutID = oDrawerName.ShortcutbarId ?? 0;
                        LoadShortCutBar(ShortCutID);
                    }
                    // The default menu lookup can return 0, in which case no menu screen is
                    // loaded.
                    if (MenuScreenId != 0)
                    {
                        LoadMenuScreen(MenuScreenId);
                    }

                    IsAllowChangeUsers = oDrawerName.IsAllowChangeUsers;

                    // On a terminal, the drawer must be tied to this terminal's ID; an offline
                    // terminal ID of 0 or a different ID aborts setup, even though the menus above
                    // have already been loaded.
                    if (IsTerminal() && (mAssignOfflineTerminal == 0 || mAssignOfflineTerminal != GetTerminalId()))
                    {
                        throw new InvalidUserOperationException("A Cash Drawer needs to be Assigned in Order for you to Proceed. ");
                    }
                }
                else
                {
                    // A user with no drawer assigned for this terminal cannot continue.
                    throw new InvalidUserOperationException("A Cash Drawer needs to be Assigned in Order for you to Proceed. ");
                }

                GetDrawerInfoByDrawerNameEntity mGetDrawerCenterID = new GetDrawerInfoByDrawerNameEntity();
                mGetDrawerCenterID =
                    await
                        _posDashboardDB.GetDrawerInfoByDrawerName(PL_POSDrawerName);
                if (mGetDrawerCenterID != null)
                {
                    // A null center ID on the drawer record leaves CenterID unchanged.
                    CenterID = mGetDrawerCenterID.CenterID ?? CenterID;
                }

                if (IsTerminal())
                {
                    // TimeSpan.Days counts whole days truncated toward zero, so a drawer date of
                    // 10 Jan 18:00 against a session date of 11 Jan 00:00 (−6 hours) gives 0 and
                    // passes the check, while a gap of a full day or more does not.
                    if ((DrawerSessionDate - mSysVariables.dteSessionDate).Days != 0)
                    {
                        // The message shows the session date as day/month/year. Answering Yes
                        // starts the cash-out, and anything else closes the form; either way setup
                        // stops here without loading the POS options.
                        if (
                            CustomMessageBoxPOS.Show(
                                "Cash Drawer session date (" + mSysVariables.dteSessionDate.ToString("dd/M/yyyy") +
                                ") does not match your current session date." + Environment.NewLine +
                                Environment.NewLine + "Would you like to Cash Out now?", Application.ProductName,
                                MessageBoxButtons.YesNo,
                                MessageBoxIcon.Question) == DialogResult.Yes)
                        {
                            CashOutProcess();
                        }
                        else
                        {
                            CloseForm();
                        }
                        return;
                    }
                }
                else if ((DrawerSessionDate - mSysVariables.dteSessionDate).Days != 0)
                {
                    // Off a terminal there is no cash-out offer, and a mismatched date is an error
                    // the user must fix by changing the session date.
                    throw new InvalidUserOperationException("Cash Drawer session date (" +
                                                            mSysVariables.dteSessionDate.ToString("dd/M/yyyy") +
                                                            ") does not match your current session date. Please change your session date and try again.");
                }

                POSOptionsEntity mOption = new POSOptionsEntity();
                mOption = await _posDashboardDB.GetPOSOptions();
                // A missing POS options row aborts setup with a plain Exception, because nothing
                // after this point works without these settings.
                if (mOption != null)
                {

                    PL_POSAllowDisc = mOption.IsAllowDisc;
                    PL_POSAllowAcctSales = mOption.IsAllowAcctSales;
                    PL_POSAllowReturns = mOption.IsAllowReturns;
                    PL_POSAllowVoids = mOption.IsAllowVoids;
                    PL_POSAllowPayouts = mOption.IsAllowPayouts;
                    // POSPrcOpts is stored as a number and cast to the PL_POSPriceOpts enum.
                    PL_POSPriceOptions = (PL_POSPriceOpts)Convert.ToInt32(mOption.POSPrcOpts);
                    PL_POSCashMode = mOption.IsCashMode;
                    PL_POSCashCustomer = mOption.CustName;
                    PL_POSDropWarning = mOption.IsDropWarn;
                    PL_POSDropWarnValue = mOption.DropWarn;
                    PL_POSDropRequired = mOption.IsDropReq;
                    PL_POSDropReqValue = mOption.DropReq;
                    PL_POSAllowChequeSales = mOption.IsAllowCheque;
                    PL_POSAllowCreditCardSales = mOption.IsAllowCC;
                    PL_POSAllowGiftCouponSales = mOption.IsAllowGC;
                    PL_POSAutoPrint = mOption.IsAutoPrint;
                    _isEmbeddedEnabled = mOption.IsEmbeddedEnabled;
                    _embeddedFlag = mOption.EmbFlag;
                    // Embedded barcode start positions are stored 1-based and converted to 0-based
                    // indexes, so EmbBarSt 3 becomes 2; the end values are copied without
                    // adjustment.
                    _embeddedBarStart = System.Convert.ToInt32(mOption.EmbBarSt) - 1;
                    _embeddedBarEnd = mOption.EmbBarEnd; ;
                    // Any embedding type value other than Mode1, Mode2 or Unset falls back to
                    // Mode1.
                    switch ((PL_POSEmbeddingType)Convert.ToInt32(mOption.EmbType))
                    {
                        case PL_POSEmbeddingType._1_Mode1:
                            PL_EmbeddedType = PL_POSEmbeddingType._1_Mode1;
                            break;
                        case PL_POSEmbeddingType._2_Mode2:
                            PL_EmbeddedType = PL_POSEmbeddingType._2_Mode2;
                            break;
                        case PL_POSEmbeddingType.Unset:
                            PL_EmbeddedType = PL_POSEmbeddingType.Unset;
                            break;
                        default:
                            PL_EmbeddedType = PL_POSEmbeddingType._1_Mode1;
                            break;
                    }

                    _embeddedQtyStart = System.Convert.ToInt32(mOption.EmbQtySt) - 1;
                    _embeddedQtyEnd = mOption.EmbQtyEnd;
                    embeddedQtyDec = mOption.EmbQtyDec;
                    _embeddedPriceStart = System.Convert.ToInt32(mOption.EmbPriceSt) - 1;
                    _embeddedPriceEnd = mOption.EmbPriceEnd;
                    _embeddedPriceDec = mOption.EmbPriceDec;
                    PL_DiscontinuedCoinsRoundingOn = mOption.IsDcRounding;
                    PL_DiscontinuedCoinsRoundingAmt = mOption.DcRounding;
                    PL_POSRefNumRequired = (PL_POSReferenceReq)mOption.RefReq;
                    PL_POSProcMode = mOption.ProcessingMode;
                    _referenceCNReasonRequired = (PL_CreditNoteReasonReq)mOption.CNReasonReq;
                    PL_POSReturnsRequireInvoice = mOption.IsReturnsRequireInvoice;
                    // The touchscreen flag is set both on this view model and on
                    // MSysVariablesEntity.PL_POSTouchscreen.
                    MSysVariablesEntity.PL_POSTouchscreen = PL_POSTouchscreen = mOption.IsTouchScreenPOS;
                }
                else
                    throw new Exception("POS Options Table is Missing.");

                // Any reference requirement other than 0 makes the reference field visible.
                if (PL_POSRefNumRequired != (PL_POSReferenceReq)0)
                {
                    IsReferenceVisible = true;
                }

                // When cash-customer mode names a customer, that customer must exist in the home
                // currency; a count of 0 aborts setup.
                if (!string.IsNullOrEmpty(PL_POSCashCustomer))
                {
                    GetCustomerCountEntity mCust = new GetCustomerCountEntity();
                    mCust = await _posDashboardDB.GetCustomerCount(PL_POSCashCustomer, PL_HomeCurrencyCode);
                    if (Convert.ToInt32(mCust.CustomerCount) == 0)
                    {
                        throw (new InvalidUserOperationException(
                            "POS mode is set to cash Customer, however, cash Customer assigned could not be found or is a foreign currency type Customer. Please check your POS option settings and try again."));
                    }
                }

                // The drawer's own inventory location, if it has one, later overrides the user's
                // default location.
                string mDrawerInvLoc = string.Empty;
                GetDrawerDeptReciptByDrawerNameEntity mDrawerDeptReceipt = new GetDrawerDeptReciptByDrawerNameEntity();
                mDrawerDeptReceipt =
                    await
                        _posDashboardDB.GetDrawerDeptReciptByDrawerName(PL_POSDrawerName);
                if (mDrawerDeptReceipt != null)
                {

                    PL_POSClearAcctDepartment = mDrawerDeptReceipt.Dept ?? 0;
                    PL_POSAcctReceipt = mDrawerDeptReceipt.AccReceipt;
                    // A drawer-level customer name replaces the POS options cash customer. This
                    // happens after the existence check above, so that check only covered the
                    // options value.
                    if (!string.IsNullOrEmpty(mDrawerDeptReceipt.CustomerName))
                    {
                        PL_POSCashCustomer = mDrawerDeptReceipt.CustomerName;
                    }
                    if (!string.IsNullOrEmpty(mDrawerDeptReceipt.LocName))
                    {
                        mDrawerInvLoc = mDrawerDeptReceipt.LocName;
                    }
                }

                // Status 0 means the drawer has not been opened yet, so it is opened now. Any
                // other status must already be Open, or setup fails. The opening amount is
                // formatted with a thousands separator, for example 1234.5 becomes "1,234.50".
                if (Status == 0)
                {
                    DrawerDateToday = mSysVariables.dteSessionDate.ToShortDateString();
                    DrawerCash = String.Format("{0:#,##0.00}", Open);

                    //OpenDrawer Event
                    if (EventPOSOpenDrawer != null)
                    {
                        // A subscriber that returns false cancels the opening: the form closes and
                        // the drawer status in the database stays unchanged.
                        if (!EventPOSOpenDrawer())
                        {
                            CloseForm();
                            return;
                        }
                    }

                    //update drawer in db
                    POSDrsStatusHelperEnity mUpdateStatus = new POSDrsStatusHelperEnity()
                    {
                        POSDrawerStatus = (int)CashDrawerStatus.Open,
                        POSDrawerSessionID = PL_POSDrawerSessionID,
                        Terminal = Environment.MachineName,
                        DrawerName = PL_POSDrawerName
                    };
                    POSDrawersDB mPOSDrawersDB = new POSDrawersDB();
                    // Marks the drawer Open under its session ID and records this machine's name
                    // as the terminal.
                    mPOSDrawersDB.UpdatePOSDrsStatusAndTerminal(mUpdateStatus);

                    // Terminals also keep a JSON copy of the status update as offline data of type
                    // SaveDrawerState.
                    if (IsTerminal())
                    {
                        // save drawer to offline data
                        string mUpdateStatusJson = mUpdateStatus.JSONSerilaize<POSDrsStatusHelperEnity>();
                        mPOSDrawersDB.SaveOfflineDrawerData(mUpdateStatusJson, (int)
                    OfflineDataType.SaveDrawerState);
                    }
                }
                else if (Status != (int)CashDrawerStatus.Open)
                    throw new InvalidUserOperationException(
                        "Invalid Cash Drawer Status, can't login on closed or cashed up drawer.");

                #region DisplayInit
                GetPoleDisplayEntity mGetPoleDisplay = new GetPoleDisplayEntity();
                mGetPoleDisplay = await _posDashboardDB.GetPOSDisplay(Environment.MachineName);
                // When no pole display is configured for this machine name, the display is
                // switched off; otherwise its idle text lines and COM port are stored.
                if (mGetPoleDisplay == null)
                {
                    PL_PoleDisplayDisabled = true;
                }
                else
                {
                    PL_PoleDisplayDisabled = false;
                    PL_PoleDisplayIdleLine1 = mGetPoleDisplay.WaitText1;
                    PL_PoleDisplayIdleLine2 = mGetPoleDisplay.WaitText2;
                    PL_PoleDisplayPort = mGetPoleDisplay.COMPort;

                }

                #endregion

                GetUserDetailFromuserEntity mGetuserDetailFromUser = new GetUserDetailFromuserEntity();
                mGetuserDetailFromUser =
                    await
                        _posDashboardDB.GetUserDetailFromuser(CommonProperties.PL_oCurrentUser.UserName);
                // Order, quote and conversion permissions come straight from the user's record.
                IsOrderEnabled = mGetuserDetailFromUser.IsPOSOrders;
                IsQuoteEnabled = mGetuserDetailFromUser.IsPOSQuotes;
                // Layby is enabled only when the layby controls are visible and the user holds the
                // layby permission.
                IsLaybyEnabled = IsLaybyVisibility ? mGetuserDetailFromUser.IsPOSLayby : false;

                IsConvertOrderEnabled = mGetuserDetailFromUser.IsPOSConvertOrders;
                IsConvertQuoteEnabled = mGetuserDetailFromUser.IsPOSConvertQuotes;
                IsConvertLaybyEnabled = mGetuserDetailFromUser.IsPOSConvertLayby;
                IsCanChangePrice = mGetuserDetailFromUser.IsInvCanChangeSellingPrice;

                IsPOSEditDiscountEnabled = CommonProperties.PL_oCurrentUser.POSEditDiscount;

                Cashier = CommonProperties.PL_oCurrentUser.UserName;
                Drawer = PL_POSDrawerName;
                Date = mSysVariables.dteSessionDate.ToShortDateString();
                DocNumber = GetNextDocNumber(0);
                SalesEntities = new ObservableCollection<SalesEntity>();

                // The connection and the AR tax code object are rebuilt here before the discount
                // accounts are loaded.
                GetConnection();
                // Load Settings
                //  Load All Tax Codes
                oTaxCodes = new clTaxCodes(modTxFunctions.PL_TaxType.AR, ref connect);
                //' Load All Discount Accounts
                _posSalesDiscountEntity = _posDashboardDB.GetTblAccountsByFormDiscountType(modTxFunctions.PL_TaxType.AR).Result;

                // Form Checkboxes
                IsLBChecked = false;
                // With layby already cleared, every document-type box is reset so the session
                // starts on an invoice.
                IsOrderChecked = false;
                IsQuoteChecked = false;
                IsAdjusting = false;
                IsInvoiceChecked = true;

                // Set Location as per Drawer Setting
                DefaultInvLocation = string.IsNullOrEmpty(mDrawerInvLoc) ? CommonProperties.PL_oCurrentUser.DefaultInvLocation : mDrawerInvLoc;
                // The description is fetched for whichever location won: the drawer's location, or
                // the user's default when the drawer has none.
                DefaultInvLocationDesc = await _posDashboardDB.FetchInvLocationDesc(DefaultInvLocation);
                GetItemCodeList();
                GetAllInventoryBarcodeBreakdownEnabledRules();

                // After the form is cleared, the pole display shows its idle text.
                ClearForm(true);
                PoleDisplayDoIdle();

                // Load XML settingps
                frmPOS_LoadXmlSettings();
            }
            catch (Exception ex)
            {
                // Shows the exception and closes the form, so a failed setup never leaves a
                // half-loaded dashboard open.
                ErrorDialog.ShowDialog(ex, true);
                CloseForm();
            }
        }
        #endregion
    }
}
