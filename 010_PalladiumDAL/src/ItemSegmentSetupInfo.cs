/*
 * Defines a segment setup record as a data contract, and a BindingList of those records that puts
 * each new row at the top.
 */
using System.Runtime.Serialization;
using System.ComponentModel;

namespace Palladium.DAL
{
    [DataContract]
    public class ItemSegmentSetup 
    {
        /// <summary>
        /// A public parameterless constructor lets BindingList report AllowNew as true by default,
        /// and AddNewCore uses it.
        /// </summary>
        public ItemSegmentSetup()
        { 
        }

        [DataMember(IsRequired = false)]
        public int? intSegmentSetupId { get; set; }
        [DataMember(IsRequired = false)]
        public int? intSegmentId { get; set; }
        [DataMember(IsRequired = false)]
        public string strCode { get; set; }
        [DataMember(IsRequired = false)]
        public string strDescription { get; set; }
        [DataMember(IsRequired = false)]
        public string strInvNumConv { get; set; }
    }

    public class ItemSegmentSetupList : BindingList<ItemSegmentSetup>
    {

        /// <summary>
        /// Inserts the new item at index 0 instead of appending it. For a list [A, B], AddNew gives
        /// [new, A, B] and raises an ItemAdded change at position 0.
        /// </summary>
        protected override object AddNewCore()
        {
            object i = new ItemSegmentSetup();
            this.Insert(0, (ItemSegmentSetup)i);
            return i;
        }
    }
}
