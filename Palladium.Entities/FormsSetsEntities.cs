/*
 * Holds form-set settings as three data classes. FormsEntity maps one tblForms row and
 * FormsPEntity one tblFormsP row. FormSetsSaveRequestEntity bundles one of each with its own
 * global flag. The two row classes share most document properties by name, so a document's layout
 * in FormsEntity and its printer in FormsPEntity are found under the same property name. Every
 * property is a string or bool stored through Set into its own backing field, and each starts as
 * null or false until loaded or assigned.
 */
using System;

namespace Palladium.Entities
{
    /// <summary>A form set (tblForms): the layout file of each document, the e-mail texts (RMsg*/PMsg*/WHMsg*), global or one machine's.</summary>
    public partial class FormsEntity
    {
        /// <summary>
        /// The document columns start here. Each string holds this set's value for one document and
        /// is null when nothing is assigned. The same property name in FormsPEntity holds that
        /// document's printer.
        /// </summary>
        private string _pO;
        public string PO { get => _pO; set => Set(ref _pO, value); }
        private string _pI;
        public string PI { get => _pI; set => Set(ref _pI, value); }
        private string _qu;
        public string Qu { get => _qu; set => Set(ref _qu, value); }
        private string _sO;
        public string SO { get => _sO; set => Set(ref _sO, value); }
        private string _iN;
        public string IN { get => _iN; set => Set(ref _iN, value); }
        private string _dN;
        public string DN { get => _dN; set => Set(ref _dN, value); }
        private string _sT;
        public string ST { get => _sT; set => Set(ref _sT, value); }
        private string _rC;
        public string RC { get => _rC; set => Set(ref _rC, value); }
        private string _rM;
        public string RM { get => _rM; set => Set(ref _rM, value); }
        /// <summary>
        /// RMsgSI and PMsgPI sit among the document columns but have no counterpart in
        /// FormsPEntity; every message property exists only on this class.
        /// </summary>
        private string _rMsgSI;
        public string RMsgSI { get => _rMsgSI; set => Set(ref _rMsgSI, value); }
        private string _pMsgPI;
        public string PMsgPI { get => _pMsgPI; set => Set(ref _pMsgPI, value); }
        /// <summary>
        /// Copy, Dup, Carbon and Other are plain strings like the document columns, and they appear
        /// under the same names in FormsPEntity.
        /// </summary>
        private string _copy;
        public string Copy { get => _copy; set => Set(ref _copy, value); }
        private string _dup;
        public string Dup { get => _dup; set => Set(ref _dup, value); }
        private string _carbon;
        public string Carbon { get => _carbon; set => Set(ref _carbon, value); }
        private string _other;
        public string Other { get => _other; set => Set(ref _other, value); }
        /// <summary>
        /// POS is one column of its own. The POS-prefixed properties further down (POSSO through
        /// POSCD) are separate, so setting POS changes none of them.
        /// </summary>
        private string _pOS;
        public string POS { get => _pOS; set => Set(ref _pOS, value); }
        private string _rQ;
        public string RQ { get => _rQ; set => Set(ref _rQ, value); }
        /// <summary>
        /// IsGlobal and Machine are independent fields. Nothing here makes them consistent, so a
        /// row with IsGlobal true can still carry a Machine value.
        /// </summary>
        private bool _isGlobal;
        public bool IsGlobal { get => _isGlobal; set => Set(ref _isGlobal, value); }
        /// <summary>
        /// Machine has a counterpart in FormsPEntity, which has no IsGlobal. A printer row is
        /// therefore tied to a set only through this name.
        /// </summary>
        private string _machine;
        public string Machine { get => _machine; set => Set(ref _machine, value); }
        private string _sTBBF;
        public string STBBF { get => _sTBBF; set => Set(ref _sTBBF, value); }
        /// <summary>
        /// Qs is the first of five related columns: Qs here, then Qs2 to Qs5 further down. There is
        /// no Qs1.
        /// </summary>
        private string _qs;
        public string Qs { get => _qs; set => Set(ref _qs, value); }
        private string _sTSLS;
        public string STSLS { get => _sTSLS; set => Set(ref _sTSLS, value); }
        private string _gR;
        public string GR { get => _gR; set => Set(ref _gR, value); }
        private string _lBL;
        public string LBL { get => _lBL; set => Set(ref _lBL, value); }
        private string _tK;
        public string TK { get => _tK; set => Set(ref _tK, value); }
        private string _sP;
        public string SP { get => _sP; set => Set(ref _sP, value); }
        private string _sH;
        public string SH { get => _sH; set => Set(ref _sH, value); }
        private string _mS;
        public string MS { get => _mS; set => Set(ref _mS, value); }
        private string _sHLBL;
        public string SHLBL { get => _sHLBL; set => Set(ref _sHLBL, value); }
        private string _mSLBL;
        public string MSLBL { get => _mSLBL; set => Set(ref _mSLBL, value); }
        /// <summary>
        /// ColFrm1 to ColFrm3 are three independent strings. None falls back to another when it is
        /// null.
        /// </summary>
        private string _colFrm1;
        public string ColFrm1 { get => _colFrm1; set => Set(ref _colFrm1, value); }
        private string _colFrm2;
        public string ColFrm2 { get => _colFrm2; set => Set(ref _colFrm2, value); }
        private string _colFrm3;
        public string ColFrm3 { get => _colFrm3; set => Set(ref _colFrm3, value); }
        private string _qs2;
        public string Qs2 { get => _qs2; set => Set(ref _qs2, value); }
        private string _qs3;
        public string Qs3 { get => _qs3; set => Set(ref _qs3, value); }
        private string _qs4;
        public string Qs4 { get => _qs4; set => Set(ref _qs4, value); }
        private string _qs5;
        public string Qs5 { get => _qs5; set => Set(ref _qs5, value); }
        private string _cR;
        public string CR { get => _cR; set => Set(ref _cR, value); }
        private string _invPL;
        public string InvPL { get => _invPL; set => Set(ref _invPL, value); }
        /// <summary>
        /// RMApproved is a column separate from RM, so each keeps its own value here and in
        /// FormsPEntity.
        /// </summary>
        private string _rMApproved;
        public string RMApproved { get => _rMApproved; set => Set(ref _rMApproved, value); }
        /// <summary>
        /// From here to WHMsgBL, every property is a message column that FormsPEntity does not
        /// carry. These values therefore reach a save request only through its Forms part.
        /// </summary>
        private string _rMsgSO;
        public string RMsgSO { get => _rMsgSO; set => Set(ref _rMsgSO, value); }
        private string _rMsgSQ;
        public string RMsgSQ { get => _rMsgSQ; set => Set(ref _rMsgSQ, value); }
        private string _rMsgFQ;
        public string RMsgFQ { get => _rMsgFQ; set => Set(ref _rMsgFQ, value); }
        private string _rMsgCN;
        public string RMsgCN { get => _rMsgCN; set => Set(ref _rMsgCN, value); }
        private string _rMsgCR;
        public string RMsgCR { get => _rMsgCR; set => Set(ref _rMsgCR, value); }
        private string _rMsgRC;
        public string RMsgRC { get => _rMsgRC; set => Set(ref _rMsgRC, value); }
        private string _rMsgCL;
        public string RMsgCL { get => _rMsgCL; set => Set(ref _rMsgCL, value); }
        private string _rMsgPL;
        public string RMsgPL { get => _rMsgPL; set => Set(ref _rMsgPL, value); }
        private string _rMsgST;
        public string RMsgST { get => _rMsgST; set => Set(ref _rMsgST, value); }
        /// <summary>
        /// PMsgPO to PMsgPYA continue the message block under the PMsg prefix. PMsgPI belongs to
        /// the same prefix but is declared near the top, next to RMsgSI.
        /// </summary>
        private string _pMsgPO;
        public string PMsgPO { get => _pMsgPO; set => Set(ref _pMsgPO, value); }
        private string _pMsgPQ;
        public string PMsgPQ { get => _pMsgPQ; set => Set(ref _pMsgPQ, value); }
        private string _pMsgDN;
        public string PMsgDN { get => _pMsgDN; set => Set(ref _pMsgDN, value); }
        private string _pMsgPY;
        public string PMsgPY { get => _pMsgPY; set => Set(ref _pMsgPY, value); }
        private string _pMsgPYA;
        public string PMsgPYA { get => _pMsgPYA; set => Set(ref _pMsgPYA, value); }
        /// <summary>
        /// The WHMsg properties close the message block; like the RMsg and PMsg ones, they are
        /// strings that stay null unless loaded or set.
        /// </summary>
        private string _wHMsgGRV;
        public string WHMsgGRV { get => _wHMsgGRV; set => Set(ref _wHMsgGRV, value); }
        private string _wHMsgSP;
        public string WHMsgSP { get => _wHMsgSP; set => Set(ref _wHMsgSP, value); }
        private string _wHMsgPS;
        public string WHMsgPS { get => _wHMsgPS; set => Set(ref _wHMsgPS, value); }
        private string _wHMsgMF;
        public string WHMsgMF { get => _wHMsgMF; set => Set(ref _wHMsgMF, value); }
        private string _wHMsgBL;
        public string WHMsgBL { get => _wHMsgBL; set => Set(ref _wHMsgBL, value); }
        /// <summary>
        /// ShowTotalsOnDocTK and ShowTotalsOnDocSP are the only bools besides IsGlobal and default
        /// to false. They pair by name with the TK and SP columns, and FormsPEntity has no such
        /// flags.
        /// </summary>
        private bool _showTotalsOnDocTK;
        public bool ShowTotalsOnDocTK { get => _showTotalsOnDocTK; set => Set(ref _showTotalsOnDocTK, value); }
        private bool _showTotalsOnDocSP;
        public bool ShowTotalsOnDocSP { get => _showTotalsOnDocSP; set => Set(ref _showTotalsOnDocSP, value); }
        /// <summary>
        /// From RFQ onward the document columns resume, and FormsPEntity has them too. The
        /// exceptions are the message columns mixed in (RMsgDA, RecMsgOverdueInvoices, RecMsgOSOS)
        /// and OSOS.
        /// </summary>
        private string _rFQ;
        public string RFQ { get => _rFQ; set => Set(ref _rFQ, value); }
        private string _invADJ;
        public string InvADJ { get => _invADJ; set => Set(ref _invADJ, value); }
        private string _invTRF;
        public string InvTRF { get => _invTRF; set => Set(ref _invTRF, value); }
        private string _voucher;
        public string Voucher { get => _voucher; set => Set(ref _voucher, value); }
        private string _dA;
        public string DA { get => _dA; set => Set(ref _dA, value); }
        /// <summary>
        /// RMsgDA pairs by name with the DA column just above it.
        /// </summary>
        private string _rMsgDA;
        public string RMsgDA { get => _rMsgDA; set => Set(ref _rMsgDA, value); }
        /// <summary>
        /// RecMsgOverdueInvoices uses the RecMsg prefix rather than RMsg. Like RecMsgOSOS below, it
        /// has no FormsPEntity counterpart.
        /// </summary>
        private string _recMsgOverdueInvoices;
        public string RecMsgOverdueInvoices { get => _recMsgOverdueInvoices; set => Set(ref _recMsgOverdueInvoices, value); }
        private string _manJob;
        public string ManJob { get => _manJob; set => Set(ref _manJob, value); }
        private string _manWIP;
        public string ManWIP { get => _manWIP; set => Set(ref _manWIP, value); }
        private string _invWO;
        public string InvWO { get => _invWO; set => Set(ref _invWO, value); }
        private string _invIntReq;
        public string InvIntReq { get => _invIntReq; set => Set(ref _invIntReq, value); }
        private string _invIssReq;
        public string InvIssReq { get => _invIssReq; set => Set(ref _invIssReq, value); }
        private string _hP;
        public string HP { get => _hP; set => Set(ref _hP, value); }
        /// <summary>
        /// OSOS exists only on this class. FormsPEntity has STORD in the same position instead, so
        /// no printer column shares the OSOS name.
        /// </summary>
        private string _oSOS;
        public string OSOS { get => _oSOS; set => Set(ref _oSOS, value); }
        /// <summary>
        /// RecMsgOSOS pairs by name with OSOS.
        /// </summary>
        private string _recMsgOSOS;
        public string RecMsgOSOS { get => _recMsgOSOS; set => Set(ref _recMsgOSOS, value); }
        private string _hPCS;
        public string HPCS { get => _hPCS; set => Set(ref _hPCS, value); }
        /// <summary>
        /// POSSO through POSCD form the POS-prefixed group. Each is its own column, and all of them
        /// appear under the same names in FormsPEntity.
        /// </summary>
        private string _pOSSO;
        public string POSSO { get => _pOSSO; set => Set(ref _pOSSO, value); }
        private string _pOSSQ;
        public string POSSQ { get => _pOSSQ; set => Set(ref _pOSSQ, value); }
        private string _pOSLB;
        public string POSLB { get => _pOSLB; set => Set(ref _pOSLB, value); }
        private string _pOSDE;
        public string POSDE { get => _pOSDE; set => Set(ref _pOSDE, value); }
        private string _pOSMR;
        public string POSMR { get => _pOSMR; set => Set(ref _pOSMR, value); }
        private string _pOSVP;
        public string POSVP { get => _pOSVP; set => Set(ref _pOSVP, value); }
        private string _pOSRC;
        public string POSRC { get => _pOSRC; set => Set(ref _pOSRC, value); }
        /// <summary>
        /// POSRCCopy is separate from POSRC, so the two can hold different values.
        /// </summary>
        private string _pOSRCCopy;
        public string POSRCCopy { get => _pOSRCCopy; set => Set(ref _pOSRCCopy, value); }
        /// <summary>
        /// InvBT, InvBTO and InvBTR are three independent strings; none is derived from another
        /// here.
        /// </summary>
        private string _invBT;
        public string InvBT { get => _invBT; set => Set(ref _invBT, value); }
        private string _invBTO;
        public string InvBTO { get => _invBTO; set => Set(ref _invBTO, value); }
        private string _invBTR;
        public string InvBTR { get => _invBTR; set => Set(ref _invBTR, value); }
        /// <summary>
        /// POSCD is the last column of both row classes, so the two lists end alike even though
        /// they differ in the middle.
        /// </summary>
        private string _pOSCD;
        public string POSCD { get => _pOSCD; set => Set(ref _pOSCD, value); }
    }

    /// <summary>A machine's printers for the documents (tblFormsP), one column per document as in tblForms.</summary>
    public partial class FormsPEntity
    {
        /// <summary>
        /// Each document column here pairs by name with FormsEntity, so matching a document's
        /// layout to its printer is a lookup by the same property name on the two objects.
        /// </summary>
        private string _pO;
        public string PO { get => _pO; set => Set(ref _pO, value); }
        private string _pI;
        public string PI { get => _pI; set => Set(ref _pI, value); }
        private string _qu;
        public string Qu { get => _qu; set => Set(ref _qu, value); }
        private string _sO;
        public string SO { get => _sO; set => Set(ref _sO, value); }
        private string _iN;
        public string IN { get => _iN; set => Set(ref _iN, value); }
        private string _dN;
        public string DN { get => _dN; set => Set(ref _dN, value); }
        private string _sT;
        public string ST { get => _sT; set => Set(ref _sT, value); }
        private string _rC;
        public string RC { get => _rC; set => Set(ref _rC, value); }
        /// <summary>
        /// RM is followed directly by Copy here because this class lacks the RMsgSI and PMsgPI
        /// columns that FormsEntity has at this point.
        /// </summary>
        private string _rM;
        public string RM { get => _rM; set => Set(ref _rM, value); }
        private string _copy;
        public string Copy { get => _copy; set => Set(ref _copy, value); }
        private string _dup;
        public string Dup { get => _dup; set => Set(ref _dup, value); }
        private string _carbon;
        public string Carbon { get => _carbon; set => Set(ref _carbon, value); }
        private string _other;
        public string Other { get => _other; set => Set(ref _other, value); }
        private string _pOS;
        public string POS { get => _pOS; set => Set(ref _pOS, value); }
        private string _rQ;
        public string RQ { get => _rQ; set => Set(ref _rQ, value); }
        /// <summary>
        /// Machine is the only identifying property. There is no IsGlobal here, so a printer row
        /// cannot itself be marked global.
        /// </summary>
        private string _machine;
        public string Machine { get => _machine; set => Set(ref _machine, value); }
        private string _sTBBF;
        public string STBBF { get => _sTBBF; set => Set(ref _sTBBF, value); }
        private string _qs;
        public string Qs { get => _qs; set => Set(ref _qs, value); }
        private string _sTSLS;
        public string STSLS { get => _sTSLS; set => Set(ref _sTSLS, value); }
        private string _gR;
        public string GR { get => _gR; set => Set(ref _gR, value); }
        private string _lBL;
        public string LBL { get => _lBL; set => Set(ref _lBL, value); }
        private string _tK;
        public string TK { get => _tK; set => Set(ref _tK, value); }
        private string _sP;
        public string SP { get => _sP; set => Set(ref _sP, value); }
        private string _sH;
        public string SH { get => _sH; set => Set(ref _sH, value); }
        private string _mS;
        public string MS { get => _mS; set => Set(ref _mS, value); }
        private string _sHLBL;
        public string SHLBL { get => _sHLBL; set => Set(ref _sHLBL, value); }
        private string _mSLBL;
        public string MSLBL { get => _mSLBL; set => Set(ref _mSLBL, value); }
        private string _colFrm1;
        public string ColFrm1 { get => _colFrm1; set => Set(ref _colFrm1, value); }
        private string _colFrm2;
        public string ColFrm2 { get => _colFrm2; set => Set(ref _colFrm2, value); }
        private string _colFrm3;
        public string ColFrm3 { get => _colFrm3; set => Set(ref _colFrm3, value); }
        private string _qs2;
        public string Qs2 { get => _qs2; set => Set(ref _qs2, value); }
        private string _qs3;
        public string Qs3 { get => _qs3; set => Set(ref _qs3, value); }
        private string _qs4;
        public string Qs4 { get => _qs4; set => Set(ref _qs4, value); }
        private string _qs5;
        public string Qs5 { get => _qs5; set => Set(ref _qs5, value); }
        /// <summary>
        /// CR, InvPL and RMApproved match FormsEntity. The message block and ShowTotalsOnDoc flags
        /// that follow there are absent here, so RFQ comes directly after RMApproved.
        /// </summary>
        private string _cR;
        public string CR { get => _cR; set => Set(ref _cR, value); }
        private string _invPL;
        public string InvPL { get => _invPL; set => Set(ref _invPL, value); }
        private string _rMApproved;
        public string RMApproved { get => _rMApproved; set => Set(ref _rMApproved, value); }
        private string _rFQ;
        public string RFQ { get => _rFQ; set => Set(ref _rFQ, value); }
        private string _invADJ;
        public string InvADJ { get => _invADJ; set => Set(ref _invADJ, value); }
        private string _invTRF;
        public string InvTRF { get => _invTRF; set => Set(ref _invTRF, value); }
        private string _voucher;
        public string Voucher { get => _voucher; set => Set(ref _voucher, value); }
        /// <summary>
        /// DA has no RMsgDA or RecMsgOverdueInvoices beside it, so ManJob follows directly.
        /// </summary>
        private string _dA;
        public string DA { get => _dA; set => Set(ref _dA, value); }
        private string _manJob;
        public string ManJob { get => _manJob; set => Set(ref _manJob, value); }
        private string _manWIP;
        public string ManWIP { get => _manWIP; set => Set(ref _manWIP, value); }
        private string _invWO;
        public string InvWO { get => _invWO; set => Set(ref _invWO, value); }
        private string _invIntReq;
        public string InvIntReq { get => _invIntReq; set => Set(ref _invIntReq, value); }
        private string _invIssReq;
        public string InvIssReq { get => _invIssReq; set => Set(ref _invIssReq, value); }
        private string _hP;
        public string HP { get => _hP; set => Set(ref _hP, value); }
        /// <summary>
        /// STORD has no counterpart in FormsEntity, so no layout column shares its name.
        /// </summary>
        private string _sTORD;
        public string STORD { get => _sTORD; set => Set(ref _sTORD, value); }
        private string _hPCS;
        public string HPCS { get => _hPCS; set => Set(ref _hPCS, value); }
        private string _pOSSO;
        public string POSSO { get => _pOSSO; set => Set(ref _pOSSO, value); }
        private string _pOSSQ;
        public string POSSQ { get => _pOSSQ; set => Set(ref _pOSSQ, value); }
        private string _pOSLB;
        public string POSLB { get => _pOSLB; set => Set(ref _pOSLB, value); }
        private string _pOSDE;
        public string POSDE { get => _pOSDE; set => Set(ref _pOSDE, value); }
        private string _pOSMR;
        public string POSMR { get => _pOSMR; set => Set(ref _pOSMR, value); }
        private string _pOSVP;
        public string POSVP { get => _pOSVP; set => Set(ref _pOSVP, value); }
        private string _pOSRC;
        public string POSRC { get => _pOSRC; set => Set(ref _pOSRC, value); }
        /// <summary>
        /// POSRCCopy keeps its own printer, apart from POSRC.
        /// </summary>
        private string _pOSRCCopy;
        public string POSRCCopy { get => _pOSRCCopy; set => Set(ref _pOSRCCopy, value); }
        private string _invBT;
        public string InvBT { get => _invBT; set => Set(ref _invBT, value); }
        private string _invBTO;
        public string InvBTO { get => _invBTO; set => Set(ref _invBTO, value); }
        private string _invBTR;
        public string InvBTR { get => _invBTR; set => Set(ref _invBTR, value); }
        /// <summary>
        /// POSCD ends the list, as it does in FormsEntity.
        /// </summary>
        private string _pOSCD;
        public string POSCD { get => _pOSCD; set => Set(ref _pOSCD, value); }
    }

    /// <summary>A form set to save: the global set, or this machine's local set with its printers.</summary>
    public partial class FormSetsSaveRequestEntity
    {
        /// <summary>
        /// This IsGlobal is separate from Forms.IsGlobal. Nothing in these classes copies one into
        /// the other, so each has to be set on its own.
        /// </summary>
        private bool _isGlobal;
        public bool IsGlobal { get => _isGlobal; set => Set(ref _isGlobal, value); }
        /// <summary>
        /// Forms carries the layouts and all the message texts, and it is null until assigned.
        /// </summary>
        private FormsEntity _forms;
        public FormsEntity Forms { get => _forms; set => Set(ref _forms, value); }
        /// <summary>
        /// FormsP carries the per-document printers and stays null until assigned. Nothing here
        /// requires it for a global set or forbids it.
        /// </summary>
        private FormsPEntity _formsP;
        public FormsPEntity FormsP { get => _formsP; set => Set(ref _formsP, value); }
    }
}
