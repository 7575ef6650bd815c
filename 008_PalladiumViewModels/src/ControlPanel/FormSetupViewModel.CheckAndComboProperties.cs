/*
 * Exposes bindable setup-form state as pairs of a boolean check flag and an integer combo
 * selection index, each raising a change notification through MvvmLight's RaisePropertyChanged on
 * every set. Within a pair, turning the flag on clears the matching index to -1, the index WPF
 * selectors use for no selection, so a checked option and a chosen list entry are not left set
 * together at that moment. Turning a flag off, or changing an index, never touches the partner
 * property, so both can later read as set at once. A few POS indexes and one panel-visibility flag
 * stand alone with no partner flag.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.CommandWpf;
using System.Windows;
using DevExpress.Xpf.Grid;
using GalaSoft.MvvmLight.Command;
using Palladium.Entities;
using Palladium.CustomControls;
using DevExpress.Mvvm.UI;
using System.Windows.Controls;
using System.Windows.Media.Media3D;
using Palladium.Common;

namespace Palladium.ViewModels.ControlPanel
{
    public partial class FormSetupViewModel : BaseViewModel
    {
        /// <summary>
        /// IsChkPOSDE pairs with CboPOSDESelectedIndex; every check property below repeats this
        /// shape with its own index.
        /// </summary>
        public bool IsChkPOSDE
        {
            get { return _IsChkPOSDE; }
            set
            {
                // The field is stored before the index is cleared, so a handler reacting to the
                // index notification already reads the new flag value.
                _IsChkPOSDE = value;
                // Only a true value with a real selection (0 or more) clears the index. For
                // example, going from false with index 2 to true sets the index to -1, while
                // setting false, or true with the index already -1, writes nothing.
                if (value && CboPOSDESelectedIndex >= 0) 
                    CboPOSDESelectedIndex = -1;
                // Fires on every set, even when the value is unchanged, since no equality check
                // guards it; the lambda lets MvvmLight take the property name from the expression
                // rather than a string literal.
                RaisePropertyChanged(() => IsChkPOSDE);
            }
        }
        public bool IsChkPOSCD
        {
            get { return _IsChkPOSCD; }
            set
            {
                _IsChkPOSCD = value;
                // Clearing goes through the CboPOSCDSelectedIndex setter rather than its field, so
                // the bound combo receives its own notification before the one for IsChkPOSCD.
                if (value && CboPOSCDSelectedIndex >= 0) CboPOSCDSelectedIndex = -1;
                RaisePropertyChanged(() => IsChkPOSCD);
            }
        }
        public bool IsChkPOSMR
        {
            get { return _IsChkPOSMR; }
            set
            {
                _IsChkPOSMR = value;
                // With CboPOSMRSelectedIndex at 0, checking sets it to -1; with it already at -1
                // nothing is written and no index notification is raised.
                if (value && CboPOSMRSelectedIndex >= 0) CboPOSMRSelectedIndex = -1;
                RaisePropertyChanged(() => IsChkPOSMR);
            }
        }
        /// <summary>
        /// CboPOSSelectedIndex and the six indexes after it up to CboPOSRCCopySelectedIndex have no
        /// check flag among these pairs, so no setter here ever resets them.
        /// </summary>
        public int CboPOSSelectedIndex
        {
            get { return _CboPOSSelectedIndex; }
            // Any int is stored as given, including negatives or values past the end of the bound
            // list; no range check is made here.
            set { _CboPOSSelectedIndex = value; RaisePropertyChanged(() => CboPOSSelectedIndex); }
        }
        public int CboPOSSOSelectedIndex
        {
            get { return _CboPOSSOSelectedIndex; }
            set { _CboPOSSOSelectedIndex = value; RaisePropertyChanged(() => CboPOSSOSelectedIndex); }
        }
        public int CboPOSSQSelectedIndex
        {
            get { return _CboPOSSQSelectedIndex; }
            set { _CboPOSSQSelectedIndex = value; RaisePropertyChanged(() => CboPOSSQSelectedIndex); }
        }
        public int CboPOSLBSelectedIndex
        {
            get { return _CboPOSLBSelectedIndex; }
            set { _CboPOSLBSelectedIndex = value; RaisePropertyChanged(() => CboPOSLBSelectedIndex); }
        }
        public int CboPOSVPSelectedIndex
        {
            get { return _CboPOSVPSelectedIndex; }
            set { _CboPOSVPSelectedIndex = value; RaisePropertyChanged(() => CboPOSVPSelectedIndex); }
        }
        public int CboPOSRCSelectedIndex
        {
            get { return _CboPOSRCSelectedIndex; }
            set { _CboPOSRCSelectedIndex = value; RaisePropertyChanged(() => CboPOSRCSelectedIndex); }
        }
        public int CboPOSRCCopySelectedIndex
        {
            get { return _CboPOSRCCopySelectedIndex; }
            // CboPOSRCCopySelectedIndex is separate from CboPOSRCSelectedIndex; setting one never
            // changes the other.
            set { _CboPOSRCCopySelectedIndex = value; RaisePropertyChanged(() => CboPOSRCCopySelectedIndex); }
        }
        /// <summary>
        /// Target cleared by IsChkPOSDE. Setting an index here does not uncheck that flag, so
        /// picking an entry after checking leaves both set.
        /// </summary>
        public int CboPOSDESelectedIndex
        {
            get { return _CboPOSDESelectedIndex; }
            set { _CboPOSDESelectedIndex = value; RaisePropertyChanged(() => CboPOSDESelectedIndex); }
        }
        public int CboPOSCDSelectedIndex
        {
            get { return _CboPOSCDSelectedIndex; }
            set { _CboPOSCDSelectedIndex = value; RaisePropertyChanged(() => CboPOSCDSelectedIndex); }
        }
        public int CboPOSMRSelectedIndex
        {
            // Holds -1 right after IsChkPOSMR becomes true, until a new selection is made through
            // this setter.
            get { return _CboPOSMRSelectedIndex; }
            set { _CboPOSMRSelectedIndex = value; RaisePropertyChanged(() => CboPOSMRSelectedIndex); }
        }
        //RC
        public bool IsChkRC
        {
            get { return _IsChkRC; }
            set
            {
                _IsChkRC = value;
                // Clears only CboRCSelectedIndex; CboPOSRCSelectedIndex is a different property
                // that no flag here resets.
                if (value && CboRCSelectedIndex >= 0) CboRCSelectedIndex = -1;
                RaisePropertyChanged(() => IsChkRC);
            }
        }

        public int CboRCSelectedIndex
        {
            get { return _CboRCSelectedIndex; }
            // Writes and notifies without reading IsChkRC, so the pair's rule is enforced only
            // from the flag side.
            set { _CboRCSelectedIndex = value; RaisePropertyChanged(() => CboRCSelectedIndex); }
        }

        //RM
        public bool IsChkRM
        {
            get { return _IsChkRM; }
            set
            {
                _IsChkRM = value;
                // Checking RM clears CboRMSelectedIndex when it held a selection; its notification
                // is raised before IsChkRM's.
                if (value && CboRMSelectedIndex >= 0) CboRMSelectedIndex = -1;
                RaisePropertyChanged(() => IsChkRM);
            }
        }
        public int CboRMSelectedIndex
        {
            get { return _CboRMSelectedIndex; }
            set { _CboRMSelectedIndex = value; RaisePropertyChanged(() => CboRMSelectedIndex); }
        }

        //RQ
        public bool IsChkRQ
        {
            get { return _IsChkRQ; }
            set
            {
                _IsChkRQ = value;
                // Same rule for RQ: a selection at index 5 becomes -1 on checking, while
                // unchecking leaves the index where it is.
                if (value && CboRQSelectedIndex >= 0) CboRQSelectedIndex = -1;
                RaisePropertyChanged(() => IsChkRQ);
            }
        }
        public int CboRQSelectedIndex
        {
            get { return _CboRQSelectedIndex; }
            set { _CboRQSelectedIndex = value; RaisePropertyChanged(() => CboRQSelectedIndex); }
        }

        //RFQ
        public bool IsChkRFQ
        {
            get { return _IsChkRFQ; }
            set
            {
                _IsChkRFQ = value;
                // An index below -1 fails the >= 0 test, so checking RFQ leaves such a value
                // stored unchanged rather than normalising it to -1.
                if (value && CboRFQSelectedIndex >= 0) CboRFQSelectedIndex = -1;
                RaisePropertyChanged(() => IsChkRFQ);
            }
        }
        public int CboRFQSelectedIndex
        {
            get { return _CboRFQSelectedIndex; }
            set { _CboRFQSelectedIndex = value; RaisePropertyChanged(() => CboRFQSelectedIndex); }
        }

        //ST
        public bool IsChkST
        {
            get { return _IsChkST; }
            set
            {
                _IsChkST = value;
                // Unchecking ST leaves CboSTSelectedIndex at -1 rather than restoring the earlier
                // entry; the previous selection is not kept anywhere.
                if (value && CboSTSelectedIndex >= 0) CboSTSelectedIndex = -1;
                RaisePropertyChanged(() => IsChkST);
            }
        }
        public int CboSTSelectedIndex
        {
            get { return _CboSTSelectedIndex; }
            set { _CboSTSelectedIndex = value; RaisePropertyChanged(() => CboSTSelectedIndex); }
        }

        //STBBF
        public bool IsChkSTBBF
        {
            get { return _IsChkSTBBF; }
            set
            {
                _IsChkSTBBF = value;
                // Setting true twice in a row clears the index once; the second call finds -1 and
                // only repeats the IsChkSTBBF notification.
                if (value && CboSTBBFSelectedIndex >= 0) CboSTBBFSelectedIndex = -1;
                RaisePropertyChanged(() => IsChkSTBBF);
            }
        }
        public int CboSTBBFSelectedIndex
        {
            get { return _CboSTBBFSelectedIndex; }
            set { _CboSTBBFSelectedIndex = value; RaisePropertyChanged(() => CboSTBBFSelectedIndex); }
        }

        //STSLS
        public bool IsChkSTSLS
        {
            get { return _IsChkSTSLS; }
            set
            {
                _IsChkSTSLS = value;
                // STSLS and STORD each clear only their own index; checking either leaves the ST
                // and STBBF selections untouched.
                if (value && CboSTSLSSelectedIndex >= 0) CboSTSLSSelectedIndex = -1;
                RaisePropertyChanged(() => IsChkSTSLS);
            }
        }
        public int CboSTSLSSelectedIndex
        {
            get { return _CboSTSLSSelectedIndex; }
            set { _CboSTSLSSelectedIndex = value; RaisePropertyChanged(() => CboSTSLSSelectedIndex); }
        }

        //STORD
        public bool IsChkSTORD
        {
            get { return _IsChkSTORD; }
            set
            {
                _IsChkSTORD = value;
                // Checking STORD with CboSTORDSelectedIndex at 1 writes -1 through the setter, so
                // the combo binding is notified before the flag is.
                if (value && CboSTORDSelectedIndex >= 0) CboSTORDSelectedIndex = -1;
                RaisePropertyChanged(() => IsChkSTORD);
            }
        }
        public int CboSTORDSelectedIndex
        {
            get { return _CboSTORDSelectedIndex; }
            set { _CboSTORDSelectedIndex = value; RaisePropertyChanged(() => CboSTORDSelectedIndex); }
        }

        //GR
        public bool IsChkGR
        {
            get { return _IsChkGR; }
            set
            {
                _IsChkGR = value;
                // The GR flag and index follow the same one-way rule: the flag clears the index,
                // the index never clears the flag.
                if (value && CboGRSelectedIndex >= 0) CboGRSelectedIndex = -1;
                RaisePropertyChanged(() => IsChkGR);
            }
        }
        public int CboGRSelectedIndex
        {
            get { return _CboGRSelectedIndex; }
            set { _CboGRSelectedIndex = value; RaisePropertyChanged(() => CboGRSelectedIndex); }
        }

        //LBL
        public bool IsChkLBL
        {
            get { return _IsChkLBL; }
            set
            {
                _IsChkLBL = value;
                // Checking LBL affects only CboLBLSelectedIndex, not the SHLBL or MSLBL label
                // indexes further down.
                if (value && CboLBLSelectedIndex >= 0) CboLBLSelectedIndex = -1;
                RaisePropertyChanged(() => IsChkLBL);
            }
        }
        public int CboLBLSelectedIndex
        {
            get { return _CboLBLSelectedIndex; }
            set { _CboLBLSelectedIndex = value; RaisePropertyChanged(() => CboLBLSelectedIndex); }
        }

        //TK
        public bool IsChkTK
        {
            get { return _IsChkTK; }
            set
            {
                _IsChkTK = value;
                // The flag is stored first, then the index is cleared if it held 0 or more, then
                // the flag notification is raised.
                if (value && CboTKSelectedIndex >= 0) CboTKSelectedIndex = -1;
                RaisePropertyChanged(() => IsChkTK);
            }
        }
        public int CboTKSelectedIndex
        {
            get { return _CboTKSelectedIndex; }
            set { _CboTKSelectedIndex = value; RaisePropertyChanged(() => CboTKSelectedIndex); }
        }
        //SP
        public bool IsChkSP
        {
            get { return _IsChkSP; }
            set
            {
                _IsChkSP = value;
                // Setting false never writes CboSPSelectedIndex, so an existing selection survives
                // unchecking.
                if (value && CboSPSelectedIndex >= 0) CboSPSelectedIndex = -1;
                RaisePropertyChanged(() => IsChkSP);
            }
        }

        public int CboSPSelectedIndex
        {
            get { return _CboSPSelectedIndex; }
            set { _CboSPSelectedIndex = value; RaisePropertyChanged(() => CboSPSelectedIndex); }
        }

        //SH
        public bool IsChkSH
        {
            get { return _IsChkSH; }
            set
            {
                _IsChkSH = value;
                // SH clears CboSHSelectedIndex only; SHLBL has its own flag and index.
                if (value && CboSHSelectedIndex >= 0) CboSHSelectedIndex = -1;
                RaisePropertyChanged(() => IsChkSH);
            }
        }
        public int CboSHSelectedIndex
        {
            get { return _CboSHSelectedIndex; }
            set { _CboSHSelectedIndex = value; RaisePropertyChanged(() => CboSHSelectedIndex); }
        }

        //MS
        public bool IsChkMS
        {
            get { return _IsChkMS; }
            set
            {
                _IsChkMS = value;
                // MS clears CboMSSelectedIndex only; MSLBL has its own flag and index.
                if (value && CboMSSelectedIndex >= 0) CboMSSelectedIndex = -1;
                RaisePropertyChanged(() => IsChkMS);
            }
        }
        public int CboMSSelectedIndex
        {
            get { return _CboMSSelectedIndex; }
            set { _CboMSSelectedIndex = value; RaisePropertyChanged(() => CboMSSelectedIndex); }
        }

        //SHLBL
        public bool IsChkSHLBL
        {
            get { return _IsChkSHLBL; }
            set
            {
                _IsChkSHLBL = value;
                // Checking SHLBL never clears the plain SH index, and checking SH never clears
                // this one.
                if (value && CboSHLBLSelectedIndex >= 0) CboSHLBLSelectedIndex = -1;
                RaisePropertyChanged(() => IsChkSHLBL);
            }
        }

        public int CboSHLBLSelectedIndex
        {
            get { return _CboSHLBLSelectedIndex; }
            set { _CboSHLBLSelectedIndex = value; RaisePropertyChanged(() => CboSHLBLSelectedIndex); }
        }

        //MSLBL
        public bool IsChkMSLBL
        {
            get { return _IsChkMSLBL; }
            set
            {
                _IsChkMSLBL = value;
                // Same independence for MSLBL: its flag clears CboMSLBLSelectedIndex and nothing
                // else.
                if (value && CboMSLBLSelectedIndex >= 0) CboMSLBLSelectedIndex = -1;
                RaisePropertyChanged(() => IsChkMSLBL);
            }
        }
        public int CboMSLBLSelectedIndex
        {
            get { return _CboMSLBLSelectedIndex; }
            set { _CboMSLBLSelectedIndex = value; RaisePropertyChanged(() => CboMSLBLSelectedIndex); }
        }

        //PL COL 1
        public bool IsChkCol1
        {
            get { return _IsChkCol1; }
            set
            {
                _IsChkCol1 = value;
                // Each of the three PL column flags clears only its own column index; checking
                // Col1 leaves Col2 and Col3 selections as they are.
                if (value && CboCol1SelectedIndex >= 0) CboCol1SelectedIndex = -1;
                RaisePropertyChanged(() => IsChkCol1);
            }
        }
        public int CboCol1SelectedIndex
        {
            get { return _CboCol1SelectedIndex; }
            set { _CboCol1SelectedIndex = value; RaisePropertyChanged(() => CboCol1SelectedIndex); }
        }

        //PL COL 2
        public bool IsChkCol2
        {
            get { return _IsChkCol2; }
            set
            {
                _IsChkCol2 = value;
                // With Col2 at index 0 and Col3 at index 4, checking Col2 gives Col2 -1 and leaves
                // Col3 at 4.
                if (value && CboCol2SelectedIndex >= 0) CboCol2SelectedIndex = -1;
                RaisePropertyChanged(() => IsChkCol2);
            }
        }
        public int CboCol2SelectedIndex
        {
            get { return _CboCol2SelectedIndex; }
            set { _CboCol2SelectedIndex = value; RaisePropertyChanged(() => CboCol2SelectedIndex); }
        }

        //PL COL 3
        public bool IsChkCol3
        {
            get { return _IsChkCol3; }
            set
            {
                _IsChkCol3 = value;
                // The last PL column; its flag clears CboCol3SelectedIndex only.
                if (value && CboCol3SelectedIndex >= 0) CboCol3SelectedIndex = -1;
                RaisePropertyChanged(() => IsChkCol3);
            }
        }
        public int CboCol3SelectedIndex
        {
            get { return _CboCol3SelectedIndex; }
            set { _CboCol3SelectedIndex = value; RaisePropertyChanged(() => CboCol3SelectedIndex); }
        }

        //INV. PL
        public bool IsChkInvPL
        {
            get { return _IsChkInvPL; }
            set
            {
                _IsChkInvPL = value;
                // Checking InvPL clears CboInvPLSelectedIndex; the PL column indexes above are not
                // touched.
                if (value && CboInvPLSelectedIndex >= 0) CboInvPLSelectedIndex = -1;
                RaisePropertyChanged(() => IsChkInvPL);
            }
        }
        public int CboInvPLSelectedIndex
        {
            get { return _CboInvPLSelectedIndex; }
            set { _CboInvPLSelectedIndex = value; RaisePropertyChanged(() => CboInvPLSelectedIndex); }
        }

        //INV. ADJ
        public bool IsChkInvADJ
        {
            get { return _IsChkInvADJ; }
            set
            {
                _IsChkInvADJ = value;
                // Checking InvADJ clears only CboInvADJSelectedIndex.
                if (value && CboInvADJSelectedIndex >= 0) CboInvADJSelectedIndex = -1;
                RaisePropertyChanged(() => IsChkInvADJ);
            }
        }
        public int CboInvADJSelectedIndex
        {
            get { return _CboInvADJSelectedIndex; }
            set { _CboInvADJSelectedIndex = value; RaisePropertyChanged(() => CboInvADJSelectedIndex); }
        }

        //INV. IntReq
        public bool IsChkInvIntReq
        {
            get { return _IsChkInvIntReq; }
            set
            {
                _IsChkInvIntReq = value;
                // Checking InvIntReq clears CboInvIntReqSelectedIndex when it held 0 or more.
                if (value && CboInvIntReqSelectedIndex >= 0) CboInvIntReqSelectedIndex = -1;
                RaisePropertyChanged(() => IsChkInvIntReq);
            }
        }
        public int CboInvIntReqSelectedIndex
        {
            get { return _CboInvIntReqSelectedIndex; }
            set { _CboInvIntReqSelectedIndex = value; RaisePropertyChanged(() => CboInvIntReqSelectedIndex); }
        }

        //INV. IssReq
        public bool IsChkInvIssReq
        {
            get { return _IsChkInvIssReq; }
            set
            {
                _IsChkInvIssReq = value;
                // Checking InvIssReq clears CboInvIssReqSelectedIndex; the IntReq pair above is
                // separate.
                if (value && CboInvIssReqSelectedIndex >= 0) CboInvIssReqSelectedIndex = -1;
                RaisePropertyChanged(() => IsChkInvIssReq);
            }
        }
        public int CboInvIssReqSelectedIndex
        {
            get { return _CboInvIssReqSelectedIndex; }
            set { _CboInvIssReqSelectedIndex = value; RaisePropertyChanged(() => CboInvIssReqSelectedIndex); }
        }

        //INV. TRF
        public bool IsChkInvTRF
        {
            get { return _IsChkInvTRF; }
            set
            {
                _IsChkInvTRF = value;
                // Checking InvTRF clears CboInvTRFSelectedIndex when it held a selection.
                if (value && CboInvTRFSelectedIndex >= 0) CboInvTRFSelectedIndex = -1;
                RaisePropertyChanged(() => IsChkInvTRF);
            }
        }
        public int CboInvTRFSelectedIndex
        {
            get { return _CboInvTRFSelectedIndex; }
            set { _CboInvTRFSelectedIndex = value; RaisePropertyChanged(() => CboInvTRFSelectedIndex); }
        }
        //WO
        public bool IsChkInvWO
        {
            get { return _IsChkInvWO; }
            set
            {
                _IsChkInvWO = value;
                // The index properties for WO, BTO, BT and BRC are declared after all four flags
                // rather than beside them; the setters refer to them by name, so declaration order
                // has no effect on the behaviour.
                if (value && CboInvWOSelectedIndex >= 0) CboInvWOSelectedIndex = -1;
                RaisePropertyChanged(() => IsChkInvWO);
            }
        }

        //BTO
        public bool IsChkInvBTO
        {
            get { return _IsChkInvBTO; }
            set
            {
                _IsChkInvBTO = value;
                // Checking InvBTO clears only CboInvBTOSelectedIndex, not the BT or BRC indexes.
                if (value && CboInvBTOSelectedIndex >= 0) CboInvBTOSelectedIndex = -1;
                RaisePropertyChanged(() => IsChkInvBTO);
            }
        }

        //BT
        public bool IsChkInvBT
        {
            get { return _IsChkInvBT; }
            set
            {
                _IsChkInvBT = value;
                // Checking InvBT clears only CboInvBTSelectedIndex.
                if (value && CboInvBTSelectedIndex >= 0) CboInvBTSelectedIndex = -1;
                RaisePropertyChanged(() => IsChkInvBT);
            }
        }

        //BRC
        public bool IsChkInvBRC
        {
            get { return _IsChkInvBRC; }
            set
            {
                _IsChkInvBRC = value;
                // Checking InvBRC clears only CboInvBRCSelectedIndex.
                if (value && CboInvBRCSelectedIndex >= 0) CboInvBRCSelectedIndex = -1;
                RaisePropertyChanged(() => IsChkInvBRC);
            }
        }

        /// <summary>
        /// Partner of IsChkInvWO, set to -1 when that flag becomes true while this holds 0 or more.
        /// </summary>
        public int CboInvWOSelectedIndex
        {
            get { return _CboInvWOSelectedIndex; }
            set { _CboInvWOSelectedIndex = value; RaisePropertyChanged(() => CboInvWOSelectedIndex); }
        }

        public int CboInvBTOSelectedIndex
        {
            get { return _CboInvBTOSelectedIndex; }
            set { _CboInvBTOSelectedIndex = value; RaisePropertyChanged(() => CboInvBTOSelectedIndex); }
        }

        public int CboInvBTSelectedIndex
        {
            get { return _CboInvBTSelectedIndex; }
            set { _CboInvBTSelectedIndex = value; RaisePropertyChanged(() => CboInvBTSelectedIndex); }
        }

        /// <summary>
        /// Partner of IsChkInvBRC; writing it does not change that flag.
        /// </summary>
        public int CboInvBRCSelectedIndex
        {
            get { return _CboInvBRCSelectedIndex; }
            set { _CboInvBRCSelectedIndex = value; RaisePropertyChanged(() => CboInvBRCSelectedIndex); }
        }

        //REPORT.APPROVED
        public bool IsChkRMApproved
        {
            get { return _IsChkRMApproved; }
            set
            {
                _IsChkRMApproved = value;
                // Separate from the RM pair: checking RMApproved clears CboRMApprovedSelectedIndex
                // only, not CboRMSelectedIndex.
                if (value && CboRMApprovedSelectedIndex >= 0) CboRMApprovedSelectedIndex = -1;
                RaisePropertyChanged(() => IsChkRMApproved);
            }
        }

        public int CboRMApprovedSelectedIndex
        {
            get { return _CboRMApprovedSelectedIndex; }
            set { _CboRMApprovedSelectedIndex = value; RaisePropertyChanged(() => CboRMApprovedSelectedIndex); }
        }

        //MAN.JOB
        public bool IsChkManJob
        {
            get { return _IsChkManJob; }
            set
            {
                _IsChkManJob = value;
                // Checking ManJob clears CboManJobSelectedIndex; the ManWIP pair below is
                // independent.
                if (value && CboManJobSelectedIndex >= 0) CboManJobSelectedIndex = -1;
                RaisePropertyChanged(() => IsChkManJob);
            }
        }
        public int CboManJobSelectedIndex
        {
            get { return _CboManJobSelectedIndex; }
            set { _CboManJobSelectedIndex = value; RaisePropertyChanged(() => CboManJobSelectedIndex); }
        }

        //MAN.WIP
        public bool IsChkManWIP
        {
            get { return _IsChkManWIP; }
            set
            {
                _IsChkManWIP = value;
                // Checking ManWIP clears CboManWIPSelectedIndex when it held a selection.
                if (value && CboManWIPSelectedIndex >= 0) CboManWIPSelectedIndex = -1;
                RaisePropertyChanged(() => IsChkManWIP);
            }
        }

        public int CboManWIPSelectedIndex
        {
            get { return _CboManWIPSelectedIndex; }
            set { _CboManWIPSelectedIndex = value; RaisePropertyChanged(() => CboManWIPSelectedIndex); }
        }
        // INV/SO/Doc => DocPrinter
        public bool IsChkSODocPrinter
        {
            get { return _IsChkSODocPrinter; }
            set
            {
                _IsChkSODocPrinter = value;
                // Checking SODocPrinter clears CboSODocPrinterSelectedIndex; the printer index
                // then stays -1 until a new entry is chosen.
                if (value && CboSODocPrinterSelectedIndex >= 0) CboSODocPrinterSelectedIndex = -1;
                RaisePropertyChanged(() => IsChkSODocPrinter);
            }
        }
        public int CboSODocPrinterSelectedIndex
        {
            get { return _CboSODocPrinterSelectedIndex; }
            // Writing the printer index neither unchecks SODocPrinter nor changes
            // IsSODocEditPanelVisible.
            set { _CboSODocPrinterSelectedIndex = value; RaisePropertyChanged(() => CboSODocPrinterSelectedIndex); }
        }

        /// <summary>
        /// A plain flag with no partner index; setting it stores the value and notifies, with no
        /// other side effect.
        /// </summary>
        public bool IsSODocEditPanelVisible
        {
            get { return _IsSODocEditPanelVisible; }
            set
            {
                _IsSODocEditPanelVisible = value;
                // Raised on every set, so binding it to the same value still triggers a
                // notification.
                RaisePropertyChanged(() => IsSODocEditPanelVisible);
            }
        }
    }
}
