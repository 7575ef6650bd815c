namespace Palladium.Entities.Workshop
{
    public enum Prospect
    {
        PROSPECT = 0,
    }

    public enum CommonConstants
    {
        FieldType = 0,
    }

}
