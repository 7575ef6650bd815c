/*
 * Backs a dialog for picking an asset disposal reason. It loads disposal reasons through a filter
 * entity with Inactive set to false and exposes them as a bound list with a current selection. New
 * and edit go through a nested disposal-reasons view model. Delete asks for confirmation and
 * refuses reasons an asset still uses. Every one of these actions reloads the list afterwards, and
 * the pick command hands the user's OK or cancel choice to the owning form through an event.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.FixedAssets;
using Palladium.Entities;
using System;
using System.Collections.ObjectModel;
using System.Windows;

namespace Palladium.ViewModels
{
   public class AssetDisposalPickerViewModel: BaseViewModel
   {
      #region Fields
      private ObservableCollection<DisposalReasonsEntity> _disposalMethods;
      /// <summary>
      /// Starts as an empty entity rather than null, so edit and delete receive an object even
      /// before the user selects a row.
      /// </summary>
      private DisposalReasonsEntity _selectedDisposalMethod;
      private DisposalReasonsDB _disposalReasonsDB;
      private AssetDB _assetDB;
      #endregion

      #region Properties
      public ObservableCollection<DisposalReasonsEntity> DisposalMethods
      {
         get
         {
            return _disposalMethods;
         }
         set
         {
            _disposalMethods = value;
            // Reloads assign a whole new collection, so raising the change here is what makes
            // bound views show the new rows.
            RaisePropertyChanged(() => DisposalMethods);
         }
      }
      public DisposalReasonsEntity SelectedDisposalMethod
      {
         get
         {
            return _selectedDisposalMethod;
         }
         set
         {
            _selectedDisposalMethod = value;
            RaisePropertyChanged(() => SelectedDisposalMethod);
         }
      }
      public RelayCommand NewAssetDisposalReasonCommand { get; set; }
      public RelayCommand EditAssetDisposalReasonCommand { get; set; }
      public RelayCommand DeleteAssetDisposalReasonCommand { get; set; }


      /// <summary>
      /// The bool argument is passed unchanged to EventPickDisposalReasonForm as isOk.
      /// </summary>
      public RelayCommand<bool> PickDisposalReasonCommand { get; set; }
      #endregion

      #region ViewModelObjects
      /// <summary>
      /// One instance is reused for both adding and editing: OpenAddForm(false) for a new reason,
      /// OpenAddForm(true) after SelectedItem is set for an edit.
      /// </summary>
      public FixedAssets.DisposalReasonsViewModel DisposalReasonsViewModelObj; 
      #endregion

      #region Events
      public event DlgtPickDisposalReasonForm EventPickDisposalReasonForm;
      public delegate void DlgtPickDisposalReasonForm(bool isOk);
      #endregion

      #region Constructor
      public AssetDisposalPickerViewModel()
      {
         _disposalReasonsDB = new DisposalReasonsDB();
         _assetDB = new AssetDB();
         SelectedDisposalMethod = new DisposalReasonsEntity();
         DisposalMethods = new ObservableCollection<DisposalReasonsEntity>();
         DisposalReasonsViewModelObj = new FixedAssets.DisposalReasonsViewModel();
         NewAssetDisposalReasonCommand = new RelayCommand(NewAssetDisposalReasonClick);
         EditAssetDisposalReasonCommand = new RelayCommand(EditAssetDisposalReasonClick);
         DeleteAssetDisposalReasonCommand = new RelayCommand(DeleteAssetDisposalReasonClick);
         PickDisposalReasonCommand = new RelayCommand<bool>(PickDisposalReasonClick);

         // LoadDisposalMethodData is async void, so the constructor returns before the list is
         // filled.
         LoadDisposalMethodData();

      }
         #endregion

         #region Command Function
         private void NewAssetDisposalReasonClick()
      {
         DisposalReasonsViewModelObj.OpenAddForm(false);
         // Reloading picks up whatever the form saved.
         LoadDisposalMethodData();
      }
      
      private void EditAssetDisposalReasonClick()
      {
         // Hands the selected entity to the form so it edits that record.
         DisposalReasonsViewModelObj.SelectedItem = SelectedDisposalMethod;
         DisposalReasonsViewModelObj.OpenAddForm(true);
         LoadDisposalMethodData();
      }

      private async void DeleteAssetDisposalReasonClick()
      {
         try
         {
            if (SelectedDisposalMethod != null)
            {
               if (MessageBox.Show(Palladium.Common.Shared.ExceptionMessage.DeleteDisposalReasonSingle, Common.Shared.SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
               {
                  AssetEntity AM = new AssetEntity();
                  // A non-null asset found for this disposal code means the reason is in use, so
                  // deletion stops before anything is removed.
                  var DisposalMethodIsUse = await _assetDB.AssetSelect(SelectedDisposalMethod.Code);
                  if (DisposalMethodIsUse != null)
                  {
                     MessageBox.Show(Palladium.Common.Shared.ExceptionMessage.DisposalMethodAlreasyUse, Common.Shared.SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning);
                     return;
                  }
                  await _disposalReasonsDB.DeleteDisposalReasons(SelectedDisposalMethod.Code);
               }
            }
         }
         catch (Exception ex)
         {
            ErrorDialog.ShowDialog(ex, false);
         }
         finally
         {
            // Runs on every exit: cancelled confirmation, in-use reason, error or successful
            // delete.
            LoadDisposalMethodData();
         }
      }

      private void PickDisposalReasonClick(bool isOk)
      {
         // The null check keeps the command harmless when no form has subscribed.
         if (EventPickDisposalReasonForm != null)
         {
            EventPickDisposalReasonForm(isOk);
         }
      }




      /// <summary>
      /// Public so owners can refresh the list.
      /// </summary>
      public async void LoadDisposalMethodData()
      {
         try
         {
            var model = new DisposalReasonsEntity();
            model.Inactive = false;
            var list = await _disposalReasonsDB.GetDisposalMethodData(model);
            DisposalMethods = new ObservableCollection<DisposalReasonsEntity>(list);
         }
         catch (Exception ex)
         {
            // On failure the error is shown and DisposalMethods keeps its previous contents.
            ErrorDialog.ShowDialog(ex, false);
         }
      }
      #endregion
   }
}
