namespace Palladium.Common.Resources
{
    /// <summary>Texts the views share.</summary>
    public static class CommonResource
    {
        /// <summary>
        /// The grid layout a picker starts from when the user has no saved layout, or asks for the
        /// default again: no column changes and no filter, so the columns stay as the view lays them out.
        /// </summary>
        public static string InvPickerDefaultLayout => "<GridLayout ActiveFilterString=\"\" />";
    }
}
