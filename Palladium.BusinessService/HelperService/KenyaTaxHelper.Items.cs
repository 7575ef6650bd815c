using System.Collections.ObjectModel;
using Palladium.Entities;

namespace Palladium.BusinessService.HelperService
{
    public partial class KenyaTaxHelper
    {
        /// <summary>
        /// The branch's items eTIMS holds (frmInvImportExport's "get items"): each as an item with its
        /// code, name, bar code, units, classification and additional information; none when eTIMS
        /// answers with no data (any result code but "000").
        /// </summary>
        public ObservableCollection<InvEntity> KenyaGetItemsDetails()
        {
            var items = new ObservableCollection<InvEntity>();
            foreach (var row in SelectItemList("/items/selectItems"))
                items.Add(new InvEntity { PartNumber = (string)row["itemCd"], Desc = (string)row["itemNm"], BarCode = (string)row["bcd"],
                    StockUnit = (string)row["qtyUnitCd"], SellUnit = (string)row["qtyUnitCd"], KenyaItemClassificationCode = (string)row["itemClsCd"], AddInfo = (string)row["addInfo"] });
            return items;
        }

        /// <summary>
        /// The items customs declared as imported for the branch (frmInvImportExport's "get imported items"):
        /// each as an item named by its declaration and sequence, with its name, HS code and unit.
        /// </summary>
        public ObservableCollection<InvEntity> KenyaGetImportItemsDetails()
        {
            var items = new ObservableCollection<InvEntity>();
            foreach (var row in SelectItemList("/imports/selectImportItems"))
                items.Add(new InvEntity { PartNumber = (string)row["dclNo"] + "-" + (string)row["itemSeq"], Desc = (string)row["itemNm"], HSCode = (string)row["hsCd"],
                    StockUnit = (string)row["qtyUnitCd"], SellUnit = (string)row["qtyUnitCd"] });
            return items;
        }

        /// <summary>The itemList of the eTIMS call's answer for every change since eTIMS began (lastReqDt 2016).</summary>
        private Newtonsoft.Json.Linq.JArray SelectItemList(string call)
        {
            var link = Single<EFDRegisterConfigKenyaEntity>("SELECT TOP 1 strKenyaConnectionURL AS KenyaConnectionURL, strKenyaInvoicePIN AS KenyaInvoicePIN, strKenyaBranchId AS KenyaBranchId, strKenyaBasicAuthKey AS KenyaBasicAuthKey FROM tblEFDRegisterConfigKenya");
            using (var client = new System.Net.WebClient())
            {
                client.Headers["Content-Type"] = "application/json";
                client.Headers["tin"] = link.KenyaInvoicePIN;
                client.Headers["bhfId"] = link.KenyaBranchId;
                client.Headers["cmcKey"] = link.KenyaBasicAuthKey;
                var answer = Newtonsoft.Json.Linq.JObject.Parse(client.UploadString(link.KenyaConnectionURL.TrimEnd('/') + call,
                    Newtonsoft.Json.JsonConvert.SerializeObject(new { tin = link.KenyaInvoicePIN, bhfId = link.KenyaBranchId, lastReqDt = "20160101000000" })));
                if ((string)answer["resultCd"] != "000" || answer["data"] == null || answer["data"]["itemList"] == null)
                    return new Newtonsoft.Json.Linq.JArray();
                return (Newtonsoft.Json.Linq.JArray)answer["data"]["itemList"];
            }
        }
    }
}
