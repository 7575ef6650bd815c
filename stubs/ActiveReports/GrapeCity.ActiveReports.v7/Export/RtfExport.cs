// Stand-in for GrapeCity ActiveReports 7: Word (RTF) export of a report document
// (GrapeCity.ActiveReports.Export.Word.Section.RtfExport): the texts of each page, line by line, as RTF.
using System.IO;
using System.Linq;
using System.Text;
using GrapeCity.ActiveReports.Document;
using GrapeCity.ActiveReports.Document.Section;

namespace GrapeCity.ActiveReports.Export.Word.Section
{
    public class RtfExport
    {
        public void Export(SectionDocument document, string filePath)
        {
            using (var fs = File.Create(filePath)) Export(document, fs);
        }

        public void Export(SectionDocument document, Stream stream)
        {
            // Every text is set in Arial at 9 pt (RTF's \fs counts half-points, so \fs18 is 9 pt),
            // whatever each item's own font family and size; ActiveReports keeps the report's
            // fonts in its RTF.
            var sb = new StringBuilder(@"{\rtf1\ansi\deff0{\fonttbl{\f0 Arial;}}\fs18 ");
            for (int i = 0; i < document.Pages.Count; i++)
            {
                if (i > 0) sb.Append(@"\page ");
                var texts = document.Pages[i].Items.OfType<TextItem>().Where(t => !string.IsNullOrEmpty(t.Text));
                foreach (var line in texts.GroupBy(t => System.Math.Round(t.Bounds.Top, 2)).OrderBy(g => g.Key))
                {
                    foreach (var t in line.OrderBy(x => x.Bounds.Left))
                    {
                        if (t.Style.Bold) sb.Append(@"\b ");
                        sb.Append(Escape(t.Text)).Append(@"\tab ");
                        if (t.Style.Bold) sb.Append(@"\b0 ");
                    }
                    sb.Append(@"\par ");
                }
            }
            sb.Append('}');
            var bytes = Encoding.ASCII.GetBytes(sb.ToString());
            stream.Write(bytes, 0, bytes.Length);
        }

        private static string Escape(string s)
        {
            var sb = new StringBuilder();
            foreach (var ch in s)
            {
                if (ch == '\\' || ch == '{' || ch == '}') sb.Append('\\').Append(ch);
                else if (ch == '\n') sb.Append(@"\line ");
                else if (ch == '\r') continue;
                else if (ch > 127) sb.Append(@"\u").Append((int)ch).Append('?');
                else sb.Append(ch);
            }
            return sb.ToString();
        }
    }
}
