/*
 * Backs a single-value input dialog whose title, prompt label and allowed character class are set
 * by the caller; they default to "InputBox", "Value:" and alphanumeric. When a binding asks the
 * data-error indexer about InputString, it validates the value and sets IsOKButtonEanbled to
 * whether the value passed, so OK tracks the current text.
 */
using System;
using System.Linq;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Enums;

namespace Palladium.ViewModels.ViewModels.PointOfSale
{
    public class POSInputBoxViewModel : BaseViewModel
    {
        private bool isOKButtonEnabled;

        #region Properties
        string inputString = string.Empty;
        public string InputString
        {
            get
            {
                return inputString;
            }

            set
            {
                inputString = value;
                RaisePropertyChanged(() => this.InputString);
            }
        }

        string lableContent = "Value:";

        public string LabelContent
        {
            get
            {
                return lableContent;
            }

            set
            {
                lableContent = value;
                base.RaisePropertyChanged(() => this.LabelContent);
            }
        }

        string title = "InputBox";

        public string Title
        {
            get
            {
                return title;
            }

            set
            {
                title = value;
                RaisePropertyChanged(() => this.Title);
            }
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
        /// Because of the alphanumeric default, an input box opened without setting InputType
        /// rejects spaces and punctuation, so "AB 12" fails.
        /// </summary>
        CharactersValidationEnum inputType = CharactersValidationEnum.AlphaNumerals;

        #endregion

        #region IDataErrorInfo Members

        public POSInputBoxViewModel()
        {
           
        }
        

        /// <summary>
        /// Only InputString is validated; other column names report no error and leave the OK state
        /// as it was.
        /// </summary>
        public override string this[string columnName]
        {
            get
            {
                if (columnName == "InputString")
                {
                    string error = validateInput();

                    IsOKButtonEanbled = (error == String.Empty) ? true : false;
                    return error;
                }

                return String.Empty;

            }
        }
        #endregion 

        /// <summary>
        /// A null or empty value fails first. After that, only the character check that matches
        /// InputType applies, and any other InputType value accepts the text. With Numericals, for
        /// example, "123" passes and "12a" returns the numeric message.
        /// </summary>
        private string validateInput()
        {
            if (String.IsNullOrEmpty(InputString))
            {

                return "Value cannot be empty.";
            }
            if (InputType == CharactersValidationEnum.AlphaCharacters && !isAlpha(this.InputString))
            {
                return "Value must contain only Aplha characters.";
            }
            else if (InputType == CharactersValidationEnum.Numericals && !isNumeric(this.InputString))
            {
                return "Value must contain only Numeric characters.";
            }
            else if (InputType == CharactersValidationEnum.AlphaNumerals && !isAlphaNumeric(this.InputString))
            {
                return "Value must contain only AplhaNumeric characters.";
            }
                return string.Empty;
        }

        /// <summary>
        /// Each check uses Enumerable.All, which requires every character to match. char.IsLetter
        /// and char.IsDigit cover all Unicode letters and decimal digits, not just ASCII.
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

        /// <summary>
        /// Setting the type raises a notification only for InputType; InputString's error and the
        /// OK state are recomputed the next time the indexer is read for InputString.
        /// </summary>
        public CharactersValidationEnum InputType
        {
            get
            {
                return this.inputType;
            }

            set
            {
                this.inputType = value;
                RaisePropertyChanged(() => this.InputType);
            }
        }

   
    }
}
