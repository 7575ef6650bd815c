/*
 * Holds and validates an order reference number entered at the point of sale, against the rules of
 * the tax code entity passed to the constructor. Whenever LPO's error is requested, the data-error
 * indexer runs the validation and, as a side effect, sets IsOKButtonEanbled to whether the value
 * passed. The checks run in order: non-empty, then length bounds if the tax code sets them, then
 * the allowed character class if it requires one. The message of the first failed check is
 * returned.
 */
using System;
using System.Linq;
using GalaSoft.MvvmLight;
using Palladium.Common.Enums;
using Palladium.Entities;

namespace Palladium.ViewModels.ViewModels.PointOfSale
{
    public class POSAddLPOViewModel:BaseViewModel
    {
        private bool isOKButtonEnabled;
        #region Properties
        string lpo = string.Empty;

        public string LPO
        {
            get
            {
                return lpo;
            }

            set
            {
                lpo = value;
                base.RaisePropertyChanged(() => this.LPO);
            }
        }

        /// <summary>
        /// Must be non-null before LabelContent or the validation is read, since both dereference
        /// it without a check.
        /// </summary>
        public TaxCodeEntity taxCodeEntity;

        public string LabelContent
        {
            get
            {
                
                return taxCodeEntity.ReferenceLabel;

            }
        }

        #endregion

        public POSAddLPOViewModel(TaxCodeEntity TaxCodeEntity)
        {
            taxCodeEntity = TaxCodeEntity;
        }

        public bool IsOKButtonEanbled
        {
            get
            {
                return this.isOKButtonEnabled;
            }

            set
            {
                this.isOKButtonEnabled = value;
                base.RaisePropertyChanged(() => this.IsOKButtonEanbled);
            }
        }

        /// <summary>
        /// Only the LPO column is validated; any other column name reports no error and leaves the
        /// OK state untouched.
        /// </summary>
        public override string this[string columnName]
        {
            get
            {
                if (columnName == "LPO")
                {
                    string error = validateLPO();

                   IsOKButtonEanbled = (error == String.Empty) ? true : false;
                    return error;
                }

                return String.Empty;

            }
        }

        private string validateLPO()
        {
            if (string.IsNullOrEmpty(this.LPO))
            {
                return "Order Number value cannot be empty";
            }

            if (taxCodeEntity.IsSetLength)
            {
                if ((this.LPO.Length < taxCodeEntity.MinLength) || (this.LPO.Length > taxCodeEntity.MaxLength))
                {
                    // Equal bounds give a fixed-length message, so MinLength and MaxLength both
                    // set to 10 yield "must be of 10 digits"; otherwise both bounds are reported.
                    if (taxCodeEntity.MinLength == taxCodeEntity.MaxLength)
                    {
                        return "Order Number value must be of " + taxCodeEntity.MinLength + " digits";
                    }
                    else
                    {
                        return "Order Number value must be of minimum" + taxCodeEntity.MinLength + " and maximum LPO value must be of " + taxCodeEntity.MaxLength + " digits";
                    }
                    
                }
            }

            if (taxCodeEntity.IsValidateCharacters && !string.IsNullOrEmpty(LPO))
            {
                // A ValidationCharacterType that matches none of the three enum values lets any
                // characters through.
                if (taxCodeEntity.ValidationCharacterType == (int)CharactersValidationEnum.AlphaCharacters && !isAlpha(this.LPO))
                {
                    return "Order Number value must contain only Aplha characters.";
                }
                else if (taxCodeEntity.ValidationCharacterType == (int)CharactersValidationEnum.Numericals && !isNumeric(this.LPO))
                {
                    return "Order Number value must contain only Numeric characters.";
                }
                else if (taxCodeEntity.ValidationCharacterType == (int)CharactersValidationEnum.AlphaNumerals && !isAlphaNumeric(this.LPO))
                {
                    return "Order Number value must contain only AplhaNumeric characters.";
                }
                return string.Empty;
            }
            return string.Empty;
          
        }

        /// <summary>
        /// char.IsLetter and char.IsDigit accept any Unicode letter or decimal digit, not only
        /// ASCII, so Arabic-Indic digits, for example, pass the numeric check.
        /// </summary>
        bool isAlphaNumeric(string input)
        {
            return input.All(char.IsLetterOrDigit);
        }

        bool isAlpha(string input)
        {
            return input.All(char.IsLetter);
        }

        bool isNumeric(string input)
        {
            return input.All(char.IsDigit);
        }
    }
}
