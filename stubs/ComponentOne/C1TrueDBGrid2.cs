// Stand-in for ComponentOne's C1TrueDBGrid (part 2, the controls library's address grids): the
// designer settings those grids set, the current row and the cell indexer, which reads the row at
// that position of the bound table's DefaultView (the view the grid shows, in its sort order).
using System.Data;
using System.Windows.Forms;

namespace C1.Win.C1TrueDBGrid
{
    public enum ExposeCellModeEnum { ScrollOnSelect, ScrollOnEdit, FocusOrSelected, TypeIn = ScrollOnSelect, ManualEdit = ScrollOnEdit }
    public enum MultiSelectEnum { None, Single, Simple, Extended }

    public partial class C1TrueDBGrid
    {
        MultiSelectEnum multiSelect;

        public bool AllowColMove { get; set; }
        public bool AllowColSelect { get; set; }
        public bool AllowFilter { get; set; }
        public bool EditDropDown { get; set; }
        public bool ExtendRightColumn { get; set; }
        public bool SpringMode { get; set; }
        public ExposeCellModeEnum ExposeCellMode { get; set; }
        public MarqueeEnum MarqueeStyle { get { return Splits[0].MarqueeStyle; } set { Splits[0].MarqueeStyle = value; } }
        public new MultiSelectEnum MultiSelect
        {
            get { return multiSelect; }
            set { multiSelect = value; base.MultiSelect = value == MultiSelectEnum.Simple || value == MultiSelectEnum.Extended; }
        }
        public int RowHeight { get { return RowTemplate.Height; } set { RowTemplate.Height = value; } }

        /// <summary>The current row's index in the bound view.</summary>
        public int Row { get { return Bookmark; } set { Bookmark = value; } }

        public object this[int row, string column]
        {
            get
            {
                var table = DataSource as DataTable;
                var view = table != null ? table.DefaultView : DataSource as DataView;
                return view[row][column];
            }
        }
    }
}
