/*
 * Holds the on and off switches that the company options screen binds to for numbered document
 * fields, in groups named Inv, PayDoc, RecDoc, Pay, Rec, PayLine, RecLine and Proj. Each public
 * bool reads a private backing auto-property. When assigned, it stores the value and then calls
 * the base view model's RaisePropertyChanged with an expression naming that same property. No flag
 * reads or writes another, and no setter checks its input, so flags may be set in any order and
 * the last assignment wins. Nothing in this part loads, saves or derives the flags; other code
 * assigns them through the public setters.
 */
using Palladium.Common.Helpers;
using Palladium.DataAccess.Repository;
using System.Windows;

namespace Palladium.ViewModels.ControlPanel
{
    using Palladium.Common.Services;
    using System.Windows.Controls;

    public partial class CompanyOptionsViewModel : BaseViewModel
    {

        /// <summary>
        /// Each flag on this screen follows the same pattern: a private bool holds the value, and
        /// the public property is what the screen binds to. The screen only sees a change because
        /// the setter raises a notification, so writing straight to the private member changes the
        /// value without updating any input.
        /// </summary>
        public bool IsInv3Enabled
        {
            get
            {
                // Returns the stored value as it is. A read raises no notification and has no side
                // effect, so a binding can read it as often as it needs.
                return _isInv3Enabled;
            }
            // The setter accepts any value without a check and changes no other flag, so its only
            // effects are the stored value and the single notification.
            set
            {
                _isInv3Enabled = value;
                // The notification is raised on every assignment, even when the new value equals
                // the old one, so bound inputs re-read the flag each time it is set. The lambda
                // names the property by expression rather than by string, so renaming the property
                // keeps the notification matched to its binding.
                RaisePropertyChanged(() => IsInv3Enabled);
            }
        }

        /// <summary>
        /// The backing members are private auto-properties, not fields. A bool starts as false, so
        /// every flag is off until something assigns it.
        /// </summary>
        private bool _isInv4Enabled { get; set; }
        /// <summary>
        /// Same contract as the other flags: set the public property so the change reaches the
        /// screen.
        /// </summary>
        public bool IsInv4Enabled
        {
            get
            {
                // A flag assigned true and then false reads false, because only the last
                // assignment counts. Each assignment raises its own notification, so that sequence
                // sends two.
                return _isInv4Enabled;
            }
            set
            {
                // The backing auto-property's own setter raises nothing, which is why the explicit
                // call on the next line is needed for the screen to see the change.
                _isInv4Enabled = value;
                RaisePropertyChanged(() => IsInv4Enabled);
            }
        }

        /// <summary>
        /// The Inv flags in this part run from 3 to 6, four in all. A binding that names an Inv
        /// number outside that range finds no property here.
        /// </summary>
        private bool _isInv5Enabled { get; set; }
        public bool IsInv5Enabled
        {
            get
            {
                return _isInv5Enabled;
            }
            set
            {
                _isInv5Enabled = value;
                // Raises the notification on every set, like the other flags.
                RaisePropertyChanged(() => IsInv5Enabled);
            }
        }


        /// <summary>
        /// Other parts of this partial class can reach this private member directly. A write made
        /// there would skip the notification, so code there goes through IsInv6Enabled to keep the
        /// screen in step.
        /// </summary>
        private bool _isInv6Enabled { get; set; }
        public bool IsInv6Enabled
        {
            get
            {
                return _isInv6Enabled;
            }
            set
            {
                _isInv6Enabled = value;
                // The lambda must name IsInv6Enabled itself. If a copied block left it naming
                // another flag, the code would still compile. The screen would then refresh that
                // other flag's input, and this one would keep showing its old state.
                RaisePropertyChanged(() => IsInv6Enabled);
            }
        }


        /// <summary>
        /// The PayDoc flags, numbered 1 to 12, each switch one payment document field. The numbers
        /// only line up with the fields the screen binds them to, so renumbering a property means
        /// updating its binding too.
        /// </summary>
        private bool _isPayDoc1Enabled { get; set; }
        /// <summary>
        /// Example: setting IsPayDoc1Enabled to true changes only this flag. IsPayLine1Enabled,
        /// IsRecDoc1Enabled and IsPay7Enabled keep whatever they held, and only one notification,
        /// for IsPayDoc1Enabled, is raised.
        /// </summary>
        public bool IsPayDoc1Enabled
        {
            get
            {
                return _isPayDoc1Enabled;
            }
            set
            {
                // The notification goes out after the value is stored, so a handler that reads the
                // property sees the new value.
                _isPayDoc1Enabled = value;
                RaisePropertyChanged(() => IsPayDoc1Enabled);
            }
        }

        /// <summary>
        /// From here to IsPayDoc12Enabled, each flag repeats the PayDoc1 shape exactly: a private
        /// backing member, a public property, and a notification that names that property.
        /// </summary>
        private bool _isPayDoc2Enabled { get; set; }
        public bool IsPayDoc2Enabled
        {
            get
            {
                return _isPayDoc2Enabled;
            }
            set
            {
                _isPayDoc2Enabled = value;
                // Adding another PayDoc flag means copying all three parts together, with the
                // number changed alike in the backing member, the property and this lambda.
                RaisePropertyChanged(() => IsPayDoc2Enabled);
            }
        }


        private bool _isPayDoc3Enabled { get; set; }
        public bool IsPayDoc3Enabled
        {
            get
            {
                return _isPayDoc3Enabled;
            }
            set
            {
                _isPayDoc3Enabled = value;
                // Without this call the value would still change, but a control bound to
                // IsPayDoc3Enabled would not learn of it and would keep its previous state.
                RaisePropertyChanged(() => IsPayDoc3Enabled);
            }
        }


        private bool _isPayDoc4Enabled { get; set; }
        public bool IsPayDoc4Enabled
        {
            get
            {
                return _isPayDoc4Enabled;
            }
            set
            {
                _isPayDoc4Enabled = value;
                RaisePropertyChanged(() => IsPayDoc4Enabled);
            }
        }


        private bool _isPayDoc5Enabled { get; set; }
        /// <summary>
        /// There are twelve PayDoc flags in this part, numbered 1 to 12. Each one stands alone, so
        /// setting IsPayDoc5Enabled neither requires nor changes any lower-numbered PayDoc flag.
        /// </summary>
        public bool IsPayDoc5Enabled
        {
            get
            {
                return _isPayDoc5Enabled;
            }
            set
            {
                _isPayDoc5Enabled = value;
                RaisePropertyChanged(() => IsPayDoc5Enabled);
            }
        }


        private bool _isPayDoc6Enabled { get; set; }
        public bool IsPayDoc6Enabled
        {
            get
            {
                return _isPayDoc6Enabled;
            }
            set
            {
                _isPayDoc6Enabled = value;
                RaisePropertyChanged(() => IsPayDoc6Enabled);
            }
        }


        private bool _isPayDoc7Enabled { get; set; }
        public bool IsPayDoc7Enabled
        {
            get
            {
                return _isPayDoc7Enabled;
            }
            set
            {
                _isPayDoc7Enabled = value;
                // A control that depends on more than one PayDoc flag is told about each change
                // separately, with one notification per assigned flag and none for the flags left
                // alone.
                RaisePropertyChanged(() => IsPayDoc7Enabled);
            }
        }


        private bool _isPayDoc8Enabled { get; set; }
        public bool IsPayDoc8Enabled
        {
            get
            {
                return _isPayDoc8Enabled;
            }
            set
            {
                _isPayDoc8Enabled = value;
                RaisePropertyChanged(() => IsPayDoc8Enabled);
            }
        }


        private bool _isPayDoc9Enabled { get; set; }
        public bool IsPayDoc9Enabled
        {
            get
            {
                return _isPayDoc9Enabled;
            }
            set
            {
                _isPayDoc9Enabled = value;
                RaisePropertyChanged(() => IsPayDoc9Enabled);
            }
        }


        private bool _isPayDoc10Enabled { get; set; }
        public bool IsPayDoc10Enabled
        {
            get
            {
                return _isPayDoc10Enabled;
            }
            set
            {
                _isPayDoc10Enabled = value;
                RaisePropertyChanged(() => IsPayDoc10Enabled);
            }
        }


        private bool _isPayDoc11Enabled { get; set; }
        public bool IsPayDoc11Enabled
        {
            get
            {
                return _isPayDoc11Enabled;
            }
            set
            {
                _isPayDoc11Enabled = value;
                RaisePropertyChanged(() => IsPayDoc11Enabled);
            }
        }

        /// <summary>
        /// IsPayDoc12Enabled closes the PayDoc group. The next group, RecDoc, uses the same numbers
        /// 1 to 12 but has separate backing members, so the two sides never share a value.
        /// </summary>
        private bool _isPayDoc12Enabled { get; set; }
        public bool IsPayDoc12Enabled
        {
            get
            {
                return _isPayDoc12Enabled;
            }
            set
            {
                _isPayDoc12Enabled = value;
                RaisePropertyChanged(() => IsPayDoc12Enabled);
            }
        }

        /// <summary>
        /// The RecDoc flags, numbered 1 to 12, mirror the PayDoc set on the receipt side. Each one
        /// is independent, and setting one never changes another.
        /// </summary>
        private bool _isRecDoc1Enabled { get; set; }
        public bool IsRecDoc1Enabled
        {
            get
            {
                // Reads only the receipt-side backing member. IsPayDoc1Enabled true with
                // IsRecDoc1Enabled false is therefore a combination that this code keeps exactly
                // as set.
                return _isRecDoc1Enabled;
            }
            set
            {
                // The value is stored first and then the notification is raised; reversing these
                // two lines would let the screen read the old value.
                _isRecDoc1Enabled = value;
                RaisePropertyChanged(() => IsRecDoc1Enabled);
            }
        }

        private bool _isRecDoc2Enabled { get; set; }
        public bool IsRecDoc2Enabled
        {
            get
            {
                return _isRecDoc2Enabled;
            }
            set
            {
                _isRecDoc2Enabled = value;
                // Uses the same store-then-notify order as IsRecDoc1Enabled. The notification
                // names IsRecDoc2Enabled, matching the property, so only its own bound input
                // refreshes.
                RaisePropertyChanged(() => IsRecDoc2Enabled);
            }
        }

        private bool _isRecDoc3Enabled { get; set; }
        public bool IsRecDoc3Enabled
        {
            get
            {
                return _isRecDoc3Enabled;
            }
            set
            {
                _isRecDoc3Enabled = value;
                RaisePropertyChanged(() => IsRecDoc3Enabled);
            }
        }


        private bool _isRecDoc4Enabled { get; set; }
        public bool IsRecDoc4Enabled
        {
            get
            {
                return _isRecDoc4Enabled;
            }
            set
            {
                _isRecDoc4Enabled = value;
                RaisePropertyChanged(() => IsRecDoc4Enabled);
            }
        }


        private bool _isRecDoc5Enabled { get; set; }
        public bool IsRecDoc5Enabled
        {
            get
            {
                return _isRecDoc5Enabled;
            }
            set
            {
                _isRecDoc5Enabled = value;
                RaisePropertyChanged(() => IsRecDoc5Enabled);
            }
        }


        private bool _isRecDoc6Enabled { get; set; }
        public bool IsRecDoc6Enabled
        {
            get
            {
                return _isRecDoc6Enabled;
            }
            set
            {
                _isRecDoc6Enabled = value;
                RaisePropertyChanged(() => IsRecDoc6Enabled);
            }
        }


        private bool _isRecDoc7Enabled { get; set; }
        public bool IsRecDoc7Enabled
        {
            get
            {
                return _isRecDoc7Enabled;
            }
            set
            {
                _isRecDoc7Enabled = value;
                RaisePropertyChanged(() => IsRecDoc7Enabled);
            }
        }


        /// <summary>
        /// A private auto-property used as a backing store behaves like a plain field here: no
        /// logic runs when _isRecDoc8Enabled itself is read or written.
        /// </summary>
        private bool _isRecDoc8Enabled { get; set; }
        public bool IsRecDoc8Enabled
        {
            get
            {
                return _isRecDoc8Enabled;
            }
            set
            {
                _isRecDoc8Enabled = value;
                RaisePropertyChanged(() => IsRecDoc8Enabled);
            }
        }


        private bool _isRecDoc9Enabled { get; set; }
        public bool IsRecDoc9Enabled
        {
            get
            {
                return _isRecDoc9Enabled;
            }
            set
            {
                _isRecDoc9Enabled = value;
                RaisePropertyChanged(() => IsRecDoc9Enabled);
            }
        }


        private bool _isRecDoc10Enabled { get; set; }
        public bool IsRecDoc10Enabled
        {
            get
            {
                return _isRecDoc10Enabled;
            }
            set
            {
                _isRecDoc10Enabled = value;
                RaisePropertyChanged(() => IsRecDoc10Enabled);
            }
        }


        private bool _isRecDoc11Enabled { get; set; }
        public bool IsRecDoc11Enabled
        {
            get
            {
                return _isRecDoc11Enabled;
            }
            set
            {
                _isRecDoc11Enabled = value;
                RaisePropertyChanged(() => IsRecDoc11Enabled);
            }
        }

        /// <summary>
        /// IsRecDoc12Enabled ends the RecDoc group. RecDoc numbers run from 1 to 12, so there is no
        /// RecDoc13 to bind to in this part.
        /// </summary>
        private bool _isRecDoc12Enabled { get; set; }
        public bool IsRecDoc12Enabled
        {
            get
            {
                return _isRecDoc12Enabled;
            }
            set
            {
                _isRecDoc12Enabled = value;
                RaisePropertyChanged(() => IsRecDoc12Enabled);
            }
        }

        /// <summary>
        /// The Pay flags start at 7 and run to 12. Any lower-numbered ones are not declared in this
        /// part of the class. A binding to a number outside that range finds no property here.
        /// </summary>
        private bool _isPay7Enabled { get; set; }
        /// <summary>
        /// Example: IsPay7Enabled and IsPayDoc7Enabled are separate properties with separate
        /// backing members, so setting one to true leaves the other unchanged.
        /// </summary>
        public bool IsPay7Enabled
        {
            get
            {
                return _isPay7Enabled;
            }
            set
            {
                _isPay7Enabled = value;
                RaisePropertyChanged(() => IsPay7Enabled);
            }
        }

        private bool _isPay8Enabled { get; set; }
        public bool IsPay8Enabled
        {
            get
            {
                return _isPay8Enabled;
            }
            set
            {
                _isPay8Enabled = value;
                RaisePropertyChanged(() => IsPay8Enabled);
            }
        }


        private bool _isPay9Enabled { get; set; }
        public bool IsPay9Enabled
        {
            get
            {
                return _isPay9Enabled;
            }
            set
            {
                _isPay9Enabled = value;
                RaisePropertyChanged(() => IsPay9Enabled);
            }
        }


        private bool _isPay10Enabled { get; set; }
        public bool IsPay10Enabled
        {
            get
            {
                return _isPay10Enabled;
            }
            set
            {
                _isPay10Enabled = value;
                RaisePropertyChanged(() => IsPay10Enabled);
            }
        }


        private bool _isPay11Enabled { get; set; }
        public bool IsPay11Enabled
        {
            get
            {
                return _isPay11Enabled;
            }
            set
            {
                _isPay11Enabled = value;
                RaisePropertyChanged(() => IsPay11Enabled);
            }
        }
        /// <summary>
        /// IsPay12Enabled is the highest Pay flag. Past it, the Rec group starts again at 7 rather
        /// than continuing at 13.
        /// </summary>
        private bool _isPay12Enabled { get; set; }
        public bool IsPay12Enabled
        {
            get
            {
                return _isPay12Enabled;
            }
            set
            {
                _isPay12Enabled = value;
                RaisePropertyChanged(() => IsPay12Enabled);
            }
        }

        /// <summary>
        /// The Rec flags run from 7 to 18, which is six more than the Pay set, so the two groups
        /// are not one-to-one. Do not pair a Rec flag with a Pay flag by number alone.
        /// </summary>
        private bool _isRec7Enabled { get; set; }
        /// <summary>
        /// Rec flags start at the same number as the Pay flags, so IsRec7Enabled and IsPay7Enabled
        /// share a number but nothing else; each reads and writes only its own member.
        /// </summary>
        public bool IsRec7Enabled
        {
            get
            {
                return _isRec7Enabled;
            }
            set
            {
                _isRec7Enabled = value;
                RaisePropertyChanged(() => IsRec7Enabled);
            }
        }

        private bool _isRec8Enabled { get; set; }
        public bool IsRec8Enabled
        {
            get
            {
                return _isRec8Enabled;
            }
            set
            {
                _isRec8Enabled = value;
                RaisePropertyChanged(() => IsRec8Enabled);
            }
        }

        private bool _isRec9Enabled { get; set; }
        public bool IsRec9Enabled
        {
            get
            {
                return _isRec9Enabled;
            }
            set
            {
                _isRec9Enabled = value;
                RaisePropertyChanged(() => IsRec9Enabled);
            }
        }

        private bool _isRec10Enabled { get; set; }
        public bool IsRec10Enabled
        {
            get
            {
                return _isRec10Enabled;
            }
            set
            {
                _isRec10Enabled = value;
                RaisePropertyChanged(() => IsRec10Enabled);
            }
        }

        private bool _isRec11Enabled { get; set; }
        public bool IsRec11Enabled
        {
            get
            {
                return _isRec11Enabled;
            }
            set
            {
                _isRec11Enabled = value;
                RaisePropertyChanged(() => IsRec11Enabled);
            }
        }
        private bool _isRec12Enabled { get; set; }
        public bool IsRec12Enabled
        {
            get
            {
                return _isRec12Enabled;
            }
            set
            {
                _isRec12Enabled = value;
                RaisePropertyChanged(() => IsRec12Enabled);
            }
        }

        /// <summary>
        /// From IsRec13Enabled up to IsRec18Enabled, there is no Pay flag with a matching number at
        /// all. Rec 7 to 12 overlap the Pay range only by number.
        /// </summary>
        private bool _isRec13Enabled { get; set; }
        public bool IsRec13Enabled
        {
            get
            {
                return _isRec13Enabled;
            }
            set
            {
                _isRec13Enabled = value;
                RaisePropertyChanged(() => IsRec13Enabled);
            }
        }

        private bool _isRec14Enabled { get; set; }
        public bool IsRec14Enabled
        {
            get
            {
                return _isRec14Enabled;
            }
            set
            {
                _isRec14Enabled = value;
                RaisePropertyChanged(() => IsRec14Enabled);
            }
        }
        private bool _isRec15Enabled { get; set; }
        public bool IsRec15Enabled
        {
            get
            {
                return _isRec15Enabled;
            }
            set
            {
                _isRec15Enabled = value;
                RaisePropertyChanged(() => IsRec15Enabled);
            }
        }
        private bool _isRec16Enabled { get; set; }
        public bool IsRec16Enabled
        {
            get
            {
                return _isRec16Enabled;
            }
            set
            {
                _isRec16Enabled = value;
                RaisePropertyChanged(() => IsRec16Enabled);
            }
        }
        private bool _isRec17Enabled { get; set; }
        public bool IsRec17Enabled
        {
            get
            {
                return _isRec17Enabled;
            }
            set
            {
                _isRec17Enabled = value;
                RaisePropertyChanged(() => IsRec17Enabled);
            }
        }

        /// <summary>
        /// IsRec18Enabled is the last Rec flag. Rec runs from 7 to 18, twelve flags, the same count
        /// as the PayDoc and RecDoc groups though numbered differently.
        /// </summary>
        private bool _isRec18Enabled { get; set; }
        public bool IsRec18Enabled
        {
            get
            {
                return _isRec18Enabled;
            }
            set
            {
                _isRec18Enabled = value;
                RaisePropertyChanged(() => IsRec18Enabled);
            }
        }

        /// <summary>
        /// The PayLine flags, numbered 1 to 12, are separate from the PayDoc flags. Turning on a
        /// document-level flag does not turn on any line-level flag.
        /// </summary>
        private bool _isPayLine1Enabled { get; set; }
        /// <summary>
        /// Example: setting IsPayLine1Enabled to true while IsPayDoc1Enabled is false leaves the
        /// document flag false, because the two are stored in different members and this setter
        /// never reads the other.
        /// </summary>
        public bool IsPayLine1Enabled
        {
            get
            {
                return _isPayLine1Enabled;
            }
            set
            {
                // Line flags notify just like document flags; the screen updates each line input
                // from its own flag.
                _isPayLine1Enabled = value;
                RaisePropertyChanged(() => IsPayLine1Enabled);
            }
        }

        private bool _isPayLine2Enabled { get; set; }
        public bool IsPayLine2Enabled
        {
            get
            {
                return _isPayLine2Enabled;
            }
            set
            {
                _isPayLine2Enabled = value;
                // Store and notify use the matching pair _isPayLine2Enabled and IsPayLine2Enabled.
                // A mismatch in either would tie this input to the wrong flag.
                RaisePropertyChanged(() => IsPayLine2Enabled);
            }
        }

        private bool _isPayLine3Enabled { get; set; }
        public bool IsPayLine3Enabled
        {
            get
            {
                return _isPayLine3Enabled;
            }
            set
            {
                _isPayLine3Enabled = value;
                RaisePropertyChanged(() => IsPayLine3Enabled);
            }
        }

        private bool _isPayLine4Enabled { get; set; }
        public bool IsPayLine4Enabled
        {
            get
            {
                return _isPayLine4Enabled;
            }
            set
            {
                _isPayLine4Enabled = value;
                RaisePropertyChanged(() => IsPayLine4Enabled);
            }
        }

        private bool _isPayLine5Enabled { get; set; }
        public bool IsPayLine5Enabled
        {
            get
            {
                return _isPayLine5Enabled;
            }
            set
            {
                _isPayLine5Enabled = value;
                RaisePropertyChanged(() => IsPayLine5Enabled);
            }
        }

        private bool _isPayLine6Enabled { get; set; }
        public bool IsPayLine6Enabled
        {
            get
            {
                return _isPayLine6Enabled;
            }
            set
            {
                _isPayLine6Enabled = value;
                RaisePropertyChanged(() => IsPayLine6Enabled);
            }
        }

        private bool _isPayLine7Enabled { get; set; }
        public bool IsPayLine7Enabled
        {
            get
            {
                return _isPayLine7Enabled;
            }
            set
            {
                _isPayLine7Enabled = value;
                RaisePropertyChanged(() => IsPayLine7Enabled);
            }
        }

        /// <summary>
        /// PayLine numbers 1 to 12 match the PayDoc numbers, but no code here links a PayLine flag
        /// to the PayDoc flag with the same number.
        /// </summary>
        private bool _isPayLine8Enabled { get; set; }
        public bool IsPayLine8Enabled
        {
            get
            {
                return _isPayLine8Enabled;
            }
            set
            {
                _isPayLine8Enabled = value;
                RaisePropertyChanged(() => IsPayLine8Enabled);
            }
        }

        private bool _isPayLine9Enabled { get; set; }
        public bool IsPayLine9Enabled
        {
            get
            {
                return _isPayLine9Enabled;
            }
            set
            {
                _isPayLine9Enabled = value;
                RaisePropertyChanged(() => IsPayLine9Enabled);
            }
        }

        private bool _isPayLine10Enabled { get; set; }
        public bool IsPayLine10Enabled
        {
            get
            {
                return _isPayLine10Enabled;
            }
            set
            {
                _isPayLine10Enabled = value;
                RaisePropertyChanged(() => IsPayLine10Enabled);
            }
        }

        private bool _isPayLine11Enabled { get; set; }
        public bool IsPayLine11Enabled
        {
            get
            {
                return _isPayLine11Enabled;
            }
            set
            {
                _isPayLine11Enabled = value;
                RaisePropertyChanged(() => IsPayLine11Enabled);
            }
        }

        /// <summary>
        /// IsPayLine12Enabled ends the payment line group. The RecLine group below repeats the same
        /// twelve numbers with its own members.
        /// </summary>
        private bool _isPayLine12Enabled { get; set; }
        public bool IsPayLine12Enabled
        {
            get
            {
                return _isPayLine12Enabled;
            }
            set
            {
                _isPayLine12Enabled = value;
                RaisePropertyChanged(() => IsPayLine12Enabled);
            }
        }

        /// <summary>
        /// The RecLine flags, numbered 1 to 12, are the receipt-side counterpart of the PayLine
        /// flags, with the same independence between flags.
        /// </summary>
        private bool _isRecLine1Enabled { get; set; }
        /// <summary>
        /// Example: with IsPayLine1Enabled true, IsRecLine1Enabled still reads false until it is
        /// itself assigned, because each side has its own backing member.
        /// </summary>
        public bool IsRecLine1Enabled
        {
            get
            {
                return _isRecLine1Enabled;
            }
            set
            {
                _isRecLine1Enabled = value;
                RaisePropertyChanged(() => IsRecLine1Enabled);
            }
        }

        private bool _isRecLine2Enabled { get; set; }
        public bool IsRecLine2Enabled
        {
            get
            {
                return _isRecLine2Enabled;
            }
            set
            {
                _isRecLine2Enabled = value;
                RaisePropertyChanged(() => IsRecLine2Enabled);
            }
        }

        private bool _isRecLine3Enabled { get; set; }
        public bool IsRecLine3Enabled
        {
            get
            {
                return _isRecLine3Enabled;
            }
            set
            {
                _isRecLine3Enabled = value;
                RaisePropertyChanged(() => IsRecLine3Enabled);
            }
        }

        private bool _isRecLine4Enabled { get; set; }
        public bool IsRecLine4Enabled
        {
            get
            {
                return _isRecLine4Enabled;
            }
            set
            {
                _isRecLine4Enabled = value;
                RaisePropertyChanged(() => IsRecLine4Enabled);
            }
        }

        private bool _isRecLine5Enabled { get; set; }
        public bool IsRecLine5Enabled
        {
            get
            {
                return _isRecLine5Enabled;
            }
            set
            {
                _isRecLine5Enabled = value;
                RaisePropertyChanged(() => IsRecLine5Enabled);
            }
        }

        /// <summary>
        /// Each RecLine setter raises exactly one notification, so assigning all twelve RecLine
        /// flags one after another sends twelve separate notifications.
        /// </summary>
        private bool _isRecLine6Enabled { get; set; }
        public bool IsRecLine6Enabled
        {
            get
            {
                return _isRecLine6Enabled;
            }
            set
            {
                _isRecLine6Enabled = value;
                RaisePropertyChanged(() => IsRecLine6Enabled);
            }
        }

        private bool _isRecLine7Enabled { get; set; }
        public bool IsRecLine7Enabled
        {
            get
            {
                return _isRecLine7Enabled;
            }
            set
            {
                _isRecLine7Enabled = value;
                RaisePropertyChanged(() => IsRecLine7Enabled);
            }
        }

        private bool _isRecLine8Enabled { get; set; }
        public bool IsRecLine8Enabled
        {
            get
            {
                return _isRecLine8Enabled;
            }
            set
            {
                _isRecLine8Enabled = value;
                RaisePropertyChanged(() => IsRecLine8Enabled);
            }
        }

        private bool _isRecLine9Enabled { get; set; }
        public bool IsRecLine9Enabled
        {
            get
            {
                return _isRecLine9Enabled;
            }
            set
            {
                _isRecLine9Enabled = value;
                RaisePropertyChanged(() => IsRecLine9Enabled);
            }
        }

        private bool _isRecLine10Enabled { get; set; }
        public bool IsRecLine10Enabled
        {
            get
            {
                return _isRecLine10Enabled;
            }
            set
            {
                _isRecLine10Enabled = value;
                RaisePropertyChanged(() => IsRecLine10Enabled);
            }
        }

        private bool _isRecLine11Enabled { get; set; }
        public bool IsRecLine11Enabled
        {
            get
            {
                return _isRecLine11Enabled;
            }
            set
            {
                _isRecLine11Enabled = value;
                RaisePropertyChanged(() => IsRecLine11Enabled);
            }
        }

        /// <summary>
        /// IsRecLine12Enabled is the last line-level flag, and the project flags follow it.
        /// </summary>
        private bool _isRecLine12Enabled { get; set; }
        public bool IsRecLine12Enabled
        {
            get
            {
                return _isRecLine12Enabled;
            }
            set
            {
                _isRecLine12Enabled = value;
                RaisePropertyChanged(() => IsRecLine12Enabled);
            }
        }

        /// <summary>
        /// The Proj flags switch project fields in the same way as the other groups, and share the
        /// same notify-on-set rule.
        /// </summary>
        private bool _isProj1Enabled { get; set; }
        /// <summary>
        /// Public project flags in this part run from 1 to 6. A binding to a higher Proj number
        /// finds no property to read.
        /// </summary>
        public bool IsProj1Enabled
        {
            get
            {
                return _isProj1Enabled;
            }
            set
            {
                // Stores the value, then notifies, so the bound project input reads the new value.
                _isProj1Enabled = value;
                RaisePropertyChanged(() => IsProj1Enabled);
            }
        }

        private bool _isProj2Enabled { get; set; }
        public bool IsProj2Enabled
        {
            get
            {
                return _isProj2Enabled;
            }
            set
            {
                _isProj2Enabled = value;
                RaisePropertyChanged(() => IsProj2Enabled);
            }
        }

        private bool _isProj3Enabled { get; set; }
        public bool IsProj3Enabled
        {
            get
            {
                return _isProj3Enabled;
            }
            set
            {
                _isProj3Enabled = value;
                RaisePropertyChanged(() => IsProj3Enabled);
            }
        }

        private bool _isProj4Enabled { get; set; }
        public bool IsProj4Enabled
        {
            get
            {
                return _isProj4Enabled;
            }
            set
            {
                _isProj4Enabled = value;
                // IsProj4Enabled shares no state with IsProj3Enabled or IsProj5Enabled. The screen
                // learns of a change to a project flag only through that flag's own notification.
                RaisePropertyChanged(() => IsProj4Enabled);
            }
        }

        private bool _isProj5Enabled { get; set; }
        public bool IsProj5Enabled
        {
            get
            {
                return _isProj5Enabled;
            }
            set
            {
                _isProj5Enabled = value;
                RaisePropertyChanged(() => IsProj5Enabled);
            }
        }
        private bool _isProj6Enabled { get; set; }
        public bool IsProj6Enabled
        {
            get
            {
                return _isProj6Enabled;
            }
            set
            {
                _isProj6Enabled = value;
                // The lambda names IsProj6Enabled, the property this setter belongs to. Keeping
                // the two in step is what lets the bound project input refresh after a change.
                RaisePropertyChanged(() => IsProj6Enabled);
            }
        }

        private bool _isProj7Enabled { get; set; }
    }
}
