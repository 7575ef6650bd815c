/*
 * Prepares the customer edit screen and handles its attached files, linked customers and budget
 * split. CustomerLoadProcess runs first on load. It refreshes provinces, builds captions from the
 * configurable names in SystemVariables, and loads the option fields that both label the eighteen
 * custom fields and drive the mandatory-field indexer. In edit mode it also gathers child customer
 * names and hands them to RefreshChildren. The file commands work on the in-memory FilesList:
 * AddFile reads a file, optionally encrypts it with PasswordText and appends it, while extract and
 * eject write stored bytes to a chosen folder. Most failures are caught and shown through
 * ErrorDialog rather than passed to the caller.
 */
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using Palladium.Common.Enums;
using Palladium.BusinessService;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Forms;
using System.Threading.Tasks;


namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class CustomersViewModel : BaseViewModel
    {
        /// <summary>
        /// Builds the delivery-method choices. DelMethodsText starts empty, and DelMethods gets
        /// three fixed values in the order shown.
        /// </summary>
        public void LoadComboboxes()
        {
            DelMethodsText = new ObservableCollection<string>();
            DelMethods = new ObservableCollection<DelMethodEnum>
            {
                DelMethodEnum.CustomerDefault,
                DelMethodEnum.PrintOnly,
                DelMethodEnum.InvoiceAndPrint
            };
        }

        /// <summary>
        /// Being async void, callers cannot await it or see its exceptions, so everything runs
        /// inside one try whose catch shows the error dialog. Provinces are refreshed first, before
        /// any captions are set.
        /// </summary>
        public async void CustomerLoadProcess()
        {
            try
            {
                await RefreshProvince();
                
                // These only switch the social buttons on when a value is present; nothing here
                // switches them off again.
                if (!string.IsNullOrEmpty(Facebook)) { IsFacebookCmdEnable = true; }
                if (!string.IsNullOrEmpty(LinkedIn)) { IsLinkedInCmdEnable = true; }

                // Captions are built from configurable terms. For example, if PL_NameCustomer is
                // "Client", ImportLabel becomes "Import Client Items" and PricesTabHeader becomes
                // "Client Items".
                ImportLabel = "Import " + SystemVariables.PL_NameCustomer + " Items";
                CityLabel = SystemVariables.PL_NameCityProv + ":";
                ContactLabel = SystemVariables.PL_NameContact + ":";
                Contact2Label = SystemVariables.PL_NameContact2 + ":";
                ProvinceLabel = SystemVariables.PL_NameStateProv + ":";
                PostalLabel = SystemVariables.PL_NamePostal + ":";
                CoRegLabel = SystemVariables.PL_NameBusinessNo + ":";
                DelMethodLabel = "Documents for this " + SystemVariables.PL_NameCustomer;
                ChkInactiveText = "Inactive " + SystemVariables.PL_NameCustomer;
                CustInfoTabHeader = SystemVariables.PL_NameCustomer + " Information";
                // When opened from POS the trailing colon is left off this caption.
                CustSinceLabel = SystemVariables.PL_NameCustomer + " Since" + (_isFromPOS ? "" : ":");
                ChkTargetText = "Set Sales Targets for this " + SystemVariables.PL_NameCustomer;
                InvWorkflowGroupboxHeader = "Create " + SystemVariables.PL_NameCustomer + " Invoice Methods";

                LinkedTabHeader = string.Format("Linked {0}s", SystemVariables.PL_NameCustomer);
                PricesTabHeader = string.Format("{0} Items", SystemVariables.PL_NameCustomer);

                ItemCodeColGridHeader = SystemVariables.PL_NameCustomer + " Item Code";
                ItemDescColGridHeader = SystemVariables.PL_NameCustomer + " Item Description";

                // Only a new customer gets a fresh GUID; an edited customer keeps whatever
                // GuidTempNumber already holds.
                if (!IsEdit) { GuidTempNumber = Guid.NewGuid().ToString(); }

                // This can only disable the workflow option; when the setting is on, the existing
                // value is left alone.
                if (!SystemVariables.PL_DAFromSO) { IsInvWorkflowDAEnable = false; }

                // Mandatory-field tracking starts from an empty dictionary on every load.
                MandatoryFields = new Dictionary<string, bool>();

                // The returned option fields are kept on the view model because the indexer below
                // reads their Rec flags to decide which fields are required.
                OptionFields = await _commonAccessDB.GetOptionFields(4);
                
                if (OptionFields != null)
                {
                    // Each header uses the configured caption plus a colon, or falls back to a
                    // numbered default. For example, a Doc1 of "Region" gives "Region:", and a
                    // blank Doc1 gives "Field 1:".
                    FieldOneHeader = string.IsNullOrEmpty(OptionFields.Doc1) ? "Field 1:" : OptionFields.Doc1 + ":";
                    FieldTwoHeader = string.IsNullOrEmpty(OptionFields.Doc2) ? "Field 2:" : OptionFields.Doc2 + ":";
                    FieldThreeHeader = string.IsNullOrEmpty(OptionFields.Doc3) ? "Field 3:" : OptionFields.Doc3 + ":";
                    FieldFourHeader = string.IsNullOrEmpty(OptionFields.Doc4) ? "Field 4:" : OptionFields.Doc4 + ":";
                    FieldFiveHeader = string.IsNullOrEmpty(OptionFields.Doc5) ? "Field 5:" : OptionFields.Doc5 + ":";
                    FieldSixHeader = string.IsNullOrEmpty(OptionFields.Doc6) ? "Field 6:" : OptionFields.Doc6 + ":";
                    FieldSevenHeader = string.IsNullOrEmpty(OptionFields.Doc7) ? "Field 7:" : OptionFields.Doc7 + ":";
                    FieldEightHeader = string.IsNullOrEmpty(OptionFields.Doc8) ? "Field 8:" : OptionFields.Doc8 + ":";
                    FieldNineHeader = string.IsNullOrEmpty(OptionFields.Doc9) ? "Field 9:" : OptionFields.Doc9 + ":";
                    FieldTenHeader = string.IsNullOrEmpty(OptionFields.Doc10) ? "Field 10:" : OptionFields.Doc10 + ":";
                    FieldElevenHeader = string.IsNullOrEmpty(OptionFields.Doc11) ? "Field 11:" : OptionFields.Doc11 + ":";
                    FieldTwelveHeader = string.IsNullOrEmpty(OptionFields.Doc12) ? "Field 12:" : OptionFields.Doc12 + ":";
                    FieldThirteenHeader = string.IsNullOrEmpty(OptionFields.Doc13) ? "Field 13:" : OptionFields.Doc13 + ":";
                    FieldFourteenHeader = string.IsNullOrEmpty(OptionFields.Doc14) ? "Field 14:" : OptionFields.Doc14 + ":";
                    FieldFifteenHeader = string.IsNullOrEmpty(OptionFields.Doc15) ? "Field 15:" : OptionFields.Doc15 + ":";
                    FieldSixteenHeader = string.IsNullOrEmpty(OptionFields.Doc16) ? "Field 16:" : OptionFields.Doc16 + ":";
                    FieldSeventeenHeader = string.IsNullOrEmpty(OptionFields.Doc17) ? "Field 17:" : OptionFields.Doc17 + ":";
                    FieldEighteenHeader = string.IsNullOrEmpty(OptionFields.Doc18) ? "Field 18:" : OptionFields.Doc18 + ":";
                }
                else
                {
                    // With no option fields, every header takes its numbered default, and the
                    // indexer then reports no mandatory fields.
                    FieldOneHeader = "Field 1:";
                    FieldTwoHeader = "Field 2:";
                    FieldThreeHeader = "Field 3:";
                    FieldFourHeader = "Field 4:";
                    FieldFiveHeader = "Field 5:";
                    FieldSixHeader = "Field 6:";
                    FieldSevenHeader = "Field 7:";
                    FieldEightHeader = "Field 8:";
                    FieldNineHeader = "Field 9:";
                    FieldTenHeader = "Field 10:";
                    FieldElevenHeader = "Field 11:";
                    FieldTwelveHeader = "Field 12:";
                    FieldThirteenHeader = "Field 13:";
                    FieldFourteenHeader = "Field 14:";
                    FieldFifteenHeader = "Field 15:";
                    FieldSixteenHeader = "Field 16:";
                    FieldSeventeenHeader = "Field 17:";
                    FieldEighteenHeader = "Field 18:";
                }
                
                // Only the first company options row is consulted.
                if (CompanyOptionsFields != null && CompanyOptionsFields.Count > 0)
                {
                    // Name segment counts and types are copied only for conventions 1 and 2; any
                    // other convention leaves the previous segment values in place.
                    if (CompanyOptionsFields[0].RecCodeConvention == 2 || CompanyOptionsFields[0].RecCodeConvention == 1)
                    {
                        CustNameSeg1Count = CompanyOptionsFields[0].RecCodeConSeg1CharCount;
                        CustNameSeg1Type = CompanyOptionsFields[0].RecCodeConSeg1CharType;
                        CustNameSeg2Count = CompanyOptionsFields[0].RecCodeConSeg2CharCount;
                        CustNameSeg2Type = CompanyOptionsFields[0].RecCodeConSeg2CharType;
                    }

                    // The withholding panel follows the current checkbox state, while whether the
                    // checkbox itself can be used follows the company-level AR withholding
                    // setting.
                    IsWithholdPanelEnable = IsChkWithhold;
                    IsWithholdChkBoxEnable = CompanyOptionsFields[0].WithholdingTaxAR;
                }

                DtpDate = mSysVariables.dteSessionDate;
                // Both the credit control and payment terms group boxes depend on the same user
                // permission, ARCreditControl.
                IsCredControlGroupboxEnable = CommonProperties.PL_oCurrentUser.ARCreditControl;
                IsPayTermsGroupboxEnable = CommonProperties.PL_oCurrentUser.ARCreditControl;
                IsCategoryPickerBtnEnabled = CommonProperties.PL_oCurrentUser.ARCategories;

                // The first entry, CustomerDefault, is the value the code falls back to whenever
                // linked customers are absent.
                NAPrintMethodsText = new ObservableCollection<string>();
                NAPrintMethods = new ObservableCollection<NAPrintMethod>
                {
                     NAPrintMethod.CustomerDefault,
                     NAPrintMethod.Overwright
                };

                if (IsEdit)
                {
                    // CustNameInDB keeps the number as it was loaded; AddFile stamps this value on
                    // each attached file.
                    CustNameInDB = CustomerNumber;
                    // Children are looked up by the selected customer's name, or by an empty
                    // string when no customer entity is selected.
                    var LinkedCustDataLoc = new ObservableCollection<CustomerEntity>(await _customerDB.GetChildCustomers(SelectedCustomerEntity != null ? SelectedCustomerEntity.CustomerName : string.Empty));
                    // The child list is rebuilt from scratch as plain names, which RefreshChildren
                    // and AddLinkedCustomer then use.
                    CustomerChildrens = new List<string>();
                    if (LinkedCustDataLoc != null && LinkedCustDataLoc.Count > 0)
                    {
                        foreach (var cust in LinkedCustDataLoc)
                        {
                            CustomerChildrens.Add(cust.CustomerName);
                        }
                    }

                    // RefreshChildren is async void and is not awaited, so loading carries on to
                    // the budget labels while the linked customers are still being fetched.
                    RefreshChildren();
                }
                else { NAPrintMethod = NAPrintMethods.ElementAt(0); IsNAPrintMethodEnable = false; }

                // The twelve budget labels are month names counted from the start of the current
                // year as held in system variables. For example, if that year began in April,
                // Budget1 is "April:", Budget10 is "January:" and Budget12 is "March:"; AddMonths
                // handles the wrap into the next calendar year.
                Budget1Label = System.Globalization.DateTimeFormatInfo.CurrentInfo.GetMonthName(mSysVariables.dteCurrentYearBegan.Month) + ":";
                Budget2Label = System.Globalization.DateTimeFormatInfo.CurrentInfo.GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(1).Month) + ":";
                Budget3Label = System.Globalization.DateTimeFormatInfo.CurrentInfo.GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(2).Month) + ":";
                Budget4Label = System.Globalization.DateTimeFormatInfo.CurrentInfo.GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(3).Month) + ":";
                Budget5Label = System.Globalization.DateTimeFormatInfo.CurrentInfo.GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(4).Month) + ":";
                Budget6Label = System.Globalization.DateTimeFormatInfo.CurrentInfo.GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(5).Month) + ":";
                Budget7Label = System.Globalization.DateTimeFormatInfo.CurrentInfo.GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(6).Month) + ":";
                Budget8Label = System.Globalization.DateTimeFormatInfo.CurrentInfo.GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(7).Month) + ":";
                Budget9Label = System.Globalization.DateTimeFormatInfo.CurrentInfo.GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(8).Month) + ":";
                Budget10Label = System.Globalization.DateTimeFormatInfo.CurrentInfo.GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(9).Month) + ":";
                Budget11Label = System.Globalization.DateTimeFormatInfo.CurrentInfo.GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(10).Month) + ":";
                Budget12Label = System.Globalization.DateTimeFormatInfo.CurrentInfo.GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(11).Month) + ":";
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Validation indexer that returns "This is mandatory field." when a checked custom field
        /// is empty and its matching Rec flag in OptionFields is set. Otherwise it returns an empty
        /// string. A null or empty property name checks all eighteen fields, and any other name
        /// checks only the field with that name.
        /// </summary>
        public override string this[string propertyName]
        {
            get
            {
                var res = string.Empty;
                var result = false;

                // Null is treated like an empty name, which means all fields are checked.
                propertyName = propertyName ?? string.Empty;
                // With no option fields loaded, no field counts as mandatory and the result stays
                // empty.
                if (OptionFields != null)
                {
                    if (propertyName == string.Empty || propertyName == "Field1")
                    {
                        // An empty field takes its requirement from the matching Rec flag; a
                        // filled field leaves result unchanged.
                        if (string.IsNullOrEmpty(Field1))
                            result = OptionFields.Rec1;
                    }

                    if (propertyName == string.Empty || propertyName == "Field2")
                    {
                        if (string.IsNullOrEmpty(Field2))
                            result = OptionFields.Rec2;
                    }

                    if (propertyName == string.Empty || propertyName == "Field3")
                    {
                        if (string.IsNullOrEmpty(Field3))
                            result = OptionFields.Rec3;
                    }
                    if (propertyName == string.Empty || propertyName == "Field4")
                    {
                        if (string.IsNullOrEmpty(Field4))
                            result = OptionFields.Rec4;
                    }
                    if (propertyName == string.Empty || propertyName == "Field5")
                    {
                        if (string.IsNullOrEmpty(Field5))
                            result = OptionFields.Rec5;
                    }
                    if (propertyName == string.Empty || propertyName == "Field6")
                    {
                        if (string.IsNullOrEmpty(Field6))
                            result = OptionFields.Rec6;
                    }
                    if (propertyName == string.Empty || propertyName == "Field7")
                    {
                        if (string.IsNullOrEmpty(Field7))
                            result = OptionFields.Rec7;
                    }
                    if (propertyName == string.Empty || propertyName == "Field8")
                    {
                        if (string.IsNullOrEmpty(Field8))
                            result = OptionFields.Rec8;
                    }
                    if (propertyName == string.Empty || propertyName == "Field9")
                    {
                        if (string.IsNullOrEmpty(Field9))
                            result = OptionFields.Rec9;
                    }
                    if (propertyName == string.Empty || propertyName == "Field10")
                    {
                        if (string.IsNullOrEmpty(Field10))
                            result = OptionFields.Rec10;
                    }
                    if (propertyName == string.Empty || propertyName == "Field11")
                    {
                        if (string.IsNullOrEmpty(Field11))
                            result = OptionFields.Rec11;
                    }
                    if (propertyName == string.Empty || propertyName == "Field12")
                    {
                        if (string.IsNullOrEmpty(Field12))
                            result = OptionFields.Rec12;
                    }
                    if (propertyName == string.Empty || propertyName == "Field13")
                    {
                        // Fields 13 to 18 go through ToString() before the emptiness test, so only
                        // a value whose string form is empty counts as missing.
                        if (string.IsNullOrEmpty(Field13.ToString()))
                            result = OptionFields.Rec13;
                    }
                    if (propertyName == string.Empty || propertyName == "Field14")
                    {
                        if (string.IsNullOrEmpty(Field14.ToString()))
                            result = OptionFields.Rec14;
                    }
                    if (propertyName == string.Empty || propertyName == "Field15")
                    {
                        if (string.IsNullOrEmpty(Field15.ToString()))
                            result = OptionFields.Rec15;
                    }
                    if (propertyName == string.Empty || propertyName == "Field16")
                    {
                        if (string.IsNullOrEmpty(Field16.ToString()))
                            result = OptionFields.Rec16;
                    }
                    if (propertyName == string.Empty || propertyName == "Field17")
                    {
                        if (string.IsNullOrEmpty(Field17.ToString()))
                            result = OptionFields.Rec17;
                    }
                    if (propertyName == string.Empty || propertyName == "Field18")
                    {
                        if (string.IsNullOrEmpty(Field18.ToString()))
                            result = OptionFields.Rec18;
                    }
                }

                // The message is produced only when the final flag is true; an empty string means
                // the field passes.
                if (result) res = "This is mandatory field.";

                return res;
            }
        }

        /// <summary>
        /// Reloads the province list while keeping the current choice. The selected province's name
        /// is remembered, the list is replaced, and the entry with the same name is selected again.
        /// </summary>
        public async Task RefreshProvince()
        {
            try
            {
                var province = string.Empty;
                // The name is captured before the collection is cleared and replaced, so the
                // selection can be restored by matching on the Province string.
                if (SelectedProvince != null) { province = SelectedProvince.Province; }
                if (AllProvinces != null) { AllProvinces.Clear(); }
                var allProvinces = await _provinceDB.GetAllProvinces();
                AllProvinces = new ObservableCollection<ProvinceEntity>(allProvinces);
                // If no reloaded province has the same name, FirstOrDefault leaves
                // SelectedProvince null.
                if (province != null) { SelectedProvince = AllProvinces.Where(x => x.Province == province).FirstOrDefault(); }

                // The required marker is updated only when the state or province is mandatory;
                // otherwise it keeps its previous value.
                if (SystemVariables.PL_StateProvMandatory)
                {
                    if (SelectedProvince == null) { IsRequiredProvinceVisible = true; }
                    else { IsRequiredProvinceVisible = false; }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Toggles encryption mode. Turning the mode off also clears the password, so a stale
        /// password is not used later.
        /// </summary>
        public void FileEncryptionClick()
        {
            IsPasswordTextVisible = !IsPasswordTextVisible;
            if (!IsPasswordTextVisible)
            {
                PasswordText = string.Empty;
            }
        }

        /// <summary>
        /// A blank password is rejected before the dialog opens, because AddFile encrypts only when
        /// a password is present.
        /// </summary>
        public async void FileAddClick()
        {
            if (IsPasswordTextVisible && string.IsNullOrEmpty(PasswordText))
            {
                ErrorDialog.ShowDialog(new InvalidUserOperationException(ExceptionMessage.PasswordNotBeBlank), false);
                return;
            }

            // Multiselect is left at its default, so FileNames normally holds the one selected
            // path.
            OpenFileDialog folderBrowserDialog = new OpenFileDialog();
            folderBrowserDialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop);

            try
            {
                if (folderBrowserDialog.ShowDialog() == DialogResult.OK)
                {

                    try
                    {
                        foreach (string fileLocation in folderBrowserDialog.FileNames)
                        {
                            // Files are added one at a time in order; AddFile deals with its own
                            // errors, including the overwrite prompt.
                            await AddFile(fileLocation);
                        }
                    }
                    catch (Exception ex)
                    {
                        ErrorDialog.ShowDialog(ex, false);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Reads a local file into memory, encrypts it when encryption mode is on, and appends it
        /// to FilesList as a new entity. fileName is declared outside the try so the duplicate
        /// handler in the catch can use it.
        /// </summary>
        public async Task AddFile(string fileLocation)
        {
            var fileName = string.Empty;
            try
            {
                // A missing or inaccessible path becomes a user-facing exception, which the
                // general catch below shows.
                if (!File.Exists(fileLocation))
                {
                    throw new InvalidUserOperationException(ExceptionMessage.FileNotFoundAccessDenied);
                }

                FileInfo fileInfo = new FileInfo(fileLocation);
                fileName = fileInfo.Name;

                // The limit uses whole kilobytes from integer division. A file of 10,240,000 bytes
                // gives 10000 and is accepted, while 10,241,024 bytes gives 10001 and is rejected.
                if ((fileInfo.Length / 1024) > 10000)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.FileMaxSize);
                }

                // Duplicate names are found by exact, case-sensitive equality against entries
                // already attached.
                if (FilesList != null && FilesList.Count > 0)
                {
                    foreach (var custFile in FilesList)
                    {
                        if (custFile.FileName == fileName)
                        {
                            // An IOException carrying the FileOverride message marks the duplicate
                            // case, which the IOException catch recognises by comparing its
                            // message.
                            throw new IOException(ExceptionMessage.FileOverride);
                        }
                    }
                }

                byte[] buffer;
                // The whole file is loaded into a single byte array sized to the stream length.
                using (FileStream fs = new FileStream(fileLocation, FileMode.Open, FileAccess.Read))
                {
                    buffer = new byte[fs.Length];
                    fs.Read(buffer, 0, (int)fs.Length);
                }

                // Encryption uses PasswordText and the shared EncryptionSHA512 helper; the stored
                // bytes are the encrypted ones.
                if (IsPasswordTextVisible && !string.IsNullOrEmpty(PasswordText))
                {
                    EncryptionSHA512 encryptionSHA512 = new EncryptionSHA512();
                    buffer = encryptionSHA512.EncryptOrDecrypt(buffer, PasswordText, EncryptionSHA512.CryptoAction.ActionEncrypt);
                }

                CustomSalesPersonFEntity customerFilesData = new CustomSalesPersonFEntity();
                // The entity is keyed to the customer through CustNameInDB, which
                // CustomerLoadProcess sets only when editing.
                customerFilesData.VendName = CustNameInDB;
                customerFilesData.FileName = fileInfo.Name;
                customerFilesData.Modified = fileInfo.LastWriteTime;
                var type = fileInfo.Extension;
                // The extension is stored without its dot and in upper case, so ".pdf" becomes
                // "PDF"; a file with no extension gets an empty type.
                type = type.Replace(".", "").ToUpper();
                customerFilesData.Type = type;
                // The stored size is kilobytes rounded with Math.Round's default
                // round-half-to-even. For example, 1536 bytes gives 1.5, which rounds to 2, and
                // 2560 bytes gives 2.5, which also rounds to 2.
                customerFilesData.Size = Convert.ToInt64(Math.Round((Convert.ToDouble(fileInfo.Length) / 1024)));
                customerFilesData.UserName = CommonProperties.PL_oCurrentUser.UserName;
                // Enc records whether encryption mode was on when the file was added.
                customerFilesData.Enc = IsPasswordTextVisible;
                customerFilesData.ImageFile = buffer;
                FilesList.Add(customerFilesData);
            }
            catch (IOException ex)
            {
                // Only the duplicate case is handled here. Answering Yes removes the existing
                // entry and calls AddFile again, and that call no longer finds a clash; answering
                // No skips the file. Any other IOException is rethrown to the caller.
                if (ex.Message == ExceptionMessage.FileOverride)
                {
                    if (System.Windows.MessageBox.Show(ExceptionMessage.FileOverride, SystemVariables.ApplicationProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) == MessageBoxResult.Yes)
                    {
                        DeleteFile(fileName);
                        await AddFile(fileLocation);
                    }
                }
                else { throw ex; }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Saves copies of the selected files into a folder chosen by the user and leaves them in
        /// FilesList. Nothing happens when no files are selected.
        /// </summary>
        public async void ExtractCustomerFile()
        {
            try
            {
                if (SelectedFiles != null && SelectedFiles.Count > 0)
                {
                    try
                    {
                        // When encryption mode is on, a password must be entered before any folder
                        // is chosen.
                        if (IsPasswordTextVisible && string.IsNullOrEmpty(PasswordText))
                        {
                            throw new InvalidUserOperationException(ExceptionMessage.PasswordNotBeBlank);
                        }

                        FolderBrowserDialog openFolderDialog = new FolderBrowserDialog();
                        if (openFolderDialog.ShowDialog() == DialogResult.OK)
                        {
                            string pathAndName = string.Empty;

                            // The loop runs over a snapshot of the selection, so changes to
                            // SelectedFiles during the awaited calls cannot disturb the
                            // enumeration.
                            ObservableCollection<CustomSalesPersonFEntity> selectedFilesDuplicate = new ObservableCollection<CustomSalesPersonFEntity>(SelectedFiles);

                            foreach (var row in selectedFilesDuplicate)
                            {
                                // pathAndName is passed along, but ExtractFile builds its target
                                // path itself from selectedPath and fileName.
                                pathAndName = openFolderDialog.SelectedPath + @"\" + row.FileName;
                                await ExtractFile(openFolderDialog.SelectedPath, row.FileName, pathAndName);
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        ErrorDialog.ShowDialog(ex, false);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Looks up the first FilesList entry with the given name, writes its stored bytes to
        /// selectedPath\fileName, and overwrites any existing file through FileMode.Create. When
        /// withEject is true, the entry is removed with DeleteFile only after the write succeeds,
        /// because an exception jumps straight to the catch.
        /// </summary>
        public async Task ExtractFile(string selectedPath, string fileName, string pathAndName, bool withEject = false)
        {
            try
            {
                byte[] buffer = null;

                if (FilesList != null && FilesList.Count > 0)
                {
                    // Matching by name is enough because AddFile refuses to keep two entries with
                    // the same name.
                    buffer = FilesList.Where(x => x.FileName == fileName).FirstOrDefault().ImageFile;
                }

                int length = buffer.Length;

                string newFile = selectedPath + @"\" + fileName;
                using (FileStream fs = new FileStream(newFile, FileMode.Create, FileAccess.Write))
                {
                    fs.Write(buffer, 0, length);
                }

                if (withEject)
                {
                    DeleteFile(fileName);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
   
        /// <summary>
        /// Same flow as ExtractCustomerFile, but each file is passed with withEject set to true, so
        /// every file written out is also removed from FilesList.
        /// </summary>
        public async void EjectCustomerFile()
        {
            try
            {
                if (SelectedFiles.Count > 0)
                {
                    try
                    {
                        if (IsPasswordTextVisible && string.IsNullOrEmpty(PasswordText))
                        {
                            throw new InvalidUserOperationException(ExceptionMessage.PasswordNotBeBlank);
                        }

                        FolderBrowserDialog openFolderDialog = new FolderBrowserDialog();
                        if (openFolderDialog.ShowDialog() == DialogResult.OK)
                        {
                            string pathAndName = string.Empty;

                            // The snapshot matters here because each ejected file replaces
                            // FilesList through DeleteFile while the loop is still running.
                            ObservableCollection<CustomSalesPersonFEntity> selectedFilesDuplicate = new ObservableCollection<CustomSalesPersonFEntity>(SelectedFiles);

                            foreach (var row in selectedFilesDuplicate)
                            {
                                pathAndName = openFolderDialog.SelectedPath + @"\" + row.FileName;
                                await ExtractFile(openFolderDialog.SelectedPath, row.FileName, pathAndName, true);
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        ErrorDialog.ShowDialog(ex, false);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Removes the selected files from the in-memory list only; nothing is deleted on disk.
        /// </summary>
        public void DeleteCustomerFiles()
        {
            try
            {
                if (SelectedFiles.Count > 0)
                {
                    // The selection is copied first because DeleteFile replaces FilesList on each
                    // call.
                    ObservableCollection<CustomSalesPersonFEntity> selectedFilesDuplicate = new ObservableCollection<CustomSalesPersonFEntity>(SelectedFiles);
                    foreach (var row in selectedFilesDuplicate)
                    {
                        DeleteFile(row.FileName);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Removes every FilesList entry whose name matches, working on a copy and then assigning a
        /// brand-new collection.
        /// </summary>
        public void DeleteFile(string fileName)
        {
            try
            {
                if (FilesList != null && FilesList.Count > 0)
                {
                    ObservableCollection<CustomSalesPersonFEntity> FilesListCopy = new ObservableCollection<CustomSalesPersonFEntity>(FilesList);
                    // All() is used only for its side effect. Remove returns true for each item
                    // found, so every match is removed; for example, a list holding a.pdf and
                    // b.pdf with "a.pdf" passed ends up holding b.pdf.
                    FilesListCopy.Where(x => x.FileName == fileName).ToList().All(x => FilesListCopy.Remove(x));
                    // FilesList gets a new instance instead of being changed in place, so any code
                    // holding the old collection reference will not see the removal.
                    FilesList = new ObservableCollection<CustomSalesPersonFEntity>(FilesListCopy);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        //Tab Linked Customers

        public async void RefreshChildren()
        {
            // Loads entities for the child names and appends them to LinkedCustomerData. The names
            // are joined with commas, so ["A","B"] gives "A,B", and that string is passed as the
            // CustomerName filter. LinkedCustomerData is not cleared first.
            try
            {
                var CustomerData = string.Empty;
                if (CustomerChildrens != null && CustomerChildrens.Count > 0) { CustomerData = string.Join(",", CustomerChildrens.ToArray()); }

                var LinkedCustDataLoc = new ObservableCollection<CustomerEntity>(await _customerDB.GetCustomers(new CustomerEntity { CustomerName = CustomerData }));
                if (LinkedCustDataLoc != null && LinkedCustDataLoc.Count > 0)
                {
                    foreach (var cust in LinkedCustDataLoc)
                    {
                        LinkedCustomerData.Add(cust);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            
            // This runs after the try/catch, so the print-method state is updated even when the
            // lookup fails. Linked customers enable the option; with none, it is reset to its
            // first choice and disabled.
            if (LinkedCustomerData != null && LinkedCustomerData.Count > 0) { IsNAPrintMethodEnable = true; }
            else if(NAPrintMethods != null && NAPrintMethods.Count > 0)
            {
                NAPrintMethod = NAPrintMethods.ElementAt(0);
                IsNAPrintMethodEnable = false;
            }
        }

        /// <summary>
        /// Removes the selected linked customers from both the entity list and the name list, and
        /// clears their row selection. It iterates over a copy because removing rows can change
        /// SelectedLinkedCustomerData.
        /// </summary>
        public void DeleteLinkedCustomer()
        {
            if (SelectedLinkedCustomerData != null && SelectedLinkedCustomerData.Count > 0)
            {
                var tempCollection = new ObservableCollection<CustomerEntity>(SelectedLinkedCustomerData);
                foreach (var cust in tempCollection)
                {
                    LinkedCustomerData.Remove(cust);
                    cust.IsRowSelected = false;
                    CustomerChildrens.Remove(cust.CustomerName);
                    // The enable state is recomputed after each removal, and once the last link is
                    // gone the print method falls back to CustomerDefault.
                    IsNAPrintMethodEnable = LinkedCustomerData != null && LinkedCustomerData.Count > 0;
                    if (!IsNAPrintMethodEnable)
                    {
                        NAPrintMethod = NAPrintMethods.ElementAt(0);
                    }
                }
            }
        }

        /// <summary>
        /// Creates the linked-customer picker from the customer number and the comma-joined current
        /// child names, then raises EventAddLinkedCustomer for the subscriber. CustomerChildernAll
        /// is given the same list reference as CustomerChildrens, not a copy. Unlike the other
        /// handlers, this one rethrows after showing the error.
        /// </summary>
        public void AddLinkedCustomer()
        {
            CustomerChildernAll = CustomerChildrens;
            try
            {
                LinkedCustomerViewModelObj = new LinkedCustomerViewModel(CustomerNumber, CustomerChildrens != null ? string.Join(",", CustomerChildrens.ToArray()) : string.Empty);
                if (EventAddLinkedCustomer != null) { EventAddLinkedCustomer(); }
                if (CustomerChildernAll != null)
                {
                    foreach (var cust in CustomerChildernAll)
                    {
                        CustomerChildrens.Add(cust);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                throw;
            }
        }

        //Allocate Based on and Calculate button

        public void AllocateToPeriods()
        {
            // Splits a non-zero total evenly over twelve periods, with values rounded to cents,
            // and gives the remainder to Budget12 so the periods add back to the total. For
            // example, 1000 gives 83.33 for each of the first eleven periods (916.63 in all) and
            // 83.37 for Budget12. A zero total leaves the budgets untouched.
            if (TotalBudget != 0)
            {
                decimal budget1Value = TotalBudget;
                var eachAmount = Math.Round(budget1Value / 12, 2);
                Budget1 = Budget2 = Budget3 = Budget4 = Budget5 = Budget6 = Budget7 = Budget8 = Budget9 = Budget10 = Budget11 = eachAmount;
                Budget12 = budget1Value - (eachAmount * 11);
                ValidationProcess();
            }
        }

        /// <summary>
        /// Recalculates the totals before validating, so the validation step sees the updated
        /// figures.
        /// </summary>
        public void CalculateBudget()
        {
            TotalBudgets();
            ValidationProcess();
        }
    }
}
