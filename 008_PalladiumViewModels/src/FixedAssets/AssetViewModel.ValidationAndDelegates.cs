/*
 * Keeps twelve configurable optional asset fields in step across three pieces of logic.
 * CheckMandatoryFieldsValidation compares the Field1 to Field12 values with the IsFA1 to IsFA12
 * flags of AssetOptEntity and lists each flagged field that is still empty.
 * CollectAssetOptionalFieldsData builds the AssetEntity to save and reads a ControlValue from that
 * list for each listed field. The indexer gives per-field error text for data-error validation.
 * All three read the same shared state, AssetOptEntity and the Field properties, and key fields by
 * the strings "Field1" to "Field12", so the list passed in for saving must be built from the field
 * values as they still are, because the collector tests each field again rather than trusting the
 * list.
 */
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;
using Palladium.BusinessService.FixedAssets;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Model;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows;

namespace Palladium.ViewModels.FixedAssets
{
    public partial class AssetViewModel : BaseViewModel
    {
        /// <summary>
        /// This is the only delegate type here that takes a parameter, and its parameter type is
        /// the list that CheckMandatoryFieldsValidation returns and CollectAssetOptionalFieldsData
        /// reads back. An instance of it can therefore be handed that list directly.
        /// </summary>
        public delegate void dlgtOpenMandatoryFieldsForm(List<MandatoryFieldsDetail> mandatoryFieldsDetailList);
        /// <summary>
        /// These delegate types and the ones below take no arguments and return nothing, so
        /// invoking one passes no data in either direction. Any value chosen on a form they open
        /// must reach the view model by some other route.
        /// </summary>
        public delegate void DlgtOpenAssetTypePickerForm();
        public delegate void DlgtOpenSubAssetPickerForm();
        public delegate void DlgtOpenCenterPickerForm();
        public delegate void DlgtOpenProjectsPickerForm();
        public delegate void DlgtOpenSelectDocumentForm();
        public delegate void DlgtOpenVendorPickerForm();
        /// <summary>
        /// This type and DlgtOpenVendorPickerForm have the same signature but are still distinct
        /// delegate types. A method group converts to either one, but an instance of one cannot be
        /// assigned to a variable of the other without wrapping it.
        /// </summary>
        public delegate void DlgtOpenVendorPicker();
        public delegate void DlgtOpenSelectDocumentPickerForm();
        /// <summary>
        /// The Close types pair with Open types of the same form name. Keeping both as separate
        /// types means a field or event of one kind cannot be given a handler declared as the
        /// other.
        /// </summary>
        public delegate void DlgtCloseCostTypePickerForm();
        public delegate void DlgtOpenCostTypePickerForm();
        public delegate void DlgtOpenSelectDocumentForCapexForm();
        public delegate void DlgtOpenAssetDisposalPickerForm();
        public delegate void DlgtOpenAssetRepairsMaintenanceUsageForm();
        public delegate void DlgtOpenAssetRepairsMaintenanceRepairForm();
        public delegate void DlgtCloseAssetRepairsMaintenanceUsageForm();
        public delegate void DlgtCloseAssetRepairsMaintenanceRepairForm();
        /// <summary>
        /// These lower-case names, including dlgtClosAssetLocationForm, are type names. Renaming
        /// one breaks every field, event or parameter declared with it, so any change has to follow
        /// all of its uses.
        /// </summary>
        public delegate void dlgtOpenAddEditAssetForm();
        public delegate void dlgtCloseAddEditAssetForm();
        public delegate void dlgtOpenAssetLocationForm();
        public delegate void dlgtClosAssetLocationForm();

        /// <summary>
        /// Returns one entry for each optional field that is flagged mandatory in AssetOptEntity
        /// but left empty. Returns null, never an empty list, when nothing is missing, so callers
        /// must test for null. An exception is shown to the user and also yields null.
        /// </summary>
        private List<MandatoryFieldsDetail> CheckMandatoryFieldsValidation()
        {
            // The list exists before the option check, so when AssetOptEntity is null it stays
            // empty and reaches the Count test below, which turns it into null.
            List<MandatoryFieldsDetail> mandatoryFieldsList = new List<MandatoryFieldsDetail>();
            try
            {
                // Without option settings no field counts as mandatory, and the result is null.
                if (AssetOptEntity != null)
                {
                    // This instance is replaced before every add, so each listed field gets its
                    // own detail object and no two entries share a reference.
                    MandatoryFieldsDetail mandatoryFieldsDetail = new MandatoryFieldsDetail();
                    // The twelve blocks run in field order, and that order sets the order of the
                    // returned list. For example, with IsFA2 and IsFA5 set and both Field2 and
                    // Field5 empty, the Field2 entry comes first and the Field5 entry second.
                    // Fields whose flag is off are never looked at, whatever they hold.
                    if (AssetOptEntity.IsFA1)
                    {
                        // Only null or an empty string counts as missing here. A value of spaces
                        // passes this check.
                        if (Field1 == null || Field1 == string.Empty)
                        {
                            mandatoryFieldsDetail = new MandatoryFieldsDetail();
                            // LabelText carries the caption configured for the field, so the user
                            // sees that caption rather than "Field1".
                            mandatoryFieldsDetail.LabelText = AssetOptEntity.FA1;
                            // ControlName is the key CollectAssetOptionalFieldsData uses to find
                            // the entered value, so the two strings must stay identical.
                            mandatoryFieldsDetail.ControlName = "Field1";
                            // Every entry gets the same ControlType, so all twelve optional fields
                            // are described the same way whichever field is missing.
                            mandatoryFieldsDetail.ControlType = ControlType.TB;
                            // ControlValue is not assigned here. It holds whatever
                            // MandatoryFieldsDetail starts with until something sets it, and that
                            // value is what CollectAssetOptionalFieldsData will save for this
                            // field.
                            mandatoryFieldsList.Add(mandatoryFieldsDetail);
                        }
                    }
                    // This block follows the Field1 pattern exactly. Adding a thirteenth field
                    // needs a matching block here, in CollectAssetOptionalFieldsData and in the
                    // indexer, all using the same ControlName string.
                    if (AssetOptEntity.IsFA2)
                    {
                        if (Field2 == null || Field2 == string.Empty)
                        {
                            mandatoryFieldsDetail = new MandatoryFieldsDetail();
                            mandatoryFieldsDetail.LabelText = AssetOptEntity.FA2;
                            mandatoryFieldsDetail.ControlName = "Field2";
                            mandatoryFieldsDetail.ControlType = ControlType.TB;
                            mandatoryFieldsList.Add(mandatoryFieldsDetail);
                        }
                    }
                    if (AssetOptEntity.IsFA3)
                    {
                        if (Field3 == null || Field3 == string.Empty)
                        {
                            mandatoryFieldsDetail = new MandatoryFieldsDetail();
                            mandatoryFieldsDetail.LabelText = AssetOptEntity.FA3;
                            mandatoryFieldsDetail.ControlName = "Field3";
                            mandatoryFieldsDetail.ControlType = ControlType.TB;
                            mandatoryFieldsList.Add(mandatoryFieldsDetail);
                        }
                    }
                    if (AssetOptEntity.IsFA4)
                    {
                        if (Field4 == null || Field4 == string.Empty)
                        {
                            mandatoryFieldsDetail = new MandatoryFieldsDetail();
                            mandatoryFieldsDetail.LabelText = AssetOptEntity.FA4;
                            mandatoryFieldsDetail.ControlName = "Field4";
                            mandatoryFieldsDetail.ControlType = ControlType.TB;
                            mandatoryFieldsList.Add(mandatoryFieldsDetail);
                        }

                    }
                    if (AssetOptEntity.IsFA5)
                    {
                        if (Field5 == null || Field5 == string.Empty)
                        {
                            mandatoryFieldsDetail = new MandatoryFieldsDetail();
                            mandatoryFieldsDetail.LabelText = AssetOptEntity.FA5;
                            mandatoryFieldsDetail.ControlName = "Field5";
                            mandatoryFieldsDetail.ControlType = ControlType.TB;
                            mandatoryFieldsList.Add(mandatoryFieldsDetail);
                        }
                    }
                    if (AssetOptEntity.IsFA6)
                    {
                        if (Field6 == null || Field6 == string.Empty)
                        {
                            mandatoryFieldsDetail = new MandatoryFieldsDetail();
                            mandatoryFieldsDetail.LabelText = AssetOptEntity.FA6;
                            mandatoryFieldsDetail.ControlName = "Field6";
                            mandatoryFieldsDetail.ControlType = ControlType.TB;
                            mandatoryFieldsList.Add(mandatoryFieldsDetail);
                        }

                    }
                    if (AssetOptEntity.IsFA7)
                    {
                        if (Field7 == null || Field7 == string.Empty)
                        {
                            mandatoryFieldsDetail = new MandatoryFieldsDetail();
                            mandatoryFieldsDetail.LabelText = AssetOptEntity.FA7;
                            mandatoryFieldsDetail.ControlName = "Field7";
                            mandatoryFieldsDetail.ControlType = ControlType.TB;
                            mandatoryFieldsList.Add(mandatoryFieldsDetail);
                        }
                    }
                    if (AssetOptEntity.IsFA8)
                    {
                        if (Field8 == null || Field8 == string.Empty)
                        {
                            mandatoryFieldsDetail = new MandatoryFieldsDetail();
                            mandatoryFieldsDetail.LabelText = AssetOptEntity.FA8;
                            mandatoryFieldsDetail.ControlName = "Field8";
                            mandatoryFieldsDetail.ControlType = ControlType.TB;
                            mandatoryFieldsList.Add(mandatoryFieldsDetail);
                        }
                    }
                    if (AssetOptEntity.IsFA9)
                    {
                        if (Field9 == null || Field9 == string.Empty)
                        {
                            mandatoryFieldsDetail = new MandatoryFieldsDetail();
                            mandatoryFieldsDetail.LabelText = AssetOptEntity.FA9;
                            mandatoryFieldsDetail.ControlName = "Field9";
                            mandatoryFieldsDetail.ControlType = ControlType.TB;
                            mandatoryFieldsList.Add(mandatoryFieldsDetail);
                        }
                    }
                    if (AssetOptEntity.IsFA10)
                    {
                        if (Field10 == null || Field10 == string.Empty)
                        {
                            mandatoryFieldsDetail = new MandatoryFieldsDetail();
                            mandatoryFieldsDetail.LabelText = AssetOptEntity.FA10;
                            mandatoryFieldsDetail.ControlName = "Field10";
                            mandatoryFieldsDetail.ControlType = ControlType.TB;
                            mandatoryFieldsList.Add(mandatoryFieldsDetail);
                        }
                    }
                    if (AssetOptEntity.IsFA11)
                    {
                        if (Field11 == null || Field11 == string.Empty)
                        {
                            mandatoryFieldsDetail = new MandatoryFieldsDetail();
                            mandatoryFieldsDetail.LabelText = AssetOptEntity.FA11;
                            mandatoryFieldsDetail.ControlName = "Field11";
                            mandatoryFieldsDetail.ControlType = ControlType.TB;
                            mandatoryFieldsList.Add(mandatoryFieldsDetail);
                        }
                    }
                    if (AssetOptEntity.IsFA12)
                    {
                        if (Field12 == null || Field12 == string.Empty)
                        {
                            mandatoryFieldsDetail = new MandatoryFieldsDetail();
                            mandatoryFieldsDetail.LabelText = AssetOptEntity.FA12;
                            mandatoryFieldsDetail.ControlName = "Field12";
                            mandatoryFieldsDetail.ControlType = ControlType.TB;
                            mandatoryFieldsList.Add(mandatoryFieldsDetail);
                        }
                    }
                }

                // A null result means no mandatory field is missing.
                if (mandatoryFieldsList.Count > 0)
                    return mandatoryFieldsList;
                else
                    return null;
            }
            catch (Exception ex)
            {
                // Entries found before the exception are dropped. Because the method then returns
                // null, a caller cannot tell a failed check from one that found nothing missing.
                ErrorDialog.ShowDialog(ex);
                // This is the same null the method uses for "nothing missing", so the error dialog
                // is the only sign that the check did not finish.
                return null;
            }
        }

        /// <summary>
        /// Builds the entity to save from the view model. A field that is mandatory and still empty
        /// takes the ControlValue of the list entry whose ControlName matches. Every other field is
        /// copied with null turned into an empty string. For example, with IsFA3 set, Field3 empty
        /// and an entry ("Field3", "A-12") in the list, the saved Field3 is "A-12".
        /// </summary>
        private AssetEntity CollectAssetOptionalFieldsData(List<MandatoryFieldsDetail> mandatoryFieldsDetailList)
        {
            // A new entity is built on every call. Only AssetCode, AssetDesc and Field1 to Field12
            // are set here, and every other property keeps its default value.
            AssetEntity assetEntity = new AssetEntity();

            // Unlike the description and the optional fields, AssetCode is copied as it is, so a
            // null code stays null.
            assetEntity.AssetCode = AssetCode;
            // A null description is saved as an empty string.
            assetEntity.AssetDesc = AssetDescription == null ? string.Empty : AssetDescription;

            // A non-null list only comes from CheckMandatoryFieldsValidation, which builds it only
            // when AssetOptEntity is set. That makes the AssetOptEntity reads below valid in this
            // branch.
            if (mandatoryFieldsDetailList != null)
            {
                // This is the same condition that put the field into the list, so exactly the
                // listed fields are read back from it. FirstOrDefault gives null if no entry has
                // that ControlName, and that null is stored as is.
                if (AssetOptEntity.IsFA1 && (Field1 == null || Field1 == string.Empty))
                    assetEntity.Field1 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field1").Select(x => x.ControlValue).FirstOrDefault();
                else
                    assetEntity.Field1 = Field1 == null ? string.Empty : Field1;
                // Each remaining pair repeats the Field1 rule. For example, if Field2 was filled
                // in after the list was built, the else branch copies the typed value. If it was
                // emptied afterwards and has no entry in the list, FirstOrDefault yields null and
                // that null is saved.
                if (AssetOptEntity.IsFA2 && (Field2 == null || Field2 == string.Empty))
                    assetEntity.Field2 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field2").Select(x => x.ControlValue).FirstOrDefault();
                else
                    assetEntity.Field2 = Field2 == null ? string.Empty : Field2;
                if (AssetOptEntity.IsFA3 && (Field3 == null || Field3 == string.Empty))
                    assetEntity.Field3 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field3").Select(x => x.ControlValue).FirstOrDefault();
                else
                    assetEntity.Field3 = Field3 == null ? string.Empty : Field3;
                if (AssetOptEntity.IsFA4 && (Field4 == null || Field4 == string.Empty))
                    assetEntity.Field4 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field4").Select(x => x.ControlValue).FirstOrDefault();
                else
                    assetEntity.Field4 = Field4 == null ? string.Empty : Field4;
                if (AssetOptEntity.IsFA5 && (Field5 == null || Field5 == string.Empty))
                    assetEntity.Field5 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field5").Select(x => x.ControlValue).FirstOrDefault();
                else
                    assetEntity.Field5 = Field5 == null ? string.Empty : Field5;
                if (AssetOptEntity.IsFA6 && (Field6 == null || Field6 == string.Empty))
                    assetEntity.Field6 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field6").Select(x => x.ControlValue).FirstOrDefault();
                else
                    assetEntity.Field6 = Field6 == null ? string.Empty : Field6;
                if (AssetOptEntity.IsFA7 && (Field7 == null || Field7 == string.Empty))
                    assetEntity.Field7 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field7").Select(x => x.ControlValue).FirstOrDefault();
                else
                    assetEntity.Field7 = Field7 == null ? string.Empty : Field7;
                if (AssetOptEntity.IsFA8 && (Field8 == null || Field8 == string.Empty))
                    assetEntity.Field8 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field8").Select(x => x.ControlValue).FirstOrDefault();
                else
                    assetEntity.Field8 = Field8 == null ? string.Empty : Field8;
                if (AssetOptEntity.IsFA9 && (Field9 == null || Field9 == string.Empty))
                    assetEntity.Field9 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field9").Select(x => x.ControlValue).FirstOrDefault();
                else
                    assetEntity.Field9 = Field9 == null ? string.Empty : Field9;
                if (AssetOptEntity.IsFA10 && (Field10 == null || Field10 == string.Empty))
                    assetEntity.Field10 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field10").Select(x => x.ControlValue).FirstOrDefault();
                else
                    assetEntity.Field10 = Field10 == null ? string.Empty : Field10;
                if (AssetOptEntity.IsFA11 && (Field11 == null || Field11 == string.Empty))
                    assetEntity.Field11 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field11").Select(x => x.ControlValue).FirstOrDefault();
                else
                    assetEntity.Field11 = Field11 == null ? string.Empty : Field11;
                if (AssetOptEntity.IsFA12 && (Field12 == null || Field12 == string.Empty))
                    assetEntity.Field12 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field12").Select(x => x.ControlValue).FirstOrDefault();
                else
                    assetEntity.Field12 = Field12 == null ? string.Empty : Field12;
            }
            else
            {
                // No mandatory list was given, so every field is copied and a null becomes an
                // empty string.
                assetEntity.Field1 = Field1 == null ? string.Empty : Field1;
                // These lines match the else branches above. With no list, a mandatory field that
                // is empty is saved as an empty string rather than left null.
                assetEntity.Field2 = Field2 == null ? string.Empty : Field2;
                assetEntity.Field3 = Field3 == null ? string.Empty : Field3;
                assetEntity.Field4 = Field4 == null ? string.Empty : Field4;
                assetEntity.Field5 = Field5 == null ? string.Empty : Field5;
                assetEntity.Field6 = Field6 == null ? string.Empty : Field6;
                assetEntity.Field7 = Field7 == null ? string.Empty : Field7;
                assetEntity.Field8 = Field8 == null ? string.Empty : Field8;
                assetEntity.Field9 = Field9 == null ? string.Empty : Field9;
                assetEntity.Field10 = Field10 == null ? string.Empty : Field10;
                assetEntity.Field11 = Field11 == null ? string.Empty : Field11;
                assetEntity.Field12 = Field12 == null ? string.Empty : Field12;
            }
            // The caller receives a new object that shares no reference with the view model apart
            // from the string values it holds.
            return assetEntity;
        }

        #region Implementation of IDataErrorInfo
        /// <summary>
        /// Validates the mandatory optional fields of this instance.
        /// </summary>
        /// <param name="propertyName">This instance property name to validate.</param>
        /// <returns>Relevant error string on validation failure or <see cref="string.Empty"/> on validation success.</returns>
        public override string this[string propertyName]
        {
            // A null or empty property name asks about the object as a whole. A named field
            // reports the fixed message when it is empty and flagged mandatory.
            get
            {
                // An empty string means the field or object is valid, which is the value returned
                // whenever no mandatory field is found missing.
                var result = string.Empty;
                // The flag is only combined with |=, so once any checked field sets it, later
                // fields cannot clear it. For a whole-object request, one missing mandatory field
                // is enough to produce the message.
                var isShowException = false;
                // Turning null into an empty string lets the comparisons below treat a null name
                // as the whole-object request.
                propertyName = propertyName ?? string.Empty;

                // Without option settings no field is mandatory, and an empty string is returned.
                if (AssetOptEntity != null)
                {
                    // A named request matches only its own block. A name such as "AssetCode"
                    // matches none of the twelve blocks, so it gets an empty string even when
                    // optional fields are missing.
                    if (propertyName == string.Empty || propertyName == "Field1")
                    {
                        // string.IsNullOrEmpty matches the null-or-empty test used when the
                        // missing list is built.
                        if (string.IsNullOrEmpty(Field1))
                        {
                            // OR-ing in the flag leaves the result unchanged when the field is not
                            // mandatory. For example, with Field1 empty and IsFA1 false this adds
                            // false, so an empty optional field is not an error. The emptiness
                            // test comes first here and the flag test first in the list builder,
                            // and both give the same outcome.
                            isShowException |= AssetOptEntity.IsFA1;
                        }
                    }

                    // Each later block repeats the Field1 test for its own field and flag, so the
                    // twelve names must match the property names that bindings pass in.
                    if (propertyName == string.Empty || propertyName == "Field2")
                    {
                        if (string.IsNullOrEmpty(Field2))
                        {
                            isShowException |= AssetOptEntity.IsFA2;
                        }
                    }

                    if (propertyName == string.Empty || propertyName == "Field3")
                    {
                        if (string.IsNullOrEmpty(Field3))
                        {
                            isShowException |= AssetOptEntity.IsFA3;
                        }
                    }

                    if (propertyName == string.Empty || propertyName == "Field4")
                    {
                        if (string.IsNullOrEmpty(Field4))
                        {
                            isShowException |= AssetOptEntity.IsFA4;
                        }
                    }

                    if (propertyName == string.Empty || propertyName == "Field5")
                    {
                        if (string.IsNullOrEmpty(Field5))
                        {
                            isShowException |= AssetOptEntity.IsFA5;
                        }
                    }

                    if (propertyName == string.Empty || propertyName == "Field6")
                    {
                        if (string.IsNullOrEmpty(Field6))
                        {
                            isShowException |= AssetOptEntity.IsFA6;
                        }
                    }

                    if (propertyName == string.Empty || propertyName == "Field7")
                    {
                        if (string.IsNullOrEmpty(Field7))
                        {
                            isShowException |= AssetOptEntity.IsFA7;
                        }
                    }

                    if (propertyName == string.Empty || propertyName == "Field8")
                    {
                        if (string.IsNullOrEmpty(Field8))
                        {
                            isShowException |= AssetOptEntity.IsFA8;
                        }
                    }

                    if (propertyName == string.Empty || propertyName == "Field9")
                    {
                        if (string.IsNullOrEmpty(Field9))
                        {
                            isShowException |= AssetOptEntity.IsFA9;
                        }
                    }

                    if (propertyName == string.Empty || propertyName == "Field10")
                    {
                        if (string.IsNullOrEmpty(Field10))
                        {
                            isShowException |= AssetOptEntity.IsFA10;
                        }
                    }

                    if (propertyName == string.Empty || propertyName == "Field11")
                    {
                        if (string.IsNullOrEmpty(Field11))
                        {
                            isShowException |= AssetOptEntity.IsFA11;
                        }
                    }

                    if (propertyName == string.Empty || propertyName == "Field12")
                    {
                        if (string.IsNullOrEmpty(Field12))
                        {
                            isShowException |= AssetOptEntity.IsFA12;
                        }
                    }
                }

                // The message depends only on the accumulated flag, not on which field set it, so
                // a whole-object request cannot say which fields are missing.
                if (isShowException)
                {
                    // The same text is shown for every field. The field it concerns comes from the
                    // binding that asked.
                    result = "This is mandatory field.";
                }
                // Every path reaches this line. When AssetOptEntity is null or nothing matched,
                // the empty string set at the start is returned.
                return result;
            }
        }

        #endregion Implementation of IDataErrorInfo

    }

}
