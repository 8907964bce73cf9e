// Stand-in for Infragistics.Documents.Excel and the grid's Excel exporter
// (Infragistics.Win.UltraWinGrid.ExcelExport): a workbook of worksheets whose rows hold cell values,
// saved as an Excel 2003 XML spreadsheet (SpreadsheetML), which spreadsheet programs open also
// under an .xls name. The exporter writes the grid's visible column captions and its rows.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using System.Xml;

namespace Infragistics.Documents.Excel
{
    public enum ExcelDefaultableBoolean { Default, True, False }
    public enum VerticalCellAlignment { Default, Top, Center, Bottom }

    public class Workbook
    {
        public WorksheetCollection Worksheets { get; } = new WorksheetCollection();

        public void Save(string fileName)
        {
            var settings = new XmlWriterSettings { Indent = true, Encoding = new UTF8Encoding(false) };
            using (var w = XmlWriter.Create(fileName, settings))
            {
                const string ss = "urn:schemas-microsoft-com:office:spreadsheet";
                w.WriteProcessingInstruction("mso-application", "progid=\"Excel.Sheet\"");
                w.WriteStartElement("", "Workbook", ss);
                w.WriteAttributeString("xmlns", "ss", null, ss);
                w.WriteStartElement("", "Styles", ss);
                var styles = new List<WorksheetCellFormat>();
                foreach (var sheet in Worksheets)
                    foreach (var row in sheet.Rows.All)
                        if (row.HasFormat) { row.StyleId = "s" + styles.Count; styles.Add(row.CellFormat); }
                for (int i = 0; i < styles.Count; i++)
                {
                    var f = styles[i];
                    w.WriteStartElement("", "Style", ss);
                    w.WriteAttributeString("ss", "ID", ss, "s" + i);
                    if (f.VerticalAlignment != VerticalCellAlignment.Default)
                    {
                        w.WriteStartElement("", "Alignment", ss);
                        w.WriteAttributeString("ss", "Vertical", ss, f.VerticalAlignment.ToString());
                        w.WriteEndElement();
                    }
                    w.WriteStartElement("", "Font", ss);
                    if (f.Font.Bold == ExcelDefaultableBoolean.True) w.WriteAttributeString("ss", "Bold", ss, "1");
                    if (f.Font.Height > 0) w.WriteAttributeString("ss", "Size", ss, (f.Font.Height / 20.0).ToString(CultureInfo.InvariantCulture));
                    w.WriteEndElement();
                    w.WriteEndElement();
                }
                w.WriteEndElement();
                foreach (var sheet in Worksheets)
                {
                    w.WriteStartElement("", "Worksheet", ss);
                    w.WriteAttributeString("ss", "Name", ss, sheet.Name);
                    w.WriteStartElement("", "Table", ss);
                    int next = 0;
                    foreach (var row in sheet.Rows.All)
                    {
                        w.WriteStartElement("", "Row", ss);
                        if (row.Index != next) w.WriteAttributeString("ss", "Index", ss, (row.Index + 1).ToString());
                        next = row.Index + 1;
                        if (row.Height > 0) w.WriteAttributeString("ss", "Height", ss, (row.Height / 20.0).ToString(CultureInfo.InvariantCulture));
                        if (row.StyleId != null) w.WriteAttributeString("ss", "StyleID", ss, row.StyleId);
                        int nextCell = 0;
                        foreach (var cell in row.Cells.All)
                        {
                            w.WriteStartElement("", "Cell", ss);
                            if (cell.Key != nextCell) w.WriteAttributeString("ss", "Index", ss, (cell.Key + 1).ToString());
                            nextCell = cell.Key + 1;
                            if (row.StyleId != null) w.WriteAttributeString("ss", "StyleID", ss, row.StyleId);
                            w.WriteStartElement("", "Data", ss);
                            var v = cell.Value.Value;
                            // Only these numeric types become Number cells, and any other value, a
                            // bool included, is written as a String, whereas an Infragistics
                            // workbook keeps a bool as a boolean cell.
                            bool number = v is int || v is long || v is short || v is decimal || v is double || v is float || v is byte;
                            w.WriteAttributeString("ss", "Type", ss, number ? "Number" : "String");
                            // A DateTime is written as text in a fixed pattern, so the sheet gets
                            // a string rather than the date value an Infragistics workbook stores.
                            w.WriteString(number ? Convert.ToString(v, CultureInfo.InvariantCulture) : v is DateTime ? ((DateTime)v).ToString("yyyy-MM-dd HH:mm:ss") : Convert.ToString(v));
                            w.WriteEndElement();
                            w.WriteEndElement();
                        }
                        w.WriteEndElement();
                    }
                    w.WriteEndElement();
                    w.WriteEndElement();
                }
                w.WriteEndElement();
            }
        }
    }

    public class WorksheetCollection : List<Worksheet>
    {
        public Worksheet Add(string name)
        {
            var sheet = new Worksheet(name);
            Add(sheet);
            return sheet;
        }
    }

    public class Worksheet
    {
        internal Worksheet(string name) { Name = name; }
        public string Name { get; }
        public WorksheetRowCollection Rows { get; } = new WorksheetRowCollection();
    }

    public class WorksheetRowCollection
    {
        readonly SortedDictionary<int, WorksheetRow> rows = new SortedDictionary<int, WorksheetRow>();
        internal IEnumerable<WorksheetRow> All { get { return rows.Values; } }
        public WorksheetRow this[int index]
        {
            get
            {
                WorksheetRow row;
                if (!rows.TryGetValue(index, out row)) rows[index] = row = new WorksheetRow(index);
                return row;
            }
        }
    }

    public class WorksheetRow
    {
        WorksheetCellFormat format;
        internal WorksheetRow(int index) { Index = index; }
        internal string StyleId { get; set; }
        internal bool HasFormat { get { return format != null; } }
        public int Index { get; }
        public int Height { get; set; }
        public WorksheetCellFormat CellFormat { get { return format ?? (format = new WorksheetCellFormat()); } }
        public WorksheetCellCollection Cells { get; } = new WorksheetCellCollection();
    }

    public class WorksheetCellCollection
    {
        readonly SortedDictionary<int, WorksheetCell> cells = new SortedDictionary<int, WorksheetCell>();
        internal IEnumerable<KeyValuePair<int, WorksheetCell>> All { get { return cells.Where(c => c.Value.Value != null && c.Value.Value != DBNull.Value); } }
        public WorksheetCell this[int index]
        {
            get
            {
                WorksheetCell cell;
                if (!cells.TryGetValue(index, out cell)) cells[index] = cell = new WorksheetCell();
                return cell;
            }
        }
    }

    public class WorksheetCell
    {
        public object Value { get; set; }
    }

    public class WorksheetCellFormat
    {
        public VerticalCellAlignment VerticalAlignment { get; set; }
        public WorkbookFont Font { get; } = new WorkbookFont();
    }

    public class WorkbookFont
    {
        public ExcelDefaultableBoolean Bold { get; set; }
        public int Height { get; set; }
    }
}

namespace Infragistics.Win.UltraWinGrid.ExcelExport
{
    using Infragistics.Documents.Excel;

    public class UltraGridExcelExporter : Component
    {
        public UltraGridExcelExporter(IContainer container) { container?.Add(this); }

        // Writes the visible columns' captions at (startRow, startColumn) and the rows under them.
        public Worksheet Export(UltraGrid grid, Worksheet worksheet, int startRow, int startColumn)
        {
            // Only the visible columns' captions and values are written, in display order and
            // without formats, styles or column widths, whereas the Infragistics exporter also
            // carries the grid's appearances and column widths into the sheet.
            var columns = grid.Columns.Cast<DataGridViewColumn>().Where(c => c.Visible).OrderBy(c => c.DisplayIndex).ToList();
            for (int i = 0; i < columns.Count; i++) worksheet.Rows[startRow].Cells[startColumn + i].Value = columns[i].HeaderText;
            int r = startRow + 1;
            foreach (var row in grid.Rows)
            {
                for (int i = 0; i < columns.Count; i++) worksheet.Rows[r].Cells[startColumn + i].Value = row.Cells[columns[i].Name].Value;
                r++;
            }
            return worksheet;
        }
    }
}
