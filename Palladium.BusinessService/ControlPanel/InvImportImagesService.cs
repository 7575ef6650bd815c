/*
 * Stores and serves inventory item pictures in tblInvImg. It lists every item with its picture
 * count and loads one item's pictures. It saves new pictures and default flags, and deletes
 * pictures by item or by picture id. Saving groups the incoming entries by part number and works
 * through each group in turn.
 */
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>Importing pictures for the inventory items (tblInvImg), one of them an item's default.</summary>
    public class InvImportImagesService : ServiceBase
    {
        /// <summary>Every item with the number of pictures it has.</summary>
        public IEnumerable<InventoryImagesEntity> GetAllInventoryPartNumber() =>
            Query<InventoryImagesEntity>("SELECT strPartNumber, (SELECT COUNT(*) FROM tblInvImg G WHERE G.strPartNumber = tblInv.strPartNumber) AS ImageCount FROM tblInv ORDER BY strPartNumber");

        /// <summary>
        /// The default picture comes first, then the rest by id; the map renames the columns to
        /// ImageID and ImageByte.
        /// </summary>
        public IEnumerable<ImageDataEntity> GetImagesByPartNumber(string partNumber) =>
            Query<ImageDataEntity>("SELECT Image_ID, bitDefaultImage, imgData FROM tblInvImg WHERE strPartNumber = @SQPartNumber ORDER BY bitDefaultImage DESC, Image_ID",
                new { SQPartNumber = partNumber }, "Image_ID=ImageID,imgData=ImageByte");

        /// <summary>
        /// Adds the new pictures (id 0, with their bytes) and sets which picture is each item's
        /// default, in one transaction.
        /// </summary>
        public string SaveInventoryImages(IEnumerable<InventoryImagesEntity> inventoryImagesEntity)
        {
            using (var db = Open(true))
            {
                foreach (var part in inventoryImagesEntity.GroupBy(i => i.PartNumber))
                {
                    // Clearing all of the item's flags first means a picture not in the list
                    // cannot stay marked as default. For example, if picture 5 is the default and
                    // a new picture arrives marked default, picture 5 ends up as 0 and the new row
                    // as 1.
                    if (part.Any(i => i.IsDefaultImage))
                        db.Execute("UPDATE tblInvImg SET bitDefaultImage = 0 WHERE strPartNumber = @SQPartNumber", new { SQPartNumber = part.Key });
                    foreach (InventoryImagesEntity image in part)
                    {
                        // Id 0 marks a picture not yet stored, and only those rows insert bytes.
                        // Stored pictures only get their flag rewritten.
                        if (image.ImageID == 0)
                            db.Execute("INSERT INTO tblInvImg (strPartNumber, bitDefaultImage, imgData) VALUES (@SQPartNumber, @SQDefault, @SQData)", new { SQPartNumber = part.Key, SQDefault = image.IsDefaultImage, SQData = image.ImageData });
                        else
                            db.Execute("UPDATE tblInvImg SET bitDefaultImage = @SQDefault WHERE Image_ID = @SQID", new { SQDefault = image.IsDefaultImage, SQID = image.ImageID });
                    }
                }
                db.Commit();
            }
            return Success;
        }

        public string DeleteImagesByPartName(string strPartNumber)
        {
            // Every picture of the item is removed, and Success is returned even when no row
            // matched.
            Execute("DELETE FROM tblInvImg WHERE strPartNumber = @SQPartNumber", new { SQPartNumber = strPartNumber });
            return Success;
        }

        public string DeleteImagesById(long imgId)
        {
            // Deleting the default picture leaves the item with no picture marked default.
            Execute("DELETE FROM tblInvImg WHERE Image_ID = @SQID", new { SQID = imgId });
            return Success;
        }
    }
}
