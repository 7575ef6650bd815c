namespace Palladium.Entities.Workshop
{
    public enum Prospect
    {
        PROSPECT = 0,
    }

    public static class CommonConstants
    {
        // A user-defined field's type, as the ID of its row in tblFieldTypeMaster (3 'List').
        public enum FieldType
        {
            ComboBox = 3,
        }
    }

}
