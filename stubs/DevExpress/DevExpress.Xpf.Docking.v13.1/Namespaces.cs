// Stand-in for DevExpress.Xpf.Docking.v13.1 (WPF, compile only): one old view still maps this
// namespace to the 13.1 assembly without using a type from it.
namespace DevExpress.Xpf.Docking.Themes { internal static class Namespace131Anchor { } }
