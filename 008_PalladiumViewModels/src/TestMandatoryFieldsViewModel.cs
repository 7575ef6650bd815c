/*
 * Builds a fixed list describing two date-picker controls that must be filled in, and hands that
 * list to subscribers when the open command runs. The constructor fills the list first and then
 * creates OpenMandatoryFieldsPageCommand. Running the command raises eventOpenMandatoryFieldsForm
 * with the same list instance built at construction, so any change a subscriber makes to it is
 * what the next raise passes.
 */
using System;
using System.Collections.Generic;
using GalaSoft.MvvmLight.Command;
using System.Windows;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.Entities;
using Palladium.CustomControls;

namespace Palladium.ViewModels
{
    public class TestMandatoryFieldsViewModel : BaseViewModel
    {
        #region Public Events Declaration

        /// <summary>
        /// Subscribers receive the stored list itself, not a copy, so any changes they make to it
        /// stay in the view model.
        /// </summary>
        public delegate void dlgtOpenMandatoryFieldsForm(List<MandatoryFieldsDetail> mandatoryFieldsDetailList);        
        public event dlgtOpenMandatoryFieldsForm eventOpenMandatoryFieldsForm;

        #endregion

        #region Properties Declaration

        /// <summary>
        /// Created once in the constructor and never rebuilt, so every raise of the event sends
        /// this instance.
        /// </summary>
        List<MandatoryFieldsDetail> mandatoryFieldsDetailList;

        #endregion

        #region Public Command Declaration

        public RelayCommand OpenMandatoryFieldsPageCommand { get; set; }

        #endregion

        #region Constructor and Page Load

        public TestMandatoryFieldsViewModel()
        {
            // Runs before the command is created, so the list is ready by the time the command can
            // fire; the returned list is the same object held in the field.
            CheckMandatoryFieldsValidation();            

            // $EP$ - Open MandatoryFields Page 

            OpenMandatoryFieldsPageCommand = new RelayCommand(OpenMandatoryFieldsValidation);
        }

        #endregion

        #region Public Methods Declaration

        // $BS$ - Check MandatoryFields Validation

        private List<MandatoryFieldsDetail> CheckMandatoryFieldsValidation()
        {
            // Assigned before the try, so if building an entry throws, the field still holds a
            // list (possibly with fewer than two entries) and is never null.
            mandatoryFieldsDetailList = new List<MandatoryFieldsDetail>();
            try
            {

                MandatoryFieldsDetail mandatoryFieldsDetail = new MandatoryFieldsDetail();

                #region DatePickerText1

                mandatoryFieldsDetail = new MandatoryFieldsDetail();

                // LabelText and ControlName pair a visible label with the control it refers to;
                // the second entry below repeats the pattern for DatePickerText2.
                mandatoryFieldsDetail.LabelText = "DatePickerLabelText1";
                mandatoryFieldsDetail.ControlName = "DatePickerText1";
                mandatoryFieldsDetail.ControlType = ControlType.DatePicker;

                mandatoryFieldsDetailList.Add(mandatoryFieldsDetail);

                #endregion

                #region DatePickerText2

                mandatoryFieldsDetail = new MandatoryFieldsDetail();

                mandatoryFieldsDetail.LabelText = "DatePickerLabelText2";
                mandatoryFieldsDetail.ControlName = "DatePickerText2";
                mandatoryFieldsDetail.ControlType = ControlType.DatePicker;

                mandatoryFieldsDetailList.Add(mandatoryFieldsDetail);

                #endregion
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }

            return mandatoryFieldsDetailList;
        }

        // $BS$ - Open MandatoryFields Validation 

        private void OpenMandatoryFieldsValidation()
        {
            // With no subscriber the command does nothing; otherwise every attached handler gets
            // the list.
            if (eventOpenMandatoryFieldsForm != null)
            {
                eventOpenMandatoryFieldsForm(mandatoryFieldsDetailList);
            }
        }

        #endregion
    }
}
