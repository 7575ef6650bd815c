// Stand-in for GrapeCity ActiveReports 7: namespaces that C# files of this repository name in `using`
// lines without using a type from them. C# needs each to exist; each holds one empty internal marker.
namespace GrapeCity.ActiveReports.DataDynamics.Formula { internal static class NamespaceMarker { } }
namespace GrapeCity.ActiveReports.Design { internal static class NamespaceMarker { } }
namespace GrapeCity.ActiveReports.Document.Extensibility { internal static class NamespaceMarker { } }
namespace GrapeCity.ActiveReports.Export.Excel.Page { internal static class NamespaceMarker { } }
namespace GrapeCity.ActiveReports.Export.Pdf.Extensibility { internal static class NamespaceMarker { } }
namespace GrapeCity.ActiveReports.Export.Pdf.Page.Annotation { internal static class NamespaceMarker { } }
namespace GrapeCity.ActiveReports.Export.Xls.Section { internal static class NamespaceMarker { } }
namespace GrapeCity.ActiveReports.Extensibility.Rendering { internal static class NamespaceMarker { } }
namespace GrapeCity.ActiveReports.Preview.Controls { internal static class NamespaceMarker { } }
namespace GrapeCity.ActiveReports.Rendering.Formatters { internal static class NamespaceMarker { } }
namespace GrapeCity.ActiveReports.Rendering.IO { internal static class NamespaceMarker { } }
namespace GrapeCity.ActiveReports.Rendering.WinForms { internal static class NamespaceMarker { } }
namespace GrapeCity.ActiveReports.Views.WinForms.Events { internal static class NamespaceMarker { } }
