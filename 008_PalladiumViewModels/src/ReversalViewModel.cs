using System;
using Palladium.Common.Shared;
using GalaSoft.MvvmLight.Command;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Entities;


namespace Palladium.ViewModels
{
    /// <summary>
    /// Reversal ViewModel
    /// </summary>
    public class ReversalViewModel : BaseViewModel
    {
        /// <summary>
        /// Reversal Type
        /// </summary>
        public ReversalType reversalType;
        #region Properties
        
        private string _titleText;
        private DateTime _maxDocumentDate;
        private DateTime _minDocumentDate;
        private DateTime _documentDate;
        private DateTime _reversalDate;

        /// <summary>
        /// Get Seta Title Text
        /// </summary>
        public string TitleText
        {
            get { return _titleText; }
            set
            {
                _titleText = value;
                RaisePropertyChanged(() => TitleText);
            }
        }

        /// <summary>
        /// Get/Set Max.Document Date
        /// </summary>
        public DateTime MaxDocumentDate
        {
            get { return _maxDocumentDate; }
            set
            {
                _maxDocumentDate = value;
                RaisePropertyChanged(() => MaxDocumentDate);
            }
        }

        /// <summary>
        /// Get/Set Min Document Date
        /// </summary>
        public DateTime MinDocumentDate
        {
            get { return _minDocumentDate; }
            set
            {
                _minDocumentDate = value;
                RaisePropertyChanged(() => MinDocumentDate);
            }
        }

        /// <summary>
        /// Get/Set document date
        /// </summary>
        public DateTime DocumentDate
        {
            get { return _documentDate; }
            set
            {
                _documentDate = value;
                RaisePropertyChanged(() => DocumentDate);
            }
        }


        #region Relay Commands

        /// <summary>
        /// OK or Cancel
        /// </summary>
        public RelayCommand<bool> OKOrCancelCommand { get; set; }

        #endregion

        #region DelegatesAndEvents

        public delegate void DlgtCloseReversalForm(bool isOK);

        public event DlgtCloseReversalForm EventCloseReversalForm;
        #endregion

        #endregion

        #region Constructors
        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="reversalType"></param>
        public ReversalViewModel(ReversalType reversalType, DateTime reversalDate)
        {
            this.reversalType = reversalType;
            _reversalDate = reversalDate;
            OKOrCancelCommand = new RelayCommand<bool>(OKOrCancelClick);
            ReversalLoad();
        }
        #endregion

        #region Metods

        /// <summary>
        /// Load Dates and other Values
        /// </summary>
        public void ReversalLoad()
        {
            switch (reversalType)
            {
                case ReversalType.Sales:
                    TitleText = "Receipts Reversal";
                    break;
                case ReversalType.Purchase:
                    TitleText = "Payments Reversal";
                    break;
            }

            //Min Date
            MinDocumentDate = new DateTime(_reversalDate.Year, _reversalDate.Month, 1);
            //Max date
            DateTime next = new DateTime(_reversalDate.Year, _reversalDate.Month, 1);
            next = next.AddMonths(1);
            MaxDocumentDate = next.AddDays(-1);

            //Correct the Min and Max Documents Dates if they are not inside LY or Current Year
            if (_reversalDate >= mSysVariables.dteLYStarted && _reversalDate <= mSysVariables.dteLYEnded)
            {
                //belongs to LY, set the Min/Max Dates
                MinDocumentDate = MinDocumentDate < mSysVariables.dteLYStarted
                    ? mSysVariables.dteLYStarted
                    : MinDocumentDate;
                MaxDocumentDate = MaxDocumentDate > mSysVariables.dteLYEnded ? mSysVariables.dteLYEnded : MaxDocumentDate;

            }
            else if (_reversalDate >= mSysVariables.dteCurrentYearBegan &&
                     _reversalDate <= mSysVariables.dteCurrentYearEnds)
            {
                //belongs to Current Year, set the Min/Max Dates
                MinDocumentDate = MinDocumentDate < mSysVariables.dteCurrentYearBegan
                    ? mSysVariables.dteCurrentYearBegan
                    : MinDocumentDate;
                MaxDocumentDate = MaxDocumentDate > mSysVariables.dteCurrentYearEnds
                    ? mSysVariables.dteCurrentYearEnds
                    : MaxDocumentDate;
            }
            else
            {
                // A date outside both years fixes min, max and the document date to that single
                // day.
                MinDocumentDate = MaxDocumentDate = DocumentDate = _reversalDate;
            }
            //End Correct the Min and Max Documents Dates if they are not inside LY or Current Year

            try
            {

                //Now set the Document Date
                DocumentDate = _reversalDate;
            }
            catch (Exception)
            {
                //in case of Any error does not ocur, we need to set the document in min/max or reversalDate

                MinDocumentDate = MaxDocumentDate = DocumentDate = _reversalDate;
            }

        }

        /// <summary>
        /// Ok or Cancel Click
        /// </summary>
        public void OKOrCancelClick(bool isOkClick)
        {
            if (EventCloseReversalForm != null)
            {
                EventCloseReversalForm(isOkClick);
            }
        }
        #endregion

    }
}
