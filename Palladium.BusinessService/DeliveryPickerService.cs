using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService
{
    /// <summary>The delivery picker: the active drivers, vehicles or routes (PL_DeliveryType) with their optional fields.</summary>
    public class DeliveryPickerService : ServiceBase
    {
        public IEnumerable<OptFieldsEntity> GetDeliveryOptFields() => Query<OptFieldsEntity>("SELECT * FROM tblOptFields");

        /// <summary>Drivers (type 0, 1, 5), vehicles (2, 3, 6) or routes (7, 8), by code or by description.</summary>
        public IEnumerable<DeliveryPickEntity> GetDeliveryList(int deliveryType, bool isSortByCode)
        {
            string one = deliveryType == 2 || deliveryType == 3 || deliveryType == 6 ? "Vehicle" : deliveryType == 7 || deliveryType == 8 ? "Route" : "Driver";
            string code = "strDel" + one + "Code", desc = "strDel" + one + "Desc";
            return Query<DeliveryPickEntity>("SELECT * FROM tblDelivery" + one + "s WHERE ISNULL(bitInactive, 0) = 0 ORDER BY " + (isSortByCode ? code : desc), null, code + "=DeliveryCode," + desc + "=DeliveryDesc");
        }
    }
}
