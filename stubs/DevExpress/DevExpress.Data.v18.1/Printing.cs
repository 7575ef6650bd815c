// Stand-in for DevExpress.XtraPrinting export options (DevExpress.Printing.v18.1 in the vendor's
// set; kept here with the other non-UI types): the options the export calls are given.
using System;
using System.Collections.Generic;

namespace DevExpress.XtraPrinting
{
    public enum TextExportMode { Value, Text }
    public enum XlsxExportMode { SingleFile, SingleFilePageByPage, DifferentFiles }
    public enum XlsExportMode { SingleFile, SingleFilePageByPage, DifferentFiles }

    public class ExportOptionsBase { }

    public class XlSheetCreatedEventArgs : EventArgs
    {
        public XlSheetCreatedEventArgs(int index, string sheetName) { Index = index; SheetName = sheetName; }
        public int Index { get; }
        public string SheetName { get; set; }
    }
    public delegate void XlSheetCreatedEventHandler(object sender, XlSheetCreatedEventArgs e);

    public class Page { }

    public class PageList : List<Page> { }

    public class Document
    {
        /// <summary>
        /// Pages stays empty here because nothing builds a document, whereas DevExpress fills it
        /// when the printing system creates its document.
        /// </summary>
        public PageList Pages { get; } = new PageList();
    }

    public class PrintingSystemBase
    {
        public Document Document { get; } = new Document();
        /// <summary>
        /// Nothing in this stub raises XlSheetCreated, whereas DevExpress raises it as an XLS or
        /// XLSX export adds a sheet.
        /// </summary>
        public event XlSheetCreatedEventHandler XlSheetCreated;
    }

    public class XlExportOptionsBase : ExportOptionsBase
    {
        public TextExportMode TextExportMode { get; set; } = TextExportMode.Value;
        public bool ShowGridLines { get; set; }
        public string SheetName { get; set; } = "Sheet";
        public bool ExportHyperlinks { get; set; } = true;
    }

    public class XlsExportOptions : XlExportOptionsBase
    {
        public XlsExportOptions() { }
        public XlsExportOptions(TextExportMode textExportMode) { TextExportMode = textExportMode; }
        public XlsExportMode ExportMode { get; set; }
    }

    public class XlsxExportOptions : XlExportOptionsBase
    {
        public XlsxExportOptions() { }
        public XlsxExportOptions(TextExportMode textExportMode) { TextExportMode = textExportMode; }
        public XlsxExportMode ExportMode { get; set; }
    }
}

namespace DevExpress.XtraEditors.DXErrorProvider
{
    public enum ErrorType { None, Default, Information, Warning, Critical, User1, User2, User3, User4, User5, User6, User7, User8, User9 }
}

namespace DevExpress.Export
{
    public enum ExportType { Default, DataAware, WYSIWYG }
}

namespace DevExpress.XtraPivotGrid
{
    public class PivotXlsxExportOptions : DevExpress.XtraPrinting.XlsxExportOptions
    {
        public DevExpress.Export.ExportType ExportType { get; set; }
    }
}
