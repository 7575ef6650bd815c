// Stand-in for DevExpress.Dashboard.v18.1.Win: namespaces that the project's C# files import (a using needs the
// namespace to exist) but take no type from.
namespace DevExpress.Dashboard.Designer { internal static class NamespaceAnchor { } }
