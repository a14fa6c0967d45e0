// Part of the Crystal Reports stand-in: writes text lines as a plain PDF (Courier, landscape
// Letter pages), long lines wrapped.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;

namespace CrystalDecisions.CrystalReports.Engine
{
    internal static class PdfWriter
    {
        private const int FontSize = 7, Leading = 9, PageWidth = 792, PageHeight = 612, Margin = 36;
        private static readonly int CharsPerLine = (int)((PageWidth - 2 * Margin) / (FontSize * 0.6));
        private static readonly int LinesPerPage = (PageHeight - 2 * Margin) / Leading;

        /// <summary>
        /// Crystal's PDF export draws the report's designed layout, but this stub writes only the
        /// given text lines in 7-point Courier, cut at the line width and split into landscape
        /// Letter pages.
        /// </summary>
        public static void Write(Stream stream, string title, IEnumerable<string> lines)
        {
            var wrapped = new List<string>();
            foreach (string line in lines)
            {
                string rest = line;
                do
                {
                    wrapped.Add(rest.Length > CharsPerLine ? rest.Substring(0, CharsPerLine) : rest);
                    rest = rest.Length > CharsPerLine ? rest.Substring(CharsPerLine) : "";
                } while (rest.Length > 0);
            }
            var pages = new List<List<string>>();
            for (int i = 0; i < Math.Max(1, wrapped.Count); i += LinesPerPage)
                pages.Add(wrapped.Skip(i).Take(LinesPerPage).ToList());

            // Objects: 1 catalog, 2 page tree, 3 font, 4 info, then a page and its content per page.
            var objects = new List<string>();
            objects.Add("<< /Type /Catalog /Pages 2 0 R >>");
            objects.Add("<< /Type /Pages /Kids [" + string.Join(" ", pages.Select((p, i) => (5 + 2 * i) + " 0 R")) + "] /Count " + pages.Count + " >>");
            objects.Add("<< /Type /Font /Subtype /Type1 /BaseFont /Courier /Encoding /WinAnsiEncoding >>");
            objects.Add("<< /Title (" + Escape(title) + ") /Producer (CrystalDecisions stand-in) >>");
            foreach (List<string> page in pages)
            {
                var content = new StringBuilder();
                content.Append("BT /F1 " + FontSize + " Tf " + Leading + " TL " + Margin + " " + (PageHeight - Margin - FontSize) + " Td\n");
                foreach (string l in page)
                    content.Append("(" + Escape(l) + ") Tj T*\n");
                content.Append("ET");
                objects.Add("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 " + PageWidth + " " + PageHeight + "] /Resources << /Font << /F1 3 0 R >> >> /Contents " + (objects.Count + 2) + " 0 R >>");
                objects.Add("<< /Length " + Latin1.GetByteCount(content.ToString()) + " >>\nstream\n" + content + "\nendstream");
            }

            var offsets = new List<long>();
            var output = new MemoryStream();
            Put(output, "%PDF-1.4\n");
            for (int i = 0; i < objects.Count; i++)
            {
                offsets.Add(output.Length);
                Put(output, (i + 1) + " 0 obj\n" + objects[i] + "\nendobj\n");
            }
            long xref = output.Length;
            var tail = new StringBuilder("xref\n0 " + (objects.Count + 1) + "\n0000000000 65535 f \n");
            foreach (long o in offsets) tail.Append(o.ToString("D10", CultureInfo.InvariantCulture) + " 00000 n \n");
            tail.Append("trailer\n<< /Size " + (objects.Count + 1) + " /Root 1 0 R /Info 4 0 R >>\nstartxref\n" + xref + "\n%%EOF\n");
            Put(output, tail.ToString());
            output.WriteTo(stream);
        }

        private static readonly Encoding Latin1 = Encoding.GetEncoding(28591);

        private static void Put(Stream s, string text) { byte[] b = Latin1.GetBytes(text); s.Write(b, 0, b.Length); }

        private static string Escape(string s)
        {
            var sb = new StringBuilder();
            foreach (char c in s ?? "")
            {
                if (c == '\\' || c == '(' || c == ')') sb.Append('\\').Append(c);
                else if (c < 32 || c > 255) sb.Append('?');
                else sb.Append(c);
            }
            return sb.ToString();
        }
    }
}
