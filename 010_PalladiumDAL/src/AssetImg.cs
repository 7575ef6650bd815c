/*
 * Holds one image for an asset: strAssetCode, an optional Image_ID, the image bytes and a
 * bitDefaultImage value typed long?; the Assets list is not a data member.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class AssetImg
    {
        [DataMember(IsRequired = false)]
        public int? Image_ID { get; set; }
        [DataMember(IsRequired = false)]
        public string strAssetCode { get; set; }
        [DataMember(IsRequired = false)]
        public Byte[] imgData { get; set; }
        public virtual List<Asset> Assets { get; set; }
        [DataMember(IsRequired = false)]
        public long? bitDefaultImage { get; set; }
    }
}
