/*
 * Shows a currency picker window that can be built with or without a CurrencyViewModel. Once
 * loaded, it moves keyboard focus into the search editor through two queued dispatcher calls. When
 * a view model is given, it becomes the DataContext, and its close-picker event closes the window.
 * That subscription is made in the constructor and removed in OnClosing.
 */
using System;
using System.Windows;
using System.Windows.Threading;

using Palladium.ViewModels.ControlPanel;

namespace Palladium.Views.ControlPanel
{
	///<summary>
	/// CurrencyPicker.xaml の相互作用ロジック
	///</summary>

	public partial class CurrencyPicker : ViewBase
	{
		//===================================================================================
		#region -- Declaration --
		#endregion // -- Declaration --

		//===================================================================================
		#region -- Constructor --

		public CurrencyPicker()
		{
			this.InitializeComponent();

			this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;

			this.Loaded += new RoutedEventHandler(this.CurrencyrPicker_Loaded);
		}

		private void CurrencyrPicker_Loaded(object sender, RoutedEventArgs e)
		{
			// The outer call runs at Send priority and only queues the inner call at the default
			// Normal priority. As a result, focusing waits until the Loaded handling and other
			// Normal work queued before it have finished.
			Dispatcher dispatcher = Application.Current.MainWindow.Dispatcher;

			dispatcher.BeginInvoke((Action)(() =>
			{
				dispatcher.BeginInvoke((Action)(SetFocusIntoNodeEditor));

			}), DispatcherPriority.Send, null);
		}

		/// <summary>
		/// Relies on txtSearch having a first link that is a BarEditItemLink whose Editor already
		/// exists. Otherwise the cast yields null or the index fails, and an exception is thrown.
		/// </summary>
		private void SetFocusIntoNodeEditor()
		{
			(txtSearch.Links[0] as DevExpress.Xpf.Bars.BarEditItemLink).Editor.Focus();
		}

		public CurrencyPicker(CurrencyViewModel currencyViewModel)
		{
			this.InitializeComponent();

			this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;

			this._currencyViewModel = currencyViewModel;
			// The view model asks the picker to close through this event, for example once a
			// choice has been made.
			this._currencyViewModel.eventClosePickerForm += new CurrencyViewModel.dlgtClosePickerForm(currencyViewModel_eventClosePickerForm);

			this.DataContext = this._currencyViewModel;
			this.Loaded += new RoutedEventHandler(this.CurrencyrPicker_Loaded);
		}

		private void currencyViewModel_eventClosePickerForm()
		{
			this.Close();
		}

		protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
		{
			// Unhooks the handler so the view model no longer holds this closed window.
			this._currencyViewModel.eventClosePickerForm -= new CurrencyViewModel.dlgtClosePickerForm(currencyViewModel_eventClosePickerForm);
			base.OnClosing(e);
		}
		#endregion // -- Constructor --


		//! 通貨
		CurrencyViewModel _currencyViewModel;
	}
}
