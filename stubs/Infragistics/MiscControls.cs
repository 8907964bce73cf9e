// Stand-in for the Infragistics Windows Forms controls, namespace Infragistics.Win.Misc (part 2, the
// controls library's screens): the drop-down button (a Button that shows its provider's popup menu
// tool and raises the toolbars manager's ToolClick), the popup control container (shows its control
// in a drop-down), the flow layout manager (lays its container out as a FlowLayoutPanel would) and
// the desktop alert (a small topmost window with caption, text, image and buttons).
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Infragistics.Win.UltraWinToolbars;

namespace Infragistics.Win
{
    public enum AutoCompleteMode { Default, None, Append, Suggest, SuggestAppend }
    public enum EmbeddableElementDisplayStyle { Default, Standard, Flat }
    public enum GradientAlignment { Default, Element, Client, Form, Container }
    public enum HAlign { Default, Left, Center, Right }
    public enum VAlign { Default, Top, Middle, Bottom }
    public enum HeaderStyle { Default, Standard, WindowsXPCommand, XPThemed, WindowsVista }
    public enum SpinButtonDisplayStyle { None, OnRight, OnLeft }
    public enum ToolTipImage { Default, None, Error, Info, Warning }

    public partial class Appearance
    {
        public GradientAlignment BackGradientAlignment { get; set; }
        public Color ForeColorDisabled { get; set; }
        public HAlign ImageHAlign { get; set; }
        public VAlign ImageVAlign { get; set; }
        public HAlign TextHAlign { get { HAlign a; return Enum.TryParse(TextHAlignAsString, out a) ? a : HAlign.Default; } set { TextHAlignAsString = value.ToString(); } }
    }
}

namespace Infragistics.Win.Misc
{
    public enum SplitButtonDisplayStyle { Default, DropDownButtonOnly, DropDownButtonOnLeft, DropDownButtonOnRight }
    public enum DesktopAlertStyle { Default, WindowsLive, Office2007, VisualStudio }
    public enum MultipleWindowDisplayStyle { Default, Compact, Tiled }

    public class UltraDropDownButton : Button
    {
        public UIElementButtonStyle ButtonStyle { get; set; }
        public bool ShowFocusRect { get; set; }
        public bool ShowOutline { get; set; }
        /// <summary>
        /// Style is only stored, so any click on the button drops the menu down, whereas with the
        /// Infragistics split styles only the arrow part drops it and a click on the rest raises
        /// Click alone.
        /// </summary>
        public SplitButtonDisplayStyle Style { get; set; }
        public DefaultableBoolean UseFlatMode { get; set; }
        public DefaultableBoolean UseOsThemes { get; set; }
        public bool WrapText { get; set; }
        public string PopupItemKey { get; set; }
        public UltraToolbarsManager PopupItemProvider { get; set; }

        public event CancelEventHandler DroppingDown;

        // A click drops the provider's popup menu tool down under the button unless DroppingDown cancels.
        protected override void OnClick(EventArgs e)
        {
            base.OnClick(e);
            var args = new CancelEventArgs();
            DroppingDown?.Invoke(this, args);
            if (args.Cancel || PopupItemProvider == null) return;
            var menu = PopupItemProvider.PopupMenu(PopupItemKey);
            if (menu != null) menu.Show(this, new Point(0, Height));
        }
    }

    // Shows its control at the mouse in a borderless window of the control's size, closed by Close()
    // or by a mouse press outside it. (A ToolStripDropDown is laid out by Mono with an offset that
    // pushes the control's lower edge out of sight.)
    public class UltraPopupControlContainer : Component, IMessageFilter
    {
        Form popup;
        public UltraPopupControlContainer(IContainer container) { container?.Add(this); }
        public Control PopupControl { get; set; }

        public void Show()
        {
            if (PopupControl == null) return;
            if (popup == null)
            {
                popup = new Form { FormBorderStyle = FormBorderStyle.None, ShowInTaskbar = false, StartPosition = FormStartPosition.Manual, ClientSize = PopupControl.Size, Owner = PopupControl.FindForm() };
                PopupControl.Parent?.Controls.Remove(PopupControl);
                PopupControl.Location = Point.Empty;
                PopupControl.Visible = true;
                popup.Controls.Add(PopupControl);
                Application.AddMessageFilter(this);
            }
            popup.Location = Cursor.Position;
            popup.Show();
        }

        public void Close() { popup?.Hide(); }

        bool IMessageFilter.PreFilterMessage(ref Message m)
        {
            const int WM_LBUTTONDOWN = 0x201, WM_RBUTTONDOWN = 0x204;
            if ((m.Msg == WM_LBUTTONDOWN || m.Msg == WM_RBUTTONDOWN) && popup.Visible && Control.FromChildHandle(m.HWnd)?.FindForm() != popup) popup.Hide();
            return false;
        }
    }

    // Lays the container's controls out in rows from left to right, centred as the alignments say.
    public class UltraFlowLayoutManager : Component, ISupportInitialize
    {
        Control container;
        public UltraFlowLayoutManager(IContainer container) { container?.Add(this); }
        public Layout.DefaultableFlowLayoutAlignment HorizontalAlignment { get; set; }
        public Layout.DefaultableFlowLayoutAlignment VerticalAlignment { get; set; }
        public int HorizontalGap { get; set; } = 5;
        public int VerticalGap { get; set; } = 5;
        public Control ContainerControl
        {
            get { return container; }
            set
            {
                if (container != null) container.Layout -= DoLayout;
                container = value;
                if (container != null) container.Layout += DoLayout;
            }
        }
        public void BeginInit() { }
        public void EndInit() { container?.PerformLayout(); }

        void DoLayout(object sender, LayoutEventArgs e)
        {
            var rows = new List<List<Control>>();
            var row = new List<Control>();
            int width = 0, client = container.ClientSize.Width;
            foreach (Control c in container.Controls)
            {
                if (!c.Visible) continue;
                if (row.Count > 0 && width + HorizontalGap + c.Width > client) { rows.Add(row); row = new List<Control>(); width = 0; }
                width += (row.Count > 0 ? HorizontalGap : 0) + c.Width;
                row.Add(c);
            }
            if (row.Count > 0) rows.Add(row);
            int total = 0;
            foreach (var r in rows) total += Height(r) + VerticalGap;
            total -= rows.Count > 0 ? VerticalGap : 0;
            int y = Offset(VerticalAlignment, container.ClientSize.Height - total);
            foreach (var r in rows)
            {
                int w = -HorizontalGap;
                foreach (var c in r) w += c.Width + HorizontalGap;
                int x = Offset(HorizontalAlignment, client - w);
                foreach (var c in r) { c.Location = new Point(x, y); x += c.Width + HorizontalGap; }
                y += Height(r) + VerticalGap;
            }
        }

        static int Height(List<Control> row) { int h = 0; foreach (var c in row) h = Math.Max(h, c.Height); return h; }
        static int Offset(Layout.DefaultableFlowLayoutAlignment a, int room)
        {
            return a == Layout.DefaultableFlowLayoutAlignment.Center ? Math.Max(0, room / 2) : a == Layout.DefaultableFlowLayoutAlignment.Far ? Math.Max(0, room) : 0;
        }
    }

    public class UltraDesktopAlertButton
    {
        internal UltraDesktopAlertButton(string key) { Key = key; }
        public string Key { get; }
        public string ToolTipText { get; set; }
        public Appearance Appearance { get; } = new Appearance();
    }

    public class UltraDesktopAlertButtonsCollection : List<UltraDesktopAlertButton>
    {
        public UltraDesktopAlertButton Add(string key)
        {
            var button = new UltraDesktopAlertButton(key);
            Add(button);
            return button;
        }
    }

    public class UltraDesktopAlertShowWindowInfo
    {
        public string Caption { get; set; }
        public string Text { get; set; }
        public object Data { get; set; }
        public Image Image { get; set; }
    }

    public class AlertButtonClickedEventArgs : EventArgs
    {
        internal AlertButtonClickedEventArgs(UltraDesktopAlertButton button, UltraDesktopAlertShowWindowInfo info) { Button = button; WindowInfo = info; }
        public UltraDesktopAlertButton Button { get; }
        public UltraDesktopAlertShowWindowInfo WindowInfo { get; }
        public bool CloseWindow { get; set; } = true;
    }
    public delegate void AlertButtonClickedHandler(object sender, AlertButtonClickedEventArgs e);

    // Each Show opens a small topmost window at the bottom right of the screen, above earlier ones.
    public class UltraDesktopAlert : Component, ISupportInitialize
    {
        readonly List<Form> open = new List<Form>();
        public UltraDesktopAlert(IContainer container) { container?.Add(this); }

        public DefaultableBoolean AllowMove { get; set; }
        /// <summary>
        /// AutoClose is only stored, so a window here stays open until an alert button or its close
        /// box closes it, whereas Infragistics alerts close on their own after a delay unless
        /// AutoClose is turned off.
        /// </summary>
        public DefaultableBoolean AutoClose { get; set; }
        public DefaultableBoolean CloseButtonVisible { get; set; }
        public DefaultableBoolean DropDownButtonVisible { get; set; }
        public DefaultableBoolean TreatCaptionAsLink { get; set; }
        public DefaultableBoolean TreatFooterTextAsLink { get; set; }
        public DefaultableBoolean TreatTextAsLink { get; set; }
        public DefaultableBoolean UseFlatMode { get; set; }
        public DefaultableBoolean UseOsThemes { get; set; }
        public Appearance Appearance { get; set; } = new Appearance();
        public Appearance ButtonAppearance { get; set; } = new Appearance();
        public Appearance CaptionAreaAppearance { get; set; } = new Appearance();
        public Appearance FooterTextAppearance { get; set; } = new Appearance();
        public Appearance TextAppearance { get; set; } = new Appearance();
        public Size ButtonImageSize { get; set; } = new Size(16, 16);
        public Size FixedSize { get; set; }
        public Size ImageSize { get; set; }
        public UIElementButtonStyle ButtonStyle { get; set; }
        public Color MainImageAreaBorderColor { get; set; }
        public MultipleWindowDisplayStyle MultipleWindowDisplayStyle { get; set; }
        public float Opacity { get; set; } = 1f;
        public DesktopAlertStyle Style { get; set; }
        public UltraDesktopAlertButtonsCollection AlertButtons { get; } = new UltraDesktopAlertButtonsCollection();

        public event AlertButtonClickedHandler AlertButtonClicked;

        public void BeginInit() { }
        public void EndInit() { }

        public void Show(UltraDesktopAlertShowWindowInfo info)
        {
            var size = FixedSize.IsEmpty ? new Size(240, 180) : FixedSize;
            var window = new Form
            {
                FormBorderStyle = FormBorderStyle.FixedToolWindow, ShowInTaskbar = false, TopMost = true, StartPosition = FormStartPosition.Manual,
                Text = info.Caption ?? "", ClientSize = size, Opacity = Opacity, ControlBox = CloseButtonVisible != DefaultableBoolean.False,
                BackColor = Appearance.BackColor.IsEmpty ? SystemColors.Info : Appearance.BackColor,
            };
            var buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, Height = ButtonImageSize.Height + 12, FlowDirection = FlowDirection.RightToLeft, BackColor = Color.Transparent };
            var tips = new ToolTip();
            for (int i = AlertButtons.Count - 1; i >= 0; i--)
            {
                var alertButton = AlertButtons[i];
                var b = new Button { Size = new Size(ButtonImageSize.Width + 8, ButtonImageSize.Height + 6), Image = alertButton.Appearance.Image as Image, FlatStyle = FlatStyle.Flat };
                if (b.Image == null) b.Text = alertButton.Key;
                tips.SetToolTip(b, alertButton.ToolTipText);
                b.Click += (s, e) =>
                {
                    var args = new AlertButtonClickedEventArgs(alertButton, info);
                    AlertButtonClicked?.Invoke(this, args);
                    if (args.CloseWindow) window.Close();
                };
                buttons.Controls.Add(b);
            }
            var image = new PictureBox { Dock = DockStyle.Left, Image = info.Image, SizeMode = PictureBoxSizeMode.Zoom, Width = info.Image == null ? 0 : Math.Max(ImageSize.Width, 60) + 8, Padding = new Padding(4) };
            var text = new Label
            {
                Dock = DockStyle.Fill, Padding = new Padding(4), BackColor = Color.Transparent,
                Text = FormattedLinkLabel.UltraFormattedLinkLabel.PlainText(info.Text),
                TextAlign = TextAppearance.TextHAlign == HAlign.Left ? ContentAlignment.TopLeft : ContentAlignment.TopCenter,
            };
            window.Controls.Add(text);
            window.Controls.Add(image);
            window.Controls.Add(buttons);
            var area = Screen.PrimaryScreen.WorkingArea;
            open.RemoveAll(f => f.IsDisposed);
            int above = 0;
            foreach (var f in open) above += f.Height;
            window.Location = new Point(area.Right - window.Width, Math.Max(area.Top, area.Bottom - window.Height - above));
            window.FormClosed += (s, e) => { open.Remove(window); tips.Dispose(); };
            open.Add(window);
            window.Show();
        }
    }
}
