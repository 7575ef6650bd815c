/*
 * Holds the customer screen's bindable state: trading and delivery hours, two credit figures,
 * group-box visibility, tooltips and caption strings. Every setter stores the incoming value in
 * its backing field and then calls RaisePropertyChanged with a lambda that names the property, so
 * bound controls re-read it. No setter compares old and new values, so assigning the same value
 * again still raises a notification. The trading checkboxes for Friday and Saturday and the
 * delivery checkboxes for Sunday to Saturday also call a per-day handler after notifying.
 * SalesPersonGroupToolTip also derives a visibility flag from its text, and the remaining
 * properties only store and notify.
 */
using Microsoft.Practices.ServiceLocation;
using Palladium.Common;
using System;
using System.Net.Http;
using System.Windows;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class CustomersViewModel: BaseViewModel
    {
        #region Locale & Assembly Property

        /// <summary>
        /// Friday trading checkbox state. The setter writes the field, notifies, and only then
        /// calls TradeFriChanged, so the handler can already read the new value through chkTradFri.
        /// If that handler assigns chkTradFri again, this setter runs again, and TradeFriChanged is
        /// called once more.
        /// </summary>
        public bool chkTradFri
        {
            get { return _chkTradFri; }
            set
            {
                _chkTradFri = value;
                RaisePropertyChanged(() => chkTradFri);
                // Takes no argument, so the handler must read the new state from chkTradFri or its
                // field. It runs on every assignment, so unchecking (false) triggers it just as
                // checking does.
                TradeFriChanged();
            }
        }
        /// <summary>
        /// Saturday trading checkbox, with the same order as Friday: store, notify, then
        /// TradeSatChanged. Only Friday and Saturday have trading checkboxes in this region, while
        /// delivery has one for each day.
        /// </summary>
        public bool chkTradSat
        {
            get { return _chkTradSat; }
            set
            {
                _chkTradSat = value;
                RaisePropertyChanged(() => chkTradSat);
                // Runs after the notification, so bindings on chkTradSat are refreshed before the
                // handler does its work.
                TradeSatChanged();
            }
        }
        /// <summary>
        /// Enable flag for Sunday's trading start time. Like every Is...Enabled flag here, it is a
        /// plain stored boolean whose setter has no logic beyond notification, so whatever decides
        /// enablement has to assign it.
        /// </summary>
        public bool IsTradingFromSunEnabled
        {
            get { return _isTradingFromSunEnabled; }
            set
            {
                _isTradingFromSunEnabled = value;
                RaisePropertyChanged(() => IsTradingFromSunEnabled);
            }
        }
        /// <summary>
        /// Stored apart from IsTradingFromSunEnabled. Nothing in either setter keeps the start and
        /// end flags for a day in step.
        /// </summary>
        public bool IsTradingToSunEnabled
        {
            get { return _isTradingToSunEnabled; }
            set
            {
                _isTradingToSunEnabled = value;
                RaisePropertyChanged(() => IsTradingToSunEnabled);
            }
        }

        /// <summary>
        /// Monday's trading start-time flag. From here to Saturday, each day has a From and a To
        /// flag built the same way as Sunday's pair.
        /// </summary>
        public bool IsTradingFromMonEnabled
        {
            get { return _isTradingFromMonEnabled; }
            set
            {
                _isTradingFromMonEnabled = value;
                RaisePropertyChanged(() => IsTradingFromMonEnabled);
            }
        }
        public bool IsTradingToMonEnabled
        {
            get { return _isTradingToMonEnabled; }
            set
            {
                _isTradingToMonEnabled = value;
                RaisePropertyChanged(() => IsTradingToMonEnabled);
            }
        }

        public bool IsTradingFromTueEnabled
        {
            get { return _isTradingFromTueEnabled; }
            set
            {
                _isTradingFromTueEnabled = value;
                RaisePropertyChanged(() => IsTradingFromTueEnabled);
            }
        }
        public bool IsTradingToTueEnabled
        {
            get { return _isTradingToTueEnabled; }
            set
            {
                _isTradingToTueEnabled = value;
                RaisePropertyChanged(() => IsTradingToTueEnabled);
            }
        }

        public bool IsTradingFromWedEnabled
        {
            get { return _isTradingFromWedEnabled; }
            set
            {
                _isTradingFromWedEnabled = value;
                RaisePropertyChanged(() => IsTradingFromWedEnabled);
            }
        }
        public bool IsTradingToWedEnabled
        {
            get { return _isTradingToWedEnabled; }
            set
            {
                _isTradingToWedEnabled = value;
                RaisePropertyChanged(() => IsTradingToWedEnabled);
            }
        }

        public bool IsTradingFromThuEnabled
        {
            get { return _isTradingFromThuEnabled; }
            set
            {
                _isTradingFromThuEnabled = value;
                RaisePropertyChanged(() => IsTradingFromThuEnabled);
            }
        }
        public bool IsTradingToThuEnabled
        {
            get { return _isTradingToThuEnabled; }
            set
            {
                _isTradingToThuEnabled = value;
                RaisePropertyChanged(() => IsTradingToThuEnabled);
            }
        }

        /// <summary>
        /// Friday's start-time flag. The setter does not read chkTradFri, so checking Friday does
        /// not change this flag unless TradeFriChanged assigns it.
        /// </summary>
        public bool IsTradingFromFriEnabled
        {
            get { return _isTradingFromFriEnabled; }
            set
            {
                _isTradingFromFriEnabled = value;
                RaisePropertyChanged(() => IsTradingFromFriEnabled);
            }
        }
        public bool IsTradingToFriEnabled
        {
            get { return _isTradingToFriEnabled; }
            set
            {
                _isTradingToFriEnabled = value;
                RaisePropertyChanged(() => IsTradingToFriEnabled);
            }
        }

        /// <summary>
        /// Saturday's start-time flag. It is likewise not tied to chkTradSat inside this setter.
        /// </summary>
        public bool IsTradingFromSatEnabled
        {
            get { return _isTradingFromSatEnabled; }
            set
            {
                _isTradingFromSatEnabled = value;
                RaisePropertyChanged(() => IsTradingFromSatEnabled);
            }
        }
        public bool IsTradingToSatEnabled
        {
            get { return _isTradingToSatEnabled; }
            set
            {
                _isTradingToSatEnabled = value;
                RaisePropertyChanged(() => IsTradingToSatEnabled);
            }
        }

        /// <summary>
        /// Sunday delivery checkbox. Each delivery day from Sunday to Saturday has a checkbox of
        /// this shape that calls its own DelXxxChanged handler after the notification.
        /// </summary>
        public bool chkDelSun
        {
            get { return _chkDelSun; }
            set
            {
                _chkDelSun = value;
                RaisePropertyChanged(() => chkDelSun);
                // Called for both true and false, after bindings have been notified of the new
                // checkbox value.
                DelSunChanged();
            }
        }
        /// <summary>
        /// Monday delivery checkbox; its setter calls DelMonChanged last.
        /// </summary>
        public bool chkDelMon
        {
            get { return _chkDelMon; }
            set
            {
                _chkDelMon = value;
                RaisePropertyChanged(() => chkDelMon);
                DelMonChanged();
            }
        }
        public bool chkDelTue
        {
            get { return _chkDelTue; }
            set
            {
                _chkDelTue = value;
                RaisePropertyChanged(() => chkDelTue);
                DelTueChanged();
            }
        }
        public bool chkDelWed
        {
            get { return _chkDelWed; }
            set
            {
                _chkDelWed = value;
                RaisePropertyChanged(() => chkDelWed);
                DelWedChanged();
            }
        }
        public bool chkDelThu
        {
            get { return _chkDelThu; }
            set
            {
                _chkDelThu = value;
                RaisePropertyChanged(() => chkDelThu);
                DelThuChanged();
            }
        }
        public bool chkDelFri
        {
            get { return _chkDelFri; }
            set
            {
                _chkDelFri = value;
                RaisePropertyChanged(() => chkDelFri);
                DelFriChanged();
            }
        }
        /// <summary>
        /// Saturday delivery checkbox, the last of the seven delivery checkboxes; its setter calls
        /// DelSatChanged last.
        /// </summary>
        public bool chkDelSat
        {
            get { return _chkDelSat; }
            set
            {
                _chkDelSat = value;
                RaisePropertyChanged(() => chkDelSat);
                DelSatChanged();
            }
        }

        /// <summary>
        /// Enable flag for Sunday's delivery start time. The delivery flags mirror the trading
        /// flags one for one, with a From and a To flag per day, Sunday to Saturday.
        /// </summary>
        public bool IsDelFromSunEnabled
        {
            get { return _isDelFromSunEnabled; }
            set
            {
                _isDelFromSunEnabled = value;
                RaisePropertyChanged(() => IsDelFromSunEnabled);
            }
        }
        /// <summary>
        /// Independent of IsDelFromSunEnabled and of chkDelSun. Assigning it changes nothing but
        /// this flag and its notification.
        /// </summary>
        public bool IsDelToSunEnabled
        {
            get { return _isDelToSunEnabled; }
            set
            {
                _isDelToSunEnabled = value;
                RaisePropertyChanged(() => IsDelToSunEnabled);
            }
        }

        public bool IsDelFromMonEnabled
        {
            get { return _isDelFromMonEnabled; }
            set
            {
                _isDelFromMonEnabled = value;
                RaisePropertyChanged(() => IsDelFromMonEnabled);
            }
        }
        public bool IsDelToMonEnabled
        {
            get { return _isDelToMonEnabled; }
            set
            {
                _isDelToMonEnabled = value;
                RaisePropertyChanged(() => IsDelToMonEnabled);
            }
        }

        public bool IsDelFromTueEnabled
        {
            get { return _isDelFromTueEnabled; }
            set
            {
                _isDelFromTueEnabled = value;
                RaisePropertyChanged(() => IsDelFromTueEnabled);
            }
        }
        public bool IsDelToTueEnabled
        {
            get { return _isDelToTueEnabled; }
            set
            {
                _isDelToTueEnabled = value;
                RaisePropertyChanged(() => IsDelToTueEnabled);
            }
        }

        public bool IsDelFromWedEnabled
        {
            get { return _isDelFromWedEnabled; }
            set
            {
                _isDelFromWedEnabled = value;
                RaisePropertyChanged(() => IsDelFromWedEnabled);
            }
        }
        public bool IsDelToWedEnabled
        {
            get { return _isDelToWedEnabled; }
            set
            {
                _isDelToWedEnabled = value;
                RaisePropertyChanged(() => IsDelToWedEnabled);
            }
        }

        public bool IsDelFromThuEnabled
        {
            get { return _isDelFromThuEnabled; }
            set
            {
                _isDelFromThuEnabled = value;
                RaisePropertyChanged(() => IsDelFromThuEnabled);
            }
        }
        public bool IsDelToThuEnabled
        {
            get { return _isDelToThuEnabled; }
            set
            {
                _isDelToThuEnabled = value;
                RaisePropertyChanged(() => IsDelToThuEnabled);
            }
        }

        public bool IsDelFromFriEnabled
        {
            get { return _isDelFromFriEnabled; }
            set
            {
                _isDelFromFriEnabled = value;
                RaisePropertyChanged(() => IsDelFromFriEnabled);
            }
        }
        public bool IsDelToFriEnabled
        {
            get { return _isDelToFriEnabled; }
            set
            {
                _isDelToFriEnabled = value;
                RaisePropertyChanged(() => IsDelToFriEnabled);
            }
        }

        /// <summary>
        /// Saturday delivery start-time flag. It is not read or set by the chkDelSat setter itself.
        /// </summary>
        public bool IsDelFromSatEnabled
        {
            get { return _isDelFromSatEnabled; }
            set
            {
                _isDelFromSatEnabled = value;
                RaisePropertyChanged(() => IsDelFromSatEnabled);
            }
        }
        public bool IsDelToSatEnabled
        {
            get { return _isDelToSatEnabled; }
            set
            {
                _isDelToSatEnabled = value;
                RaisePropertyChanged(() => IsDelToSatEnabled);
            }
        }

        /// <summary>
        /// Sunday trading start as a DateTime. The setter does not check it against TradingToSun,
        /// so an end earlier than the start is stored as given.
        /// </summary>
        public DateTime TradingFromSun
        {
            get { return _tradingFromSun; }
            set
            {
                _tradingFromSun = value;
                RaisePropertyChanged(() => TradingFromSun);
            }
        }
        /// <summary>
        /// Sunday trading end, read together with TradingFromSun. Because the type is DateTime, any
        /// date part assigned along with the time is kept unchanged.
        /// </summary>
        public DateTime TradingToSun
        {
            get { return _tradingToSun; }
            set
            {
                _tradingToSun = value;
                RaisePropertyChanged(() => TradingToSun);
            }
        }

        /// <summary>
        /// Monday trading start. Each day from Sunday to Saturday has a From and To DateTime pair
        /// with the same store-and-notify setter.
        /// </summary>
        public DateTime TradingFromMon
        {
            get { return _tradingFromMon; }
            set
            {
                _tradingFromMon = value;
                RaisePropertyChanged(() => TradingFromMon);
            }
        }
        public DateTime TradingToMon
        {
            get { return _tradingToMon; }
            set
            {
                _tradingToMon = value;
                RaisePropertyChanged(() => TradingToMon);
            }
        }

        public DateTime TradingFromTue
        {
            get { return _tradingFromTue; }
            set
            {
                _tradingFromTue = value;
                RaisePropertyChanged(() => TradingFromTue);
            }
        }
        public DateTime TradingToTue
        {
            get { return _tradingToTue; }
            set
            {
                _tradingToTue = value;
                RaisePropertyChanged(() => TradingToTue);
            }
        }

        public DateTime TradingFromWed
        {
            get { return _tradingFromWed; }
            set
            {
                _tradingFromWed = value;
                RaisePropertyChanged(() => TradingFromWed);
            }
        }
        public DateTime TradingToWed
        {
            get { return _tradingToWed; }
            set
            {
                _tradingToWed = value;
                RaisePropertyChanged(() => TradingToWed);
            }
        }

        public DateTime TradingFromThu
        {
            get { return _tradingFromThu; }
            set
            {
                _tradingFromThu = value;
                RaisePropertyChanged(() => TradingFromThu);
            }
        }
        public DateTime TradingToThu
        {
            get { return _tradingToThu; }
            set
            {
                _tradingToThu = value;
                RaisePropertyChanged(() => TradingToThu);
            }
        }

        public DateTime TradingFromFri
        {
            get { return _tradingFromFri; }
            set
            {
                _tradingFromFri = value;
                RaisePropertyChanged(() => TradingFromFri);
            }
        }
        public DateTime TradingToFri
        {
            get { return _tradingToFri; }
            set
            {
                _tradingToFri = value;
                RaisePropertyChanged(() => TradingToFri);
            }
        }

        public DateTime TradingFromSat
        {
            get { return _tradingFromSat; }
            set
            {
                _tradingFromSat = value;
                RaisePropertyChanged(() => TradingFromSat);
            }
        }
        /// <summary>
        /// Saturday trading end, the last of the fourteen trading time properties.
        /// </summary>
        public DateTime TradingToSat
        {
            get { return _tradingToSat; }
            set
            {
                _tradingToSat = value;
                RaisePropertyChanged(() => TradingToSat);
            }
        }

        /// <summary>
        /// Sunday delivery window start. Delivery times are stored apart from the trading times,
        /// and no setter relates a day's delivery window to its trading hours.
        /// </summary>
        public DateTime DelFromSun
        {
            get { return _delFromSun; }
            set
            {
                _delFromSun = value;
                RaisePropertyChanged(() => DelFromSun);
            }
        }
        /// <summary>
        /// Sunday delivery end. It is not checked against DelFromSun, so a window of zero or
        /// negative length is kept as assigned.
        /// </summary>
        public DateTime DelToSun
        {
            get { return _delToSun; }
            set
            {
                _delToSun = value;
                RaisePropertyChanged(() => DelToSun);
            }
        }

        public DateTime DelFromMon
        {
            get { return _delFromMon; }
            set
            {
                _delFromMon = value;
                RaisePropertyChanged(() => DelFromMon);
            }
        }
        public DateTime DelToMon
        {
            get { return _delToMon; }
            set
            {
                _delToMon = value;
                RaisePropertyChanged(() => DelToMon);
            }
        }

        public DateTime DelFromTue
        {
            get { return _delFromTue; }
            set
            {
                _delFromTue = value;
                RaisePropertyChanged(() => DelFromTue);
            }
        }
        public DateTime DelToTue
        {
            get { return _delToTue; }
            set
            {
                _delToTue = value;
                RaisePropertyChanged(() => DelToTue);
            }
        }

        public DateTime DelFromWed
        {
            get { return _delFromWed; }
            set
            {
                _delFromWed = value;
                RaisePropertyChanged(() => DelFromWed);
            }
        }
        public DateTime DelToWed
        {
            get { return _delToWed; }
            set
            {
                _delToWed = value;
                RaisePropertyChanged(() => DelToWed);
            }
        }

        public DateTime DelFromThu
        {
            get { return _delFromThu; }
            set
            {
                _delFromThu = value;
                RaisePropertyChanged(() => DelFromThu);
            }
        }
        public DateTime DelToThu
        {
            get { return _delToThu; }
            set
            {
                _delToThu = value;
                RaisePropertyChanged(() => DelToThu);
            }
        }

        public DateTime DelFromFri
        {
            get { return _delFromFri; }
            set
            {
                _delFromFri = value;
                RaisePropertyChanged(() => DelFromFri);
            }
        }
        public DateTime DelToFri
        {
            get { return _delToFri; }
            set
            {
                _delToFri = value;
                RaisePropertyChanged(() => DelToFri);
            }
        }

        public DateTime DelFromSat
        {
            get { return _delFromSat; }
            set
            {
                _delFromSat = value;
                RaisePropertyChanged(() => DelFromSat);
            }
        }
        /// <summary>
        /// Saturday delivery end, the last of the fourteen delivery time properties.
        /// </summary>
        public DateTime DelToSat
        {
            get { return _delToSat; }
            set
            {
                _delToSat = value;
                RaisePropertyChanged(() => DelToSat);
            }
        }

        /// <summary>
        /// Credit limit as a decimal. The setter enforces no range, so zero, negative or very large
        /// values are stored and broadcast as given.
        /// </summary>
        public decimal NudCreditLimit
        {
            get { return _nudCreditLimit; }
            set
            {
                _nudCreditLimit = value;
                RaisePropertyChanged(() => NudCreditLimit);
            }
        }

        /// <summary>
        /// Rate stored as a decimal with no bounds check. For example, assigning 18.5 stores 18.5
        /// exactly, with no rounding and no conversion to a fraction such as 0.185.
        /// </summary>
        public decimal NudAPR
        {
            get { return _nudAPR; }
            set
            {
                _nudAPR = value;
                RaisePropertyChanged(() => NudAPR);
            }
        }
        /// <summary>
        /// Visibility flag set only by direct assignment. Unlike the salesperson tooltip below, no
        /// text property updates it.
        /// </summary>
        public bool IsDeptGrpboxVisible
        {
            get { return _isDeptGrpboxVisible; }
            set
            {
                _isDeptGrpboxVisible = value;
                RaisePropertyChanged(() => IsDeptGrpboxVisible);
            }
        }
        /// <summary>
        /// Tooltip text with no side effect. A null or empty value changes no visibility flag, in
        /// contrast to SalesPersonGroupToolTip.
        /// </summary>
        public string DeptGroupToolTip
        {
            get { return _deptGroupToolTip; }
            set
            {
                _deptGroupToolTip = value;
                RaisePropertyChanged(() => DeptGroupToolTip);
            }
        }

        /// <summary>
        /// Tooltip text whose setter also drives IsSalesPersonGroupToolTipVisible. The flag is
        /// assigned before this property's own notification, so a view reacting to the tooltip
        /// change already sees the updated flag.
        /// </summary>
        public string SalesPersonGroupToolTip
        {
            get { return _salesPersonGroupToolTip; }
            set
            {
                _salesPersonGroupToolTip = value;
                // True only when the text has at least one character. Null and "" give false,
                // while a single space gives true, because IsNullOrEmpty does not treat whitespace
                // as empty.
                IsSalesPersonGroupToolTipVisible = string.IsNullOrEmpty(value) ? false : true;
                RaisePropertyChanged(() => SalesPersonGroupToolTip);
            }
        }

        /// <summary>
        /// Stored flag with no link to any other property in this region.
        /// </summary>
        public bool IsCurrencyGrpboxVisible
        {
            get { return _isCurrencyGrpboxVisible; }
            set
            {
                _isCurrencyGrpboxVisible = value;
                RaisePropertyChanged(() => IsCurrencyGrpboxVisible);
            }
        }
        /// <summary>
        /// First of the caption properties. Each holds display text for a label, checkbox, tab,
        /// group box or grid column, and stores null or empty text without substitution.
        /// </summary>
        public string CityLabel
        {
            get { return _cityLabel; }
            set
            {
                _cityLabel = value;
                RaisePropertyChanged(() => CityLabel);
            }
        }

        /// <summary>
        /// Enable flag that is only stored and notified. Setting it touches no command object in
        /// this file.
        /// </summary>
        public bool IsLinkedInCmdEnable
        {
            get { return _isLinkedInCmdEnable; }
            set
            {
                _isLinkedInCmdEnable = value;
                RaisePropertyChanged(() => IsLinkedInCmdEnable);
            }
        }
        /// <summary>
        /// Companion flag to IsLinkedInCmdEnable, stored independently, so the two can differ.
        /// </summary>
        public bool IsFacebookCmdEnable
        {
            get { return _isFacebookCmdEnable; }
            set
            {
                _isFacebookCmdEnable = value;
                RaisePropertyChanged(() => IsFacebookCmdEnable);
            }
        }

        public string ContactLabel
        {
            get { return _contactLabel; }
            set
            {
                _contactLabel = value;
                RaisePropertyChanged(() => ContactLabel);
            }
        }
        /// <summary>
        /// Caption string. Like the other labels, it carries no logic, and assigning it notifies
        /// bindings even when the text is unchanged.
        /// </summary>
        public string ImportLabel
        {
            get { return _importLabel; }
            set
            {
                _importLabel = value;
                RaisePropertyChanged(() => ImportLabel);
            }
        }
        public string Contact2Label
        {
            get { return _contact2Label; }
            set
            {
                _contact2Label = value;
                RaisePropertyChanged(() => Contact2Label);
            }
        }
        public string ProvinceLabel
        {
            get { return _provinceLabel; }
            set
            {
                _provinceLabel = value;
                RaisePropertyChanged(() => ProvinceLabel);
            }
        }
        public string PostalLabel
        {
            get { return _postalLabel; }
            set
            {
                _postalLabel = value;
                RaisePropertyChanged(() => PostalLabel);
            }
        }
        public string CoRegLabel
        {
            get { return _coRegLabel; }
            set
            {
                _coRegLabel = value;
                RaisePropertyChanged(() => CoRegLabel);
            }
        }
        public string DelMethodLabel
        {
            get { return _delMethodLabel; }
            set
            {
                _delMethodLabel = value;
                RaisePropertyChanged(() => DelMethodLabel);
            }
        }
        /// <summary>
        /// Caption text for a checkbox only; it carries no checked state.
        /// </summary>
        public string ChkInactiveText
        {
            get { return _chkInactiveText; }
            set
            {
                _chkInactiveText = value;
                RaisePropertyChanged(() => ChkInactiveText);
            }
        }
        /// <summary>
        /// Header text for a tab. LinkedTabHeader and PricesTabHeader below follow the same
        /// pattern.
        /// </summary>
        public string CustInfoTabHeader
        {
            get { return _custInfoTabHeader; }
            set
            {
                _custInfoTabHeader = value;
                RaisePropertyChanged(() => CustInfoTabHeader);
            }
        }
        public string CustSinceLabel
        {
            get { return _custSinceLabel; }
            set
            {
                _custSinceLabel = value;
                RaisePropertyChanged(() => CustSinceLabel);
            }
        }
        public string ChkTargetText
        {
            get { return _chkTargetText; }
            set
            {
                _chkTargetText = value;
                RaisePropertyChanged(() => ChkTargetText);
            }
        }
        /// <summary>
        /// Header text for a group box. It has no effect on IsInvWorkflowDAEnable, which is a
        /// separate flag.
        /// </summary>
        public string InvWorkflowGroupboxHeader
        {
            get { return _invWorkflowGroupboxHeader; }
            set
            {
                _invWorkflowGroupboxHeader = value;
                RaisePropertyChanged(() => InvWorkflowGroupboxHeader);
            }
        }
        public string LinkedTabHeader
        {
            get { return _linkedTabHeader; }
            set
            {
                _linkedTabHeader = value;
                RaisePropertyChanged(() => LinkedTabHeader);
            }
        }
        public string PricesTabHeader
        {
            get { return _pricesTabHeader; }
            set
            {
                _pricesTabHeader = value;
                RaisePropertyChanged(() => PricesTabHeader);
            }
        }
        /// <summary>
        /// Column header text for a grid, paired with ItemDescColGridHeader. Changing it notifies
        /// only this property, not the grid's rows.
        /// </summary>
        public string ItemCodeColGridHeader
        {
            get { return _itemCodeColGridHeader; }
            set
            {
                _itemCodeColGridHeader = value;
                RaisePropertyChanged(() => ItemCodeColGridHeader);
            }
        }
        public string ItemDescColGridHeader
        {
            get { return _itemDescColGridHeader; }
            set
            {
                _itemDescColGridHeader = value;
                RaisePropertyChanged(() => ItemDescColGridHeader);
            }
        }

        /// <summary>
        /// Stored enable flag, independent of InvWorkflowGroupboxHeader and of every caption
        /// property.
        /// </summary>
        public bool IsInvWorkflowDAEnable
        {
            get { return _isInvWorkflowDAEnable; }
            set
            {
                _isInvWorkflowDAEnable = value;
                RaisePropertyChanged(() => IsInvWorkflowDAEnable);
            }
        }
        /// <summary>
        /// Last caption property. Assigning null stores null and still raises the notification.
        /// </summary>
        public string FieldOneHeader
        {
            get { return _fieldOneHeader; }
            set
            {
                _fieldOneHeader = value;
                RaisePropertyChanged(() => FieldOneHeader);
            }
        }

        #endregion
    }
}
