// Stand-in for the Infragistics Windows Forms controls, namespace Infragistics.Win.UltraWinStatusBar:
// the status bar on a StatusStrip, its panels by key as status labels (text) and progress bars.
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinStatusBar
{
    public enum ViewStyle { Default, Office2003, Office2007, VisualStudio2005, WindowsXP }
    public enum ResizeStyle { Default, None, VisibleGrip }
    public enum PanelStyle { Text, Progress }
    public enum PanelSizingMode { Automatic, Adjustable, Fixed }

    public partial class UltraStatusBar : StatusStrip, ISupportInitialize
    {
        public UltraStatusBar() { Panels = new StatusPanelsCollection(this); }

        public StatusPanelsCollection Panels { get; }
        /// <summary>
        /// Stored only, so setting it leaves the strip's look unchanged, whereas in Infragistics
        /// the view style changes how the status bar is drawn.
        /// </summary>
        public ViewStyle ViewStyle { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    public partial class StatusPanelsCollection
    {
        readonly UltraStatusBar bar;
        readonly List<UltraStatusPanel> panels = new List<UltraStatusPanel>();

        internal StatusPanelsCollection(UltraStatusBar bar) { this.bar = bar; }

        public UltraStatusPanel this[string key] { get { return panels.Find(p => p.Key == key); } }

        public UltraStatusPanel Add(string key, PanelStyle style)
        {
            var panel = new UltraStatusPanel(key, style);
            panels.Add(panel);
            bar.Items.Add(panel.Item);
            return panel;
        }

        public void Clear()
        {
            panels.Clear();
            bar.Items.Clear();
        }
    }

    public partial class UltraStatusPanel
    {
        internal readonly ToolStripItem Item;

        internal UltraStatusPanel(string key, PanelStyle style)
        {
            Key = key;
            if (style == PanelStyle.Progress)
            {
                var progress = new ToolStripProgressBar();
                ProgressBarInfo = new ProgressBarInfo(progress);
                Item = progress;
            }
            else
            {
                Item = new ToolStripStatusLabel { TextAlign = System.Drawing.ContentAlignment.MiddleLeft };
            }
        }

        public string Key { get; }
        public string Text { get { return Item.Text; } set { Item.Text = value; } }
        public int Width { get { return Item.Width; } set { Item.AutoSize = false; Item.Width = value; } }
        public ProgressBarInfo ProgressBarInfo { get; }

        public PanelSizingMode SizingMode
        {
            // Adjustable is never read back: the getter gives Fixed for a panel set to Adjustable,
            // while the Infragistics property returns the mode that was set.
            get { return Item.AutoSize ? PanelSizingMode.Automatic : PanelSizingMode.Fixed; }
            set
            {
                Item.AutoSize = value == PanelSizingMode.Automatic;
                var label = Item as ToolStripStatusLabel;
                if (label != null) label.Spring = value == PanelSizingMode.Adjustable;
            }
        }
    }

    public class ProgressBarInfo
    {
        readonly ToolStripProgressBar bar;

        internal ProgressBarInfo(ToolStripProgressBar bar) { this.bar = bar; }

        public UltraWinProgressBar.ProgressBarStyle Style
        {
            get { return bar.Style == ProgressBarStyle.Continuous ? UltraWinProgressBar.ProgressBarStyle.Continuous : UltraWinProgressBar.ProgressBarStyle.Default; }
            set { bar.Style = value == UltraWinProgressBar.ProgressBarStyle.Continuous ? ProgressBarStyle.Continuous : ProgressBarStyle.Blocks; }
        }
        public int SegmentWidth { get; set; }
        public int Maximum { get { return bar.Maximum; } set { bar.Maximum = value; } }
        public int Minimum { get { return bar.Minimum; } set { bar.Minimum = value; } }
        public int Value { get { return bar.Value; } set { bar.Value = value; } }
    }
}
