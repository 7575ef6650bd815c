/*
 * Holds a total-due figure for display. Only TotalDueText raises a change notification, through
 * OnPropertyChanged; the other properties are plain auto-properties with no notification.
 */
using Palladium.Entities;

namespace Palladium.ViewModels
{
    public class ListTotalDue : BaseEntity
    {
        private string _totalDueText;

        public string CurrencyCode { get; set; }
        public string TotalDueLabel { get; set; }
        public string TotalDueText {
            get
            {
                return _totalDueText;
            }
            set
            {
                _totalDueText = value;
                OnPropertyChanged("TotalDueText");
            }
        }
        public decimal ExchangeValue { get; set; }
        public bool IsForign { get; set; }
    }

}
