// Stand-in for the Infragistics Windows Forms controls, namespace Infragistics.Win: what the
// styling runtime uses besides the programs' screens: the appearance members its editors
// set, the UI elements and draw/data filters of its colour picker, and the enums of its editors.
// Here an AppearanceBase is an Appearance with the members only the styling model reads, so it
// shows on every control that takes an Appearance.
using System;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win
{
    public enum DropDownResizeHandleStyle { Default, None, Standard }
    public enum DropDownStyle { Default, DropDown, DropDownList }
    public enum ImageBackgroundStyle { Default, Centered, Stretched, Tiled }
    public enum AlphaBlendMode { Default, Disabled }
    public enum Alpha { Default, Opaque, Transparent }
    [Flags]
    public enum AppearancePropFlags { None = 0, AllRenderingViaSubObject = -1 }
    public enum Office2007ColorScheme { Default, Blue, Black, Silver }
    public enum Office2010ColorScheme { Default, Blue, Black, Silver }
    public enum Office2013ColorScheme { Default, White, LightGray, DarkGray }
    public enum Office2013Theme { Default, Light, Dark }
    public enum ConversionDirection { EditorToOwner, OwnerToEditor }
    [Flags]
    public enum DrawPhase { None = 0, BeforeDrawElement = 1, AfterDrawElement = 2 }

    public partial class FontData
    {
        public DefaultableBoolean Bold { get; set; }
        public string Name { get; set; }
        public float SizeInPoints { get; set; }
    }

    public partial class Appearance
    {
        public Color BorderColor { get; set; }
        public Cursor Cursor { get; set; }
        public System.Drawing.Image ImageBackground { get; set; }
        public ImageBackgroundStretchMargins ImageBackgroundStretchMargins { get; set; }
        public ImageBackgroundStyle ImageBackgroundStyle { get; set; }

        // A copy with the same settings (and font settings), shown on no control yet.
        public object Clone()
        {
            var copy = (Appearance)Activator.CreateInstance(GetType());
            CopySettings(this, copy);
            CopySettings(FontData, copy.FontData);
            return copy;
        }

        static void CopySettings(object from, object to)
        {
            foreach (var p in from.GetType().GetProperties())
                if (p.CanRead && p.CanWrite && p.GetIndexParameters().Length == 0) p.SetValue(to, p.GetValue(from));
        }
    }

    public class AppearanceBase : Appearance, IDisposable
    {
        public System.Drawing.Image ImageBackgroundDisabled { get; set; }
        public void Dispose() { }
    }

    public class ImageBackgroundStretchMargins
    {
        public ImageBackgroundStretchMargins(int left, int top, int right, int bottom)
        {
            Left = left; Top = top; Right = right; Bottom = bottom;
        }

        public int Left { get; }
        public int Top { get; }
        public int Right { get; }
        public int Bottom { get; }
    }

    // A drawn part of a control: here the whole control, drawn through Windows Forms.
    public class UIElement
    {
        readonly Control control;
        readonly object context;

        public UIElement(Control control, object context)
        {
            this.control = control;
            this.context = context;
            Rect = control.ClientRectangle;
        }

        public Rectangle Rect { get; set; }

        public object GetContext(Type type)
        {
            return context != null && type.IsInstanceOfType(context) ? context : null;
        }

        public void Draw(Graphics g, Rectangle invalidRect, bool doubleBuffer, AlphaBlendMode alphaBlendMode)
        {
            if (Rect.Width <= 0 || Rect.Height <= 0) return;
            using (var bitmap = new Bitmap(Rect.Width, Rect.Height))
            {
                control.DrawToBitmap(bitmap, new Rectangle(Point.Empty, Rect.Size));
                g.DrawImage(bitmap, Rect.Location);
            }
        }
    }

    public class ImageUIElement : UIElement
    {
        public ImageUIElement(Control control, object context) : base(control, context) { }
    }

    public class ColorBoxUIElement : UIElement
    {
        public ColorBoxUIElement(Control control, object context) : base(control, context) { }
    }

    public struct UIElementDrawParams
    {
        public UIElementDrawParams(UIElement element, Graphics graphics)
        {
            Element = element;
            Graphics = graphics;
        }

        public UIElement Element { get; }
        public Graphics Graphics { get; }
    }

    public interface IUIElementDrawFilter
    {
        DrawPhase GetPhasesToFilter(ref UIElementDrawParams drawParams);
        bool DrawElement(DrawPhase drawPhase, ref UIElementDrawParams drawParams);
    }

    public interface IEditorDataFilter
    {
        object Convert(EditorDataFilterConvertArgs conversionArgs);
    }

    public class EditorDataFilterConvertArgs
    {
        public EditorDataFilterConvertArgs(ConversionDirection direction, object value)
        {
            Direction = direction;
            Value = value;
        }

        public ConversionDirection Direction { get; }
        public object Value { get; }
        public bool Handled { get; set; }
    }

    // An item of a value list (the drop-down of a combo editor): the value and the text shown.
    public class ValueListItem
    {
        public ValueListItem() { }
        public ValueListItem(object dataValue, string displayText)
        {
            DataValue = dataValue;
            DisplayText = displayText;
        }

        public object DataValue { get; set; }
        public string DisplayText { get; set; }
        public override string ToString() { return DisplayText; }
    }
}
