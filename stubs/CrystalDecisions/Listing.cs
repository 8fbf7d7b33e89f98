// Stand-in for Crystal Reports' rendering: the plain listing of a report and a minimal PDF of it.
using System;
using System.Collections.Generic;
using System.Configuration;
using System.Data;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using CrystalDecisions.Shared;

namespace CrystalDecisions.CrystalReports.Engine
{
    /// <summary>Builds the listing that the viewer shows and export and print write.</summary>
    internal static class Listing
    {
        #region Settings
        /// <summary>A setting from the environment, else from appSettings, else ~/.config/Obberen/strDefault.</summary>
        internal static string Setting(string strKey, string strDefault)
        {
            string strValue = Environment.GetEnvironmentVariable(strKey);
            if (string.IsNullOrEmpty(strValue)) strValue = ConfigurationManager.AppSettings[strKey];
            if (string.IsNullOrEmpty(strValue))
                strValue = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Obberen", strDefault);
            return strValue;
        }

        /// <summary>A file name that is new in the folder, so repeated prints keep each listing.</summary>
        internal static string NewFilePath(string strFolder, string strName, string strExt)
        {
            string strBase = Path.Combine(strFolder, strName + "_" + DateTime.Now.ToString("yyyyMMddHHmmssfff"));
            string strPath = strBase + strExt;
            for (int i = 1; File.Exists(strPath); i++) strPath = strBase + "_" + i + strExt;
            return strPath;
        }
        #endregion

        #region Listing
        internal static string Text(object objValue)
        {
            if (objValue == null || objValue is DBNull) return "";
            if (objValue is DateTime dteValue) return dteValue.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture);
            if (objValue is byte[] bytValue) return "[" + bytValue.Length + " bytes]";
            return Convert.ToString(objValue, CultureInfo.InvariantCulture);
        }

        /// <summary>Columns are padded to a common width (at most 40) so the rows line up in a fixed font.</summary>
        internal static List<string> Lines(string strReport, ParameterFields pfFields, List<DataTable> lstTables)
        {
            // Crystal Reports prints only the fields placed in the report's designed sections,
            // with its formulas and grouping. This listing instead has no sections and dumps every
            // column of every row of each table handed in.
            var lstLines = new List<string> { "Report: " + strReport };
            foreach (ParameterField pfField in pfFields)
                lstLines.Add("Parameter " + pfField.Name + ": " + string.Join(", ", pfField.CurrentValues.Select(Text)));
            foreach (DataTable dtTable in lstTables)
            {
                lstLines.Add("");
                lstLines.Add("Table " + dtTable.TableName + " (" + dtTable.Rows.Count + " rows)");
                var lstRows = new List<string[]> { dtTable.Columns.Cast<DataColumn>().Select(c => c.ColumnName).ToArray() };
                foreach (DataRow drRow in dtTable.Rows)
                    lstRows.Add(drRow.RowState == DataRowState.Deleted ? new[] { "(deleted)" } : drRow.ItemArray.Select(Text).ToArray());
                int[] nWidths = new int[dtTable.Columns.Count];
                foreach (string[] strCells in lstRows)
                    for (int i = 0; i < strCells.Length; i++) nWidths[i] = Math.Min(40, Math.Max(nWidths[i], strCells[i].Length));
                foreach (string[] strCells in lstRows)
                    lstLines.Add(string.Join(" | ", strCells.Select((s, i) => s.PadRight(nWidths[i]))).TrimEnd());
            }
            return lstLines;
        }
        #endregion

        #region PDF
        /// <summary>
        /// A plain PDF of the lines: landscape Letter pages in Courier 8pt, 56 lines a page, long lines
        /// wrapped at 150 characters. Text outside Latin-1 shows as '?'.
        /// </summary>
        internal static byte[] ToPdf(List<string> lstLines)
        {
            const int nPerLine = 150, nPerPage = 56;
            var lstWrapped = new List<string>();
            foreach (string strLine in lstLines)
            {
                int nPos = 0;
                do { lstWrapped.Add(strLine.Substring(nPos, Math.Min(nPerLine, strLine.Length - nPos))); nPos += nPerLine; }
                while (nPos < strLine.Length);
            }
            int nPages = Math.Max(1, (lstWrapped.Count + nPerPage - 1) / nPerPage);
            var lstObjects = new List<string>
            {
                "<< /Type /Catalog /Pages 2 0 R >>",
                "<< /Type /Pages /Count " + nPages + " /Kids [" + string.Join(" ", Enumerable.Range(0, nPages).Select(p => (4 + 2 * p) + " 0 R")) + "] >>",
                "<< /Type /Font /Subtype /Type1 /BaseFont /Courier /Encoding /WinAnsiEncoding >>"
            };
            for (int p = 0; p < nPages; p++)
            {
                var sbContent = new StringBuilder("BT /F1 8 Tf 9.6 TL 36 570 Td\n");
                foreach (string strLine in lstWrapped.Skip(p * nPerPage).Take(nPerPage))
                    sbContent.Append('(').Append(strLine.Replace("\\", "\\\\").Replace("(", "\\(").Replace(")", "\\)")).Append(") Tj T*\n");
                sbContent.Append("ET");
                lstObjects.Add("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 792 612] /Resources << /Font << /F1 3 0 R >> >> /Contents " + (5 + 2 * p) + " 0 R >>");
                lstObjects.Add("<< /Length " + sbContent.Length + " >>\nstream\n" + sbContent + "\nendstream");
            }
            var sbPdf = new StringBuilder("%PDF-1.4\n");
            var lstOffsets = new List<int>();
            for (int i = 0; i < lstObjects.Count; i++)
            {
                lstOffsets.Add(sbPdf.Length);
                sbPdf.Append(i + 1).Append(" 0 obj\n").Append(lstObjects[i]).Append("\nendobj\n");
            }
            int nXref = sbPdf.Length;
            sbPdf.Append("xref\n0 ").Append(lstObjects.Count + 1).Append("\n0000000000 65535 f \n");
            foreach (int nOffset in lstOffsets) sbPdf.Append(nOffset.ToString("D10")).Append(" 00000 n \n");
            sbPdf.Append("trailer\n<< /Size ").Append(lstObjects.Count + 1).Append(" /Root 1 0 R >>\nstartxref\n").Append(nXref).Append("\n%%EOF\n");
            // One byte per character, so the string lengths above are the byte offsets.
            return Encoding.GetEncoding("ISO-8859-1").GetBytes(sbPdf.ToString().Select(c => c > '\u00ff' ? '?' : c).ToArray());
        }
        #endregion
    }
}
