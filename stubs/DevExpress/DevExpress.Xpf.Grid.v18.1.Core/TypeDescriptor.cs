// Stand-in for DevExpress.Xpf.Grid.v18.1.Core (WPF, compile only): the XAML of the views names its
// DevExpress.Xpf.Grid.TypeDescriptor namespace without using a type from it.
namespace DevExpress.Xpf.Grid.TypeDescriptor { internal static class NamespaceAnchor { } }
