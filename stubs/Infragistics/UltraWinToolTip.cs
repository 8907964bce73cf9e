// Stand-in for the Infragistics Windows Forms controls, namespace Infragistics.Win.UltraWinToolTip:
// the tooltip manager on a Windows Forms ToolTip.
using System.ComponentModel;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinToolTip
{
    public class UltraToolTipManager : Component
    {
        readonly ToolTip toolTip;

        public UltraToolTipManager(IContainer container)
        {
            container.Add(this);
            toolTip = new ToolTip(container);
        }

        public Control ContainingControl { get; set; }

        public void SetUltraToolTip(Control control, UltraToolTipInfo info) { toolTip.SetToolTip(control, info.ToolTipText); }
    }

    public partial class UltraToolTipInfo
    {
        public string ToolTipText { get; set; }
    }
}
