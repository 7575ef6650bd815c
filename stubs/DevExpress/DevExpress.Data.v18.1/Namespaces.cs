// Stand-in for DevExpress.Data.v18.1: namespaces that the project's C# files import (a using needs the
// namespace to exist) but take no type from.
namespace DevExpress.CodeParser { internal static class NamespaceAnchor { } }
namespace DevExpress.Data.Entity { internal static class NamespaceAnchor { } }
namespace DevExpress.Data.Extensions { internal static class NamespaceAnchor { } }
namespace DevExpress.Data.Helpers { internal static class NamespaceAnchor { } }
namespace DevExpress.Data.Linq { internal static class NamespaceAnchor { } }
namespace DevExpress.Data.Linq.Helpers { internal static class NamespaceAnchor { } }
namespace DevExpress.Data.Mask { internal static class NamespaceAnchor { } }
namespace DevExpress.DataAccess { internal static class NamespaceAnchor { } }
namespace DevExpress.DataAccess.Excel { internal static class NamespaceAnchor { } }
namespace DevExpress.DataProcessing { internal static class NamespaceAnchor { } }
namespace DevExpress.DataProcessing.InMemoryDataProcessor { internal static class NamespaceAnchor { } }
namespace DevExpress.Diagram.Core { internal static class NamespaceAnchor { } }
namespace DevExpress.Docs { internal static class NamespaceAnchor { } }
namespace DevExpress.Office.Utils { internal static class NamespaceAnchor { } }
namespace DevExpress.Pdf { internal static class NamespaceAnchor { } }
namespace DevExpress.Pdf.Native { internal static class NamespaceAnchor { } }
namespace DevExpress.Pdf.Native.BouncyCastle.Utilities { internal static class NamespaceAnchor { } }
namespace DevExpress.Printing { internal static class NamespaceAnchor { } }
namespace DevExpress.Utils.About { internal static class NamespaceAnchor { } }
namespace DevExpress.Utils.Filtering { internal static class NamespaceAnchor { } }
namespace DevExpress.Xpo { internal static class NamespaceAnchor { } }
namespace DevExpress.Xpo.DB.Helpers { internal static class NamespaceAnchor { } }
namespace DevExpress.Xpo.Logger { internal static class NamespaceAnchor { } }
namespace DevExpress.XtraExport { internal static class NamespaceAnchor { } }
namespace DevExpress.XtraPrinting.Native { internal static class NamespaceAnchor { } }
namespace DevExpress.XtraPrinting.ExcelExport { internal static class NamespaceAnchor { } }
