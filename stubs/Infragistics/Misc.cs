// Stand-in for the Infragistics Windows Forms controls, namespace Infragistics.Win.Misc: the
// button, label and group box of the programs' screens, on the Windows Forms Button, Label and
// GroupBox.
using System.ComponentModel;
using System.Windows.Forms;

namespace Infragistics.Win.Misc
{
    public enum GroupBoxViewStyle { Default, Office2003 }

    public partial class UltraButton : Button
    {
        Appearance appearance;

        public Appearance Appearance
        {
            get { return appearance ?? (Appearance = new Appearance()); }
            set { appearance = Appearance.Attach(this, appearance, value); }
        }
        public UIElementButtonStyle ButtonStyle { get; set; }
        public bool ShowOutline { get; set; }
        public DefaultableBoolean UseOsThemes { get; set; }
    }

    public partial class UltraLabel : Label
    {
        Appearance appearance;

        public Appearance Appearance
        {
            get { return appearance ?? (Appearance = new Appearance()); }
            set { appearance = Appearance.Attach(this, appearance, value); }
        }
        public System.Drawing.Color ImageTransparentColor { get; set; }
    }

    public partial class UltraGroupBox : GroupBox, ISupportInitialize
    {
        public Appearance HeaderAppearance { get; set; }
        public GroupBoxViewStyle ViewStyle { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }
}
