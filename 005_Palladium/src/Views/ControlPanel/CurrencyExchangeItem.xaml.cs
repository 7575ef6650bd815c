/*
 * Shows a window bound to an ExchangeRatesViewModel that the caller passes in, so the window edits
 * the caller's shared data rather than a copy. The constructor subscribes to the view model's
 * close-form event, the handler closes this window, and OnClosing removes that subscription again.
 */
using System.Windows;

using Palladium.ViewModels.ControlPanel;

namespace Palladium.Views.ControlPanel
{
	///<summary>
	/// CurrencyExchangeItem.xaml の相互作用ロジック
	///</summary>

	public partial class CurrencyExchangeItem : ViewBase
	{
		//===================================================================================
		#region -- Declaration --
		#endregion // -- Declaration --

		//===================================================================================
		#region -- Constructor --

		public CurrencyExchangeItem(ExchangeRatesViewModel exchangeRatesViewModel, bool isEdit)
		{
			this.InitializeComponent();

			// Limits the window's height to that of a maximized window on the primary screen, so
			// tall content cannot push it past the usable screen area.
			this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;

			this._exchangeRatesViewModel = exchangeRatesViewModel;
			// Lets the view model close this window by raising the event, for example once it has
			// handled an add or edit.
			this._exchangeRatesViewModel.eventCloseAddForm += new ExchangeRatesViewModel.dlgtCloseAddForm(ExchangeRatesViewModel_eventCloseAddForm);

			this.DataContext = this._exchangeRatesViewModel;

			this.Loaded += new RoutedEventHandler(this.WindowLoaded);
		}

		#endregion // -- Constructor --


		//===================================================================================
		#region -- EventHandler --

		private void ExchangeRatesViewModel_eventCloseAddForm()
		{
			this.Close();
		}

		#endregion // -- EventHandler --





		//===================================================================================
		#region -- Overridden --

		///<summary>
		/// ウィンドウが閉じられる直前の処理
		///</summary>
		///<param name="e"></param>

		protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
		{
			// A freshly created delegate removes the handler because delegates compare equal by
			// target and method. Without this step the shared view model keeps a reference to the
			// closed window and would call Close on it again at its next raise.
			this._exchangeRatesViewModel.eventCloseAddForm -= new ExchangeRatesViewModel.dlgtCloseAddForm(ExchangeRatesViewModel_eventCloseAddForm);
			base.OnClosing(e);
		}


		#endregion // -- Overridden --
		private ExchangeRatesViewModel _exchangeRatesViewModel;
	}
}
