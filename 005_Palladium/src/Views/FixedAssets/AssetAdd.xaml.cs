/*
 * Code-behind for a WPF window that edits one asset through the AssetViewModel it receives and
 * uses as its DataContext. The constructor attaches handlers to view model events. Each handler
 * opens a modal dialog bound to a child view model held by the asset view model, and copies the
 * picked value back when the dialog returns true. Images move between the view model's AssetImages
 * and the image navigator control in both directions. The depreciation grid's totals add opening
 * accumulated depreciation to the column sums, and OnClosing detaches every view model handler the
 * constructor attached.
 */
using Palladium.Common;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.ViewModels.FixedAssets;
using NorreLio.Palladium.Common.Settings;
using DevExpress.Data;
using DevExpress.Xpf.Grid;
using System;
using System.Collections.Generic;
using System.CodeDom.Compiler;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Markup;

namespace Palladium.Views.FixedAssets
{
	/// <summary>Interaction logic for AssetAdd.xaml</summary>
	public partial class AssetAdd : ViewBase
	{
		#region Fields		
		private readonly AssetViewModel _assetViewModel;
		/// <summary>
		/// Running sum shared by the Start, Calculate and Finalize phases of the depreciation
		/// grid's custom total summary. It is reset to zero at Start, so no earlier pass leaks into
		/// a new total.
		/// </summary>
		private decimal _depreciationAmount = 0;
		/// <summary>
		/// Each dialog field holds the most recently opened instance only. Its handler replaces it
		/// with a new window every time the view model raises the matching event.
		/// </summary>
		private AssetLocation _assetLocation;
		private AssetUsage _assetUsage;
		private AssetRepair _assetRepair;
		private SubAssetPicker _subAssetPicker;
		private ProjectsPicker _projectsPicker;
		private CenterPicker _centerPicker;
		private Common.AssetTypes _assetTypes;
		private AssetDisposalPicker _assetDisposalPicker;
		private VendorPicker _vendorPicker;
		/// <summary>
		/// Shared by the invoice and capex document handlers. Both read RepairDocumentNumber from
		/// the same RepairDocumentPickerViewModelObj and differ only in the property they write it
		/// to.
		/// </summary>
		private RepairDocumentPicker _repairDocumentPicker;
		#endregion		

		/// <summary>Asset Add Window</summary>
		public AssetAdd(AssetViewModel assetViewModel)
		{
			InitializeComponent();
			_assetViewModel = assetViewModel;
			// The view model handlers attached from here on are all removed in OnClosing. A
			// handler added here needs a matching removal there.
			_assetViewModel.eventCloseAddEditAssetForm += _assetViewModel_eventCloseAddEditAssetForm;
			// Assigned after InitializeComponent so the XAML bindings resolve against the
			// passed-in view model.
			DataContext = _assetViewModel;
			imgnavigator.eventDisplayLogo += Imgnavigator_eventDisplayLogo;
			dgDeprecationHist.CustomSummary += DgDeprecationHist_CustomSummary;
            _assetViewModel.eventOpenAssetLocationForm += _assetViewModel_eventOpenAssetLocationForm;
            _assetViewModel.EventOpenAssetRepairsMaintenanceUsageForm += _assetViewModel_EventOpenAssetRepairsMaintenanceUsageForm;
            _assetViewModel.EventOpenAssetRepairsMaintenanceRepairForm += _assetViewModel_EventOpenAssetRepairsMaintenanceRepairForm;
            _assetViewModel.EventOpenSubAssetPickerForm += _assetViewModel_EventOpenSubAssetPickerForm;
            _assetViewModel.EventOpenProjectsPickerForm += _assetViewModel_EventOpenProjectsPickerForm;
            _assetViewModel.EventOpenCenterPickerForm += _assetViewModel_EventOpenCenterPickerForm;
            _assetViewModel.EventOpenAssetTypePickerForm += _assetViewModel_EventOpenAssetTypePickerForm;
            _assetViewModel.EventOpenAssetDisposalPickerForm += _assetViewModel_EventOpenAssetDisposalPickerForm;
            _assetViewModel.EventOpenVendorPicker += _assetViewModel_EventOpenVendorPicker;
            _assetViewModel.EventOpenSelectDocumentForm += _assetViewModel_EventOpenSelectDocumentForm;
            _assetViewModel.EventOpenSelectDocumentForCapexForm += _assetViewModel_EventOpenSelectDocumentForCapexForm;
            _assetViewModel.eventOpenMandatoryFieldsForm += _assetViewModel_eventOpenMandatoryFieldsForm;
            // Must run after _assetViewModel is assigned, because it reads AssetImages to fill the
            // image navigator when the window opens.
            SetAssetImages();
			Loaded += WindowLoaded;
		}		

		/// <summary>Total custom summary</summary>
		private void DgDeprecationHist_CustomSummary(object sender, CustomSummaryEventArgs e)
		{
			// Only total summaries are handled. Group summaries fall through untouched.
			if (e.IsTotalSummary)
			{
				if (e.SummaryProcess == CustomSummaryProcess.Start)
				{
					_depreciationAmount = 0;
				}
				if (e.SummaryProcess == CustomSummaryProcess.Calculate)
				{
					// The summary item's FieldName selects which of the five decOtherValue columns
					// is being summed.
					GridSummaryItem item = e.Item as GridSummaryItem;
					// A row that is not a DepreciationHistoryEntity adds 0 instead of throwing.
					var row = e.Row as DepreciationHistoryEntity;
					if (item.FieldName == "decOtherValue1")
					{
						_depreciationAmount += (row == null) ? 0 : row.decOtherValue1;
					}
					else if (item.FieldName == "decOtherValue2")
					{
						_depreciationAmount += (row == null) ? 0 : row.decOtherValue2;
					}
					else if (item.FieldName == "decOtherValue3")
					{
						_depreciationAmount += (row == null) ? 0 : row.decOtherValue3;
					}
					else if (item.FieldName == "decOtherValue4")
					{
						_depreciationAmount += (row == null) ? 0 : row.decOtherValue4;
					}
					else if (item.FieldName == "decOtherValue5")
					{
						_depreciationAmount += (row == null) ? 0 : row.decOtherValue5;
					}
				}
				if (e.SummaryProcess == CustomSummaryProcess.Finalize)
				{
					// Each column's total is its row sum plus the matching opening accumulated
					// depreciation editor. For example, rows of 100 and 250 in decOtherValue2 with
					// 1000 in nudOpeningAccumulatedDepreciation2 give 1350. A summary on any other
					// field leaves TotalValue unset.
					GridSummaryItem item = e.Item as GridSummaryItem;
					if (item.FieldName == "decOtherValue1")
					{
						// Convert.ToDecimal turns a null EditValue into 0, so an empty opening
						// editor shows the plain column sum.
						e.TotalValue = _depreciationAmount + Convert.ToDecimal(nudOpeningAccumulatedDepreciation1.EditValue);
					}
					else if (item.FieldName == "decOtherValue2")
					{
						e.TotalValue = _depreciationAmount + Convert.ToDecimal(nudOpeningAccumulatedDepreciation2.EditValue);
					}
					else if (item.FieldName == "decOtherValue3")
					{
						e.TotalValue = _depreciationAmount + Convert.ToDecimal(nudOpeningAccumulatedDepreciation3.EditValue);
					}
					else if (item.FieldName == "decOtherValue4")
					{
						e.TotalValue = _depreciationAmount + Convert.ToDecimal(nudOpeningAccumulatedDepreciation4.EditValue);
					}
					else if (item.FieldName == "decOtherValue5")
					{
						e.TotalValue = _depreciationAmount + Convert.ToDecimal(nudOpeningAccumulatedDepreciation5.EditValue);
					}
				}
			}
		}
        
        ///<summary>Save AssetImages</summary>
		private void Imgnavigator_eventDisplayLogo()
		{
            // The navigator's image list is the source of truth here. Any images rebuild the view
            // model collection, and an empty list sets AssetImages to null rather than to an empty
            // collection.
            if (imgnavigator.MultipleImageValue.Count > 0)
            {
                // With images present but a null collection on the view model, an empty collection
                // is created first.
                if (_assetViewModel.AssetImages == null)
                {
                    _assetViewModel.AssetImages = new System.Collections.ObjectModel.ObservableCollection<AssetImgEntity>();
                }
                if( _assetViewModel.AssetImages != null)
                {

                // Cleared before refilling so images removed in the navigator also leave the view
                // model, and repeated events do not duplicate entries.
                _assetViewModel.AssetImages.Clear();

                if (imgnavigator.MultipleImageValue != null && imgnavigator.MultipleImageValue.Count > 0)
                {
                    
                    // Maps each navigator ImageDataEntity field by field onto an AssetImgEntity:
                    // ImageByte to imgData, IsDefaultImage to DefaultImage, ImageID to Image_ID.
                    foreach (ImageDataEntity item in imgnavigator.MultipleImageValue)
                    {
                        AssetImgEntity obj = new AssetImgEntity();
                        obj.imgData = item.ImageByte;
                        obj.DefaultImage = item.IsDefaultImage;
                        obj.Image_ID = item.ImageID;
                        _assetViewModel.AssetImages.Add(obj);
                    }
                }
            }
            }
            else
            {
                _assetViewModel.AssetImages = null;
            }
		}
		/// <summary>Close form</summary>
		private void _assetViewModel_eventCloseAddEditAssetForm()
		{
			Close();
		}

		/// <summary>Open asset location form</summary>
		private void _assetViewModel_eventOpenAssetLocationForm()
		{
			// A new modal window on the same view model. The handler blocks until the dialog
			// closes.
			_assetLocation = new AssetLocation(_assetViewModel);
			_assetLocation.ShowDialog();
		}

		/// <summary>Open asset repairs maintenance usage form</summary>
		private void _assetViewModel_EventOpenAssetRepairsMaintenanceUsageForm()
		{
            // The usage date is preset to the session date before the dialog opens, so the form
            // starts from that date.
            _assetViewModel.AssetUsageDate = mSysVariables.dteSessionDate;
			_assetUsage = new AssetUsage(_assetViewModel);
			_assetUsage.ShowDialog();
		}

		/// <summary>Open asset repairs maintenance repair form</summary>
		private void _assetViewModel_EventOpenAssetRepairsMaintenanceRepairForm()
		{
			_assetRepair = new AssetRepair(_assetViewModel);
			_assetRepair.ShowDialog();
		}
		/// <summary>Open Sub asset Picker form</summary>
		private void _assetViewModel_EventOpenSubAssetPickerForm()
		{
			// A picked sub-asset triggers RefreshSubAssets only when its AssetCode differs from
			// the asset being edited. Picking the asset itself, picking nothing or cancelling
			// leaves the sub-assets as they are.
			_subAssetPicker = new SubAssetPicker(_assetViewModel.SubAssetPickerViewModelObj);
			var result = _subAssetPicker.ShowDialog();
			if (result == true)
			{
				if (_assetViewModel.SubAssetPickerViewModelObj.SelectedPickerAsset != null)
				{
					if (_assetViewModel.SubAssetPickerViewModelObj.SelectedPickerAsset.AssetCode != _assetViewModel.AssetCode)
					{
						_assetViewModel.RefreshSubAssets();
					}
					
				}
			}



        }
		/// <summary>Open project picker form</summary>
		private void _assetViewModel_EventOpenProjectsPickerForm()
		{
			_projectsPicker = new ProjectsPicker(_assetViewModel.ProjectsPickerViewModelObj);
			var result = _projectsPicker.ShowDialog();
			if (result == true)
			{
				// A true result with no selected row leaves Project unchanged.
				if (_assetViewModel.ProjectsPickerViewModelObj.SelectedProjectsPickerData != null)
				{
					_assetViewModel.Project = _assetViewModel.ProjectsPickerViewModelObj.ProjectNumberPicked;
				}
			}
		}

		/// <summary>Open center picker form</summary>
		private void _assetViewModel_EventOpenCenterPickerForm()
		{
			_centerPicker = new CenterPicker(_assetViewModel.CenterPickerViewModelObj);
			var result = _centerPicker.ShowDialog();
			if (result == true)
			{
				if (_assetViewModel.CenterPickerViewModelObj.SelectedCenterPickerTreeData != null)
				{
                    // Name and ID are copied together so the displayed cost center and the stored
                    // CenterID stay in step.
                    _assetViewModel.CostCenters = _assetViewModel.CenterPickerViewModelObj.CenterName;
					_assetViewModel.CenterID = _assetViewModel.CenterPickerViewModelObj.CenterID;					
				}
			}
		}

		/// <summary>Open asset type picker form</summary>
		private void _assetViewModel_EventOpenAssetTypePickerForm()
		{
			_assetTypes = new Common.AssetTypes(_assetViewModel.AssetTypeViewModelObj);
			var result = _assetTypes.ShowDialog();
			// Unlike the pickers, the drop-down reloads when the dialog ends without a true
			// result. This includes closing it without setting DialogResult, which ShowDialog
			// reports as false. A true result reloads nothing.
			if (result == false)
			{
				_assetViewModel.LoadAssetTypesDropDownList();
			}
		}

        /// <summary>Open asset disposal picker form</summary>
        private void _assetViewModel_EventOpenAssetDisposalPickerForm()
		{
			_assetDisposalPicker = new AssetDisposalPicker(_assetViewModel.AssetDisposalPickerViewModelObj);
			var result = _assetDisposalPicker.ShowDialog();
			if (result == true)
			{
				if (_assetViewModel.AssetDisposalPickerViewModelObj.SelectedDisposalMethod != null)
				{
					// Only the Code of the chosen disposal method is kept on the asset.
					_assetViewModel.DisposalNumber = _assetViewModel.AssetDisposalPickerViewModelObj.SelectedDisposalMethod.Code;
				}
			}
		}
		/// <summary>Open vendor picker</summary>
		private void _assetViewModel_EventOpenVendorPicker()
		{
			_vendorPicker = new VendorPicker(_assetViewModel.VendorPickViewModelObj);
			var result = _vendorPicker.ShowDialog();
			if (result == true)
			{
				// Number and name are copied on any true result, with no check that a vendor was
				// selected.
				_assetViewModel.VendNumber = _assetViewModel.VendorPickViewModelObj.VendNumberPicked;
				_assetViewModel.VendDesc = _assetViewModel.VendorPickViewModelObj.VendNamePicked;
			}
		}

        /// <summary>Open Repair document Picker form</summary>
        private void _assetViewModel_EventOpenSelectDocumentForm()
        {
            _repairDocumentPicker = new RepairDocumentPicker(_assetViewModel.RepairDocumentPickerViewModelObj);
            var result = _repairDocumentPicker.ShowDialog();
            if (result == true)
            {
                // The picked document number becomes the vendor invoice number.
                _assetViewModel.VendInvoiceNumber = _assetViewModel.RepairDocumentPickerViewModelObj.RepairDocumentNumber;
            }
        }



		/// <summary>Open Repair document Picker form</summary>
		private void _assetViewModel_EventOpenSelectDocumentForCapexForm()
		{
			_repairDocumentPicker = new RepairDocumentPicker(_assetViewModel.RepairDocumentPickerViewModelObj);
			var result = _repairDocumentPicker.ShowDialog();
			if (result == true)
			{
				// The same document number goes to CapexOrder instead of the vendor invoice
				// number.
				_assetViewModel.CapexOrder = _assetViewModel.RepairDocumentPickerViewModelObj.RepairDocumentNumber;
			}
		}

		/// <summary>Open Mandatory Fields form</summary>
		private void _assetViewModel_eventOpenMandatoryFieldsForm(List<MandatoryFieldsDetail> mandatoryFieldsDetailList)
		{
			var _mandatoryFields = new MandatoryFields(mandatoryFieldsDetailList);
			_mandatoryFields.ShowDialog();
			// A false result marks the action as cancelled, and any other result clears the flag.
			// IsCancel is set before this handler returns, so the code that raised the event can
			// read it right after.
			if (_mandatoryFields.DialogResult == false)
			{
				_assetViewModel.IsCancel = true;
			}
			else
			{
				_assetViewModel.IsCancel = false;
			}
		}
        /// <summary>Set Asset Images</summary>
        public void SetAssetImages()
        {
            // A null or empty view model collection only clears the navigator. SetImages is not
            // called in that case.
            if (_assetViewModel.AssetImages != null && _assetViewModel.AssetImages.Count > 0)
            {
                imgnavigator.MultipleImageValue.Clear();
                foreach (AssetImgEntity item in _assetViewModel.AssetImages)
                {
                    ImageDataEntity obj = new ImageDataEntity();
                    obj.ImageID = item.Image_ID;
                    obj.ImageByte = item.imgData;
                    obj.IsDefaultImage = item.DefaultImage;
                    imgnavigator.MultipleImageValue.Add(obj);
                }

                // Called after the list is fully rebuilt, so the navigator renders the complete
                // set at once.
                imgnavigator.SetImages();
            }
            else
            {
                imgnavigator.MultipleImageValue.Clear();
            }
        }

		/// <summary>Detach view model events</summary>
		protected override void OnClosing(CancelEventArgs e)
		{
			_assetViewModel.eventCloseAddEditAssetForm -= _assetViewModel_eventCloseAddEditAssetForm;
			_assetViewModel.eventOpenAssetLocationForm -= _assetViewModel_eventOpenAssetLocationForm;
			_assetViewModel.EventOpenAssetRepairsMaintenanceUsageForm -=
				_assetViewModel_EventOpenAssetRepairsMaintenanceUsageForm;
			_assetViewModel.EventOpenAssetRepairsMaintenanceRepairForm -=
				_assetViewModel_EventOpenAssetRepairsMaintenanceRepairForm;
			_assetViewModel.EventOpenSubAssetPickerForm -= _assetViewModel_EventOpenSubAssetPickerForm;
			_assetViewModel.EventOpenProjectsPickerForm -= _assetViewModel_EventOpenProjectsPickerForm;
			_assetViewModel.EventOpenCenterPickerForm -= _assetViewModel_EventOpenCenterPickerForm;
			_assetViewModel.EventOpenAssetTypePickerForm -= _assetViewModel_EventOpenAssetTypePickerForm;
			_assetViewModel.EventOpenAssetDisposalPickerForm -= _assetViewModel_EventOpenAssetDisposalPickerForm;
			_assetViewModel.EventOpenVendorPicker -= _assetViewModel_EventOpenVendorPicker;
			_assetViewModel.EventOpenSelectDocumentForm -= _assetViewModel_EventOpenSelectDocumentForm;
			_assetViewModel.EventOpenSelectDocumentForCapexForm -=
				_assetViewModel_EventOpenSelectDocumentForCapexForm;
			_assetViewModel.eventOpenMandatoryFieldsForm -= _assetViewModel_eventOpenMandatoryFieldsForm;
			// Company options on the view model are reset to a fresh CoOptEntity when the window
			// closes.
			_assetViewModel.CompanyOptionEntity = new CoOptEntity();
			// The base call comes last, so the handlers are detached and the options reset even if
			// a Closing handler later sets e.Cancel.
			base.OnClosing(e);
		}
	}
}
