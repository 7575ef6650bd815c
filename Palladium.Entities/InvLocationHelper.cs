namespace Palladium.Entities
{
    /// <summary>
    /// An inventory location as the locations screen hands it to the save: the location, its old
    /// name when edited, and the users allowed in it when security is on (comma list, trailing comma).
    /// </summary>
    public class InvLocationHelper
    {
        public InventoryLocationEntity invlocationEntity { get; set; }
        public string oldInvLocationName { get; set; }
        public bool isEdit { get; set; }
        public bool chkEnableSecurity { get; set; }
        public int allowedUserCount { get; set; }
        public string allowedUserCommaSeprated { get; set; }
    }
}
