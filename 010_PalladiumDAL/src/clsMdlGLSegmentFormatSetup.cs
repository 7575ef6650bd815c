/*
 * Data-contract records for general-ledger account segments. GLSegmentFormatSetup describes up to
 * ten segments as ten repeated groups of number, name, format and length, plus a used flag.
 * GLSegmentSetup holds one segment value with its code, description and primary flag, alongside
 * many members without DataMember that serve only as in-memory editing state. GLSegmentSetupList
 * is a BindingList whose new rows appear at the top instead of the bottom.
 */
namespace Palladium.DAL
{
    using System;
    using System.Runtime.Serialization;


    [DataContract]
    public class GLSegmentFormatSetup
    {
        [DataMember(IsRequired=false)]
        public string strGLAccountSegment { get; set; }

        [DataMember(IsRequired=false)]
        public string strDesc { get; set; }

        /// <summary>
        /// The segments are flat numbered fields, not a collection. Code that walks them must
        /// address intSegment1 through intSegment10 by name, and supporting an eleventh segment
        /// means adding four more fields.
        /// </summary>
        [DataMember(IsRequired=false)]
        public Nullable<int> intSegment1 { get; set; }

        [DataMember(IsRequired=false)]
        public string strSeg1Name { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<int> intSeg1Format { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<int> intSeg1Length { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<int> intSegment2 { get; set; }

        [DataMember(IsRequired=false)]
        public string strSeg2Name { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<int> intSeg2Format { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<int> intSeg2Length { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<int> intSegment3 { get; set; }

        [DataMember(IsRequired=false)]
        public string strSeg3Name { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<int> intSeg3Format { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<int> intSeg3Length { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<int> intSegment4 { get; set; }

        [DataMember(IsRequired=false)]
        public string strSeg4Name { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<int> intSeg4Format { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<int> intSeg4Length { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<int> intSegment5 { get; set; }

        [DataMember(IsRequired=false)]
        public string strSeg5Name { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<int> intSeg5Format { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<int> intSeg5Length { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<int> intSegment6 { get; set; }

        [DataMember(IsRequired=false)]
        public string strSeg6Name { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<int> intSeg6Format { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<int> intSeg6Length { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<int> intSegment7 { get; set; }

        [DataMember(IsRequired=false)]
        public string strSeg7Name { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<int> intSeg7Format { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<int> intSeg7Length { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<int> intSegment8 { get; set; }

        [DataMember(IsRequired=false)]
        public string strSeg8Name { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<int> intSeg8Format { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<int> intSeg8Length { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<int> intSegment9 { get; set; }

        [DataMember(IsRequired=false)]
        public string strSeg9Name { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<int> intSeg9Format { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<int> intSeg9Length { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<int> intSegment10 { get; set; }

        [DataMember(IsRequired=false)]
        public string strSeg10Name { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<int> intSeg10Format { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<int> intSeg10Length { get; set; }

        /// <summary>
        /// Nullable, so callers must tell "not set" apart from false.
        /// </summary>
        [DataMember(IsRequired=false)]
        public Nullable<bool> bitIsUsed { get; set; }
    }


    [DataContract]
    public class GLSegmentSetup
    {
        /// <summary>
        /// Both binding lists start empty, so a freshly constructed setup never exposes null lists.
        /// The DataContract serializer skips constructors and these lists are not DataMembers,
        /// however, so a deserialized GLSegmentSetup has both lists null and needs them created
        /// again before binding.
        /// </summary>
        public GLSegmentSetup()
        {
            strAccountClasses = new System.ComponentModel.BindingList<string>(); 
            strAccountGroups = new System.ComponentModel.BindingList<string>();
        }
        [DataMember(IsRequired=false)]
        public Nullable<int> intSegmentSetupId { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<int> intSegmentId { get; set; }

        [DataMember(IsRequired=false)]
        public string strCode { get; set; }

        [DataMember(IsRequired=false)]
        public string strDescription { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<bool> bitIsPrimary { get; set; }

        /// <summary>
        /// From here down no member carries DataMember, so none of these values travel with the
        /// contract. After deserialization the lists and strings are null, the nullable ints are
        /// null, and bitClassEdit and bitEdit are false.
        /// </summary>
        public System.ComponentModel.BindingList<String> strAccountClasses { get; set; }

        public String strAccountClass { get; set; }

        public System.ComponentModel.BindingList<String> strAccountGroups { get; set; }

        public String strAccountGroup { get; set; }

        public Nullable<int> intAccType { get; set; }

        public Nullable<int> intAccClass { get; set; }

        public Nullable<int> intGroupCode { get; set; }

        public bool bitClassEdit { get; set; }

        public bool bitEdit { get; set; }
    }

    public class GLSegmentSetupList : System.ComponentModel.BindingList<GLSegmentSetup>
    {
        /// <summary>
        /// BindingList.AddNew calls this override, for example when a bound grid adds a row. The
        /// new item is inserted at index 0 instead of being appended, so it shows as the first row.
        /// </summary>
        protected override object AddNewCore()
        {
            // The constructor gives the new row its own empty account-class and account-group
            // lists.
            GLSegmentSetup item = new GLSegmentSetup();
            // Insert raises ListChanged for position 0, so bound controls place the row at the
            // top.
            this.Insert(0, item);
            return item;
        }
    }
}
