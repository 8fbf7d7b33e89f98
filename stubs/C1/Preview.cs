// Stand-in for ComponentOne Preview for WinForms exporters (C1.C1Preview.Export): PdfExporter and RtfExporter write a document's text lines to a file.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using C1.Win.Olap;

namespace C1.C1Preview.Export
{
    /// <summary>Takes the document to export; ShowOptions is kept, no options dialog is shown.</summary>
    public abstract class Exporter
    {
        public object Document { get; set; }
        public bool ShowOptions { get; set; }

        /// <summary>The document's title line followed by its grid rows (an OLAP print document is what the callers hand in).</summary>
        internal List<string> Lines()
        {
            var doc = Document as C1OlapPrintDocument ?? throw new InvalidOperationException("Document is not set.");
            var lst = new List<string> { doc.Title, "" };
            lst.AddRange(doc.GetLines());
            return lst;
        }
        public abstract void Export(string fileName);
    }

    /// <summary>A plain PDF: Courier 8pt text, 70 lines to an A4 page.</summary>
    public class PdfExporter : Exporter
    {
        public override void Export(string fileName)
        {
            const int LINES = 70;
            List<string> lst = Lines();
            var pages = Enumerable.Range(0, Math.Max(1, (lst.Count + LINES - 1) / LINES)).Select(p => lst.Skip(p * LINES).Take(LINES).ToList()).ToList();
            var objs = new List<string> { "<< /Type /Catalog /Pages 2 0 R >>", null, "<< /Type /Font /Subtype /Type1 /BaseFont /Courier /Encoding /WinAnsiEncoding >>" };
            var kids = new List<string>();
            foreach (var page in pages)
            {
                var sb = new StringBuilder("BT /F1 8 Tf 10 TL 30 810 Td\n");
                foreach (string line in page) sb.Append('(').Append(Escape(line)).Append(") Tj T*\n");
                sb.Append("ET");
                objs.Add($"<< /Length {Encoding.ASCII.GetByteCount(sb.ToString())} >>\nstream\n{sb}\nendstream");
                objs.Add($"<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Resources << /Font << /F1 3 0 R >> >> /Contents {objs.Count} 0 R >>");
                kids.Add($"{objs.Count} 0 R");
            }
            objs[1] = $"<< /Type /Pages /Kids [{string.Join(" ", kids)}] /Count {kids.Count} >>";
            var sbPdf = new StringBuilder("%PDF-1.4\n");
            var offsets = new List<int>();
            for (int i = 0; i < objs.Count; i++) { offsets.Add(sbPdf.Length); sbPdf.Append($"{i + 1} 0 obj\n{objs[i]}\nendobj\n"); }
            int intXref = sbPdf.Length;
            sbPdf.Append($"xref\n0 {objs.Count + 1}\n0000000000 65535 f \n");
            foreach (int o in offsets) sbPdf.Append($"{o:D10} 00000 n \n");
            sbPdf.Append($"trailer\n<< /Size {objs.Count + 1} /Root 1 0 R >>\nstartxref\n{intXref}\n%%EOF\n");
            File.WriteAllBytes(fileName, Encoding.ASCII.GetBytes(sbPdf.ToString()));
        }

        static string Escape(string s) => new string(s.Select(ch => ch > 126 ? '?' : ch).ToArray()).Replace("\\", "\\\\").Replace("(", "\\(").Replace(")", "\\)");
    }

    /// <summary>RTF text, one paragraph per line in Courier New.</summary>
    public class RtfExporter : Exporter
    {
        public override void Export(string fileName)
        {
            var sb = new StringBuilder("{\\rtf1\\ansi{\\fonttbl{\\f0 Courier New;}}\\f0\\fs16\n");
            foreach (string line in Lines())
            {
                foreach (char ch in line)
                    sb.Append(ch == '\\' || ch == '{' || ch == '}' ? "\\" + ch : ch > 127 ? $"\\u{(int)ch}?" : ch.ToString());
                sb.Append("\\par\n");
            }
            sb.Append('}');
            File.WriteAllText(fileName, sb.ToString(), Encoding.ASCII);
        }
    }
}
