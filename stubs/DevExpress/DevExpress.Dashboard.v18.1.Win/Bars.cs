// Stand-in for DevExpress.DashboardWin.Bars (DevExpress.Dashboard.v18.1.Win): the dashboard designer's
// file and data-source commands as ribbon bar items.
using DevExpress.XtraBars;

namespace DevExpress.DashboardWin.Bars
{
    /// <summary>
    /// These items have empty bodies and run no designer command when clicked, unlike DevExpress's
    /// items, which carry out the dashboard designer's commands.
    /// </summary>
    public class FileNewBarItem : BarButtonItem { }
    public class FileOpenBarItem : BarButtonItem { }
    public class FileSaveBarItem : BarButtonItem { }
    public class FileSaveAsBarItem : BarButtonItem { }
    public class NewDataSourceBarItem : BarButtonItem { }
    public class EditObjectDataSourceBarItem : BarButtonItem { }
    public class EditExcelDataSourceBarItem : BarButtonItem { }
    public class EditEFDataSourceBarItem : BarButtonItem { }
    public class RenameDataSourceBarItem : BarButtonItem { }
    public class DeleteDataSourceBarItem : BarButtonItem { }
    public class EditSqlConnectionBarItem : BarButtonItem { }
    public class EditOlapConnectionBarItem : BarButtonItem { }
    public class EditExtractSourceConnectionBarItem : BarButtonItem { }
    public class EditExtractSourceBarItem : BarButtonItem { }
}
