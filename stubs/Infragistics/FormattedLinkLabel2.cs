// Stand-in for the Infragistics Windows Forms controls, namespace Infragistics.Win.FormattedLinkLabel
// (part 2, the controls library's screens): the label's appearance and border, and LinkClicked,
// raised on a click with the first link (href) of the formatted text.
using System;
using System.Text.RegularExpressions;

namespace Infragistics.Win.FormattedLinkLabel
{
    public class LinkClickedEventArgs : EventArgs
    {
        public LinkClickedEventArgs(string linkRef) { LinkRef = linkRef; }
        public string LinkRef { get; }
        public bool OpenLink { get; set; } = true;
    }
    public delegate void LinkClickedEventHandler(object sender, LinkClickedEventArgs e);

    public partial class UltraFormattedLinkLabel
    {
        Appearance appearance;
        public Appearance Appearance
        {
            get { return appearance ?? (Appearance = new Appearance()); }
            set { appearance = Appearance.Attach(this, appearance, value); }
        }
        public new UIElementBorderStyle BorderStyle { get; set; }
        public event LinkClickedEventHandler LinkClicked;

        protected override void OnClick(EventArgs e)
        {
            base.OnClick(e);
            var link = Regex.Match(Convert.ToString(Value), "href=[\"']([^\"']*)[\"']", RegexOptions.IgnoreCase);
            if (link.Success) LinkClicked?.Invoke(this, new LinkClickedEventArgs(link.Groups[1].Value));
        }
    }
}
