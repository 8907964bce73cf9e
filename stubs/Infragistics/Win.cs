// Stand-in for the Infragistics Windows Forms controls, namespace Infragistics.Win: Appearance and
// the shared enums. The real library can't be had; only the members the programs' screens call
// are here, and an Appearance is shown through the Windows Forms properties of the controls
// that use it (back and fore colour, image, text alignment).
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win
{
    // Values the designers set by name; a value set by number (CType(20, ...)) is kept as it is.
    public enum DefaultableBoolean { Default, True, False }
    public enum UIElementButtonStyle { Default, AppCommandButton, VistaButton, WindowsForwardButton, AutoEdit, Borderless, Button3DFlat, ButtonSoft, FlatBorderless, Office2003, Office2003Button, Office2010TabItemButton, OfficeXP2003ToolbarButton, Rounded2, SideRaised, ToolbarItem, VisualStudio2005Button, WindowsVista, WindowsVistaButton, WindowsXPCommandButton }
    public enum UIElementBorderStyle { Default, Solid, None, Dotted, Etched, Rounded4, RoundedSoft, Single, TwoColor, WindowsVista }
    public enum GradientStyle { Default, Vertical, None, Horizontal, ForwardDiagonal }
    public enum TextTrimming { Default, EllipsisCharacter, None, Character, Word }

    public partial class FontData
    {
        public string BoldAsString { get; set; }
    }

    public partial class Appearance
    {
        readonly List<Control> owners = new List<Control>();
        Color backColor, foreColor;
        object image;
        string textHAlign;

        public FontData FontData { get; } = new FontData();
        public Color BackColor { get { return backColor; } set { backColor = value; Changed(); } }
        public Color BackColor2 { get; set; }
        public GradientStyle BackGradientStyle { get; set; }
        public Color ForeColor { get { return foreColor; } set { foreColor = value; Changed(); } }
        public object Image { get { return image; } set { image = value; Changed(); } }
        public TextTrimming TextTrimming { get; set; }
        public string TextHAlignAsString { get { return textHAlign; } set { textHAlign = value; Changed(); } }
        public string TextVAlignAsString { get; set; }

        // Shows this appearance on a control now and whenever it changes.
        internal static Appearance Attach(Control owner, Appearance old, Appearance value)
        {
            if (old != null) old.owners.Remove(owner);
            if (value != null) { value.owners.Add(owner); value.ApplyTo(owner); }
            return value;
        }

        void Changed()
        {
            foreach (var owner in owners) ApplyTo(owner);
        }

        void ApplyTo(Control c)
        {
            if (!backColor.IsEmpty) c.BackColor = backColor;
            if (!foreColor.IsEmpty) c.ForeColor = foreColor;
            var button = c as ButtonBase;
            if (button != null)
            {
                button.Image = image as Image;
                button.TextImageRelation = TextImageRelation.ImageBeforeText;
            }
            var box = c as TextBox;
            if (box != null && textHAlign == "Right") box.TextAlign = HorizontalAlignment.Right;
        }
    }
}
