using OpenPop.Mime;
using Palladium.Entities;

namespace Palladium.ViewModels.AccountsReceivable
{
    /// <summary>
    /// This Model Class Stores the Ordering Tag, Sender Name and Sender Content Details.
    /// </summary>

    public class OrderItemImportMailEntity : BaseEntity
    {
        /// <summary>
        /// Sender name of the e-mail the order was imported from; the other fields hold its content
        /// and ordering tag.
        /// </summary>
        public string SenderName { get; set; }
        public string SenderContent { get; set; }
        public string Tag { get; set; }
    }
}
