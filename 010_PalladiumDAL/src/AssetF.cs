/*
 * Holds one file attached to an asset, keyed by strAssetCode, with its file name, type, size, user
 * name, modification time and raw bytes in imgFile; each of these is an optional data member.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class AssetF
    {
        [DataMember(IsRequired = false)]
        public string strAssetCode {  get;  set; }                  
        [DataMember(IsRequired = false)]
        public string strFileName {  get;  set; }
        [DataMember(IsRequired = false)]
        public DateTime? dteModified {  get;  set; }                    
        [DataMember(IsRequired = false)]
        public string strType {  get;  set; }
        [DataMember(IsRequired = false)]
        public long? intSize {  get;  set; }   
        [DataMember(IsRequired = false)]
        public string strUserName {  get;  set; }    
        [DataMember(IsRequired = false)]
        public bool? bitEnc { get; set; }                     
        [DataMember(IsRequired = false)]
        public byte[] imgFile { get; set; }   
        /// <summary>
        /// Assets has no [DataMember], so serialization leaves it out and it is null on received
        /// objects until assigned.
        /// </summary>
        public virtual List<Asset> Assets { get; set; }          
    }
}
