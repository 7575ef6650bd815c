/*
 * Carries one general-ledger account record as a WCF data contract in which every member tagged
 * DataMember is optional, so a sender may leave any of them out and the nullable ones then arrive
 * as null. Only isDuplicate raises PropertyChanged; the other settable properties are plain
 * auto-properties, so a bound view hears about changes to that flag alone. The members after the
 * notification region have no DataMember tag, so DataContractSerializer leaves them out. They hold
 * local state such as the derived Inactive status, the segment codes and the account-class
 * choices.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Runtime.Serialization;
using System.Collections.ObjectModel;

namespace Palladium.DAL
{
    /// <summary>
    /// Because the class is marked DataContract, serialization is opt-in: a property added later is
    /// sent only if it also gets a DataMember attribute.
    /// </summary>
    [DataContract]
    public class Account : INotifyPropertyChanged
    {
        #region Properties

        [DataMember(IsRequired = false)]
        public string intGLNumber { get; set; }

        [DataMember(IsRequired = false)]
        public string strDesc { get; set; }

        [DataMember(IsRequired = false)]
        public string strOldDesc { get; set; }

        /// <summary>
        /// Nullable, so an omitted code comes through as null and can be told apart from a real 0.
        /// </summary>
        [DataMember(IsRequired = false)]
        public int? intAccType { get; set; }

        [DataMember(IsRequired = false)]
        public int? intGroupCode { get; set; }

        [DataMember(IsRequired = false)]
        public int? intAccClass { get; set; }

        /// <summary>
        /// Read by Inactive, where null counts the same as false.
        /// </summary>
        [DataMember(IsRequired = false)]
        public bool? bitInactive { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decOpenBalance { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decBalance { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decLYOpenBalance { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decLYEndBalance { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitBank { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitRecon { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitInventory { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitBudget { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitUsed { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitUsedLY { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitLinkREarnings { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitLinkCEarnings { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitLinkAP { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitLinkPurDisc { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitLinkAR { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitLinkSalesDisc { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitLinkAssCosts { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitLinkAdjWriteOff { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitIsLinkedAccount { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitDefBank { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitLinkDeposit { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitLinkPrePay { get; set; }

        [DataMember(IsRequired = false)]
        public string strField1 { get; set; }

        [DataMember(IsRequired = false)]
        public string strField2 { get; set; }

        [DataMember(IsRequired = false)]
        public string strField3 { get; set; }

        [DataMember(IsRequired = false)]
        public string strField4 { get; set; }

        [DataMember(IsRequired = false)]
        public string strField5 { get; set; }

        [DataMember(IsRequired = false)]
        public string strField6 { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitLinkExc { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitAllowCenters { get; set; }

        [DataMember(IsRequired = false)]
        public long? intCheqNumber { get; set; }

        [DataMember(IsRequired = false)]
        public string strCurrency { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decOpenBalanceF { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decBalanceF { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decLYOpenBalanceF { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decLYEndBalanceF { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitLinkGRV { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitLinkAddCost { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitLinkDelAdvice { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitLinkWIP { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitLinkManStandardCost { get; set; }

        /// <summary>
        /// An explicit backing field is needed because the setter must raise PropertyChanged, which
        /// an auto-property cannot do.
        /// </summary>
        private Nullable<bool> _isDuplicate;
        [DataMember(IsRequired = false)]
        public Nullable<bool> isDuplicate
        {
            get { return _isDuplicate; }
            // The event fires on every assignment, even when the new value equals the old one, so
            // listeners may see repeated notifications.
            set { _isDuplicate = value; OnPropertyChanged("isDuplicate"); }
        }
        #endregion

        #region INotifyPropertyChanged Members

        public event PropertyChangedEventHandler PropertyChanged;

        protected void OnPropertyChanged(string name)
        {
            // Copying the delegate to a local first means a subscriber that detaches on another
            // thread between the null check and the call cannot cause a NullReferenceException.
            PropertyChangedEventHandler handler = PropertyChanged;
            if (handler != null)
            {
                handler(this, new PropertyChangedEventArgs(name));
            }
        }

        #endregion

        #region Child Functions
        /// <summary>
        /// Carries no DataMember tag, so it is not serialized with the account.
        /// </summary>
        public virtual List<Currency> Currencies { get; set; }
        #endregion

        private eActivityType _inactive;
        public eActivityType Inactive
        {
            // Recomputed on every read from bitInactive: true gives Inactive, while false or null
            // gives Active, so the field is overwritten before it is returned and keeps no state
            // of its own.
            get { _inactive = bitInactive == true ? eActivityType.Inactive : eActivityType.Active; return _inactive; }
        }

        /// <summary>
        /// These members have no DataMember tag, so after a serializer round trip they come back
        /// null rather than carrying the sender's values.
        /// </summary>
        public int? intSegmentSetupId { get; set; }
        public ObservableCollection<string> segmentCodesCollection { get; set; }
        public string strSegmentCode { get; set; }
        public string strSegmentDesc { get; set; }

        public BindingList<string> strAccountClasses { get; set; }
        public string strAccountClass { get; set; }
               
        public string strOldGLNumber { get; set; }

        /// <summary>
        /// Creates both collections so bindings can add to them at once; DataContractSerializer
        /// does not run constructors when it builds an instance, so deserialized objects start with
        /// both collections set to null.
        /// </summary>
        public Account()
        {
            segmentCodesCollection = new ObservableCollection<string>();
            strAccountClasses = new BindingList<string>();
        }
    }
}
