// Stand-in for the Infragistics Windows Forms controls, namespace Infragistics.Win.FormattedLinkLabel:
// the formatted link label and formatted text editor show their formatted text (Value) as plain
// text: <br/> becomes a line break, other tags and the &edsp; mark are dropped, entities decoded.
using System.Net;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace Infragistics.Win.FormattedLinkLabel
{
    public partial class UltraFormattedLinkLabel : Label
    {
        object value;

        public object Value { get { return value; } set { this.value = value; Text = PlainText(value); } }
        public DefaultableBoolean UseOsThemes { get; set; }

        internal static string PlainText(object formatted)
        {
            string text = Regex.Replace(System.Convert.ToString(formatted), @"<br\s*/?>", "\n", RegexOptions.IgnoreCase);
            text = Regex.Replace(text, "<[^>]*>|&edsp;", "");
            return WebUtility.HtmlDecode(text);
        }
    }

    public class UltraFormattedTextEditor : Label
    {
        object value;

        public object Value { get { return value; } set { this.value = value; Text = UltraFormattedLinkLabel.PlainText(value); } }
    }
}
