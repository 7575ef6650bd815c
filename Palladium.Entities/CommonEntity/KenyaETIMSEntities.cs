using System.Collections.Generic;

namespace Palladium.Entities
{
    // The answers of Kenya's eTIMS service and of the company's tax devices, as the Kenya EFD setup
    // reads them (JSON names as the service sends them).

    /// <summary>The result code and message every eTIMS answer carries ("000" = done).</summary>
    public class eTIMSConnectionResponse
    {
        public string resultCd { get; set; }
        public string resultMsg { get; set; }
        public string resultDt { get; set; }
    }

    /// <summary>One code of an eTIMS code class (code lists).</summary>
    public class DtlList
    {
        public string cd { get; set; }
        public string cdNm { get; set; }
        public string cdDesc { get; set; }
        public string useYn { get; set; }
        public string srtOrd { get; set; }
        public string userDfnCd1 { get; set; }
        public string userDfnCd2 { get; set; }
        public string userDfnCd3 { get; set; }
    }

    public class KenyaCodeClass
    {
        public string cdCls { get; set; }
        public string cdClsNm { get; set; }
        public List<DtlList> dtlList { get; set; }
    }

    public class KenyaCodeListResponse : eTIMSConnectionResponse
    {
        public KenyaCodeListData data { get; set; }
    }

    public class KenyaCodeListData
    {
        public List<KenyaCodeClass> clsList { get; set; }
    }

    /// <summary>A notice eTIMS publishes to the taxpayers.</summary>
    public class NoticeList
    {
        public string noticeNo { get; set; }
        public string title { get; set; }
        public string cont { get; set; }
        public string dtlUrl { get; set; }
        public string regrNm { get; set; }
        public string regDt { get; set; }
    }

    public class KenyaNoticeListResponse : eTIMSConnectionResponse
    {
        public KenyaNoticeListData data { get; set; }
    }

    public class KenyaNoticeListData
    {
        public List<NoticeList> noticeList { get; set; }
    }

    /// <summary>A taxpayer eTIMS knows by the PIN asked for.</summary>
    public class CustList
    {
        public string tin { get; set; }
        public string taxprNm { get; set; }
        public string taxprSttsCd { get; set; }
        public string prvncNm { get; set; }
        public string dstrtNm { get; set; }
        public string sctrNm { get; set; }
        public string locDesc { get; set; }
    }

    public class KenyaCustomerPinResponse : eTIMSConnectionResponse
    {
        public KenyaCustomerPinData data { get; set; }
    }

    public class KenyaCustomerPinData
    {
        public List<CustList> custList { get; set; }
    }

    public class KenyaItemClassResponse : eTIMSConnectionResponse
    {
        public KenyaItemClassData data { get; set; }
    }

    public class KenyaItemClassData
    {
        public List<ItemClsList> itemClsList { get; set; }
    }

    /// <summary>The serial numbers of the tax devices a Pergamon service serves.</summary>
    public class KenyaPergamonDevicesResponse
    {
        public List<string> devices { get; set; }
    }

    /// <summary>What a central-API tax device answers about itself.</summary>
    public class KenyaDeviceStatusResponse
    {
        public string SerialNumber { get; set; }
        public string CUPin { get; set; }
        public StatusResEntity Status { get; set; }
    }
}
