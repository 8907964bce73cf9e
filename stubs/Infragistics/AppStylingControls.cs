// Stand-in for the Infragistics Windows Forms controls: the members the styling runtime
// uses on the label, group box, check editor and tab control of the programs' screens
// (Infragistics.Win.Misc, .UltraWinEditors, .UltraWinTabControl), the combo editor on the Windows
// Forms ComboBox, and the types of .UltraWinTree and .UltraWinListView it names.
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Windows.Forms;

namespace Infragistics.Win.Misc
{
    public enum GroupBoxBorderStyle { Default, Rectangular, RoundedSoft, Etched, Rounded, Office2003Control }

    public partial class UltraLabel
    {
        UIElement mainUIElement;

        public UIElementBorderStyle BorderStyleInner { get; set; }
        public DefaultableBoolean UseOsThemes { get; set; }
        public bool UseAppStyling { get; set; }
        /// <summary>
        /// Here this is one element spanning the whole label, made on first use with no context and
        /// no child elements; Infragistics builds a tree of elements, one for each part it draws.
        /// </summary>
        public UIElement MainUIElement { get { return mainUIElement ?? (mainUIElement = new UIElement(this, null)); } }
        public System.Drawing.Color BackColorInternal { get { return BackColor; } set { BackColor = value; } }
    }

    public partial class UltraGroupBox
    {
        public GroupBoxBorderStyle BorderStyle { get; set; }
    }
}

namespace Infragistics.Win.UltraWinEditors
{
    public partial class UltraCheckEditor
    {
        Appearance appearance;

        public new Appearance Appearance
        {
            get { return appearance ?? (Appearance = new Appearance()); }
            set { appearance = Appearance.Attach(this, appearance, value); }
        }
    }

    // The combo editor: its items are value list items; Value is the selected item's DataValue.
    public partial class UltraComboEditor : ComboBox, ISupportInitialize
    {
        /// <summary>
        /// Here the combo editor is a Windows Forms ComboBox whose value list items are mirrored
        /// into base.Items; the Infragistics editor is its own control over a value list, not a
        /// ComboBox.
        /// </summary>
        public UltraComboEditor() { Items = new ValueListItemsCollection(this); }

        public new ValueListItemsCollection Items { get; }
        public DropDownResizeHandleStyle DropDownResizeHandleStyle { get; set; }
        public new DropDownStyle DropDownStyle
        {
            get { return base.DropDownStyle == ComboBoxStyle.DropDownList ? DropDownStyle.DropDownList : DropDownStyle.DropDown; }
            set { base.DropDownStyle = value == DropDownStyle.DropDownList ? ComboBoxStyle.DropDownList : ComboBoxStyle.DropDown; }
        }

        public object Value
        {
            get { var item = SelectedItem as ValueListItem; return item == null ? null : item.DataValue; }
            set
            {
                foreach (var item in Items)
                    if (Equals(item.DataValue, value)) { SelectedItem = item; return; }
                SelectedIndex = -1;
            }
        }

        public event EventHandler ValueChanged;

        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            base.OnSelectedIndexChanged(e);
            ValueChanged?.Invoke(this, e);
        }

        public void BeginInit() { }
        public void EndInit() { }

        internal ComboBox.ObjectCollection BaseItems { get { return base.Items; } }
    }

    public partial class ValueListItemsCollection : Collection<ValueListItem>
    {
        readonly UltraComboEditor owner;

        internal ValueListItemsCollection(UltraComboEditor owner) { this.owner = owner; }

        public ValueListItem Add(object dataValue, string displayText)
        {
            var item = new ValueListItem(dataValue, displayText);
            Add(item);
            return item;
        }

        protected override void InsertItem(int index, ValueListItem item)
        {
            base.InsertItem(index, item);
            owner.BaseItems.Insert(index, item);
        }

        protected override void RemoveItem(int index)
        {
            base.RemoveItem(index);
            owner.BaseItems.RemoveAt(index);
        }

        protected override void ClearItems()
        {
            base.ClearItems();
            owner.BaseItems.Clear();
        }
    }
}

namespace Infragistics.Win.UltraWinTabControl
{
    public enum UltraTabControlStyle { Default, ButtonTabsShaded }

    public delegate void SelectedTabChangedEventHandler(object sender, SelectedTabChangedEventArgs e);

    public class SelectedTabChangedEventArgs : EventArgs
    {
        public SelectedTabChangedEventArgs(UltraTab tab) { Tab = tab; }
        public UltraTab Tab { get; }
    }

    // The selected tab as an UltraTab (the TabPage of the Windows Forms control is base.SelectedTab).
    public partial class UltraTabControl
    {
        public new Appearance Appearance { get; set; }
        public Appearance ClientAreaAppearance { get; set; }
        public Appearance HotTrackAppearance { get; set; }
        public Appearance SelectedTabAppearance { get; set; }
        public Appearance TabHeaderAreaAppearance { get; set; }
        public UltraTabControlStyle Style { get; set; }
        public DefaultableBoolean UseFlatMode { get; set; }
        public DefaultableBoolean UseHotTracking { get; set; }
        public DefaultableBoolean UseOsThemes { get; set; }

        public new UltraTab SelectedTab
        {
            get { return Tabs.Find(t => t.TabPage != null && t.TabPage == base.SelectedTab); }
            set { base.SelectedTab = value == null ? null : value.TabPage; }
        }

        public event SelectedTabChangedEventHandler SelectedTabChanged;

        protected override void OnSelected(TabControlEventArgs e)
        {
            base.OnSelected(e);
            SelectedTabChanged?.Invoke(this, new SelectedTabChangedEventArgs(SelectedTab));
        }
    }

    public partial class UltraTabsCollection
    {
        public UltraTab this[string key] { get { return Find(t => t.Key == key); } }
    }

    public partial class UltraTab
    {
        public string Key { get; set; }
    }
}

namespace Infragistics.Win.UltraWinTree
{
    public enum SelectType { None, Single, Extended }
}

namespace Infragistics.Win.UltraWinListView
{
    public class UltraListViewItem
    {
        public object Tag { get; set; }
    }
}
