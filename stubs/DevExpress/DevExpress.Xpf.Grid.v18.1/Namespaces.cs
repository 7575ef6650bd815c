// Stand-in for DevExpress.Xpf.Grid.v18.1: namespaces that the project's C# files import (a using needs the
// namespace to exist) but take no type from.
namespace DevExpress.Xpf.Grid.DragDrop { internal static class NamespaceAnchor { } }
namespace DevExpress.Xpf.Grid.Native { internal static class NamespaceAnchor { } }
namespace DevExpress.Xpf.Grid.TreeList { internal static class NamespaceAnchor { } }
namespace DevExpress.Xpf.Grid.TreeList.Internal { internal static class NamespaceAnchor { } }
