/*
 * Collects shipping details for an invoice: the waybill, the service type, a delivery address, a
 * per-parcel grid, and totals of mass and dimensions. The constructor picks the window title from
 * the sales type and starts GetSalesInvoiceItemData. That method either reloads saved parcel data
 * when adjusting or splits the ship-to text into address fields. Changing NoOfParcel resizes
 * ParcelDetailData, and choosing a parcel type copies that type's dimensions onto the row and
 * recomputes Weight, Height, Length and Width as sums over all rows. The Ok command validates the
 * address, the totals and every row before raising EventCloseForm(true).
 */
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;

namespace Palladium.ViewModels.AccountsReceivable
{
    public class SalesInvoiceItemDetailsViewModel : BaseViewModel
    {
        SalesInvoiceItemDetailsDB _salesInvoiceItemDetailsDB;

        private string _windowTitle;
        public string WindowTitle
        {
            get { return _windowTitle; }
            set { _windowTitle = value; RaisePropertyChanged(() => WindowTitle); }
        }

        #region View Properties
        private string _waybillNumber;
        public string WaybillNumber
        {
            get { return _waybillNumber; }
            set { _waybillNumber = value; RaisePropertyChanged(() => WaybillNumber); }
        }

        private string _serviceType;
        public string ServiceType
        {
            get { return _serviceType; }
            set { _serviceType = value; RaisePropertyChanged(() => ServiceType); }
        }

        private int _noOfParcel;
        public int NoOfParcel
        {
            get { return _noOfParcel; }
            // Every assignment resizes the parcel grid through NoOfParcelChanged, including the
            // one made while reloading saved data.
            set { _noOfParcel = value; RaisePropertyChanged(() => NoOfParcel); NoOfParcelChanged(); }
        }

        private decimal _weight;
        public decimal Weight
        {
            get { return _weight; }
            // Weight, Height, Length and Width hold totals that the Edit methods overwrite with
            // sums over the parcel rows. A value typed here lasts only until the next
            // recalculation.
            set { _weight = value; RaisePropertyChanged(() => Weight); }
        }

        private decimal _height;
        public decimal Height
        {
            get { return _height; }
            set { _height = value; RaisePropertyChanged(() => Height); }
        }

        private decimal _length;
        public decimal Length
        {
            get { return _length; }
            set { _length = value; RaisePropertyChanged(() => Length); }
        }

        private decimal _width;
        public decimal Width
        {
            get { return _width; }
            set { _width = value; RaisePropertyChanged(() => Width); }
        }

        private ObservableCollection<InvoiceDocParcelsEntity> _parcelDetailData;
        public ObservableCollection<InvoiceDocParcelsEntity> ParcelDetailData
        {
            get { return _parcelDetailData; }
            set { _parcelDetailData = value; RaisePropertyChanged(() => ParcelDetailData); }
        }

        private InvoiceDocParcelsEntity _selectedParcelDetailData;
        public InvoiceDocParcelsEntity SelectedParcelDetailData
        {
            get { return _selectedParcelDetailData; }
            set { _selectedParcelDetailData = value; RaisePropertyChanged(() => SelectedParcelDetailData); }
        }

        private ObservableCollection<string> _parcelTypeList;
        public ObservableCollection<string> ParcelTypeList
        {
            get { return _parcelTypeList; }
            set { _parcelTypeList = value; RaisePropertyChanged(() => ParcelTypeList); }
        }

        private string _postLabel;
        public string PostLabel
        {
            get { return _postLabel; }
            set { _postLabel = value; RaisePropertyChanged(() => PostLabel); }
        }

        private string _street1;
        public string Street1
        {
            get { return _street1; }
            set { _street1 = value; RaisePropertyChanged(() => Street1); }
        }

        private string _street2;
        public string Street2
        {
            get { return _street2; }
            set { _street2 = value; RaisePropertyChanged(() => Street2); }
        }

        private string _suburb;
        public string Suburb
        {
            get { return _suburb; }
            set { _suburb = value; RaisePropertyChanged(() => Suburb); }
        }

        private string _city;
        public string City
        {
            get { return _city; }
            set { _city = value; RaisePropertyChanged(() => City); }
        }

        private string _postCode;
        public string PostCode
        {
            get { return _postCode; }
            set { _postCode = value; RaisePropertyChanged(() => PostCode); }
        }

        #endregion

        #region Relay Commands
        public RelayCommand EditParcelTypeCommand { get; set; }
        public RelayCommand EditWeightCommand { get; set; }
        public RelayCommand EditHeightCommand { get; set; }
        public RelayCommand EditLengthCommand { get; set; }
        public RelayCommand EditWidthCommand { get; set; }
        public RelayCommand OkCommand { get; set; }
        public RelayCommand CloseFormCommand { get; set; }
        #endregion

        #region Events
        public delegate void DlgtOpenParcelTypesForm();
        /// <summary>
        /// Raised by EditParcelType when the new-parcel-type entry is chosen. Opening the parcel
        /// types form is left to the listener.
        /// </summary>
        public event DlgtOpenParcelTypesForm EventOpenParcelTypesForm;

        public delegate void DlgtCloseForm(bool isOk);
        /// <summary>
        /// Carries true only after ValidateParcelData passes every check, and false when CloseForm
        /// runs.
        /// </summary>
        public event DlgtCloseForm EventCloseForm;
        #endregion

        /// <summary>
        /// Both values are kept in fields because the ship-to parsing runs after the constructor
        /// and consumes _shipTo line by line, leaving it empty.
        /// </summary>
        private string _shipTo = string.Empty;
        private string _custNumber = string.Empty;
        public SalesInvoiceItemDetailsViewModel(string invoiceNo, string wayBillNo, string serviceType, ARSalesType salesFrom, bool isAdjust, string custNumber, string shipTo)
        {
            _salesInvoiceItemDetailsDB = new SalesInvoiceItemDetailsDB();
            EditParcelTypeCommand = new RelayCommand(EditParcelType);
            EditWeightCommand = new RelayCommand(EditWeight);
            EditHeightCommand = new RelayCommand(EditHeight);
            EditLengthCommand = new RelayCommand(EditLength);
            EditWidthCommand = new RelayCommand(EditWidth);
            OkCommand = new RelayCommand(ValidateParcelData);
            CloseFormCommand = new RelayCommand(CloseForm);

            WaybillNumber = wayBillNo;
            ServiceType = serviceType;
            _custNumber = custNumber;
            _shipTo = shipTo;
            // The postal label comes from settings and gets a trailing colon for display. The same
            // setting also names the postal field in the validation message.
            PostLabel = SystemVariables.PL_NamePostal + ":";
            // SalesInvoices and CustomerReturn each get their own title. Every other sales type
            // falls back to the second title.
            switch (salesFrom)
            {
                case ARSalesType.SalesInvoices:
                    WindowTitle = SystemVariables.SalesInvItemWindowTitle1;
                    break;
                case ARSalesType.CustomerReturn:
                    WindowTitle = SystemVariables.SalesInvItemWindowTitle3;
                    break;
                default:
                    WindowTitle = SystemVariables.SalesInvItemWindowTitle2;
                    break;
            }

            // This is async void, so the constructor returns before the data arrives. Any failure
            // shows up only through ErrorDialog.
            GetSalesInvoiceItemData(salesFrom,invoiceNo, isAdjust);
        }

        private void OpenParcelTypesForm()
        {
            if (EventOpenParcelTypesForm != null)
                EventOpenParcelTypesForm();
        }

        private void CloseForm()
        {
            if (EventCloseForm != null)
                EventCloseForm(false);
        }

        public async void GetSalesInvoiceItemData(ARSalesType transType, string invoiceNo, bool isAdjust)
        {
            try
            {
                // When adjusting, the method reloads what was saved for this document. Otherwise
                // the address comes from the ship-to text and the grid starts empty.
                if (isAdjust)
                {
                    // The result is a list of lists: the first list is read for the header row and
                    // the second for the parcel rows.
                    var result = new List<List<InvoiceDocParcelsEntity>>(await _salesInvoiceItemDetailsDB.GetDocParcelData((int)transType, invoiceNo));
                    if (result != null && result.Count > 0)
                    {
                        InvoiceDocParcelsEntity headerData = result[0].FirstOrDefault();
                        if (headerData != null)
                        {
                            // The parcel type list is loaded first, so NoOfParcelChanged finds it
                            // filled when NoOfParcel is set below and does not fetch it again.
                            await GetParcelTypeList();
                            // These header values replace the waybill and service type that were
                            // passed to the constructor.
                            WaybillNumber = headerData.WaybillNo;
                            ServiceType = headerData.ServiceType;
                            // Setting NoOfParcel grows the grid with blank rows. When the second
                            // list is present, those rows are replaced by the saved rows just
                            // below.
                            NoOfParcel = (int)headerData.NoOfParcel;
                            Weight = headerData.Mass;
                            Height = headerData.Height;
                            Length = headerData.Length;
                            Width = headerData.Width;
                            Street1 = headerData.ReceiverAddr1;
                            Street2 = headerData.ReceiverAddr2;
                            Suburb = headerData.ReceiverAddr3;
                            City = headerData.ReceiverAddr4;
                            PostCode = headerData.ReceiverAddr5;
                        }

                        if (result[1] != null)
                        {
                            ParcelDetailData = new ObservableCollection<InvoiceDocParcelsEntity>(result[1]);
                        }
                    }
                }
                else
                {
                    int cntr = 0;
                    var name = await _salesInvoiceItemDetailsDB.GetCustomerDesc(_custNumber);
                    while (_shipTo.Length > 0)
                    {
                        cntr++;
                        // Each pass takes the text up to the next newline, or all of the remaining
                        // text when there is no newline.
                        int pos = _shipTo.IndexOf(Environment.NewLine);
                        switch (cntr)
                        {
                            case 1:
                                Street1 = (pos == -1 ? _shipTo : _shipTo.Substring(0, pos));
                                // A first line equal to the customer's name resets the counter, so
                                // the next line is written to Street1 again. For the three lines
                                // Name, Road, Town with customer name Name, Street1 ends as Road
                                // and Street2 as Town.
                                if(string.Compare(name, Street1) == 0)
                                {
                                    cntr = 0;
                                }
                                // Truncation comes after the name comparison, so a long name is
                                // still matched in full. Address lines are cut to 30 characters
                                // and the post code to 6.
                                if (Street1.Length > 30) { Street1 = Street1.Substring(0, 30); }
                                break;
                            case 2:
                                Street2 = (pos == -1 ? _shipTo : _shipTo.Substring(0, pos));
                                if (Street2.Length > 30) { Street2 = Street2.Substring(0, 30); }
                                break;
                            case 3:
                                Suburb = (pos == -1 ? _shipTo : _shipTo.Substring(0, pos));
                                if (Suburb.Length > 30) { Suburb = Suburb.Substring(0, 30); }
                                break;
                            case 4:
                                City = (pos == -1 ? _shipTo : _shipTo.Substring(0, pos));
                                if (City.Length > 30) { City = City.Substring(0, 30); }
                                break;
                            case 5:
                                PostCode = (pos == -1 ? _shipTo : _shipTo.Substring(0, pos));
                                if (PostCode.Length > 6) { PostCode = PostCode.Substring(0, 6); }
                                break;
                            default:
                                break;
                        }
                        // Skips the two characters of a carriage-return/line-feed pair. When no
                        // newline is left, the text is emptied and the loop ends.
                        _shipTo = (pos == -1) ? string.Empty : _shipTo.Substring(pos + 2);
                    }
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Also called to refresh the list after a new parcel type may have been added. The
        /// placeholder at index 0 lets the user ask for a new type from the same picker.
        /// </summary>
        private async Task GetParcelTypeList()
        {
            try
            {
                var result = await _salesInvoiceItemDetailsDB.GetActiveParcelTypes();
                ParcelTypeList = new ObservableCollection<string>(result);
                ParcelTypeList.Insert(0, SystemVariables.NewParcelType);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// The checks run in a fixed order: address first, then the totals, then each parcel row.
        /// The first failure shows a message and returns, leaving the form open, so
        /// EventCloseForm(true) is raised only when all checks pass.
        /// </summary>
        private void ValidateParcelData()
        {
            try
            {
                if (string.IsNullOrEmpty(City))
                {
                    MessageBox.Show(string.Format(SystemVariables.CityOrPostRequired, "City"), SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
                    return;
                }

                if (string.IsNullOrEmpty(PostCode))
                {
                    MessageBox.Show(string.Format(SystemVariables.CityOrPostRequired, SystemVariables.PL_NamePostal), SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
                    return;
                }

                // Totals are compared with exact zero, so any nonzero value passes this step.
                if (NoOfParcel == 0)
                {
                    MessageBox.Show(SystemVariables.NoOfParcelNotZero, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
                    return;
                }

                if (Weight == 0)
                {
                    MessageBox.Show(SystemVariables.TotalMassNotZero, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
                    return;
                }

                if (Height == 0)
                {
                    MessageBox.Show(SystemVariables.TotalHeightNotZero, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
                    return;
                }

                if (Length == 0)
                {
                    MessageBox.Show(SystemVariables.TotalLengthNotZero, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
                    return;
                }

                if (Width == 0)
                {
                    MessageBox.Show(SystemVariables.TotalWidthNotZero, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
                    return;
                }

                // Each row check finds the first row that fails it. The number in the message is
                // that row's position from IndexOf, counted from zero, not its LineNo.
                int lineNo = -1;
                InvoiceDocParcelsEntity result = _parcelDetailData.Where(p => string.IsNullOrEmpty(p.ParcelType)).FirstOrDefault();
                if (result != null)
                {
                    lineNo = _parcelDetailData.IndexOf(result);
                    MessageBox.Show(string.Format(SystemVariables.ParcelTypeNotNull, lineNo), SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
                    return;
                }

                result = _parcelDetailData.Where(p => p.Mass == 0.00M).FirstOrDefault();
                if (result != null)
                {
                    lineNo = _parcelDetailData.IndexOf(result);
                    MessageBox.Show(string.Format(SystemVariables.MassNotZero, lineNo), SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
                    return;
                }

                result = _parcelDetailData.Where(p => p.Height == 0.00M).FirstOrDefault();
                if (result != null)
                {
                    lineNo = _parcelDetailData.IndexOf(result);
                    MessageBox.Show(string.Format(SystemVariables.HeightNotZero, lineNo), SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
                    return;
                }

                result = _parcelDetailData.Where(p => p.Length == 0.00M).FirstOrDefault();
                if (result != null)
                {
                    lineNo = _parcelDetailData.IndexOf(result);
                    MessageBox.Show(string.Format(SystemVariables.LengthNotZero, lineNo), SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
                    return;
                }

                result = _parcelDetailData.Where(p => p.Width == 0.00M).FirstOrDefault();
                if (result != null)
                {
                    lineNo = _parcelDetailData.IndexOf(result);
                    MessageBox.Show(string.Format(SystemVariables.WidthNotZero, lineNo), SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
                    return;
                }

                if (EventCloseForm != null)
                    EventCloseForm(true);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Keeps the grid at exactly NoOfParcel rows. New rows get LineNo values that continue from
        /// the current count, and extra rows are cut from the end. Going from 1 row to 3 adds
        /// LineNo 2 and 3; going from 5 to 2 removes index 2 three times.
        /// </summary>
        private async void NoOfParcelChanged()
        {
            try
            {
                // Creating the collection through the property notifies the view before any rows
                // are added.
                if (_parcelDetailData == null)
                {
                    ParcelDetailData = new ObservableCollection<InvoiceDocParcelsEntity>();
                }

                int cnt = _parcelDetailData.Count;
                if (cnt <= _noOfParcel)
                {
                    for (int ctr = cnt + 1; ctr <= _noOfParcel; ctr++)
                        ParcelDetailData.Add(new InvoiceDocParcelsEntity() { LineNo = ctr });

                    // Parcel types are fetched only while the list is still empty and at least one
                    // parcel is wanted.
                    if ((_parcelTypeList == null || _parcelTypeList.Count == 0)
                         && _noOfParcel > 0)
                    {
                        await GetParcelTypeList();
                    }
                }
                else
                {
                    // Removing at index _noOfParcel again and again drops the tail of the list.
                    // The loop variable only counts the removals.
                    for (int ctr = _noOfParcel; ctr < cnt; ctr++)
                        ParcelDetailData.RemoveAt(_noOfParcel);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Runs after a row's parcel type changes. Choosing the new-type placeholder clears the
        /// row's type and hands off to the parcel types form. Any other type copies its stored mass
        /// and dimensions onto the row, and then all four totals are recomputed.
        /// </summary>
        public async void EditParcelType()
        {
            try
            {
                if (_selectedParcelDetailData != null
                    && !string.IsNullOrEmpty(_selectedParcelDetailData.ParcelType))
                {
                    if (_selectedParcelDetailData.ParcelType == SystemVariables.NewParcelType)
                    {
                        // Clearing the placeholder means the row fails the parcel type check in
                        // ValidateParcelData until a real type is chosen.
                        SelectedParcelDetailData.ParcelType = null;
                        OpenParcelTypesForm();
                        GetParcelTypeList();
                        // Returns before the totals are recalculated, because the row's dimensions
                        // have not changed.
                        return;
                    }
                    else
                    {
                        var result = await _salesInvoiceItemDetailsDB.GetParcelTypeData(_selectedParcelDetailData.ParcelType);
                        // When the type is not found, the row keeps its old values, but the totals
                        // below are still recomputed.
                        if (result != null)
                        {
                            _selectedParcelDetailData.Mass = result.Mass;
                            _selectedParcelDetailData.Height = result.Height;
                            _selectedParcelDetailData.Length = result.Length;
                            _selectedParcelDetailData.Width = result.Width;
                        }
                    }

                    EditWeight();
                    EditHeight();
                    EditLength();
                    EditWidth();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Each Edit method sets one total to the sum of that field over all rows. For two rows
        /// with masses 2.5 and 1.5, Weight becomes 4.0.
        /// </summary>
        private void EditWeight()
        {
            Weight = _parcelDetailData.Sum(p => p.Mass);
        }
        private void EditHeight()
        {
            Height = _parcelDetailData.Sum(p => p.Height);
        }
        private void EditLength()
        {
            Length = _parcelDetailData.Sum(p => p.Length);
        }
        private void EditWidth()
        {
            Width = _parcelDetailData.Sum(p => p.Width);
        }
    }
}
