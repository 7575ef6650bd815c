// Stand-in for DevExpress.Utils.v18.1: namespaces that the project's C# files import (a using needs the
// namespace to exist) but take no type from.
namespace DevExpress.XtraCharts.Designer { internal static class NamespaceAnchor { } }
namespace DevExpress.XtraSpreadsheet { internal static class NamespaceAnchor { } }
