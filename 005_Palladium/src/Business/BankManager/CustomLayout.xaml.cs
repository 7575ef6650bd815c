/*
 * Creates its own view model and, when that view model raises its import-template event, shows an
 * ImportTemplate window modally for the ImportTemplateViewModel the event carries.
 */
using System.Windows;
using System.Windows.Controls;
using Palladium.ViewModels;
using Palladium.ViewModels.ViewModels.Business.BankManager;
using Palladium.Views;

namespace Palladium.Business.BankManager
{
	/// <summary>
	/// Interaction logic for CustomLayout.xaml
	/// </summary>
	public partial class CustomLayout : Views.ViewBase
	{
		CustomLayoutViewModel customLayoutViewModel;
		public CustomLayout()
		{
			InitializeComponent();
			customLayoutViewModel = new CustomLayoutViewModel();
			customLayoutViewModel.EventOpenImportTemplate += new CustomLayoutViewModel.DlgtOpenImportTemplate(CustomLayoutViewModel_EventOpenImportTemplate);
			DataContext = customLayoutViewModel;
		}

		private void CustomLayoutViewModel_EventOpenImportTemplate(ImportTemplateViewModel importTemplateViewModel)
		{
			ImportTemplate iT = new ImportTemplate(importTemplateViewModel);
			// Blocks until the template window closes, and the dialog result is not read here.
			iT.ShowDialog();
		}
	}
}
