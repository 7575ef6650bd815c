/*
 * Exposes a set of independent on/off options of CompanyOptionsViewModel as bindable bool
 * properties, as one partial piece of that class. Each public property reads a private bool
 * backing member. When assigned, it stores the new value and then raises a change notification
 * that names itself, so a bound view can read the getter again and show the new state. The
 * properties share no state and apply no rules among themselves: setting one never touches
 * another, and no value is checked or rejected. Sets may come in any order, and setting a flag to
 * the value it already holds still sends a notification.
 */
using GalaSoft.MvvmLight;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Reports;
using System.Linq.Expressions;

namespace Palladium.ViewModels.ControlPanel
{
    public partial class CompanyOptionsViewModel : BaseViewModel
    {
        /// <summary>
        /// The getter and setter here set the pattern that the flags below repeat. The getter
        /// returns the backing value as it is. The setter writes the backing value first and
        /// notifies second, with no guard, conversion or side effect on other flags.
        /// </summary>
        public bool IsProj7Enabled
        {
            get
            {
                return _isProj7Enabled;
            }
            set
            {
                _isProj7Enabled = value;
                // The write on the line above must come first. A listener handling the
                // notification reads IsProj7Enabled back through the getter, so raising before
                // assigning would show it the old value. Example: the flag is false and is set to
                // true. The backing value becomes true, then a notification carrying the name
                // IsProj7Enabled goes out, and a bound checkbox reads true.
                RaisePropertyChanged(() => IsProj7Enabled);
            }
        }

        /// <summary>
        /// The backing store is a private auto-property rather than a plain field. It behaves the
        /// same way here: it starts as false and changes only when something assigns it, normally
        /// through the IsProj8Enabled setter.
        /// </summary>
        private bool _isProj8Enabled { get; set; }
        /// <summary>
        /// A binding that writes false into this property from the view comes back through this
        /// setter. The view is then told again about the value it just supplied, which keeps every
        /// other control bound to the same property in step.
        /// </summary>
        public bool IsProj8Enabled
        {
            get
            {
                return _isProj8Enabled;
            }
            set
            {
                _isProj8Enabled = value;
                // The setter does not compare the new value with the old one. Assigning false to a
                // flag that is already false still raises a notification, and listeners do their
                // refresh work again.
                RaisePropertyChanged(() => IsProj8Enabled);
            }
        }

        /// <summary>
        /// The blocks from here to IsProj12Enabled repeat the same shape, each with its own backing
        /// member. A copied block needs four matching names: the backing member, the getter's
        /// return, the setter's assignment and the lambda. Miss one and the flag reads or notifies
        /// under another property's name.
        /// </summary>
        private bool _isProj9Enabled { get; set; }
        public bool IsProj9Enabled
        {
            get
            {
                return _isProj9Enabled;
            }
            set
            {
                _isProj9Enabled = value;
                // The expression overload takes the property name from the lambda, here
                // IsProj9Enabled. Renaming the property with refactoring tools therefore renames
                // the notification too, which a hard-coded string would not do.
                RaisePropertyChanged(() => IsProj9Enabled);
            }
        }

        private bool _isProj10Enabled { get; set; }
        public bool IsProj10Enabled
        {
            get
            {
                return _isProj10Enabled;
            }
            set
            {
                _isProj10Enabled = value;
                RaisePropertyChanged(() => IsProj10Enabled);
            }
        }

        private bool _isProj11Enabled { get; set; }
        public bool IsProj11Enabled
        {
            get
            {
                return _isProj11Enabled;
            }
            set
            {
                _isProj11Enabled = value;
                RaisePropertyChanged(() => IsProj11Enabled);
            }
        }

        /// <summary>
        /// IsProj12Enabled closes the Proj flags. Nothing in the code links these flags to the
        /// RecDoc flags that follow, so each can be on or off in any mix.
        /// </summary>
        private bool _isProj12Enabled { get; set; }
        public bool IsProj12Enabled
        {
            get
            {
                return _isProj12Enabled;
            }
            set
            {
                _isProj12Enabled = value;
                RaisePropertyChanged(() => IsProj12Enabled);
            }
        }

        /// <summary>
        /// IsRecDoc13Enabled and IsRecDoc14Enabled follow the same pattern. Their numbers carry on
        /// from the Proj flags only in their names: no code here maps one number onto another.
        /// </summary>
        private bool _isRecDoc13Enabled { get; set; }
        public bool IsRecDoc13Enabled
        {
            get
            {
                return _isRecDoc13Enabled;
            }
            set
            {
                _isRecDoc13Enabled = value;
                // After a set, listeners receive the name IsRecDoc13Enabled. A view bound to a
                // differently spelled name would never refresh, because the name has to match
                // exactly.
                RaisePropertyChanged(() => IsRecDoc13Enabled);
            }
        }

        private bool _isRecDoc14Enabled { get; set; }
        public bool IsRecDoc14Enabled
        {
            get
            {
                return _isRecDoc14Enabled;
            }
            set
            {
                _isRecDoc14Enabled = value;
                RaisePropertyChanged(() => IsRecDoc14Enabled);
            }
        }

        /// <summary>
        /// The DelRoute flags, numbered 1 to 6, are separate booleans with separate backing
        /// members. Turning on IsDelRoute1Enabled leaves routes 2 to 6 as they were, and no rule
        /// here requires any of them to be on.
        /// </summary>
        private bool _isDelRoute1Enabled { get; set; }
        public bool IsDelRoute1Enabled
        {
            get
            {
                return _isDelRoute1Enabled;
            }
            set
            {
                _isDelRoute1Enabled = value;
                // Example: setting IsDelRoute1Enabled to true writes true to _isDelRoute1Enabled
                // and then announces IsDelRoute1Enabled. Reading it again returns true until
                // another assignment.
                RaisePropertyChanged(() => IsDelRoute1Enabled);
            }
        }

        private bool _isDelRoute2Enabled { get; set; }
        public bool IsDelRoute2Enabled
        {
            get
            {
                return _isDelRoute2Enabled;
            }
            set
            {
                _isDelRoute2Enabled = value;
                RaisePropertyChanged(() => IsDelRoute2Enabled);
            }
        }

        private bool _isDelRoute3Enabled { get; set; }
        public bool IsDelRoute3Enabled
        {
            get
            {
                return _isDelRoute3Enabled;
            }
            set
            {
                _isDelRoute3Enabled = value;
                RaisePropertyChanged(() => IsDelRoute3Enabled);
            }
        }

        /// <summary>
        /// IsDelRoute4Enabled keeps the write-then-notify order. Listeners that react to one route
        /// flag by reading the others see whatever those others hold at that moment, because
        /// nothing updates them together.
        /// </summary>
        private bool _isDelRoute4Enabled { get; set; }
        public bool IsDelRoute4Enabled
        {
            get
            {
                return _isDelRoute4Enabled;
            }
            set
            {
                _isDelRoute4Enabled = value;
                RaisePropertyChanged(() => IsDelRoute4Enabled);
            }
        }

        private bool _isDelRoute5Enabled { get; set; }
        public bool IsDelRoute5Enabled
        {
            get
            {
                return _isDelRoute5Enabled;
            }
            set
            {
                _isDelRoute5Enabled = value;
                RaisePropertyChanged(() => IsDelRoute5Enabled);
            }
        }

        private bool _isDelRoute6Enabled { get; set; }
        public bool IsDelRoute6Enabled
        {
            get
            {
                return _isDelRoute6Enabled;
            }
            set
            {
                _isDelRoute6Enabled = value;
                RaisePropertyChanged(() => IsDelRoute6Enabled);
            }
        }

        /// <summary>
        /// The DelVehicle flags 1 to 6 copy the DelRoute layout exactly. No code here ties
        /// DelVehicle n to DelRoute n, so route 2 being off does not switch vehicle 2 off.
        /// </summary>
        private bool _isDelVehicle1Enabled { get; set; }
        public bool IsDelVehicle1Enabled
        {
            get
            {
                return _isDelVehicle1Enabled;
            }
            set
            {
                _isDelVehicle1Enabled = value;
                RaisePropertyChanged(() => IsDelVehicle1Enabled);
            }
        }

        private bool _isDelVehicle2Enabled { get; set; }
        public bool IsDelVehicle2Enabled
        {
            get
            {
                return _isDelVehicle2Enabled;
            }
            set
            {
                _isDelVehicle2Enabled = value;
                RaisePropertyChanged(() => IsDelVehicle2Enabled);
            }
        }

        private bool _isDelVehicle3Enabled { get; set; }
        public bool IsDelVehicle3Enabled
        {
            get
            {
                return _isDelVehicle3Enabled;
            }
            set
            {
                _isDelVehicle3Enabled = value;
                // This notification names IsDelVehicle3Enabled, the property being set. Pointing
                // the lambda at a neighbouring flag during copy-and-edit would refresh the wrong
                // control and leave this one showing a stale value.
                RaisePropertyChanged(() => IsDelVehicle3Enabled);
            }
        }

        private bool _isDelVehicle4Enabled { get; set; }
        public bool IsDelVehicle4Enabled
        {
            get
            {
                return _isDelVehicle4Enabled;
            }
            set
            {
                _isDelVehicle4Enabled = value;
                RaisePropertyChanged(() => IsDelVehicle4Enabled);
            }
        }

        private bool _isDelVehicle5Enabled { get; set; }
        public bool IsDelVehicle5Enabled
        {
            get
            {
                return _isDelVehicle5Enabled;
            }
            set
            {
                _isDelVehicle5Enabled = value;
                RaisePropertyChanged(() => IsDelVehicle5Enabled);
            }
        }

        private bool _isDelVehicle6Enabled { get; set; }
        public bool IsDelVehicle6Enabled
        {
            get
            {
                return _isDelVehicle6Enabled;
            }
            set
            {
                _isDelVehicle6Enabled = value;
                RaisePropertyChanged(() => IsDelVehicle6Enabled);
            }
        }

        /// <summary>
        /// The DelDriver flags 1 to 6 repeat the same pattern with their own backing members. As
        /// with the route and vehicle groups, each flag is independent and starts as false.
        /// </summary>
        private bool _isDelDriver1Enabled { get; set; }
        public bool IsDelDriver1Enabled
        {
            get
            {
                return _isDelDriver1Enabled;
            }
            set
            {
                _isDelDriver1Enabled = value;
                RaisePropertyChanged(() => IsDelDriver1Enabled);
            }
        }

        private bool _isDelDriver2Enabled { get; set; }
        public bool IsDelDriver2Enabled
        {
            get
            {
                return _isDelDriver2Enabled;
            }
            set
            {
                _isDelDriver2Enabled = value;
                RaisePropertyChanged(() => IsDelDriver2Enabled);
            }
        }

        private bool _isDelDriver3Enabled { get; set; }
        public bool IsDelDriver3Enabled
        {
            get
            {
                return _isDelDriver3Enabled;
            }
            set
            {
                _isDelDriver3Enabled = value;
                // The notification is raised only after _isDelDriver3Enabled holds the new value,
                // so a handler that reads IsDelDriver3Enabled during the event gets the updated
                // state.
                RaisePropertyChanged(() => IsDelDriver3Enabled);
            }
        }

        private bool _isDelDriver4Enabled { get; set; }
        public bool IsDelDriver4Enabled
        {
            get
            {
                return _isDelDriver4Enabled;
            }
            set
            {
                _isDelDriver4Enabled = value;
                RaisePropertyChanged(() => IsDelDriver4Enabled);
            }
        }

        private bool _isDelDriver5Enabled { get; set; }
        public bool IsDelDriver5Enabled
        {
            get
            {
                return _isDelDriver5Enabled;
            }
            set
            {
                _isDelDriver5Enabled = value;
                RaisePropertyChanged(() => IsDelDriver5Enabled);
            }
        }

        private bool _isDelDriver6Enabled { get; set; }
        public bool IsDelDriver6Enabled
        {
            get
            {
                return _isDelDriver6Enabled;
            }
            set
            {
                _isDelDriver6Enabled = value;
                RaisePropertyChanged(() => IsDelDriver6Enabled);
            }
        }

        /// <summary>
        /// The FA flags run from 1 to 12, the longest group here. They hold no count or index: to
        /// ask whether any FA flag is on, a caller has to read each property one by one.
        /// </summary>
        private bool _isFA1Enabled { get; set; }
        public bool IsFA1Enabled
        {
            get
            {
                return _isFA1Enabled;
            }
            set
            {
                _isFA1Enabled = value;
                RaisePropertyChanged(() => IsFA1Enabled);
            }
        }

        private bool _isFA2Enabled { get; set; }
        public bool IsFA2Enabled
        {
            get
            {
                return _isFA2Enabled;
            }
            set
            {
                _isFA2Enabled = value;
                RaisePropertyChanged(() => IsFA2Enabled);
            }
        }

        private bool _isFA3Enabled { get; set; }
        public bool IsFA3Enabled
        {
            get
            {
                return _isFA3Enabled;
            }
            set
            {
                _isFA3Enabled = value;
                RaisePropertyChanged(() => IsFA3Enabled);
            }
        }

        private bool _isFA4Enabled { get; set; }
        public bool IsFA4Enabled
        {
            get
            {
                return _isFA4Enabled;
            }
            set
            {
                _isFA4Enabled = value;
                RaisePropertyChanged(() => IsFA4Enabled);
            }
        }

        private bool _isFA5Enabled { get; set; }
        public bool IsFA5Enabled
        {
            get
            {
                return _isFA5Enabled;
            }
            set
            {
                _isFA5Enabled = value;
                // Setting IsFA5Enabled raises exactly one notification, for IsFA5Enabled. No
                // combined or summary property is announced, so anything derived from several FA
                // flags has to listen to each one.
                RaisePropertyChanged(() => IsFA5Enabled);
            }
        }

        private bool _isFA6Enabled { get; set; }
        public bool IsFA6Enabled
        {
            get
            {
                return _isFA6Enabled;
            }
            set
            {
                _isFA6Enabled = value;
                RaisePropertyChanged(() => IsFA6Enabled);
            }
        }

        private bool _isFA7Enabled { get; set; }
        public bool IsFA7Enabled
        {
            get
            {
                return _isFA7Enabled;
            }
            set
            {
                _isFA7Enabled = value;
                RaisePropertyChanged(() => IsFA7Enabled);
            }
        }

        private bool _isFA8Enabled { get; set; }
        public bool IsFA8Enabled
        {
            get
            {
                return _isFA8Enabled;
            }
            set
            {
                _isFA8Enabled = value;
                RaisePropertyChanged(() => IsFA8Enabled);
            }
        }

        private bool _isFA9Enabled { get; set; }
        public bool IsFA9Enabled
        {
            get
            {
                return _isFA9Enabled;
            }
            set
            {
                _isFA9Enabled = value;
                RaisePropertyChanged(() => IsFA9Enabled);
            }
        }

        /// <summary>
        /// IsFA10Enabled to IsFA12Enabled keep the same form. A double-digit name must match
        /// between the backing member and the lambda just as a single-digit one does, or IsFA1 and
        /// IsFA10 can be crossed.
        /// </summary>
        private bool _isFA10Enabled { get; set; }
        public bool IsFA10Enabled
        {
            get
            {
                return _isFA10Enabled;
            }
            set
            {
                _isFA10Enabled = value;
                RaisePropertyChanged(() => IsFA10Enabled);
            }
        }

        private bool _isFA11Enabled { get; set; }
        public bool IsFA11Enabled
        {
            get
            {
                return _isFA11Enabled;
            }
            set
            {
                _isFA11Enabled = value;
                RaisePropertyChanged(() => IsFA11Enabled);
            }
        }

        private bool _isFA12Enabled { get; set; }
        public bool IsFA12Enabled
        {
            get
            {
                return _isFA12Enabled;
            }
            set
            {
                _isFA12Enabled = value;
                RaisePropertyChanged(() => IsFA12Enabled);
            }
        }

        /// <summary>
        /// The DelMethod flags 1 to 6 close the set, with the same getter and setter shape. Nothing
        /// stops several methods from being on at once, or all of them from being off.
        /// </summary>
        private bool _isDelMethod1Enabled { get; set; }
        public bool IsDelMethod1Enabled
        {
            get
            {
                return _isDelMethod1Enabled;
            }
            set
            {
                _isDelMethod1Enabled = value;
                RaisePropertyChanged(() => IsDelMethod1Enabled);
            }
        }

        private bool _isDelMethod2Enabled { get; set; }
        public bool IsDelMethod2Enabled
        {
            get
            {
                return _isDelMethod2Enabled;
            }
            set
            {
                _isDelMethod2Enabled = value;
                RaisePropertyChanged(() => IsDelMethod2Enabled);
            }
        }

        private bool _isDelMethod3Enabled { get; set; }
        public bool IsDelMethod3Enabled
        {
            get
            {
                return _isDelMethod3Enabled;
            }
            set
            {
                _isDelMethod3Enabled = value;
                RaisePropertyChanged(() => IsDelMethod3Enabled);
            }
        }

        private bool _isDelMethod4Enabled { get; set; }
        public bool IsDelMethod4Enabled
        {
            get
            {
                return _isDelMethod4Enabled;
            }
            set
            {
                _isDelMethod4Enabled = value;
                // The assignment comes before the notification, as everywhere above. Example:
                // setting IsDelMethod4Enabled from true to false stores false first, so a listener
                // reads false when IsDelMethod4Enabled is announced.
                RaisePropertyChanged(() => IsDelMethod4Enabled);
            }
        }

        private bool _isDelMethod5Enabled { get; set; }
        public bool IsDelMethod5Enabled
        {
            get
            {
                return _isDelMethod5Enabled;
            }
            set
            {
                _isDelMethod5Enabled = value;
                RaisePropertyChanged(() => IsDelMethod5Enabled);
            }
        }

        private bool _isDelMethod6Enabled { get; set; }
        public bool IsDelMethod6Enabled
        {
            get
            {
                return _isDelMethod6Enabled;
            }
            set
            {
                _isDelMethod6Enabled = value;
                // The last flag announces IsDelMethod6Enabled after storing its value. A new flag
                // added after it needs its own backing member, a getter, a setter that assigns and
                // then notifies, and a lambda naming the new property.
                RaisePropertyChanged(() => IsDelMethod6Enabled);
            }
        }
    }
}
