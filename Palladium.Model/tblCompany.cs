namespace Palladium.Model
{
    /// <summary>
    /// The company record (table tblCompany) as the company-options repository hands it on
    /// (CompanyOptionsDB.GetCompanyDetails). No caller reads its columns.
    /// </summary>
    public class tblCompany
    {
    }
}
