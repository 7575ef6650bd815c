// Stand-in for DevExpress.XtraRichEdit.v18.1: namespaces that the project's C# files import (a using needs the
// namespace to exist) but take no type from.
namespace DevExpress.XtraRichEdit.API.Native { internal static class NamespaceAnchor { } }
namespace DevExpress.XtraRichEdit.Commands { internal static class NamespaceAnchor { } }
namespace DevExpress.XtraRichEdit.Layout { internal static class NamespaceAnchor { } }
namespace DevExpress.XtraRichEdit.Localization { internal static class NamespaceAnchor { } }
namespace DevExpress.XtraRichEdit.Model { internal static class NamespaceAnchor { } }
