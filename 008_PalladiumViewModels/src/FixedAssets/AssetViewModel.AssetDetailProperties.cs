/*
 * Exposes the asset editor's state as bindable properties. Each setter writes a backing field of
 * this partial class and then raises a change notification under its own property name. Most
 * properties stop there, but a few chain into other members afterwards: PurchaseDate,
 * PurchasePrice and the five CboMethodOther selections call OKEnable; PurchasePrice,
 * ResidualValue, RevaluationValue and RevaluationValueStatus call CalculateDepreciableValue;
 * DeprecationFrom calls DepreciationFromChange; and RevaluationValueStatus calls
 * MakeRevaluationValueEditEnableDisable before its recalculation. No setter compares old and new
 * values or validates input, so every assignment notifies and re-runs its follow-on calls.
 */
using System;
using System.Collections.ObjectModel;
using System.Windows;

using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;

using Palladium.Common;
using Palladium.DataAccess.Repository;
using Palladium.Entities;

namespace Palladium.ViewModels.FixedAssets
{
    public partial class AssetViewModel : BaseViewModel
    {
        /// <summary>
        /// AssetTypes property
        /// </summary>
        public ObservableCollection<AssetTypeEntity> AssetTypes
        {
            // The getter returns the stored reference as it is, with no lazy creation or wrapping,
            // so a caller gets the same collection instance the setter last received.
            get { return _assetTypes; }
            set
            {
                // This replaces the whole collection reference. Items added to or removed from the
                // same instance later are announced by ObservableCollection itself, but swapping
                // in a new instance needs the notification below so that bindings attach to the
                // new object.
                _assetTypes = value;
                // The expression lambda names the property by reference rather than by a string
                // literal, so a rename keeps the notified name in step. The field is written first
                // so that any handler reading AssetTypes sees the new collection.
                RaisePropertyChanged(() => AssetTypes);
            }
        }

        /// <summary>
        /// Project property
        /// </summary>
        public string Project
        {
            get { return _project; }
            set
            {
                // Text is stored exactly as given. Null, empty and padded strings are kept
                // untouched, and there is no trimming or length check here; the same holds for
                // every string property in this file.
                _project = value;
                // The notification goes out on every assignment, even when the new value equals
                // the old one, because no equality check comes before it.
                RaisePropertyChanged(() => Project);
            }
        }

        /// <summary>
        /// Quantity property
        /// </summary>
        public decimal? Quantity
        {
            get { return _quantity; }
            set
            {
                // Null means no quantity is held. Zero and negative values are accepted unchanged
                // because the setter performs no range check.
                _quantity = value;
                RaisePropertyChanged(() => Quantity);
            }
        }

        /// <summary>
        /// DeprecationFrom property
        /// </summary>
        public DateTime? DeprecationFrom
        {
            get { return _deprecationFrom; }
            set
            {
                // Null is a valid state and is stored like any date. Assigning null still notifies
                // and still runs the follow-on call below.
                _deprecationFrom = value;
                RaisePropertyChanged(() => DeprecationFrom);
                // DepreciationFromChange runs only after the field and the notification are both
                // in place, so anything it reads through DeprecationFrom already sees the new
                // date. It re-runs on every assignment, including one that repeats the same date.
                DepreciationFromChange();
            }
        }

        /// <summary>
        /// SerialNumber property
        /// </summary>
        public string SerialNumber
        {
            get { return _serialNumber; }
            set
            {
                _serialNumber = value;
                // This is a plain pass-through, like TagNumber below it. Setting it triggers no
                // other property change and no OK-button check.
                RaisePropertyChanged(() => SerialNumber);
            }
        }

        /// <summary>
        /// TagNumber property
        /// </summary>
        public string TagNumber
        {
            get { return _tagNumber; }
            set
            {
                _tagNumber = value;
                RaisePropertyChanged(() => TagNumber);
            }
        }

        /// <summary>
        /// DisposalDate property
        /// </summary>
        public DateTime? DisposalDate
        {
            get { return _disposalDate; }
            set
            {
                // The disposal date is independent of the depreciation inputs. Changing the
                // disposal date, number or amount causes no recalculation and no OKEnable call
                // here.
                _disposalDate = value;
                RaisePropertyChanged(() => DisposalDate);
            }
        }

        /// <summary>
        /// DisposalNumber property
        /// </summary>
        public string DisposalNumber
        {
            get { return _disposalNumber; }
            set
            {
                _disposalNumber = value;
                RaisePropertyChanged(() => DisposalNumber);
            }
        }

        /// <summary>
        /// DisposalAmount property
        /// </summary>
        public decimal? DisposalAmount
        {
            get { return _disposalAmount; }
            set
            {
                // DisposalAmount does not feed CalculateDepreciableValue. Setting it on its own
                // leaves DepreciableValue exactly as it was.
                _disposalAmount = value;
                RaisePropertyChanged(() => DisposalAmount);
            }
        }

        /// <summary>
        /// VendNumber property
        /// </summary>
        public string VendNumber
        {
            get { return _vendNumber; }
            set
            {
                // VendNumber and VendDesc are separate properties. Setting one does not refresh or
                // clear the other.
                _vendNumber = value;
                RaisePropertyChanged(() => VendNumber);
            }
        }

        /// <summary>
        /// PurchaseDate property
        /// </summary>
        public DateTime? PurchaseDate
        {
            get { return _purchaseDate; }
            set
            {
                _purchaseDate = value;
                RaisePropertyChanged(() => PurchaseDate);
                // OKEnable runs after each change, so clearing the date to null is re-checked just
                // like setting one. Seven setters call it: this one, PurchasePrice and the five
                // CboMethodOther selections.
                OKEnable();
            }
        }

        /// <summary>
        /// FinanceMethod property
        /// </summary>
        public string FinanceMethod
        {
            get { return _financeMethod; }
            set
            {
                // FinanceMethod is free text with no link to IntRate or Period. Changing the
                // method leaves those two values as they were.
                _financeMethod = value;
                RaisePropertyChanged(() => FinanceMethod);
            }
        }

        /// <summary>
        /// IntRate property
        /// </summary>
        public decimal? IntRate
        {
            get { return _intRate; }
            set
            {
                // No scale or range is applied. A rate entered as 5 and one entered as 0.05 are
                // both stored exactly as given, so whatever later uses IntRate must agree on the
                // form.
                _intRate = value;
                RaisePropertyChanged(() => IntRate);
            }
        }

        /// <summary>
        /// Period property
        /// </summary>
        public decimal? Period
        {
            get { return _period; }
            set
            {
                // Period is typed decimal? rather than an integer, so a fractional value such as
                // 1.5 is stored unchanged, and null stays distinct from 0.
                _period = value;
                RaisePropertyChanged(() => Period);
            }
        }

        /// <summary>
        /// AccountNumber property
        /// </summary>
        public string AccountNumber
        {
            get { return _accountNumber; }
            set
            {
                // AccountNumber is kept as text, so leading zeros survive: "00123" is stored as
                // "00123", not 123.
                _accountNumber = value;
                RaisePropertyChanged(() => AccountNumber);
            }
        }

        /// <summary>
        /// CapexOrder property
        /// </summary>
        public string CapexOrder
        {
            get { return _capexOrder; }
            set
            {
                _capexOrder = value;
                RaisePropertyChanged(() => CapexOrder);
            }
        }

        /// <summary>
        /// PurchasePrice property
        /// </summary>
        public decimal? PurchasePrice
        {
            get { return _purchasePrice; }
            set
            {
                // The field is written before both follow-up calls, which is what lets each of
                // them see the new price rather than the old one.
                _purchasePrice = value;
                RaisePropertyChanged(() => PurchasePrice);
                // OKEnable runs before CalculateDepreciableValue. Anything OKEnable reads from
                // DepreciableValue therefore still holds the value from before this price change.
                OKEnable();
                CalculateDepreciableValue();
            }
        }

        /// <summary>
        /// ResidualValue property
        /// </summary>       
        public decimal? ResidualValue
        {
            get { return _residualValue; }
            set
            {
                _residualValue = value;
                RaisePropertyChanged(() => ResidualValue);
                // ResidualValue is one of four inputs that trigger CalculateDepreciableValue,
                // along with PurchasePrice, RevaluationValue and RevaluationValueStatus. A null is
                // left as null rather than replaced with zero, and the calculation reads the field
                // as it stands.
                CalculateDepreciableValue();
            }
        }

        /// <summary>
        /// InsuredValue property
        /// </summary>       
        public decimal? InsuredValue
        {
            get { return _insuredValue; }
            set
            {
                // Unlike ResidualValue, the InsuredValue, SalvageValue and ReplacementValue
                // properties start no recalculation. Changing them leaves DepreciableValue
                // untouched.
                _insuredValue = value;
                RaisePropertyChanged(() => InsuredValue);
            }
        }

        /// <summary>
        /// SalvageValue property
        /// </summary>       
        public decimal? SalvageValue
        {
            get { return _salvageValue; }
            set
            {
                // SalvageValue and ResidualValue are separate fields. Only ResidualValue reaches
                // CalculateDepreciableValue from its setter.
                _salvageValue = value;
                RaisePropertyChanged(() => SalvageValue);
            }
        }

        /// <summary>
        /// ReplacementValue property
        /// </summary>       
        public decimal? ReplacementValue
        {
            get { return _replacementValue; }
            set
            {
                // ReplacementValue is stored and announced with no follow-on call; zero and null
                // remain distinct values.
                _replacementValue = value;
                RaisePropertyChanged(() => ReplacementValue);
            }
        }

        /// <summary>
        /// DepreciableValue property
        /// </summary>       
        public decimal? DepreciableValue
        {
            get { return _depreciableValue; }
            set
            {
                // Unlike the value properties above it, this setter starts no calculation of its
                // own. It only stores the value and announces it, so a direct assignment is not
                // checked against the purchase price or residual value.
                _depreciableValue = value;
                RaisePropertyChanged(() => DepreciableValue);
            }
        }

        /// <summary>
        /// Field1 property
        /// </summary>
        public string Field1
        {
            get { return _field1; }
            set
            {
                // Field1 through Field12 are twelve independent free-text slots with identical
                // behaviour: no validation, no follow-on calls, and each one notifies only under
                // its own name.
                _field1 = value;
                RaisePropertyChanged(() => Field1);
            }
        }

        /// <summary>
        /// Field2 property
        /// </summary>
        public string Field2
        {
            get { return _field2; }
            set
            {
                // Each slot has its own backing field, so writing Field2 never raises a
                // notification for Field1, Field3 or any other slot.
                _field2 = value;
                RaisePropertyChanged(() => Field2);
            }
        }

        /// <summary>
        /// Field3 property
        /// </summary>
        public string Field3
        {
            get { return _field3; }
            set
            {
                _field3 = value;
                RaisePropertyChanged(() => Field3);
            }
        }

        /// <summary>
        /// Field4 property
        /// </summary>
        public string Field4
        {
            get { return _field4; }
            set
            {
                _field4 = value;
                RaisePropertyChanged(() => Field4);
            }
        }

        /// <summary>
        /// Field5 property
        /// </summary>
        public string Field5
        {
            get { return _field5; }
            set
            {
                _field5 = value;
                RaisePropertyChanged(() => Field5);
            }
        }

        /// <summary>
        /// Field6 property
        /// </summary>
        public string Field6
        {
            get { return _field6; }
            set
            {
                _field6 = value;
                RaisePropertyChanged(() => Field6);
            }
        }

        /// <summary>
        /// Field7 property
        /// </summary>
        public string Field7
        {
            get { return _field7; }
            set
            {
                _field7 = value;
                RaisePropertyChanged(() => Field7);
            }
        }

        /// <summary>
        /// Field8 property
        /// </summary>
        public string Field8
        {
            get { return _field8; }
            set
            {
                _field8 = value;
                RaisePropertyChanged(() => Field8);
            }
        }

        /// <summary>
        /// Field9 property
        /// </summary>
        public string Field9
        {
            get { return _field9; }
            set
            {
                _field9 = value;
                // The numbering carries no meaning inside this class. Field9 behaves exactly like
                // its neighbours and is stored without any check.
                RaisePropertyChanged(() => Field9);
            }
        }

        /// <summary>
        /// Field10 property
        /// </summary>
        public string Field10
        {
            get { return _field10; }
            set
            {
                _field10 = value;
                RaisePropertyChanged(() => Field10);
            }
        }

        /// <summary>
        /// Field11 property
        /// </summary>
        public string Field11
        {
            get { return _field11; }
            set
            {
                _field11 = value;
                RaisePropertyChanged(() => Field11);
            }
        }

        /// <summary>
        /// Field12 property
        /// </summary>
        public string Field12
        {
            get { return _field12; }
            set
            {
                _field12 = value;
                RaisePropertyChanged(() => Field12);
            }
        }

        /// <summary>
        /// Notes property
        /// </summary>
        public string Notes
        {
            get { return _notes; }
            set
            {
                // Notes are kept whole, with no length limit or line-break handling, so multi-line
                // text is stored exactly as entered.
                _notes = value;
                RaisePropertyChanged(() => Notes);
            }
        }

        /// <summary>
        /// IsChkInActive property
        /// </summary>
        public Nullable<bool> IsChkInActive
        {
            get { return _isChkInActive; }
            set
            {
                // This is a three-state value. Null is kept distinct from false, so a binding that
                // allows an indeterminate check state can round-trip it.
                _isChkInActive = value;
                RaisePropertyChanged(() => IsChkInActive);
            }
        }

        /// <summary>
        /// IsChkSubAsset property
        /// </summary>
        public Nullable<bool> IsChkSubAsset
        {
            get { return _isChkSubAsset; }
            set
            {
                // Storing true here does not by itself enable the sub-assets tab;
                // IsEnabledSubAssetsTab is a separate flag with its own setter.
                _isChkSubAsset = value;
                RaisePropertyChanged(() => IsChkSubAsset);
            }
        }

        /// <summary>
        /// RevaluationValue property
        /// </summary>
        public decimal? RevaluationValue
        {
            get { return _revaluationValue; }
            set
            {
                _revaluationValue = value;
                RaisePropertyChanged(() => RevaluationValue);
                // Each change, including clearing to null, re-runs CalculateDepreciableValue.
                // RevaluationValueStatus is not changed here, so the two values can be set in
                // either order.
                CalculateDepreciableValue();
            }
        }

        /// <summary>
        /// RevaluationValueStatus property
        /// </summary>
        public Nullable<bool> RevaluationValueStatus
        {
            get { return _revaluationValueStatus; }
            set
            {
                // Null is a third state distinct from false, and it reaches both follow-up calls
                // as null.
                _revaluationValueStatus = value;
                RaisePropertyChanged(() => RevaluationValueStatus);
                // MakeRevaluationValueEditEnableDisable runs before CalculateDepreciableValue. Any
                // enable state it sets is therefore already in place when the depreciable value is
                // recalculated for the new status.
                MakeRevaluationValueEditEnableDisable();
                CalculateDepreciableValue();
            }
        }

        /// <summary>
        /// IsRevaluationValueStatusEnable property
        /// </summary>
        public bool IsRevaluationValueStatusEnable
        {
            get { return _isRevaluationValueStatusEnable; }
            set
            {
                // This is a plain flag, and setting it calls nothing. Turning it off leaves
                // RevaluationValueStatus holding whatever it held before.
                _isRevaluationValueStatusEnable = value;
                RaisePropertyChanged(() => IsRevaluationValueStatusEnable);
            }
        }

        /// <summary>
        /// IsRevaluationValueEnable property
        /// </summary>
        public bool IsRevaluationValueEnable
        {
            get { return _isRevaluationValueEnable; }
            set
            {
                // Like the status flag above, this flag only stores and notifies. Turning it off
                // does not clear RevaluationValue or start a recalculation.
                _isRevaluationValueEnable = value;
                RaisePropertyChanged(() => IsRevaluationValueEnable);
            }
        }

        /// <summary>
        /// OpeningAccumulatedDepreciation1 property
        /// </summary>
        public decimal? OpeningAccumulatedDepreciation1
        {
            get { return _openingAccumulatedDepreciation1; }
            set
            {
                // The five opening amounts are stored separately and start no recalculation.
                // Setting them does not update TotalAccumulatedDepreciation or
                // ClosingBalanceValue.
                _openingAccumulatedDepreciation1 = value;
                RaisePropertyChanged(() => OpeningAccumulatedDepreciation1);
            }
        }

        /// <summary>
        /// OpeningAccumulatedDepreciation2 property
        /// </summary>
        public decimal? OpeningAccumulatedDepreciation2
        {
            get { return _openingAccumulatedDepreciation2; }
            set
            {
                // Null and zero stay distinct here. Nothing converts an empty entry into 0, so an
                // unset opening amount remains null.
                _openingAccumulatedDepreciation2 = value;
                RaisePropertyChanged(() => OpeningAccumulatedDepreciation2);
            }
        }

        /// <summary>
        /// OpeningAccumulatedDepreciation3 property
        /// </summary>
        public decimal? OpeningAccumulatedDepreciation3
        {
            get { return _openingAccumulatedDepreciation3; }
            set
            {
                _openingAccumulatedDepreciation3 = value;
                RaisePropertyChanged(() => OpeningAccumulatedDepreciation3);
            }
        }

        /// <summary>
        /// OpeningAccumulatedDepreciation4 property
        /// </summary>
        public decimal? OpeningAccumulatedDepreciation4
        {
            get { return _openingAccumulatedDepreciation4; }
            set
            {
                _openingAccumulatedDepreciation4 = value;
                RaisePropertyChanged(() => OpeningAccumulatedDepreciation4);
            }
        }

        /// <summary>
        /// OpeningAccumulatedDepreciation5 property
        /// </summary>
        public decimal? OpeningAccumulatedDepreciation5
        {
            get { return _openingAccumulatedDepreciation5; }
            set
            {
                _openingAccumulatedDepreciation5 = value;
                RaisePropertyChanged(() => OpeningAccumulatedDepreciation5);
            }
        }

        /// <summary>
        /// CboMethodOther1SelectedItem property
        /// </summary>
        public DepreciationMethodEntity CboMethodOther1SelectedItem
        {
            get { return _cboMethodOther1SelectedItem; }
            set
            {
                _cboMethodOther1SelectedItem = value;
                RaisePropertyChanged(() => CboMethodOther1SelectedItem);
                // Each of the five method selections calls OKEnable after notifying. Clearing a
                // selection to null is therefore re-checked just like choosing one.
                OKEnable();
            }
        }

        /// <summary>
        /// CboMethodOther2SelectedItem property
        /// </summary>
        public DepreciationMethodEntity CboMethodOther2SelectedItem
        {
            get { return _cboMethodOther2SelectedItem; }
            set
            {
                _cboMethodOther2SelectedItem = value;
                RaisePropertyChanged(() => CboMethodOther2SelectedItem);
                // The selection is stored as assigned, with no check that it differs from the
                // other four selections. The same method can sit in more than one slot.
                OKEnable();
            }
        }

        /// <summary>
        /// CboMethodOther3SelectedItem property
        /// </summary>
        public DepreciationMethodEntity CboMethodOther3SelectedItem
        {
            get { return _cboMethodOther3SelectedItem; }
            set
            {
                _cboMethodOther3SelectedItem = value;
                RaisePropertyChanged(() => CboMethodOther3SelectedItem);
                OKEnable();
            }
        }

        /// <summary>
        /// CboMethodOther4SelectedItem property
        /// </summary>
        public DepreciationMethodEntity CboMethodOther4SelectedItem
        {
            get { return _cboMethodOther4SelectedItem; }
            set
            {
                _cboMethodOther4SelectedItem = value;
                RaisePropertyChanged(() => CboMethodOther4SelectedItem);
                // The order matches the other four selections: field, then notification, then
                // OKEnable. OKEnable sees the new selection whichever slot changed.
                OKEnable();
            }
        }

        /// <summary>
        /// CboMethodOther5SelectedItem property
        /// </summary>
        public DepreciationMethodEntity CboMethodOther5SelectedItem
        {
            get { return _cboMethodOther5SelectedItem; }
            set
            {
                _cboMethodOther5SelectedItem = value;
                RaisePropertyChanged(() => CboMethodOther5SelectedItem);
                OKEnable();
            }
        }

        /// <summary>
        /// Barcode property
        /// </summary>
        public string Barcode
        {
            get { return _barcode; }
            set
            {
                // Barcode is independent of TagNumber and SerialNumber. Setting one does not fill
                // or check the others.
                _barcode = value;
                RaisePropertyChanged(() => Barcode);
            }
        }

        /// <summary>
        /// VendInvoiceNumber property
        /// </summary>
        public string VendInvoiceNumber
        {
            get { return _vendInvoiceNumber; }
            set
            {
                // VendInvoiceNumber is stored as text, alongside VendNumber but independent of it.
                _vendInvoiceNumber = value;
                RaisePropertyChanged(() => VendInvoiceNumber);
            }
        }

        /// <summary>
        /// PreviousButton property
        /// </summary>
        public bool PreviousButton
        {
            get { return _previousButton; }
            set
            {
                // PreviousButton, NextButton and AddAnotherButton are plain flags. Their setters
                // run no navigation and no other code; they only store and announce.
                _previousButton = value;
                RaisePropertyChanged(() => PreviousButton);
            }
        }

        /// <summary>
        /// NextButton property
        /// </summary>
        public bool NextButton
        {
            get { return _nextButton; }
            set
            {
                _nextButton = value;
                RaisePropertyChanged(() => NextButton);
            }
        }

        /// <summary>
        /// AddAnotherButton property
        /// </summary>
        public bool AddAnotherButton
        {
            get { return _addAnotherButton; }
            set
            {
                _addAnotherButton = value;
                RaisePropertyChanged(() => AddAnotherButton);
            }
        }

        /// <summary>
        /// IsRequiredCodeLabelVisible property
        /// </summary>
        public bool IsRequiredCodeLabelVisible
        {
            get { return _isRequiredCodeLabelVisible; }
            set
            {
                // The IsRequired…LabelVisible flags are only stored and announced here. No setter
                // applies a rule or links one flag to another, so IsRequiredFieldsLabelVisible
                // does not change automatically when an individual flag does.
                _isRequiredCodeLabelVisible = value;
                RaisePropertyChanged(() => IsRequiredCodeLabelVisible);
            }
        }

        /// <summary>
        /// IsRequiredDescLabelVisible property
        /// </summary>
        public bool IsRequiredDescLabelVisible
        {
            get { return _isRequiredDescLabelVisible; }
            set
            {
                _isRequiredDescLabelVisible = value;
                RaisePropertyChanged(() => IsRequiredDescLabelVisible);
            }
        }

        /// <summary>
        /// IsRequiredAssetTypeLabelVisible property
        /// </summary>
        public bool IsRequiredAssetTypeLabelVisible
        {
            get { return _isRequiredAssetTypeLabelVisible; }
            set
            {
                _isRequiredAssetTypeLabelVisible = value;
                RaisePropertyChanged(() => IsRequiredAssetTypeLabelVisible);
            }
        }

        /// <summary>
        /// IsRequiredPurchasePriceLabelVisible property
        /// </summary>
        public bool IsRequiredPurchasePriceLabelVisible
        {
            get { return _isRequiredPurchasePriceLabelVisible; }
            set
            {
                _isRequiredPurchasePriceLabelVisible = value;
                RaisePropertyChanged(() => IsRequiredPurchasePriceLabelVisible);
            }
        }

        /// <summary>
        /// IsRequiredPurchaseDateLabelVisible property
        /// </summary>
        public bool IsRequiredPurchaseDateLabelVisible
        {
            get { return _isRequiredPurchaseDateLabelVisible; }
            set
            {
                _isRequiredPurchaseDateLabelVisible = value;
                RaisePropertyChanged(() => IsRequiredPurchaseDateLabelVisible);
            }
        }

        /// <summary>
        /// IsRequiredDepreciateFromLabelVisible property
        /// </summary>
        public bool IsRequiredDepreciateFromLabelVisible
        {
            get { return _isRequiredDepreciateFromLabelVisible; }
            set
            {
                _isRequiredDepreciateFromLabelVisible = value;
                RaisePropertyChanged(() => IsRequiredDepreciateFromLabelVisible);
            }
        }

        /// <summary>
        /// IsRequiredFieldsLabelVisible property
        /// </summary>
        public bool IsRequiredFieldsLabelVisible
        {
            get { return _isRequiredFieldsLabelVisible; }
            set
            {
                _isRequiredFieldsLabelVisible = value;
                // Setting this flag true or false leaves every individual IsRequired…LabelVisible
                // flag as it was.
                RaisePropertyChanged(() => IsRequiredFieldsLabelVisible);
            }
        }

        /// <summary>
        /// IsRequiredDepreciationMethodLabelVisible property
        /// </summary>
        public bool IsRequiredDepreciationMethodLabelVisible
        {
            get { return _isRequiredDepreciationMethodLabelVisible; }
            set
            {
                _isRequiredDepreciationMethodLabelVisible = value;
                RaisePropertyChanged(() => IsRequiredDepreciationMethodLabelVisible);
            }
        }

        /// <summary>
        /// IsOKButtonEnabled property
        /// </summary>
        public bool IsOKButtonEnabled
        {
            get { return _isOKButtonEnabled; }
            set
            {
                // IsOKButtonEnabled holds whatever was last assigned. This setter does not itself
                // check the required fields or the method selections.
                _isOKButtonEnabled = value;
                RaisePropertyChanged(() => IsOKButtonEnabled);
            }
        }

        /// <summary>
        /// VendDesc property
        /// </summary>
        public string VendDesc
        {
            get { return _vendDesc; }
            set
            {
                _vendDesc = value;
                RaisePropertyChanged(() => VendDesc);
            }
        }

        /// <summary>
        /// CostCenters property
        /// </summary>
        public string CostCenters
        {
            get { return _costCenters; }
            set
            {
                // CostCenters is held as a single string, and any list format inside it is not
                // parsed here.
                _costCenters = value;
                RaisePropertyChanged(() => CostCenters);
            }
        }

        /// <summary>
        /// TotalAccumulatedDepreciation property
        /// </summary>
        public decimal? TotalAccumulatedDepreciation
        {
            get { return _totalAccumulatedDepreciation; }
            set
            {
                // The total is stored as assigned and is not summed from the five
                // OpeningAccumulatedDepreciation values in this setter.
                _totalAccumulatedDepreciation = value;
                RaisePropertyChanged(() => TotalAccumulatedDepreciation);
            }
        }

        /// <summary>
        /// ClosingBalanceValue property
        /// </summary>
        public decimal? ClosingBalanceValue
        {
            get { return _closingBalanceValue; }
            set
            {
                // ClosingBalanceValue is not derived from TotalAccumulatedDepreciation or from the
                // value fields when it is set; it keeps exactly what is assigned.
                _closingBalanceValue = value;
                RaisePropertyChanged(() => ClosingBalanceValue);
            }
        }

        /// <summary>
        /// IsTextCodeEnabled property
        /// </summary>
        public bool IsTextCodeEnabled
        {
            get { return _isTextCodeEnabled; }
            set
            {
                // This flag is stored and announced only. Turning it off does not clear or lock
                // any value in this file.
                _isTextCodeEnabled = value;
                RaisePropertyChanged(() => IsTextCodeEnabled);
            }
        }

        /// <summary>
        /// LastLocation property
        /// </summary>
        public string LastLocation
        {
            get { return _lastLocation; }
            set
            {
                _lastLocation = value;
                RaisePropertyChanged(() => LastLocation);
            }
        }

        /// <summary>
        /// IsLocationOKButtonEnabled property
        /// </summary>
        public bool IsLocationOKButtonEnabled
        {
            get { return _isLocationOKButtonEnabled; }
            set
            {
                // IsLocationOKButtonEnabled is separate from IsOKButtonEnabled. Setting one leaves
                // the other as it was.
                _isLocationOKButtonEnabled = value;
                RaisePropertyChanged(() => IsLocationOKButtonEnabled);
            }
        }

        /// <summary>
        /// Floor property
        /// </summary>
        public string Floor
        {
            get { return _floor; }
            set
            {
                _floor = value;
                RaisePropertyChanged(() => Floor);
            }
        }

        /// <summary>
        /// Room property
        /// </summary>
        public string Room
        {
            get { return _room; }
            set
            {
                _room = value;
                RaisePropertyChanged(() => Room);
            }
        }

        /// <summary>
        /// Custodian property
        /// </summary>
        public string Custodian
        {
            get { return _custodian; }
            set
            {
                _custodian = value;
                RaisePropertyChanged(() => Custodian);
            }
        }

        /// <summary>
        /// ContactNumber property
        /// </summary>
        public string ContactNumber
        {
            get { return _contactNumber; }
            set
            {
                // The contact number is held as text, so leading zeros and separators such as
                // those in "0123-456" survive unchanged.
                _contactNumber = value;
                RaisePropertyChanged(() => ContactNumber);
            }
        }

        /// <summary>
        /// Email property
        /// </summary>
        public string Email
        {
            get { return _email; }
            set
            {
                // The email is stored as typed, with no format check in this setter.
                _email = value;
                RaisePropertyChanged(() => Email);
            }
        }

        /// <summary>
        /// TransferDate property
        /// </summary>
        public DateTime? TransferDate
        {
            get { return _transferDate; }
            set
            {
                // DateTime? keeps whatever time of day is assigned along with the date, and null
                // means no transfer date is held.
                _transferDate = value;
                RaisePropertyChanged(() => TransferDate);
            }
        }

        /// <summary>
        /// RequiredBuildinglblVisible property
        /// </summary>
        public bool RequiredBuildinglblVisible
        {
            get { return _requiredBuildinglblVisible; }
            set
            {
                _requiredBuildinglblVisible = value;
                RaisePropertyChanged(() => RequiredBuildinglblVisible);
            }
        }

        /// <summary>
        /// CboLocationDepartment property
        /// </summary>
        public bool CboLocationDepartment
        {
            get { return _cboLocationDepartment; }
            set
            {
                // This is a bool flag with no follow-on calls. Its value is independent of
                // LblLocationDepartment.
                _cboLocationDepartment = value;
                RaisePropertyChanged(() => CboLocationDepartment);
            }
        }

        /// <summary>
        /// LblLocationDepartment property
        /// </summary>
        public bool LblLocationDepartment
        {
            get { return _lblLocationDepartment; }
            set
            {
                _lblLocationDepartment = value;
                RaisePropertyChanged(() => LblLocationDepartment);
            }
        }

        /// <summary>
        /// LocationId property
        /// </summary>
        public long? LocationId
        {
            get { return _locationId; }
            set
            {
                // Null means no location id is held. Zero is stored as a value distinct from null
                // and is not treated as empty here.
                _locationId = value;
                RaisePropertyChanged(() => LocationId);
            }
        }

        /// <summary>
        /// IsAssetBuildingEnabled property
        /// </summary>
        public bool IsAssetBuildingEnabled
        {
            get { return _isAssetBuildingEnabled; }
            set
            {
                _isAssetBuildingEnabled = value;
                RaisePropertyChanged(() => IsAssetBuildingEnabled);
            }
        }

        /// <summary>
        /// IsEjectButtonEnabled property
        /// </summary>
        public bool IsEjectButtonEnabled
        {
            get { return _isEjectButtonEnabled; }
            set
            {
                // This flag is stored and announced with no other effect; LocationId and
                // LastLocation keep their values when it changes.
                _isEjectButtonEnabled = value;
                RaisePropertyChanged(() => IsEjectButtonEnabled);
            }
        }

        /// <summary>
        /// IsEnabledFilesTab property
        /// </summary>
        public bool IsEnabledFilesTab
        {
            get { return _isEnabledFilesTab; }
            set
            {
                _isEnabledFilesTab = value;
                RaisePropertyChanged(() => IsEnabledFilesTab);
            }
        }

        /// <summary>
        /// IsEnabledRepairMaintenanceTab property
        /// </summary>
        public bool IsEnabledRepairMaintenanceTab
        {
            get { return _isEnabledRepairMaintenanceTab; }
            set
            {
                // Each tab flag is independent. Enabling or disabling one does not change the
                // other two.
                _isEnabledRepairMaintenanceTab = value;
                RaisePropertyChanged(() => IsEnabledRepairMaintenanceTab);
            }
        }

        /// <summary>
        /// IsEnabledSubAssetsTab property
        /// </summary>
        public bool IsEnabledSubAssetsTab
        {
            get { return _isEnabledSubAssetsTab; }
            set
            {
                _isEnabledSubAssetsTab = value;
                RaisePropertyChanged(() => IsEnabledSubAssetsTab);
            }
        }

    }
}
