using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService
{
    /// <summary>
    /// The serial and lot number picker: the numbers in stock for an item at a location
    /// (tblInvSerialExt, one row per serial with its status 1 in stock / 2 gone out and the document
    /// that moved it last; tblInvLotExt, a quantity per lot and bin), the checks a typed number goes
    /// through, the serial type's rules (tblInvSerialTypes) and the bins (tblInvLocBin, tblInvExtBin).
    /// </summary>
    public class SerialNumbersPickersServices : ServiceBase
    {
        /// <summary>Whether lots may be issued over or under their quantity (tblCoOpts.bitInvLotsOverUnder).</summary>
        public CoOptEntity GetLotOverUnder()
        {
            return Single<CoOptEntity>("SELECT TOP 1 CAST(ISNULL(bitInvLotsOverUnder, 0) AS bit) AS InvLotsOverUnder FROM tblCoOpts");
        }

        /// <summary>
        /// The serials (InventoryType 0) or lots (1) of the item in stock at the location whose number
        /// matches the search pattern, oldest first; limited to the given bins when a list of bin ids
        /// comes with them.
        /// </summary>
        public IEnumerable<SerialNumbersListEntity> GetInventorySerialLotExtData(SerialNumbersSetEntity serialNumbersSetEntity)
        {
            var set = serialNumbersSetEntity;
            var values = new { SQPart = set.PartNumber, SQLoc = set.Location, SQSearch = string.IsNullOrEmpty(set.SearchText) ? "%" : set.SearchText };
            List<SerialNumbersListEntity> rows = set.InventoryType == 1
                ? Query<SerialNumbersListEntity>("SELECT L.decQty AS Quantity, L.strLotNumber AS SerialLotNumber, ISNULL(L.lngBinId, 0) AS BinID, '' AS Dimensions, L.dteExpiryDate AS ExpiryDate, " +
                    "ISNULL(B.strBinCode, '') AS Bin, CAST(ISNULL(L.bitExpiryDate, 0) AS bit) AS IsExpiryDate FROM tblInvLotExt L LEFT JOIN tblInvLocBin B ON B.lngId = L.lngBinId " +
                    "WHERE L.strPartNumber = @SQPart AND L.strLocName = @SQLoc AND L.decQty > 0 AND L.strLotNumber LIKE @SQSearch ORDER BY L.dteUpdatedDate, L.strLotNumber", values)
                : Query<SerialNumbersListEntity>("SELECT S.decQty AS Quantity, S.strSerialNumber AS SerialLotNumber, ISNULL(S.lngBinId, 0) AS BinID, ISNULL(S.strDimension, '') AS Dimensions, " +
                    "ISNULL(B.strBinCode, '') AS Bin FROM tblInvSerialExt S LEFT JOIN tblInvLocBin B ON B.lngId = S.lngBinId " +
                    "WHERE S.strPartNumber = @SQPart AND S.strLocName = @SQLoc AND S.decQty > 0 AND S.intStatus = 1 AND S.strSerialNumber LIKE @SQSearch ORDER BY S.dteUpdatedDate, S.strSerialNumber", values);
            var bins = Ids(set.BinIds);
            return bins.Count == 0 ? rows : rows.Where(r => bins.Contains(r.BinID)).ToList();
        }

        private static List<long> Ids(string list) => (list ?? "").Split(',').Select(s => long.TryParse(s.Trim(), out long id) ? id : 0).Where(id => id != 0).ToList();

        /// <summary>
        /// The serial's record (its document, status, location and bin), or null when the item has no
        /// such serial; a transfer out looks only at the location (and the bin, when given).
        /// </summary>
        public GetSerialNumbersAlreadyExistsEntity GetSerialNumbersAlreadyExists(SetSerialNumbersAlreadyExistsEntity setSerialNumbersAlreadyExists, long binId)
        {
            var set = setSerialNumbersAlreadyExists;
            string where = set.IsInvTransferOut ? " AND strLocName = @SQLoc" + (binId != 0 ? " AND lngBinId = @SQBin" : "") : "";
            return Single<GetSerialNumbersAlreadyExistsEntity>("SELECT TOP 1 strDocID AS DocNumber, intStatus AS Status, strLocName AS LocName, ISNULL(lngBinId, 0) AS BinId FROM tblInvSerialExt " +
                "WHERE strPartNumber = @SQPart AND strSerialNumber = @SQSerial" + where, new { SQPart = set.PartNumber, SQSerial = set.SerialNumber, SQLoc = set.Location, SQBin = binId });
        }

        /// <summary>
        /// What decides whether a typed serial may be taken: its record (document and its two-letter
        /// prefix, status) with the item's serial type and how many of the number are in stock; null
        /// when the item has no such serial.
        /// </summary>
        public GetSerialNumbersAlreadyExistsEntity SerialNumberAllow(SetSerialNumbersAlreadyExistsEntity setSerialNumbersAlreadyExists, long binId)
        {
            var set = setSerialNumbersAlreadyExists;
            return Single<GetSerialNumbersAlreadyExistsEntity>("SELECT TOP 1 S.strDocID AS DocNumber, LEFT(ISNULL(S.strDocID, ''), 2) AS DocNumberExt, S.intStatus AS Status, S.intStatus AS StatusExt, S.strLocName AS LocName, ISNULL(S.lngBinId, 0) AS BinId, " +
                "ISNULL(T.intType, 0) AS Type, (SELECT COUNT(*) FROM tblInvSerialExt C WHERE C.strPartNumber = S.strPartNumber AND C.strSerialNumber = S.strSerialNumber AND C.decQty > 0) AS SerialNumberCount " +
                "FROM tblInvSerialExt S LEFT JOIN tblInv I ON I.strPartNumber = S.strPartNumber LEFT JOIN tblInvSerialTypes T ON T.strInvSerialType = I.strInvSerialType " +
                "WHERE S.strPartNumber = @SQPart AND S.strSerialNumber = @SQSerial ORDER BY CASE WHEN ISNULL(S.lngBinId, 0) = @SQBin THEN 0 ELSE 1 END", new { SQPart = set.PartNumber, SQSerial = set.SerialNumber, SQBin = binId });
        }

        /// <summary>How many lot numbers the purchase order carries.</summary>
        public int GetLotNumberCount(string poNumber)
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblOrderDocPDTSerial WHERE strOrdPDocID = @SQPO AND intSerialLotType = 1", new { SQPO = poNumber });
        }

        /// <summary>How many times the purchase order carries the lot for the item (0: the lot is not the item's on it).</summary>
        public int LotNumberAllow(SetLotNumberAllowEntity setLotNumberAllowData)
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblOrderDocPDTSerial S INNER JOIN tblOrderDocPDT D ON D.strOrdPDocID = S.strOrdPDocID AND D.intLineNo = S.intLineNo " +
                "WHERE S.strOrdPDocID = @SQPO AND D.strPartNumber = @SQPart AND S.strSerialNumber = @SQLot AND S.intSerialLotType = 1",
                new { SQPO = setLotNumberAllowData.PONumber, SQPart = setLotNumberAllowData.PartNumber, SQLot = setLotNumberAllowData.LotNumber });
        }

        public int GetDimensionsProfileLineCount(string dimProCode)
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblDimProLines WHERE strDimProCode = @SQCode", new { SQCode = dimProCode });
        }

        /// <summary>The lot's number when the item holds that lot anywhere, else "".</summary>
        public string GetInventoryLotExtForLotNumberAllow(SetLotNumberAllowEntity setLotNumberAllowData)
        {
            return Scalar<string>("SELECT TOP 1 strLotNumber FROM tblInvLotExt WHERE strPartNumber = @SQPart AND strLotNumber = @SQLot",
                new { SQPart = setLotNumberAllowData.PartNumber, SQLot = setLotNumberAllowData.LotNumber }) ?? "";
        }

        private InvSerialTypeEntity SerialType(string code)
        {
            return Single<InvSerialTypeEntity>("SELECT *, CAST(ISNULL(bitTrackExpiryDate, 0) AS bit) AS IsExpiryDate, intExpiryDateAuthAD AS ExpiryDateAuth FROM tblInvSerialTypes WHERE strInvSerialType = @SQType", new { SQType = code });
        }

        /// <summary>The serial type's rules (kind, format, length, method, expiry dates, dimensions, barcode layout).</summary>
        public InvSerialTypeEntity GetInventorySerialType(string inventorySerialType) => SerialType(inventorySerialType);

        /// <summary>The lot type's rules, read as GetInventorySerialType reads them.</summary>
        public InvSerialTypeEntity GetInventoryLotType(string inventorySerialType) => SerialType(inventorySerialType);

        /// <summary>The quantity of the lot at the location (in the bin, when one is given).</summary>
        public decimal GetQuantityFromInvLotExt(string partNumber, string location, string lotNumber, long binID)
        {
            return Scalar<decimal>("SELECT ISNULL(SUM(decQty), 0) FROM tblInvLotExt WHERE strPartNumber = @SQPart AND strLocName = @SQLoc AND strLotNumber = @SQLot" + (binID != 0 ? " AND lngBinId = @SQBin" : ""),
                new { SQPart = partNumber, SQLoc = location, SQLot = lotNumber, SQBin = binID });
        }

        /// <summary>
        /// The active bin of the location with the code, with what the item holds in it; limited to
        /// the given bins when a list of bin ids comes with it; null when there is none.
        /// </summary>
        public InvExtBinEntity GetBinLocationData(string partNumber, string location, string binCode, string binIds)
        {
            var bins = Ids(binIds);
            return Query<InvExtBinEntity>("SELECT B.strBinCode AS BinCode, @SQPart AS PartNumber, B.strLocName AS LocName, CAST(B.lngId AS nvarchar(20)) AS BinId, ISNULL(E.decAvail, 0) AS Avail, " +
                "CAST(ISNULL(E.bitDefault, 0) AS bit) AS IsDefault, CAST(ISNULL(E.bitAllowed, 0) AS bit) AS IsAllowed FROM tblInvLocBin B LEFT JOIN tblInvExtBin E ON E.lngBinId = B.lngId AND E.strLocName = B.strLocName AND E.strPartNumber = @SQPart " +
                "WHERE B.strLocName = @SQLoc AND B.strBinCode = @SQCode AND ISNULL(B.bitInactive, 0) = 0", new { SQPart = partNumber, SQLoc = location, SQCode = binCode })
                .FirstOrDefault(b => bins.Count == 0 || bins.Contains(Convert.ToInt64(b.BinId)));
        }
    }
}
