using System.Collections.Generic;
using System.Linq;
using Palladium.BusinessService;

namespace Palladium.ViewModels.HelperClasses
{
    /// <summary>
    /// The company's active departments as two lists in the same order: their codes, and the
    /// "code - description" texts the department combo boxes show (tblDepartments).
    /// </summary>
    public static class LookupEntities
    {
        public static List<string> DepartmentDescList => new CommonService().GetAllDepartments().ToList();

        public static List<int> DepartmentList => DepartmentDescList.Select(d => int.Parse(d.Substring(0, d.IndexOf(" - ")))).ToList();
    }
}
