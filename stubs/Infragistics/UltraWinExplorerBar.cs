// Stand-in for the Infragistics Windows Forms controls, namespace Infragistics.Win.UltraWinExplorerBar:
// the explorer bar shows its groups stacked from the top, each as a header with the group's text
// above its container control (ContainerHeight high), in a scrolling panel.
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinExplorerBar
{
    public enum UltraExplorerBarViewStyle { Default }
    public enum GroupStyle { Default }

    public class UltraExplorerBar : Panel, ISupportInitialize
    {
        bool arranging;

        public UltraExplorerBar()
        {
            Groups = new UltraExplorerBarGroupsCollection(this);
            AutoScroll = true;
        }

        public UltraExplorerBarGroupsCollection Groups { get; }
        public GroupSettings GroupSettings { get; } = new GroupSettings();
        public UltraExplorerBarViewStyle ViewStyle { get; set; }
        public void BeginInit() { }
        public void EndInit() { }

        protected override void OnLayout(LayoutEventArgs levent)
        {
            base.OnLayout(levent);
            if (arranging) return;
            arranging = true;
            int y = AutoScrollPosition.Y, width = ClientSize.Width;
            foreach (var group in Groups)
            {
                group.Header.SetBounds(0, y, width, group.Header.Height);
                y += group.Header.Height;
                if (group.Container == null) continue;
                group.Container.AutoSize = false;
                group.Container.SetBounds(0, y, width, group.Settings.ContainerHeight);
                group.Container.Visible = true;
                y += group.Settings.ContainerHeight;
            }
            arranging = false;
        }
    }

    public class GroupSettings
    {
        public GroupStyle Style { get; set; }
    }

    public class UltraExplorerBarGroupsCollection : List<UltraExplorerBarGroup>
    {
        readonly UltraExplorerBar bar;

        internal UltraExplorerBarGroupsCollection(UltraExplorerBar bar) { this.bar = bar; }

        public new void AddRange(IEnumerable<UltraExplorerBarGroup> groups)
        {
            foreach (var group in groups)
            {
                Add(group);
                bar.Controls.Add(group.Header);
            }
            bar.PerformLayout();
        }
    }

    public class UltraExplorerBarGroup
    {
        internal readonly Label Header = new Label
        {
            Height = 24,
            Font = new Font(Control.DefaultFont, FontStyle.Bold),
            BackColor = Color.FromArgb(198, 218, 246),
            TextAlign = ContentAlignment.MiddleLeft,
        };

        public UltraExplorerBarContainerControl Container { get; set; }
        public UltraExplorerBarGroupSettings Settings { get; } = new UltraExplorerBarGroupSettings();
        public string Text { get { return Header.Text; } set { Header.Text = value; } }
    }

    public class UltraExplorerBarGroupSettings
    {
        public int ContainerHeight { get; set; }
    }

    public class UltraExplorerBarContainerControl : Panel
    {
    }
}
