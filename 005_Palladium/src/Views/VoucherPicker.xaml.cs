/*
 * Voucher picker dialog that creates its own view model and closes when the view model raises
 * eventPickVoucher. It reports OK or Cancel through DialogResult, and the handler is detached in
 * OnClosing.
 */
using Palladium.ViewModels;
using System.ComponentModel;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for VoucherPicker.xaml
    /// </summary>
    public partial class VoucherPicker : ViewBase
    {
        VoucherPickerViewModel _voucherPickerViewModel;

        #region Constructor
        public VoucherPicker()
        {
            InitializeComponent();
            _voucherPickerViewModel = new VoucherPickerViewModel();
            DataContext = _voucherPickerViewModel;
            _voucherPickerViewModel.eventPickVoucher += _voucherPickerViewModel_eventPickVoucher;
        }
        #endregion
        #region PrivateMethods
        private void _voucherPickerViewModel_eventPickVoucher(bool isOk)
        {
            // The caller's ShowDialog returns isOk, so true signals a picked voucher.
            DialogResult = isOk;
            Close();
        }
        #endregion
        protected override void OnClosing(CancelEventArgs e)
        {
            _voucherPickerViewModel.eventPickVoucher -= _voucherPickerViewModel_eventPickVoucher;
            base.OnClosing(e);
        }
    }
}
