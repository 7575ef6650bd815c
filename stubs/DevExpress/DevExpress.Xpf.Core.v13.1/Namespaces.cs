// Stand-in for DevExpress.Xpf.Core.v13.1 (WPF, compile only): one old view still maps these
// namespaces to the 13.1 assembly without using a type from them.
namespace DevExpress.Xpf.Editors.Converters { internal static class NamespaceAnchor { } }
