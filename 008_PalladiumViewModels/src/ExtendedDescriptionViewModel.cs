/*
 * Holds a description text and a format string for binding, and tells a subscriber through
 * EventExtendedDescription when DescriptionCommand runs. The command passes its bool parameter to
 * ExtendedDescription, which forwards it as the event argument.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;

namespace Palladium.ViewModels
{
    public class ExtendedDescriptionViewModel : BaseViewModel
    {
        public delegate void DlgtExtendedDescription(bool isOk);
        public event DlgtExtendedDescription EventExtendedDescription;

        private string _description;
        public string Description
        {
            get { return _description; }
            set
            {
                _description = value;
                RaisePropertyChanged(() => Description);
            }
        }

        /// <summary>
        /// Starts as "Html" and keeps that value until a caller or binding sets another.
        /// </summary>
        private string _hTMLFormat = "Html";
        public string HTMLFormat
        {
            get { return _hTMLFormat; }
            set
            {
                _hTMLFormat = value;
                RaisePropertyChanged(() => HTMLFormat);
            }
        }

        public RelayCommand<bool> DescriptionCommand { get; set; }

        public ExtendedDescriptionViewModel()
        {
            DescriptionCommand = new RelayCommand<bool>(ExtendedDescription);
        }

        /// <summary>
        /// When called directly with no argument, subscribers receive false. If no handler is
        /// attached, the call does nothing.
        /// </summary>
        public void ExtendedDescription(bool isOK = false)
        {
            if (EventExtendedDescription != null)
            {
                EventExtendedDescription(isOK);
            }
        }
    }
}
