// Stand-in for the Infragistics Windows Forms controls, namespace Infragistics.Win.UltraWinTabControl:
// the tab control on the Windows Forms TabControl, each tab page a TabPage shown in the order of
// Tabs; the controls of the shared controls page are moved onto whichever tab is selected.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinTabControl
{
    public enum ViewStyle { Default, Office2003 }

    public partial class UltraTabControl : TabControl, ISupportInitialize
    {
        readonly List<Control> shared = new List<Control>();

        public UltraTabControl() { Tabs = new UltraTabsCollection(this); }

        public UltraTabsCollection Tabs { get; }
        public bool AllowTabClosing { get; set; }
        /// <summary>
        /// Stored only, with no effect on drawing, whereas in Infragistics the view style changes
        /// how the tabs look.
        /// </summary>
        public ViewStyle ViewStyle { get; set; }
        public void BeginInit() { }
        public void EndInit() { ShowSharedControls(); }

        public UltraTabSharedControlsPage SharedControlsPage { get; set; }

        protected override Control.ControlCollection CreateControlsInstance() { return new PageCollection(this); }

        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            ShowSharedControls();
            base.OnSelectedIndexChanged(e);
        }

        void ShowSharedControls()
        {
            if (SharedControlsPage != null)
                foreach (Control c in SharedControlsPage.Controls) shared.Add(c);
            if (base.SelectedTab == null) return;
            foreach (var c in shared)
            {
                base.SelectedTab.Controls.Add(c);
                c.BringToFront();
            }
        }

        // The shared controls page is kept aside rather than shown as a tab of its own.
        class PageCollection : TabControl.ControlCollection
        {
            public PageCollection(TabControl owner) : base(owner) { }

            public override void Add(Control value)
            {
                if (!(value is UltraTabSharedControlsPage)) base.Add(value);
            }
        }
    }

    public partial class UltraTabsCollection : List<UltraTab>
    {
        readonly UltraTabControl control;

        internal UltraTabsCollection(UltraTabControl control) { this.control = control; }

        public new void AddRange(IEnumerable<UltraTab> tabs)
        {
            foreach (var tab in tabs)
            {
                Add(tab);
                tab.Owner = control;
                if (tab.TabPage == null) continue;
                control.TabPages.Remove(tab.TabPage);
                if (tab.Visible) control.TabPages.Add(tab.TabPage);
            }
        }
    }

    public partial class UltraTab
    {
        UltraTabPageControl page;
        string text;

        public UltraTab() { }
        public UltraTab(bool flag) { }

        public UltraTabPageControl TabPage { get { return page; } set { page = value; Text = text; } }
        public string Text
        {
            get { return text; }
            set { text = value; if (page != null) page.Text = value; }
        }
    }

    public class UltraTabPageControl : TabPage
    {
    }

    public class UltraTabSharedControlsPage : Panel
    {
    }
}
