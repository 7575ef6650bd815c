/*
 * Keeps a point-of-sale dashboard's state in step with data held outside the screen. For one sales
 * row it loads the bins to pick from, subtracts the issued quantity from a shared cache of bin
 * stock, and writes a summary of bin codes and ids back onto the row. It rebuilds the fourteen
 * optional-field labels, visibility flags, messages and missing-field records from the configured
 * field names. Small XML files under the user's roaming application data hold the terminal id and
 * the last invoice; SaveLastInvoiceDetails writes the file that IsLastInvoiceIsOnlineStore and
 * LastInvoiceDocNumber read. The remaining methods copy current totals, customer and lines into
 * Zambia and Kenya transaction helper entities, load the customer currency's exchange rate, and
 * check that a pricelist is present on the terminal.
 */
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;
using Palladium.Entities.PointOfSale;
using Palladium.ViewModels.HelperClasses;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.CommandWpf;
using GalaSoft.MvvmLight.Messaging;
using DevExpress.XtraEditors;
using Microsoft.Win32;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Windows;
using Palladium.Common.Enums;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using NorreLio.Palladium.Common.Tax;
using Palladium.Entities.AccountsReceivable;
using System.Collections.Concurrent;
using System.Drawing.Printing;
using System.Xml;
using System.Drawing;


namespace Palladium.ViewModels.PointOfSale
{
    /// <summary>
    /// View model for the Point of Sale
    /// </summary>
    public partial class POSDashboardViewModel : BaseViewModel
    {
        #region Methods

        /// <summary>
        /// Prepares the bin for adjust stock pick.
        /// </summary>
        private async void PrepareBinForAdjustStockPick(string PkTkDocID, Int32 lineNo, int row, string connectionString = "")
        {
            // The method is async void, so a caller cannot await it or catch its exceptions, and
            // the row's bin fields change only after the database call completes. Every failure is
            // therefore handled by the catch below. An out-of-range row also throws inside this
            // try and is handled there.
            try
            {
                // Fetches the bin rows for this document id and line number, restricted to the
                // location of the sales row at index row. The result is copied into a new list
                // before it is looped over.
                List<SerialNumberEntity> componentsBin = new List<SerialNumberEntity>(await new POSDashboardDB(connectionString).PrepareBinForAdjustStockPick(PkTkDocID, lineNo, SalesEntities[row].Location));

                List<InvDocDTBinEntity> binEntities = new List<InvDocDTBinEntity>();
                // The two accumulators are appended in the same loop pass, so the i-th code in
                // binName and the i-th id in binIdAsAString always describe the same bin.
                string binName = string.Empty;
                string binIdAsAString = string.Empty;

                foreach (SerialNumberEntity serialNumberEntity in componentsBin)
                {
                    if (binEntities != null)
                    {
                        // Each returned bin becomes one extension record, tied to the sales row
                        // through its RowId, part number and location.
                        var invExtBinEntity = new InvExtBinEntity();
                        invExtBinEntity.RowId = SalesEntities.ElementAt(row).RowId;
                        invExtBinEntity.PartNumber = SalesEntities.ElementAt(row).Number;
                        invExtBinEntity.LocName = SalesEntities.ElementAt(row).Location;
                        invExtBinEntity.BinCode = serialNumberEntity.Bin;
                        // Convert.ToInt64 turns a null BinId into 0.
                        invExtBinEntity.BinId = Convert.ToInt64(serialNumberEntity.BinId);
                        // With bin picking on, the whole line quantity is issued from this bin;
                        // otherwise only the bin's own quantity is. Example: line Qty 10 and bin
                        // Quantity 4 give IssueQty 10 with picking on and 4 with it off.
                        if (serialNumberEntity.IsBinPicking == true)
                        {
                            invExtBinEntity.IssueQty = SalesEntities.ElementAt(row).Qty;
                        }
                        else
                        {
                            invExtBinEntity.IssueQty = serialNumberEntity.Quantity;
                        }

                        // The match needs an exact location and an exact bin code, but the part
                        // number is compared case-insensitively through ToLower. A cached record
                        // with a null PartNumber throws here.
                        int indexToFindOn = _listInvBinExt.FindIndex(x => x.LocName == invExtBinEntity.LocName && x.PartNumber.ToLower() == invExtBinEntity.PartNumber.ToLower() && (x.BinCode == invExtBinEntity.BinCode));

                        // On a match the cached Avail is reduced in place, and the new record
                        // copies the reduced figure. Example: Avail 20 with IssueQty 4 becomes 16,
                        // and a second call for the same part and bin brings it to 12. Without a
                        // match, Avail keeps its default value.
                        if (indexToFindOn > -1)
                        {
                            _listInvBinExt.ElementAt(indexToFindOn).Avail = _listInvBinExt.ElementAt(indexToFindOn).Avail - invExtBinEntity.IssueQty;
                            invExtBinEntity.Avail = _listInvBinExt.ElementAt(indexToFindOn).Avail;
                        }
                        // Records are only ever appended to _listInvBinExtRowId. Calling this
                        // again for the same row adds another set beside the first.
                        _listInvBinExtRowId.Add(invExtBinEntity);
                        // Each code is followed by a comma, so a trailing comma is always left for
                        // the Trim below.
                        binName = binName + serialNumberEntity.Bin + ",";

                        binIdAsAString = binIdAsAString + serialNumberEntity.BinId + ",";
                    }
                }

                // Removes the trailing comma, so "A1,B2," becomes "A1,B2". If no bins came back,
                // both strings stay empty.
                binName = binName.Trim(',');
                binIdAsAString = binIdAsAString.Trim(',');
                SalesEntities.ElementAt(row).BinLocation = binName;
                SalesEntities.ElementAt(row).BinId = binIdAsAString;
                // A comma after trimming means at least two bins, and the row then shows
                // "<Multiple>" as its bin code. A single bin shows its own code, and no bins leave
                // an empty code.
                if (binName.Contains(","))
                {
                    SalesEntities.ElementAt(row).BinCode = "<Multiple>";
                }
                else
                {
                    SalesEntities.ElementAt(row).BinCode = binName.Trim(',');
                }
            }
            catch (Exception ex)
            {
                // Clears the loading flag so that it does not stay set after the bin lookup fails.
                ErrorDialog.ShowDialog(ex, true);
                this.IsLoadingOrConverting = false;
            }
        }

        /// <summary>
        /// Rebuilds, on every call, the per-slot state of the fourteen optional fields. A
        /// configured slot with no value entered gets a MandatoryFieldsDetail with control name
        /// "FieldN". If its IsRecDocN flag is also true, the message is written into
        /// SelectedFieldDataList at the slot's index. A configured slot that has a value has its
        /// message cleared. An unconfigured slot gets the placeholder label "Field N", a cleared
        /// message and a hidden field. When a configured slot is empty but not flagged, its message
        /// entry keeps whatever it held before.
        /// </summary>
        private void CheckForOptionalFields()
        {
            try
            {
                // Both lists are new instances on each call, so records from an earlier check
                // never carry over.
                _mandatoryFields = new List<MandatoryFieldsDetail>();
                FieldNameList = new ObservableCollection<string>();
                // With no configured names, both new lists stay empty, and SelectedFieldDataList
                // and the visibility flags are left as they were.
                if (LoadOptionalFieldNames != null)
                {
                    #region OptionalField0

                    // Slot 0 counts as empty only when both OptionalField0 and OptionalField0Text
                    // are empty. Text in either one is enough to treat it as filled.
                    if (!string.IsNullOrEmpty(LoadOptionalFieldNames.RecDoc1))
                    {
                        if (string.IsNullOrEmpty(OptionalField0) && string.IsNullOrEmpty(OptionalField0Text))
                        {
                            // Slots 0 to 11 each add exactly one label whichever branch runs, so
                            // for those slots the position in FieldNameList equals the slot
                            // number.
                            FieldNameList.Add(LoadOptionalFieldNames.RecDoc1);
                            MandatoryFieldsDetail obj = new MandatoryFieldsDetail();
                            obj.LabelText = LoadOptionalFieldNames.RecDoc1;
                            obj.ControlName = "Field1";
                            obj.ControlType = Common.Enums.ControlType.Textbox;
                            _mandatoryFields.Add(obj);
                            // Convert.ToBoolean treats a null flag as false, so a missing flag
                            // never makes the field mandatory.
                            if (Convert.ToBoolean(LoadOptionalFieldNames.IsRecDoc1))
                            {
                                // Entries are written by index and never added, so
                                // SelectedFieldDataList must already hold at least fourteen
                                // entries for this method to reach the last slot.
                                SelectedFieldDataList[0] = "This is mandatory field.";
                            }
                        }
                        else
                        {
                            FieldNameList.Add(LoadOptionalFieldNames.RecDoc1);
                            SelectedFieldDataList[0] = null;
                        }
                        // A configured slot is shown whether or not a value has been entered.
                        OptionalField0Visible = true;
                    }
                    else
                    {
                        // The placeholder label keeps the slot's position in FieldNameList even
                        // when the slot is unused.
                        FieldNameList.Add("Field 1");
                        SelectedFieldDataList[0] = null;
                        OptionalField0Visible = false;
                    }
                    #endregion

                    #region OptionalField1

                    // From slot 1 onward, only the single OptionalFieldN property decides whether
                    // a value has been entered.
                    if (!string.IsNullOrEmpty(LoadOptionalFieldNames.RecDoc2))
                    {
                        if (string.IsNullOrEmpty(OptionalField1))
                        {
                            FieldNameList.Add(LoadOptionalFieldNames.RecDoc2);
                            MandatoryFieldsDetail obj = new MandatoryFieldsDetail();
                            obj.LabelText = LoadOptionalFieldNames.RecDoc2;
                            obj.ControlName = "Field2";
                            obj.ControlType = Common.Enums.ControlType.Textbox;
                            _mandatoryFields.Add(obj);
                            if (Convert.ToBoolean(LoadOptionalFieldNames.IsRecDoc2))
                            {
                                SelectedFieldDataList[1] = "This is mandatory field.";
                            }
                        }
                        else
                        {
                            FieldNameList.Add(LoadOptionalFieldNames.RecDoc2);
                            SelectedFieldDataList[1] = null;
                        }
                        OptionalField1Visible = true;
                    }
                    else
                    {
                        FieldNameList.Add("Field 2");
                        SelectedFieldDataList[1] = null;
                        OptionalField1Visible = false;
                    }
                    #endregion

                    #region OptionalField2

                    if (!string.IsNullOrEmpty(LoadOptionalFieldNames.RecDoc3))
                    {
                        if (string.IsNullOrEmpty(OptionalField2))
                        {
                            FieldNameList.Add(LoadOptionalFieldNames.RecDoc3);
                            MandatoryFieldsDetail obj = new MandatoryFieldsDetail();
                            obj.LabelText = LoadOptionalFieldNames.RecDoc3;
                            obj.ControlName = "Field3";
                            obj.ControlType = Common.Enums.ControlType.Textbox;
                            _mandatoryFields.Add(obj);
                            if (Convert.ToBoolean(LoadOptionalFieldNames.IsRecDoc3))
                            {
                                SelectedFieldDataList[2] = "This is mandatory field.";
                            }
                        }
                        else
                        {
                            FieldNameList.Add(LoadOptionalFieldNames.RecDoc3);
                            SelectedFieldDataList[2] = null;
                        }
                        OptionalField2Visible = true;
                    }
                    else
                    {
                        FieldNameList.Add("Field 3");
                        SelectedFieldDataList[2] = null;
                        OptionalField2Visible = false;
                    }
                    #endregion

                    #region OptionalField3

                    // Slots 3 to 11 repeat slot 1's logic, each using its own RecDoc and IsRecDoc
                    // pair and a control name one higher than its index.
                    if (!string.IsNullOrEmpty(LoadOptionalFieldNames.RecDoc4))
                    {
                        if (string.IsNullOrEmpty(OptionalField3))
                        {
                            FieldNameList.Add(LoadOptionalFieldNames.RecDoc4);
                            MandatoryFieldsDetail obj = new MandatoryFieldsDetail();
                            obj.LabelText = LoadOptionalFieldNames.RecDoc4;
                            obj.ControlName = "Field4";
                            obj.ControlType = Common.Enums.ControlType.Textbox;
                            _mandatoryFields.Add(obj);
                            if (Convert.ToBoolean(LoadOptionalFieldNames.IsRecDoc4))
                            {
                                SelectedFieldDataList[3] = "This is mandatory field.";
                            }
                        }
                        else
                        {
                            FieldNameList.Add(LoadOptionalFieldNames.RecDoc4);
                            SelectedFieldDataList[3] = null;
                        }
                        OptionalField3Visible = true;
                    }
                    else
                    {
                        FieldNameList.Add("Field 4");
                        SelectedFieldDataList[3] = null;
                        OptionalField3Visible = false;
                    }
                    #endregion

                    #region OptionalField4

                    if (!string.IsNullOrEmpty(LoadOptionalFieldNames.RecDoc5))
                    {
                        if (string.IsNullOrEmpty(OptionalField4))
                        {
                            FieldNameList.Add(LoadOptionalFieldNames.RecDoc5);
                            MandatoryFieldsDetail obj = new MandatoryFieldsDetail();
                            obj.LabelText = LoadOptionalFieldNames.RecDoc5;
                            obj.ControlName = "Field5";
                            obj.ControlType = Common.Enums.ControlType.Textbox;
                            _mandatoryFields.Add(obj);
                            if (Convert.ToBoolean(LoadOptionalFieldNames.IsRecDoc5))
                            {
                                SelectedFieldDataList[4] = "This is mandatory field.";
                            }
                        }
                        else
                        {
                            FieldNameList.Add(LoadOptionalFieldNames.RecDoc5);
                            SelectedFieldDataList[4] = null;
                        }
                        OptionalField4Visible = true;
                    }
                    else
                    {
                        FieldNameList.Add("Field 5");
                        SelectedFieldDataList[4] = null;
                        OptionalField4Visible = false;
                    }
                    #endregion

                    #region OptionalField5

                    if (!string.IsNullOrEmpty(LoadOptionalFieldNames.RecDoc6))
                    {
                        if (string.IsNullOrEmpty(OptionalField5))
                        {
                            FieldNameList.Add(LoadOptionalFieldNames.RecDoc6);
                            MandatoryFieldsDetail obj = new MandatoryFieldsDetail();
                            obj.LabelText = LoadOptionalFieldNames.RecDoc6;
                            obj.ControlName = "Field6";
                            obj.ControlType = Common.Enums.ControlType.Textbox;
                            _mandatoryFields.Add(obj);
                            if (Convert.ToBoolean(LoadOptionalFieldNames.IsRecDoc6))
                            {
                                SelectedFieldDataList[5] = "This is mandatory field.";
                            }
                        }
                        else
                        {
                            FieldNameList.Add(LoadOptionalFieldNames.RecDoc6);
                            SelectedFieldDataList[5] = null;
                        }
                        OptionalField5Visible = true;
                    }
                    else
                    {
                        FieldNameList.Add("Field 6");

                        SelectedFieldDataList[5] = null;
                        OptionalField5Visible = false;
                    }
                    #endregion

                    #region OptionalField6

                    // Slot 6 maps to RecDoc7, IsRecDoc7, "Field7" and SelectedFieldDataList[6],
                    // which shows the one-off shift between the slot number and the configuration
                    // names.
                    if (!string.IsNullOrEmpty(LoadOptionalFieldNames.RecDoc7))
                    {
                        if (string.IsNullOrEmpty(OptionalField6))
                        {
                            FieldNameList.Add(LoadOptionalFieldNames.RecDoc7);
                            MandatoryFieldsDetail obj = new MandatoryFieldsDetail();
                            obj.LabelText = LoadOptionalFieldNames.RecDoc7;
                            obj.ControlName = "Field7";
                            obj.ControlType = Common.Enums.ControlType.Textbox;
                            _mandatoryFields.Add(obj);
                            if (Convert.ToBoolean(LoadOptionalFieldNames.IsRecDoc7))
                            {
                                SelectedFieldDataList[6] = "This is mandatory field.";
                            }
                        }
                        else
                        {
                            FieldNameList.Add(LoadOptionalFieldNames.RecDoc7);
                            SelectedFieldDataList[6] = null;
                        }
                        OptionalField6Visible = true;
                    }
                    else
                    {
                        FieldNameList.Add("Field 7");
                        SelectedFieldDataList[6] = null;
                        OptionalField6Visible = false;
                    }
                    #endregion

                    #region OptionalField7

                    if (!string.IsNullOrEmpty(LoadOptionalFieldNames.RecDoc8))
                    {
                        if (string.IsNullOrEmpty(OptionalField7))
                        {
                            FieldNameList.Add(LoadOptionalFieldNames.RecDoc8);
                            MandatoryFieldsDetail obj = new MandatoryFieldsDetail();
                            obj.LabelText = LoadOptionalFieldNames.RecDoc8;
                            obj.ControlName = "Field8";
                            obj.ControlType = Common.Enums.ControlType.Textbox;
                            _mandatoryFields.Add(obj);
                            if (Convert.ToBoolean(LoadOptionalFieldNames.IsRecDoc8))
                            {
                                SelectedFieldDataList[7] = "This is mandatory field.";
                            }
                        }
                        else
                        {
                            FieldNameList.Add(LoadOptionalFieldNames.RecDoc8);
                            SelectedFieldDataList[7] = null;
                        }
                        OptionalField7Visible = true;
                    }
                    else
                    {
                        FieldNameList.Add("Field 8");
                        SelectedFieldDataList[7] = null;
                        OptionalField7Visible = false;
                    }
                    #endregion

                    #region OptionalField8

                    if (!string.IsNullOrEmpty(LoadOptionalFieldNames.RecDoc9))
                    {
                        if (string.IsNullOrEmpty(OptionalField8))
                        {
                            FieldNameList.Add(LoadOptionalFieldNames.RecDoc9);
                            MandatoryFieldsDetail obj = new MandatoryFieldsDetail();
                            obj.LabelText = LoadOptionalFieldNames.RecDoc9;
                            obj.ControlName = "Field9";
                            obj.ControlType = Common.Enums.ControlType.Textbox;
                            _mandatoryFields.Add(obj);
                            if (Convert.ToBoolean(LoadOptionalFieldNames.IsRecDoc9))
                            {
                                SelectedFieldDataList[8] = "This is mandatory field.";
                            }
                        }
                        else
                        {
                            FieldNameList.Add(LoadOptionalFieldNames.RecDoc9);
                            SelectedFieldDataList[8] = null;
                        }
                        OptionalField8Visible = true;
                    }
                    else
                    {
                        FieldNameList.Add("Field 9");
                        SelectedFieldDataList[8] = null;
                        OptionalField8Visible = false;
                    }
                    #endregion

                    #region OptionalField9

                    // Slot 9 uses RecDoc10, and its control name "Field10" is the name held in its
                    // MandatoryFieldsDetail.
                    if (!string.IsNullOrEmpty(LoadOptionalFieldNames.RecDoc10))
                    {
                        if (string.IsNullOrEmpty(OptionalField9))
                        {
                            FieldNameList.Add(LoadOptionalFieldNames.RecDoc10);
                            MandatoryFieldsDetail obj = new MandatoryFieldsDetail();
                            obj.LabelText = LoadOptionalFieldNames.RecDoc10;
                            obj.ControlName = "Field10";
                            obj.ControlType = Common.Enums.ControlType.Textbox;
                            _mandatoryFields.Add(obj);
                            if (Convert.ToBoolean(LoadOptionalFieldNames.IsRecDoc10))
                            {
                                SelectedFieldDataList[9] = "This is mandatory field.";
                            }
                        }
                        else
                        {
                            FieldNameList.Add(LoadOptionalFieldNames.RecDoc10);
                            SelectedFieldDataList[9] = null;
                        }
                        OptionalField9Visible = true;
                    }
                    else
                    {
                        FieldNameList.Add("Field 10");
                        SelectedFieldDataList[9] = null;
                        OptionalField9Visible = false;
                    }
                    #endregion

                    #region OptionalField10

                    if (!string.IsNullOrEmpty(LoadOptionalFieldNames.RecDoc11))
                    {
                        if (string.IsNullOrEmpty(OptionalField10))
                        {
                            FieldNameList.Add(LoadOptionalFieldNames.RecDoc11);
                            MandatoryFieldsDetail obj = new MandatoryFieldsDetail();
                            obj.LabelText = LoadOptionalFieldNames.RecDoc11;
                            obj.ControlName = "Field11";
                            obj.ControlType = Common.Enums.ControlType.Textbox;
                            _mandatoryFields.Add(obj);
                            if (Convert.ToBoolean(LoadOptionalFieldNames.IsRecDoc11))
                            {
                                SelectedFieldDataList[10] = "This is mandatory field.";
                            }
                        }
                        else
                        {
                            FieldNameList.Add(LoadOptionalFieldNames.RecDoc11);
                            SelectedFieldDataList[10] = null;
                        }
                        OptionalField10Visible = true;
                    }
                    else
                    {
                        FieldNameList.Add("Field 11");
                        SelectedFieldDataList[10] = null;
                        OptionalField10Visible = false;
                    }
                    #endregion

                    #region OptionalField11

                    if (!string.IsNullOrEmpty(LoadOptionalFieldNames.RecDoc12))
                    {
                        if (string.IsNullOrEmpty(OptionalField11))
                        {
                            FieldNameList.Add(LoadOptionalFieldNames.RecDoc12);
                            MandatoryFieldsDetail obj = new MandatoryFieldsDetail();
                            obj.LabelText = LoadOptionalFieldNames.RecDoc12;
                            obj.ControlName = "Field12";
                            obj.ControlType = Common.Enums.ControlType.Textbox;
                            _mandatoryFields.Add(obj);
                            if (Convert.ToBoolean(LoadOptionalFieldNames.IsRecDoc12))
                            {
                                SelectedFieldDataList[11] = "This is mandatory field.";
                            }
                        }
                        else
                        {
                            FieldNameList.Add(LoadOptionalFieldNames.RecDoc12);
                            SelectedFieldDataList[11] = null;
                        }
                        OptionalField11Visible = true;
                    }
                    else
                    {
                        FieldNameList.Add("Field 12");
                        SelectedFieldDataList[11] = null;
                        OptionalField11Visible = false;
                    }
                    #endregion

                    #region OptionalField12

                    if (!string.IsNullOrEmpty(LoadOptionalFieldNames.RecDoc13))
                    {
                        // Both sides go through Convert.ToString, so the value is compared to the
                        // session date as text. A value whose text equals the session date is
                        // treated the same as an empty one. This branch adds no label to
                        // FieldNameList.
                        if (string.IsNullOrEmpty(Convert.ToString(OptionalField12)) || Convert.ToString(OptionalField12) == Convert.ToString(NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate))
                        {
                            MandatoryFieldsDetail obj = new MandatoryFieldsDetail();
                            obj.LabelText = LoadOptionalFieldNames.RecDoc13;
                            obj.ControlName = "Field13";
                            obj.ControlType = Common.Enums.ControlType.Textbox;
                            _mandatoryFields.Add(obj);
                            if (Convert.ToBoolean(LoadOptionalFieldNames.IsRecDoc13))
                            {
                                SelectedFieldDataList[12] = "This is mandatory field.";
                            }
                        }
                        else
                        {

                            // Only a value that is present and different from the session date
                            // adds this slot's configured label.
                            FieldNameList.Add(LoadOptionalFieldNames.RecDoc13);
                            SelectedFieldDataList[12] = null;
                        }
                        OptionalField12Visible = true;
                    }
                    else
                    {
                        FieldNameList.Add("Field 13");
                        SelectedFieldDataList[12] = null;
                        OptionalField12Visible = false;
                    }
                    #endregion

                    #region OptionalField13

                    if (!string.IsNullOrEmpty(LoadOptionalFieldNames.RecDoc14))
                    {
                        // Slot 13 follows the same rule as slot 12: its value is compared with the
                        // session date as text.
                        if (string.IsNullOrEmpty(Convert.ToString(OptionalField13)) || Convert.ToString(OptionalField13) == Convert.ToString(NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate))
                        {
                            MandatoryFieldsDetail obj = new MandatoryFieldsDetail();
                            obj.LabelText = LoadOptionalFieldNames.RecDoc14;
                            obj.ControlName = "Field14";
                            obj.ControlType = Common.Enums.ControlType.Textbox;
                            _mandatoryFields.Add(obj);
                            if (Convert.ToBoolean(LoadOptionalFieldNames.IsRecDoc14))
                            {
                                SelectedFieldDataList[13] = "This is mandatory field.";
                            }
                        }
                        else
                        {
                            FieldNameList.Add(LoadOptionalFieldNames.RecDoc14);
                            SelectedFieldDataList[13] = null;
                        }
                        OptionalField13Visible = true;
                    }
                    else
                    {
                        // The last slot written is index 13, which sets the minimum size of
                        // SelectedFieldDataList.
                        FieldNameList.Add("Field 14");
                        SelectedFieldDataList[13] = null;
                        OptionalField13Visible = false;
                    }
                    #endregion
                }
            }
            catch (Exception ex)
            {
                // An exception part-way through leaves the lists filled only up to the slot that
                // failed.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Gets the terminal id.
        /// </summary>
        private int GetTerminalId()
        {
            // Reads TerminalSetup.xml from the Palladium folder in the roaming application data
            // folder and returns 0 when the file is absent. Load errors, a missing node and
            // non-numeric text are not caught here and pass to the caller.
            string configDirPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\TerminalSetup.xml";
            if (File.Exists(configDirPath))
            {
                XmlDocument doc1 = new XmlDocument();
                // With no resolver set, the loader does not fetch external DTDs or entities that
                // the file refers to.
                doc1.XmlResolver = null;
                doc1.Load(configDirPath);
                // The XPath is absolute, so the root element must be TerminalSetup with a
                // TerminalId child, and its text must parse as an Int32.
                return Convert.ToInt32(doc1.DocumentElement.SelectSingleNode("/TerminalSetup/TerminalId").InnerText);

            }
            return 0;
        }

        /// <summary>
        /// Determines whether [is last invoice is online store].
        /// </summary>
        private bool IsLastInvoiceIsOnlineStore()
        {
            string path = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\POSLastInvoice.xml";
            // IsTerminal() is checked first, so off a terminal this returns false without touching
            // the file. The file read is the one SaveLastInvoiceDetails writes.
            if (IsTerminal() && File.Exists(path))
            {
                XmlDocument doc1 = new XmlDocument();
                doc1.XmlResolver = null;
                doc1.Load(path);
                // Convert.ToBoolean accepts only "True" or "False" in any letter case; any other
                // stored text throws to the caller.
                return Convert.ToBoolean(doc1.DocumentElement.SelectSingleNode("/POSLastInvoice/IsOnlineStore").InnerText);
            }

            return false;
        }

        /// <summary>
        /// Gets the document number of the last invoice.
        /// </summary>
        private string LastInvoiceDocNumber()
        {
            // Unlike the online-store check, this read does not depend on IsTerminal(). It returns
            // an empty string when no last invoice has been saved.
            string path = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\POSLastInvoice.xml";
            if (File.Exists(path))
            {
                XmlDocument doc1 = new XmlDocument();
                doc1.XmlResolver = null;
                doc1.Load(path);
                return Convert.ToString(doc1.DocumentElement.SelectSingleNode("/POSLastInvoice/DocumentNumber").InnerText);
            }
            return "";
        }

        /// <summary>
        /// Saves the details of the last invoice.
        /// </summary>
        private void SaveLastInvoiceDetails(string docNumber, string isOnlineStore)
        {
            // Replaces the whole last-invoice file with a root holding a DocumentNumber element
            // and an IsOnlineStore element, the two nodes the readers above select. Every failure
            // is swallowed, including a missing Palladium folder, so the caller learns nothing
            // about it.
            try
            {
                XmlTextWriter textWriter = new XmlTextWriter(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\POSLastInvoice.xml", System.Text.Encoding.UTF8);
                // writes the xml declaration
                textWriter.WriteStartDocument(true);
                // node start
                textWriter.WriteStartElement("POSLastInvoice");

                // docNumber is written as element text, and LastInvoiceDocNumber returns it
                // unchanged.
                textWriter.WriteStartElement("DocumentNumber");
                textWriter.WriteString(docNumber);
                textWriter.WriteEndElement();

                // isOnlineStore must be text that Convert.ToBoolean accepts, such as "True" or
                // "False", or IsLastInvoiceIsOnlineStore will throw when it reads the value back.
                textWriter.WriteStartElement("IsOnlineStore");
                textWriter.WriteString(isOnlineStore);
                textWriter.WriteEndElement();

                textWriter.WriteEndElement();
                // writes end of the document
                textWriter.WriteEndDocument();
                textWriter.Close();
            }
            catch (Exception)
            { }
        }

        /// <summary>
        /// Fill data in zambia country transaction helper entity.
        /// </summary>
        public void FillDataInZambiaCountryTransactionHelperEntity()
        {
            // Creates a new helper entity on each call and copies the dashboard's current values
            // into it. It must therefore be called after the totals, customer and exchange rate
            // are final.
            ZambiaCountryTransactionHelperEntity = new ZambiaCountryTransactionHelperEntity();
            ZambiaCountryTransactionHelperEntity.DiscountPerc = DiscountPerc;
            ZambiaCountryTransactionHelperEntity.IsInvoiceChecked = IsInvoiceChecked;
            ZambiaCountryTransactionHelperEntity.GrandTotal = GrandTotal;
            ZambiaCountryTransactionHelperEntity.CustomerPaymentMode = CustomerPaymentMode;
            ZambiaCountryTransactionHelperEntity.Reference = POSReference;
            ZambiaCountryTransactionHelperEntity.IsOrderNumberRequired = IsOrderNumberRequired;
            ZambiaCountryTransactionHelperEntity.LPO = LPO;
            ZambiaCountryTransactionHelperEntity.Customer = Customer;
            ZambiaCountryTransactionHelperEntity.VATNo = VATNo;
            ZambiaCountryTransactionHelperEntity.ReturnsInvoiceNo = ReturnsInvoiceNo;
            ZambiaCountryTransactionHelperEntity.CNReason = CNReason;
            ZambiaCountryTransactionHelperEntity.RetrieveCustomerSetting = RetrieveCustomerSetting;
            bool isForeignCustomer = false;
            // The customer counts as foreign only when multicurrency is enabled and its currency
            // code differs from the home code. Example: customer "USD" with home "EUR" gives true
            // with multicurrency on and false with it off.
            if (string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0 && SystemVariables.PL_MulticurrencyEnabled == true)
            {
                isForeignCustomer = true;
            }
            else
            {
                isForeignCustomer = false;
            }

            ZambiaCountryTransactionHelperEntity.IsForeignCustomer = isForeignCustomer;
            ZambiaCountryTransactionHelperEntity.CurrencyType = CustomerCurrencyCode;
            ZambiaCountryTransactionHelperEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
            // ExchangeValue is whatever LoadExchangeRate last set. That method cannot be awaited,
            // so its update may arrive after this copy is made.
            ZambiaCountryTransactionHelperEntity.ConversionRate = ExchangeValue;
            ZambiaCountryTransactionHelperEntity.IsCashMode = PL_POSCashMode;
            // EFDInvoiceData starts as a new, empty entity here.
            ZambiaCountryTransactionHelperEntity.EFDInvoiceData = new EFDInvoiceEntity();
            ZambiaCountryTransactionHelperEntity.IsPOS = true;
            // The entity gets the same SalesEntities collection instance, so later edits to the
            // lines show through. A null collection becomes a new, empty one.
            ZambiaCountryTransactionHelperEntity.SalesEntities = SalesEntities != null ? SalesEntities : new ObservableCollection<SalesEntity>();
        }

        /// <summary>
        /// Fill data in kenya country transaction helper entity.
        /// </summary>
        public void FillDataInKenyaCountryTransactionHelperEntity()
        {
            // RetrieveCustomerSetting is dereferenced throughout, and a null setting throws, since
            // nothing here catches it.
            KenyaCountryTransactionHelperEntity = new KenyaCountryTransactionHelperEntity();

            KenyaCountryTransactionHelperEntity.CustomerDescription = RetrieveCustomerSetting.CustomerDesc;
            KenyaCountryTransactionHelperEntity.CustomerName = Customer;
            KenyaCountryTransactionHelperEntity.DocNumber = DocNumber;
            KenyaCountryTransactionHelperEntity.Headquarters = RetrieveCustomerSetting.City;
            // The parts are joined with ", " even when some are empty. Example: Street1 "1 Main",
            // an empty Street2 and Province "P" give "1 Main, , P".
            KenyaCountryTransactionHelperEntity.Address = RetrieveCustomerSetting.Street1 + ", " + RetrieveCustomerSetting.Street2 + ", " + RetrieveCustomerSetting.Province;
            KenyaCountryTransactionHelperEntity.PostalCode = RetrieveCustomerSetting.Postal;
            KenyaCountryTransactionHelperEntity.KenyaCustPin = string.IsNullOrEmpty(RetrieveCustomerSetting.KenyaCustPin) ? "" : RetrieveCustomerSetting.KenyaCustPin;
            KenyaCountryTransactionHelperEntity.RIN = "";
            KenyaCountryTransactionHelperEntity.ExemptionNo = "";
            // A grand total of exactly 0 still counts as an invoice; only a negative total is sent
            // as a credit note.
            KenyaCountryTransactionHelperEntity.IsInvoice = GrandTotal < 0 ? false : true;//{if the sum is<0 it will be Credit Note}
            KenyaCountryTransactionHelperEntity.ReturnsInvoiceNo = ReturnsInvoiceNo;
            KenyaCountryTransactionHelperEntity.IsPOS = true;
            KenyaCountryTransactionHelperEntity.Total = GrandTotal;
            KenyaCountryTransactionHelperEntity.DocDate = DocumentDate;
            KenyaCountryTransactionHelperEntity.DiscountAmount = Discount;
            KenyaCountryTransactionHelperEntity.DiscountPer = DiscountPerc;
            KenyaCountryTransactionHelperEntity.SubTotal = SubTotal;
            KenyaCountryTransactionHelperEntity.CurrencyCode = CustomerCurrencyCode;
            KenyaCountryTransactionHelperEntity.TaxAmount = VATTotal;
            List<KenyaLinesEntity> kenyaLinesEntities = new List<KenyaLinesEntity>();
            CommonAccessDB commonDB = new CommonAccessDB();
            // Lines whose Description is exactly "Rounding" are left out, with a case-sensitive
            // comparison. A null SalesEntities throws here.
            foreach (var line in SalesEntities.Where(x => x.Description != "Rounding"))
            {
                KenyaLinesEntity kenyaLinesEntity = new KenyaLinesEntity();
                kenyaLinesEntity.LineNo = line.LineNumber;
                kenyaLinesEntity.PartNumber = line.Number;
                kenyaLinesEntity.Description = line.Description;
                kenyaLinesEntity.TaxCode = line.TaxCode;
                // Each line's TaxObject must be a clTaxLine. Any other type throws
                // InvalidCastException, and a null one throws on the next call.
                NorreLio.Palladium.Common.Tax.clTaxLine _objTaxLine = (NorreLio.Palladium.Common.Tax.clTaxLine)line.TaxObject;
                kenyaLinesEntity.TaxRate = _objTaxLine.ReturnTotalRate();
                kenyaLinesEntity.IsInclusive = _objTaxLine.ReturnTaxIncluded();
                kenyaLinesEntity.Unit = line.Unit;

                ////HS Code Changes
                var data = System.Threading.Tasks.Task.Run(() => commonDB.GetHSCodeByPartNumber(kenyaLinesEntity.PartNumber)).GetAwaiter().GetResult();
                // The HS code is fetched for each line in turn by blocking on Task.Run, so there
                // is one database call per included line. The loop continues only while each
                // lookup returns data.
                if (data != null)
                {
                    kenyaLinesEntity.HSCode = data.HSCode;
                    kenyaLinesEntity.HSDesc = data.HSDesc;
                }
                else
                {
                    // A part without an HS code aborts the whole build with an error message, and
                    // Lines is never set.
                    ErrorDialog.ShowDialog(new Exception("Please enter valid HS Code"), true);
                    return;
                }
                // Price, quantity, tax and discounts are copied straight from the sales line, with
                // no currency conversion.
                kenyaLinesEntity.Price = line.Price;
                kenyaLinesEntity.Qty = line.Qty;
                kenyaLinesEntity.LineTaxAmount = line.Tax;
                kenyaLinesEntity.LineDiscPer = line.DiscountPercentage;
                kenyaLinesEntity.LineDiscAmount = line.Discount;
                kenyaLinesEntities.Add(kenyaLinesEntity);
            }
            // Lines is assigned before the method returns, once every line has its HS code.
            KenyaCountryTransactionHelperEntity.Lines = kenyaLinesEntities;
        }

        /// <summary>
        /// Loads the exchange rate.
        /// </summary>
        public async void LoadExchangeRate()
        {
            // No currency code leaves ExchangeValue unchanged. The home currency sets it to
            // exactly 1 without a database call.
            if (string.IsNullOrEmpty(CustomerCurrencyCode))
            {
                return;
            }
            else if (string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) == 0)
            {
                ExchangeValue = 1;
                return;
            }
            else
            {
                // The rate is looked up for the document date and comes back as a string.
                string xchgVal = await _commonAccessDB.GetExchangeRate(CustomerCurrencyCode, _documentDate);

                // Count() on a string counts its characters, so this is a non-empty check. A null
                // or empty result keeps the previous ExchangeValue, while non-numeric text fails
                // in Convert.ToDecimal.
                if (xchgVal != null && xchgVal.Count() > 0)
                {
                    ExchangeValue = Convert.ToDecimal(xchgVal);
                }
            }
        }

        /// <summary>
        /// Blocks on the asynchronous terminal check through .Result and returns its outcome. A
        /// fault in that task surfaces here as an AggregateException.
        /// </summary>
        public bool PricelistSyncedOnTerminal(string priceList)
        {
            if (_posDashboardDB.PricelistDataAvailableOnterminal(priceList).Result == true)
            {
                return true;
            }
            else
            {
                // The warning is shown before false is returned, with the application's product
                // name as its title.
                Palladium.CustomControls.CustomMessageBoxPOS.Show("Pricelist has been changed and is currently being synchronized.", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                return false;
            }
        }

        #endregion

    }
}
