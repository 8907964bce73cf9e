// Stand-in for the Infragistics Windows Forms controls: enums of Infragistics.Win.Layout and
// Infragistics.Win.UltraWinGrid (namespaces the styling runtime imports and the controls
// library's designers set).
namespace Infragistics.Win.Layout
{
    public enum DefaultableFlowLayoutAlignment { Default, Near, Center, Far }
}

namespace Infragistics.Win.UltraWinGrid
{
    public enum CellClickAction { Default, Edit, RowSelect, CellSelect, EditAndSelectText }
}
