/// <summary>
/// 伝票処理状態マスター画面
/// </summary>

using System.Windows;
using Palladium.ViewModels.ControlPanel;
namespace Palladium.Views.ControlPanel
{
	///<summary>
	/// DocumentStatusTypes.xaml の相互作用ロジック
	///</summary>

	public partial class DocumentStatusTypes : ViewBase
	{

		//===================================================================================
		#region -- Constructor --

		public DocumentStatusTypes()
		{
			InitializeComponent();

			// This instance is both the window's DataContext and the one passed to
			// DocumentStatusTypeAdd, so both views work on the same status-type data.
			this.statusTypesViewModel = new StatusTypesViewModel();
			this.DataContext = this.statusTypesViewModel;

			// The handler opens the add/edit dialog whenever the view model requests it, passing
			// on the isEdit flag.
			this.statusTypesViewModel.eventOpenAddForm += new StatusTypesViewModel.dlgtOpenAddForm(StatusTypesViewModel_eventOpenAddForm);
		}

		private void StatusTypesViewModel_eventOpenAddForm(bool isEdit)
		{
			// Giving the dialog this window as Owner keeps it in front of this window.
			var dialog = new DocumentStatusTypeAdd(this.statusTypesViewModel, isEdit)
			{
				Owner = this,
			};

			// Runs the dialog modally, and control returns only after the dialog closes.
			dialog.ShowDialog();
		}

        #endregion // -- Constructor --

        #region 変数
        // 伝票処理状態
        public StatusTypesViewModel statusTypesViewModel;

        #endregion

        #region 初期化
        #endregion
    }
}
