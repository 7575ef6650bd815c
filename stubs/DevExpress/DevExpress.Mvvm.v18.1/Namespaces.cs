// Stand-in for DevExpress.Mvvm.v18.1: namespaces that the project's C# files import (a using needs the
// namespace to exist) but take no type from.
namespace DevExpress.Mvvm.DataAnnotations { internal static class NamespaceAnchor { } }
namespace DevExpress.Mvvm.Native { internal static class NamespaceAnchor { } }
namespace DevExpress.Mvvm.POCO { internal static class NamespaceAnchor { } }
