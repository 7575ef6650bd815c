/*
 * Read-only queries for the inventory transfer screen. They cover numbering, a document's header,
 * lines and serials, stepping between ITR documents, item and stock lookup, and a few calls
 * delegated to other services. GetTransferID gives the next number and GetNextDocNumber formats
 * it, so 42 becomes "ITR-00000042"; numbers longer than eight digits are not cut. Nothing here
 * writes to the database.
 */
using System.Collections.Generic;
using Palladium.Entities;
using Palladium.Entities.Inventory;

namespace Palladium.BusinessService.Inventory
{
    /// <summary>The inventory transfer screen's data (tblInvTrfDoc, as 001's frmInvTransfer; transfers are numbered ITR-).</summary>
    public class InvTransferService : ServiceBase
    {
        /// <summary>
        /// Only documents whose ID starts with ITR count. The result is 1 when there are none.
        /// </summary>
        public long GetTransferID() => Scalar<long>("SELECT ISNULL(MAX(intTrfDocID), 0) + 1 FROM tblInvTrfDoc WHERE strTrfDocID LIKE 'ITR%'");

        /// <summary>
        /// Delegates to CommonService for the locations this user may use.
        /// </summary>
        public IEnumerable<InvLocEntity> GetInvLocations(string userName) => new CommonService().GetInvoiceLocations(userName);

        public int GetSerialLotTypesCount() => Scalar<int>("SELECT COUNT(strInvSerialType) FROM tblInvSerialTypes");

        /// <summary>"ITR-" and the number (the next number plus the increment) padded to eight digits.</summary>
        public string GetNextDocNumber(long nextDocNumber, long addIncrement = 0) => "ITR-" + (nextDocNumber + addIncrement).ToString().PadLeft(8, '0');

        /// <summary>
        /// JournalID is taken from the most recent journal whose strSource is this document, and is
        /// null when there is none.
        /// </summary>
        public InvTransferDocEntity GetInventoryTransferDocByDocNumber(string docNumber) =>
            Single<InvTransferDocEntity>("SELECT strTrfDocID AS TransferDocID, strFromLoc AS FromLocation, strToLoc AS ToLocation, dteJournalDate AS JournalDate, strComment AS Comment, decTotal AS Total, " +
                "(SELECT TOP 1 lngJourID FROM tblJournal WHERE strSource = tblInvTrfDoc.strTrfDocID ORDER BY lngJourID DESC) AS JournalID FROM tblInvTrfDoc WHERE strTrfDocID = @SQDocNumber", new { SQDocNumber = docNumber });

        /// <summary>
        /// The inner join drops lines whose item is missing from tblInv. The ISNULL calls turn
        /// missing serial settings into false.
        /// </summary>
        public IEnumerable<InvTransferDocDTEntity> GetInventoryTransferDocDTByDocNumber(string docNumber) =>
            Query<InvTransferDocDTEntity>("SELECT D.intLineNo AS LineNumber, D.strPartNumber AS PartNumber, I.strDesc AS Description, D.decQty AS Qty, D.decUnitCost AS UnitCost, D.decAmount AS Amount, ISNULL(I.bitInvSerialType, 0) AS IsSerialType, ISNULL(S.bitMethod, 0) AS IsMethod " +
                "FROM tblInvTrfDocDT D INNER JOIN tblInv I ON I.strPartNumber = D.strPartNumber LEFT JOIN tblInvSerialTypes S ON S.strInvSerialType = I.strInvSerialType WHERE D.strTrfDocID = @SQDocNumber ORDER BY D.intLineNo", new { SQDocNumber = docNumber });

        /// <summary>
        /// Serials come back ordered by lngID.
        /// </summary>
        public IEnumerable<SerialNumberEntity> GetInvTransferDocSerialDataByDocNumber(string docNumber, int lineNo) =>
            Query<SerialNumberEntity>("SELECT strSerialNumber AS SerialNumber, decQty AS Quantity, strUnit AS Unit, dteExpiryDate AS ExpiryDate FROM tblInvTrfDocDTSerial WHERE strTrfDocID = @SQDocNumber AND intLineNo = @SQLine ORDER BY lngID",
                new { SQDocNumber = docNumber, SQLine = lineNo });

        /// <summary>The transfer before or after the given one ("" when there is none).</summary>
        public string NavigateDocumentByNumberInvTransfer(string documentId, bool isPrevious) =>
            Scalar<string>(isPrevious
                ? "SELECT TOP 1 strTrfDocID FROM tblInvTrfDoc WHERE strTrfDocID LIKE 'ITR%' AND (strTrfDocID < @SQDoc OR @SQDoc = '') ORDER BY strTrfDocID DESC"
                : "SELECT TOP 1 strTrfDocID FROM tblInvTrfDoc WHERE strTrfDocID LIKE 'ITR%' AND strTrfDocID > @SQDoc ORDER BY strTrfDocID", new { SQDoc = documentId ?? "" }) ?? "";

        /// <summary>The item when it is stocked at both locations (none otherwise), with its serial settings.</summary>
        public InvEntity GetInventoryDataInvTransfer(InventoryDataEntity param) =>
            Single<InvEntity>("SELECT I.strPartNumber AS PartNumber, I.strDesc AS [Desc], ISNULL(I.bitInactive, 0) AS IsInactive, ISNULL(I.bitInvSerialType, 0) AS IsSerialType, ISNULL(S.bitMethod, 0) AS IsMethod, ISNULL(I.decLastPPUnit, 0) AS LastPPUnit, ISNULL(I.decBuyToStock, 0) AS BuyToStock, " +
                "ISNULL(S.bitDimensionExist, 0) AS IsSerialDimension FROM tblInv I LEFT JOIN tblInvSerialTypes S ON S.strInvSerialType = I.strInvSerialType " +
                "WHERE I.strPartNumber = @SQPart AND EXISTS (SELECT 1 FROM tblInvExt WHERE strPartNumber = I.strPartNumber AND strLocName = @SQFrom) AND EXISTS (SELECT 1 FROM tblInvExt WHERE strPartNumber = I.strPartNumber AND strLocName = @SQTo)",
                new { SQPart = param.Part, SQFrom = param.LocNameFrom, SQTo = param.LocNameTo });

        /// <summary>
        /// decValue and decOnOrder are cast to text, so Value and OnOrder arrive as strings.
        /// </summary>
        public InvExtEntity GetInventoryExtData(string partNumber, string fromLocation) =>
            Single<InvExtEntity>("SELECT strPartNumber, strLocName, decOnHand, decAlloc, decAvail, decOpenQty, decOpenValue, CAST(decValue AS nvarchar(50)) AS Value, CAST(decOnOrder AS nvarchar(50)) AS OnOrder FROM tblInvExt WHERE strPartNumber = @SQPart AND strLocName = @SQLoc",
                new { SQPart = partNumber, SQLoc = fromLocation });

        /// <summary>The item's serial type settings.</summary>
        public InvSerialTypeEntity GetInvTransferSerialType(string partNumber) => new AccountsReceivable.SalesService().GetInvSerialTypeData(partNumber, 0, false);

        /// <summary>The stock count files waiting to be imported.</summary>
        public IEnumerable<WmsImportEntity> GetWmsImportData() => Query<WmsImportEntity>("SELECT strFileName AS FileName, imgFile AS [File] FROM tblWmsImport ORDER BY strFileName");
    }
}
