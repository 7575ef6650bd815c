/*
 * A single query that returns every stored image of a part number with its raw data. Ties are
 * ordered by Image_ID, and the two columns whose names differ from the entity's properties are
 * mapped.
 */
using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService
{
    /// <summary>The pictures kept with an inventory item (tblInvImg), the default one first.</summary>
    public class InventoryImagesService : ServiceBase
    {
        public IEnumerable<InventoryImagesEntity> GetInventoryImages(string partNumber)
        {
            return Query<InventoryImagesEntity>("SELECT Image_ID, strPartNumber, bitDefaultImage, imgData FROM tblInvImg WHERE strPartNumber = @SQPartNumber ORDER BY bitDefaultImage DESC, Image_ID",
                new { SQPartNumber = partNumber }, "Image_ID=ImageID,imgData=ImageData");
        }
    }
}
