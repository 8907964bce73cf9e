// Stand-in for ComponentOne's C1TrueDBGrid (a vendor grid that can't be had here): the members the
// project calls, on top of the Windows Forms DataGridView. Columns are declared with C1DataColumn,
// laid out through Splits(0).DisplayColumns and bound with SetDataBinding; Bookmark is the current
// row's index in the bound view.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace C1.Win.C1TrueDBGrid
{
    public enum VisualStyle { Custom, System, Office2003, Office2007Blue, Office2007Black, Office2007Silver }
    public enum MarqueeEnum { FixedSingle, DottedCellBorder, SolidCellBorder, HighlightCell, HighlightRow, HighlightRowRaiseCell, NoMarquee, FloatingEditor, DottedRowBorder }
    public enum AlignHorzEnum { General, Near, Center, Far, Justify }
    public enum AlignVertEnum { Top, Center, Bottom }

    public class Style
    {
        public AlignHorzEnum HorizontalAlignment { get; set; }
        public AlignVertEnum VerticalAlignment { get; set; }
        public Color BackColor { get; set; }
    }

    public class C1DataColumn
    {
        public C1DataColumn(string caption, string dataField, Type dataType)
        {
            Caption = caption; DataField = dataField; DataType = dataType;
        }
        public string Caption { get; set; }
        public string DataField { get; set; }
        public Type DataType { get; set; }
    }

    public class C1DataColumnCollection : Collection<C1DataColumn> { }

    public class C1DisplayColumn
    {
        public bool AllowSizing { get; set; }
        /// <summary>
        /// Width, Visible and AllowSizing are read only when SetDataBinding builds the columns, so
        /// changing them afterwards shows nothing until the grid is bound again; the vendor grid
        /// applies them at once.
        /// </summary>
        public int Width { get; set; } = 100;
        public bool Visible { get; set; } = true;
        /// <summary>
        /// HeadingStyle and Style are kept here but never applied to the grid's headers or cells.
        /// </summary>
        public Style HeadingStyle { get; } = new Style();
        public Style Style { get; } = new Style();
    }

    public class Split
    {
        private readonly Dictionary<C1DataColumn, C1DisplayColumn> _displayColumns = new Dictionary<C1DataColumn, C1DisplayColumn>();

        public C1DisplayColumn DisplayColumns(C1DataColumn column)
        {
            if (!_displayColumns.TryGetValue(column, out var display))
                _displayColumns[column] = display = new C1DisplayColumn();
            return display;
        }
        public MarqueeEnum MarqueeStyle { get; set; }
        public Style HighLightRowStyle { get; } = new Style();
        public Style SelectedStyle { get; } = new Style();
        public bool Locked { get; set; }
    }

    public class SplitCollection
    {
        /// <summary>
        /// Holds exactly one split, so any index but 0 throws; the vendor grid can be split into
        /// several.
        /// </summary>
        private readonly List<Split> _splits = new List<Split> { new Split() };
        public Split this[int index] => _splits[index];
    }

    public class PreviewInfo
    {
        public Point Location { get; set; }
        public Size Size { get; set; }
        public double ZoomFactor { get; set; }
    }

    public class PrintInfo
    {
        public enum MeasurementDeviceEnum { Screen, Printer }
        public MeasurementDeviceEnum MeasurementDevice { get; set; }
        public string MeasurementPrinterName { get; set; }
        public System.Drawing.Printing.PageSettings PageSettings { get; set; }
    }

    public partial class C1TrueDBGrid : DataGridView
    {
        public C1TrueDBGrid()
        {
            AutoGenerateColumns = false;
            AllowUserToAddRows = false;
            RowHeadersVisible = false;
        }

        public new C1DataColumnCollection Columns { get; } = new C1DataColumnCollection();
        public SplitCollection Splits { get; } = new SplitCollection();
        public List<Image> Images { get; } = new List<Image>();
        /// <summary>
        /// Only stored here, so setting it changes nothing shown, whereas the vendor grid restyles
        /// itself.
        /// </summary>
        public VisualStyle VisualStyle { get; set; }
        public string GroupByCaption { get; set; }
        public string PropBag { get; set; }
        public bool UseCompatibleTextRendering { get; set; }
        public PreviewInfo PreviewInfo { get; } = new PreviewInfo();
        public PrintInfo PrintInfo { get; } = new PrintInfo();

        /// <summary>The current row's index in the bound view, or -1 when there is none.</summary>
        [Browsable(false)]
        public int Bookmark
        {
            get { return CurrentRow == null ? -1 : CurrentRow.Index; }
            set { if (value >= 0 && value < Rows.Count) CurrentCell = Rows[value].Cells[FirstVisibleColumn()]; }
        }

        /// <summary>Binds the grid; with holdFields the declared columns are kept, otherwise the source's columns are shown.</summary>
        public void SetDataBinding(object dataSource, string dataMember, bool holdFields)
        {
            var split = Splits[0];
            base.Columns.Clear();
            AutoGenerateColumns = !holdFields || Columns.Count == 0;
            if (!AutoGenerateColumns)
            {
                foreach (var column in Columns)
                {
                    var display = split.DisplayColumns(column);
                    DataGridViewColumn view = column.DataType == typeof(bool) ? (DataGridViewColumn)new DataGridViewCheckBoxColumn() : new DataGridViewTextBoxColumn();
                    view.HeaderText = column.Caption;
                    view.DataPropertyName = column.DataField;
                    view.Name = column.DataField;
                    view.Visible = display.Visible && display.Width > 0;
                    if (display.Width > 0) view.Width = display.Width;
                    view.Resizable = display.AllowSizing ? DataGridViewTriState.True : DataGridViewTriState.False;
                    base.Columns.Add(view);
                }
            }
            ReadOnly = split.Locked;
            SelectionMode = split.MarqueeStyle == MarqueeEnum.HighlightRow ? DataGridViewSelectionMode.FullRowSelect : DataGridViewSelectionMode.CellSelect;
            if (!split.HighLightRowStyle.BackColor.IsEmpty) DefaultCellStyle.SelectionBackColor = split.HighLightRowStyle.BackColor;
            DataMember = dataMember ?? string.Empty;
            DataSource = dataSource;
        }

        private int FirstVisibleColumn()
        {
            foreach (DataGridViewColumn column in base.Columns)
                if (column.Visible) return column.Index;
            return 0;
        }
    }
}
