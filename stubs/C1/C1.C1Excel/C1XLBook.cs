// Stand-in for ComponentOne C1.C1Excel (C1XLBook, XLSheet, XLSheetCollection, XLCell), written from
// 001's calls: a book is loaded from a file, sheets are added, cleared and named, a cell takes a
// value or an image, and the book is saved. The work is handed on to ClosedXML (xlsx content,
// whatever the file name's extension).
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using ClosedXML.Excel;

namespace C1.C1Excel
{
    public class C1XLBook : Component
    {
        private XLWorkbook _book = new XLWorkbook();
        private XLSheetCollection _sheets;

        public C1XLBook() { }
        public C1XLBook(IContainer container) : this() { container?.Add(this); }

        public XLSheetCollection Sheets => _sheets ?? (_sheets = new XLSheetCollection(this));

        internal XLWorkbook Workbook => _book;

        public void Load(string fileName)
        {
            // ClosedXML reads the loaded stream again when saving, so it stays open with the book
            _book = new XLWorkbook(new MemoryStream(File.ReadAllBytes(fileName)));
        }

        public void Save(string fileName)
        {
            if (_book.Worksheets.Count == 0) _book.AddWorksheet("Sheet1");
            using (var ms = new MemoryStream())
            {
                _book.SaveAs(ms);
                File.WriteAllBytes(fileName, ms.ToArray());
            }
        }

        public void Clear()
        {
            _book = new XLWorkbook();
        }
    }

    public class XLSheetCollection
    {
        private readonly C1XLBook _owner;
        internal XLSheetCollection(C1XLBook owner) { _owner = owner; }

        public int Count => _owner.Workbook.Worksheets.Count;

        public XLSheet this[int index] => new XLSheet(_owner.Workbook.Worksheet(index + 1));

        public XLSheet this[string name] =>
            _owner.Workbook.TryGetWorksheet(name, out var ws) ? new XLSheet(ws) : null;

        public XLSheet Add(string name)
        {
            if (_owner.Workbook.TryGetWorksheet(name, out var old)) old.Delete();
            return new XLSheet(_owner.Workbook.AddWorksheet(name));
        }

        public XLSheet Add() => new XLSheet(_owner.Workbook.AddWorksheet());

        public void Clear()
        {
            while (_owner.Workbook.Worksheets.Count > 0)
                _owner.Workbook.Worksheet(1).Delete();
        }
    }

    public class XLSheet
    {
        private readonly IXLWorksheet _ws;
        internal XLSheet(IXLWorksheet ws) { _ws = ws; }

        public string Name { get => _ws.Name; set => _ws.Name = value; }

        /// <summary>Cell at zero-based row and column.</summary>
        public XLCell this[int row, int col] => new XLCell(_ws, row, col);
    }

    public class XLCell
    {
        private readonly IXLWorksheet _ws;
        private readonly int _row, _col;
        internal XLCell(IXLWorksheet ws, int row, int col) { _ws = ws; _row = row; _col = col; }

        public object Value
        {
            get
            {
                var v = _ws.Cell(_row + 1, _col + 1).Value;
                if (v.IsBlank) return null;
                if (v.IsNumber) return v.GetNumber();
                if (v.IsBoolean) return v.GetBoolean();
                if (v.IsDateTime) return v.GetDateTime();
                return v.ToString();
            }
            set
            {
                if (value is Image img)
                {
                    var ms = new MemoryStream();
                    img.Save(ms, ImageFormat.Png);
                    ms.Position = 0;
                    _ws.AddPicture(ms).MoveTo(_ws.Cell(_row + 1, _col + 1));
                }
                else
                {
                    _ws.Cell(_row + 1, _col + 1).Value = XLCellValue.FromObject(value);
                }
            }
        }
    }
}
