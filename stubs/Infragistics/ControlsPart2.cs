// Stand-in for the Infragistics Windows Forms controls (part 2): the members the controls library's
// screens use on the part-1 button, label, group box, text and combo editors, status bar, tab
// control and tooltip info.
using System;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win
{
    public partial class Appearance
    {
        public Alpha ThemedElementAlpha { get; set; }
    }
}

namespace Infragistics.Win.Misc
{
    public partial class UltraButton
    {
        public bool AcceptsFocus { get { return GetStyle(ControlStyles.Selectable); } set { SetStyle(ControlStyles.Selectable, value); } }
        /// <summary>
        /// ShowFocusRect only holds what is set here and changes nothing that is drawn, whereas the
        /// Infragistics button uses it to decide whether to draw its focus rectangle.
        /// </summary>
        public bool ShowFocusRect { get; set; }
        public bool WrapText { get; set; }
    }

    public partial class UltraLabel
    {
        public UIElementBorderStyle BorderStyleOuter { get; set; }
    }

    public partial class UltraGroupBox
    {
        Appearance appearance;
        public Appearance Appearance
        {
            get { return appearance ?? (Appearance = new Appearance()); }
            set { appearance = Appearance.Attach(this, appearance, value); }
        }
    }
}

namespace Infragistics.Win.UltraWinEditors
{
    public partial class UltraTextEditor
    {
        public bool AlwaysInEditMode { get; set; }
        public DefaultableBoolean UseOsThemes { get; set; }
    }

    public partial class UltraComboEditor
    {
        Appearance appearance;
        public Appearance Appearance
        {
            get { return appearance ?? (Appearance = new Appearance()); }
            set { appearance = Appearance.Attach(this, appearance, value); }
        }
        public DefaultableBoolean UseFlatMode { get; set; }
        public DefaultableBoolean UseOsThemes { get; set; }
    }

    public partial class ValueListItemsCollection
    {
        // An item whose display text is its value.
        public ValueListItem Add(object dataValue)
        {
            var item = dataValue as ValueListItem ?? new ValueListItem(dataValue, Convert.ToString(dataValue));
            base.Add(item);
            return item;
        }

        public void AddRange(ValueListItem[] items) { foreach (var item in items) base.Add(item); }
    }
}

namespace Infragistics.Win.UltraWinStatusBar
{
    public partial class UltraStatusBar
    {
        public UIElementBorderStyle BorderStyle { get; set; }
        public UIElementBorderStyle BorderStylePanel { get; set; }
        public UIElementButtonStyle ButtonStyle { get; set; }
        public ResizeStyle ResizeStyle { get; set; }
        public DefaultableBoolean SizeGripVisible { get { return SizingGrip ? DefaultableBoolean.True : DefaultableBoolean.False; } set { SizingGrip = value != DefaultableBoolean.False; } }
        public DefaultableBoolean UseOsThemes { get; set; }
    }

    public partial class StatusPanelsCollection
    {
        public UltraStatusPanel this[int index] { get { return panels[index]; } }

        public void AddRange(UltraStatusPanel[] items)
        {
            foreach (var panel in items) { panels.Add(panel); bar.Items.Add(panel.Item); }
        }
    }

    public partial class UltraStatusPanel
    {
        public UltraStatusPanel() : this(null, PanelStyle.Text) { }
        public UIElementBorderStyle BorderStyle { get; set; }
    }
}

namespace Infragistics.Win.UltraWinTabControl
{
    public partial class UltraTabControl
    {
        /// <summary>
        /// ShowTabListButton is only stored, so no tab list button ever appears, unlike the
        /// Infragistics tab control, which shows a button listing the tabs when this resolves to
        /// true.
        /// </summary>
        public DefaultableBoolean ShowTabListButton { get; set; }
    }

    // A hidden tab's page is taken off the control; Selected selects the tab's page.
    public partial class UltraTab
    {
        bool visible = true;
        internal UltraTabControl Owner { get; set; }
        public int Index { get { return Owner == null ? -1 : Owner.Tabs.IndexOf(this); } }
        public bool Visible
        {
            get { return visible; }
            set
            {
                visible = value;
                if (Owner == null || TabPage == null) return;
                if (!value) Owner.TabPages.Remove(TabPage);
                else if (!Owner.TabPages.Contains(TabPage)) Owner.TabPages.Insert(Math.Min(Index, Owner.TabPages.Count), TabPage);
            }
        }
        public bool Selected
        {
            get { return Owner != null && Owner.SelectedTab == this; }
            set { if (value && Owner != null) Owner.SelectedTab = this; }
        }
    }
}

namespace Infragistics.Win.UltraWinToolTip
{
    public partial class UltraToolTipInfo
    {
        public UltraToolTipInfo() { }
        /// <summary>
        /// Only the text is kept: the image, title and enabled arguments are ignored, whereas the
        /// Infragistics constructor sets ToolTipImage, ToolTipTitle and Enabled from them.
        /// </summary>
        public UltraToolTipInfo(string toolTipText, ToolTipImage toolTipImage, string toolTipTitle, DefaultableBoolean enabled) { ToolTipText = toolTipText; }
    }
}
