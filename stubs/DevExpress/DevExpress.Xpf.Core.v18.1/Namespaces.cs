// Stand-in for DevExpress.Xpf.Core.v18.1: namespaces that the project's C# files import (a using needs the
// namespace to exist) but take no type from.
namespace DevExpress.Xpf { internal static class NamespaceAnchor { } }
namespace DevExpress.Xpf.Core.Commands { internal static class NamespaceAnchor { } }
namespace DevExpress.Xpf.Core.DataSources { internal static class NamespaceAnchor { } }
namespace DevExpress.Xpf.Core.Native { internal static class NamespaceAnchor { } }
namespace DevExpress.Xpf.Core.ValidationRules { internal static class NamespaceAnchor { } }
namespace DevExpress.Xpf.Dialogs { internal static class NamespaceAnchor { } }
namespace DevExpress.Xpf.Docking.Base { internal static class NamespaceAnchor { } }
namespace DevExpress.Xpf.Docking.Helpers { internal static class NamespaceAnchor { } }
namespace DevExpress.Xpf.Editors.Helpers { internal static class NamespaceAnchor { } }
namespace DevExpress.Xpf.Editors.Settings.Native { internal static class NamespaceAnchor { } }
namespace DevExpress.Xpf.Editors.Validation { internal static class NamespaceAnchor { } }
namespace DevExpress.Xpf.PivotGrid.Internal { internal static class NamespaceAnchor { } }
namespace DevExpress.Xpf.PivotGrid.Internal.DataSources.OLAP.Metadata { internal static class NamespaceAnchor { } }
namespace DevExpress.Xpf.PivotGrid.Printing.Native { internal static class NamespaceAnchor { } }
namespace DevExpress.Xpf.PivotGrid.QueryMode { internal static class NamespaceAnchor { } }
