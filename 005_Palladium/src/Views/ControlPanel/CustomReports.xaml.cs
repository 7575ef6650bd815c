/// <summary>
/// カスタムレポート画面
/// </summary>

using Palladium.ViewModels.ControlPanel;
using System.Windows;
namespace Palladium.Views.ControlPanel
{
	///<summary>
	/// CustomReports.xaml の相互作用ロジック
	///</summary>

	public partial class CustomReports : ViewBase
	{

		//===================================================================================
		#region -- Constructor --

		public CustomReports()
		{
			InitializeComponent();

			// The window creates its own view model and later hands this same instance to the add
			// dialog. Changes made in the dialog therefore show up in this window's bindings.
			this.custRptViewModel = new CustRptViewModel();
			this.DataContext = this.custRptViewModel;

			// The view model raises this event with a flag that selects edit or add mode.
			this.custRptViewModel.eventOpenAddForm += new CustRptViewModel.dlgtOpenAddForm(CustRptViewModel_eventOpenAddForm);
		}
		
		private void CustRptViewModel_eventOpenAddForm(bool isEdit)
		{
			// Setting Owner keeps the dialog above this window and ties it to this window's
			// lifetime.
			var dialog = new CustomReportAdd(this.custRptViewModel, isEdit)
			{
				Owner = this,
			};

			// ShowDialog blocks here until the dialog is closed.
			dialog.ShowDialog();
		}

        #endregion // -- Constructor --

        #region 変数
        // カスタムレポート
        public CustRptViewModel custRptViewModel;

        #endregion

        #region 初期化
        #endregion
    }
}
