// Part of the stand-in for the Crystal Reports engine (CrystalDecisions.CrystalReports.Engine): the
// export of a ReportDocument. It writes what the report was given (the parameters, then each table of
// the data source) in the plainest form of each format: delimited text for CSV and Excel, the data
// set's XML, RTF for Word and rich text, and a text-only PDF. No layout is rendered.
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using CrystalDecisions.Shared;

namespace CrystalDecisions.CrystalReports.Engine
{
    internal static class ReportExport
    {
        /// <summary>
        /// Only the CSV export reads formatOptions; the real engine also applies the options of
        /// other formats, such as a PDF, RTF or Word page range, but this stub ignores them.
        /// </summary>
        internal static void Write(ReportDocument rpt, string file, ExportFormatType format, object formatOptions)
        {
            switch (format)
            {
                case ExportFormatType.CharacterSeparatedValues:
                    var csv = formatOptions as CharacterSeparatedValuesFormatOptions;
                    WriteDelimited(rpt, file, csv == null ? "," : csv.Delimiter, csv == null || csv.ReportSectionsOption == CsvExportSectionsOption.Export);
                    break;
                case ExportFormatType.Excel:
                    // Excel output here is tab-separated UTF-8 text that starts with the
                    // parameters, whereas the real engine writes an Excel workbook.
                    WriteDelimited(rpt, file, "\t", true);
                    break;
                case ExportFormatType.Xml:
                    // This stub writes the data set's own XML plus a ReportParameters table; the
                    // real engine's XML export describes the report's content instead.
                    WriteXml(rpt, file);
                    break;
                case ExportFormatType.RichText:
                case ExportFormatType.WordForWindows:
                    // Word output here is the same plain RTF as rich text, not the Word document
                    // the real engine produces.
                    WriteRtf(rpt, file);
                    break;
                case ExportFormatType.PortableDocFormat:
                    WritePdf(rpt, file);
                    break;
                // Formats the real engine can export, such as HTML, plain text or ExcelRecord,
                // throw NotSupportedException in this stub.
                default:
                    throw new NotSupportedException("Export format " + format);
            }
        }

        private static IEnumerable<DataTable> Tables(ReportDocument rpt)
        {
            return rpt.dataSource == null ? Enumerable.Empty<DataTable>() : rpt.dataSource.Tables.Cast<DataTable>();
        }

        private static string Cell(object v)
        {
            if (v == null || v is DBNull || v is byte[])
            {
                return "";
            }
            var f = v as IFormattable;
            return f != null ? f.ToString(null, CultureInfo.CurrentCulture) : v.ToString();
        }

        /// <summary>The report as rows of cells: the parameters, then each table's header and rows.</summary>
        private static List<string[]> Rows(ReportDocument rpt, bool withParameters)
        {
            var rows = new List<string[]>();
            if (withParameters)
            {
                foreach (ParameterFieldDefinition p in rpt.DataDefinition.ParameterFields)
                {
                    rows.Add(new[] { p.Name, Cell(p.Value) });
                }
                rows.Add(new string[0]);
            }
            foreach (DataTable t in Tables(rpt))
            {
                rows.Add(t.Columns.Cast<DataColumn>().Select(c => c.ColumnName).ToArray());
                foreach (DataRow r in t.Rows)
                {
                    rows.Add(r.ItemArray.Select(Cell).ToArray());
                }
                rows.Add(new string[0]);
            }
            return rows;
        }

        private static void WriteDelimited(ReportDocument rpt, string file, string delimiter, bool withParameters)
        {
            var sb = new StringBuilder();
            foreach (string[] row in Rows(rpt, withParameters))
            {
                sb.Append(string.Join(delimiter, row.Select(c => Quote(c, delimiter)))).Append("\r\n");
            }
            File.WriteAllText(file, sb.ToString(), new UTF8Encoding(true));
        }

        private static string Quote(string c, string delimiter)
        {
            if (c.Contains(delimiter) || c.IndexOfAny(new[] { '"', '\r', '\n' }) >= 0)
            {
                return "\"" + c.Replace("\"", "\"\"") + "\"";
            }
            return c;
        }

        private static void WriteXml(ReportDocument rpt, string file)
        {
            DataSet ds = rpt.dataSource == null ? new DataSet("Report") : rpt.dataSource.Copy();
            DataTable p = ds.Tables.Add("ReportParameters");
            p.Columns.Add("Name");
            p.Columns.Add("Value");
            foreach (ParameterFieldDefinition f in rpt.DataDefinition.ParameterFields)
            {
                p.Rows.Add(f.Name, Cell(f.Value));
            }
            ds.WriteXml(file, XmlWriteMode.IgnoreSchema);
        }

        /// <summary>Each row as one line, its cells padded to the column's width (at most 24).</summary>
        private static List<string> TextLines(ReportDocument rpt)
        {
            var lines = new List<string>();
            List<string[]> rows = Rows(rpt, true);
            int start = 0;
            while (start < rows.Count)
            {
                int end = start;
                while (end < rows.Count && rows[end].Length > 0)
                {
                    end++;
                }
                List<string[]> block = rows.GetRange(start, end - start);
                int cols = block.Count == 0 ? 0 : block.Max(r => r.Length);
                var width = new int[cols];
                foreach (string[] r in block)
                {
                    for (int i = 0; i < r.Length; i++)
                    {
                        width[i] = Math.Min(24, Math.Max(width[i], r[i].Length));
                    }
                }
                foreach (string[] r in block)
                {
                    lines.Add(string.Join(" ", r.Select((c, i) => c.Replace("\r", "").Replace('\n', ' ').PadRight(width[i]))).TrimEnd());
                }
                lines.Add("");
                start = end + 1;
            }
            return lines;
        }

        private static void WriteRtf(ReportDocument rpt, string file)
        {
            var sb = new StringBuilder(@"{\rtf1\ansi\deff0{\fonttbl{\f0\fmodern Courier New;}}\f0\fs16" + "\r\n");
            foreach (string line in TextLines(rpt))
            {
                foreach (char c in line)
                {
                    if (c == '\\' || c == '{' || c == '}')
                    {
                        sb.Append('\\').Append(c);
                    }
                    else if (c > 127)
                    {
                        sb.Append(@"\u").Append((short)c).Append('?');
                    }
                    else
                    {
                        sb.Append(c);
                    }
                }
                sb.Append("\\par\r\n");
            }
            sb.Append('}');
            File.WriteAllText(file, sb.ToString(), Encoding.ASCII);
        }

        /// <summary>A4 landscape pages of 7 pt Courier text; lines longer than a page is wide wrap.</summary>
        private static void WritePdf(ReportDocument rpt, string file)
        {
            const int perLine = 186, perPage = 59;
            var lines = new List<string>();
            foreach (string line in TextLines(rpt))
            {
                for (int i = 0; i == 0 || i < line.Length; i += perLine)
                {
                    lines.Add(line.Substring(i, Math.Min(perLine, line.Length - i)));
                }
            }
            int pages = Math.Max(1, (lines.Count + perPage - 1) / perPage);

            var objects = new List<byte[]>();
            objects.Add(Latin1("<< /Type /Catalog /Pages 2 0 R >>"));
            objects.Add(Latin1("<< /Type /Pages /Kids [" + string.Join(" ", Enumerable.Range(0, pages).Select(k => (4 + 2 * k) + " 0 R")) + "] /Count " + pages + " >>"));
            objects.Add(Latin1("<< /Type /Font /Subtype /Type1 /BaseFont /Courier /Encoding /WinAnsiEncoding >>"));
            for (int k = 0; k < pages; k++)
            {
                var content = new StringBuilder("BT /F1 7 Tf 9 TL 30 574 Td\n");
                foreach (string line in lines.Skip(k * perPage).Take(perPage))
                {
                    content.Append('(').Append(line.Replace("\\", "\\\\").Replace("(", "\\(").Replace(")", "\\)")).Append(") '\n");
                }
                content.Append("ET");
                byte[] stream = Latin1(content.ToString());
                objects.Add(Latin1("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 842 595] /Resources << /Font << /F1 3 0 R >> >> /Contents " + (5 + 2 * k) + " 0 R >>"));
                objects.Add(Latin1("<< /Length " + stream.Length + " >>\nstream\n").Concat(stream).Concat(Latin1("\nendstream")).ToArray());
            }

            using (var ms = new MemoryStream())
            {
                Action<byte[]> put = b => ms.Write(b, 0, b.Length);
                put(Latin1("%PDF-1.4\n"));
                var offsets = new List<long>();
                for (int i = 0; i < objects.Count; i++)
                {
                    offsets.Add(ms.Position);
                    put(Latin1((i + 1) + " 0 obj\n"));
                    put(objects[i]);
                    put(Latin1("\nendobj\n"));
                }
                long xref = ms.Position;
                var sb = new StringBuilder("xref\n0 " + (objects.Count + 1) + "\n0000000000 65535 f \n");
                foreach (long o in offsets)
                {
                    sb.Append(o.ToString("0000000000")).Append(" 00000 n \n");
                }
                sb.Append("trailer\n<< /Size " + (objects.Count + 1) + " /Root 1 0 R >>\nstartxref\n" + xref + "\n%%EOF\n");
                put(Latin1(sb.ToString()));
                File.WriteAllBytes(file, ms.ToArray());
            }
        }

        /// <summary>One byte a character: Latin-1 as is, the euro sign as in WinAnsi, others as '?'.</summary>
        private static byte[] Latin1(string s)
        {
            return s.Select(c => c == '\u20ac' ? (byte)0x80 : c < 256 ? (byte)c : (byte)'?').ToArray();
        }
    }
}
