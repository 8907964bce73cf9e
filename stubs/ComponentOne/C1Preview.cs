// Stand-in for ComponentOne's preview document objects (namespace C1.C1Preview), as the controls
// library composes a slip from them: a RenderArea holds RenderText objects (text, font and
// horizontal alignment) in order; printing them belongs to the print-document manager.
using System.Collections.Generic;
using System.Drawing;

namespace C1.C1Preview
{
    public enum AlignHorzEnum { Left, Center, Right, Justify }

    public abstract class RenderObject
    {
    }

    public class RenderObjectCollection : List<RenderObject>
    {
    }

    public class RenderArea : RenderObject
    {
        public RenderObjectCollection Children { get; } = new RenderObjectCollection();
    }

    public class RenderText : RenderObject
    {
        public RenderText(string text, Font font) : this(text, font, AlignHorzEnum.Left) { }

        public RenderText(string text, Font font, AlignHorzEnum horzAlignment)
        {
            Text = text; Font = font; TextAlignHorz = horzAlignment;
        }

        public string Text { get; set; }
        public Font Font { get; set; }
        public AlignHorzEnum TextAlignHorz { get; set; }
    }
}
