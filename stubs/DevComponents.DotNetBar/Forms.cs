// Stands in for the DevComponents DotNetBar control library: plain WinForms subclasses with the
// members LoginForm uses. The styles are kept as set; the Office 2007 look itself is not drawn.
using System.Drawing;
using System.Windows.Forms;

namespace DevComponents.DotNetBar
{
    /// <summary>
    /// Each enum holds only the values the login form sets, where the library's enums have many
    /// more. Only ExpandablePanel acts on what is set: it collapses to a 26-pixel title bar, and it
    /// restores ExpandedBounds only when they were set.
    /// </summary>
    public enum eButtonColor { MagentaWithBackground }

    public enum eDotNetBarStyle { Office2007 }

    public enum eColorSchemePart { PanelBackground, PanelBackground2, PanelBorder, PanelText, BarBackground, BarBackground2, BarDockedBorder, ItemText }

    public enum eBorderType { SingleLine }

    public enum eBackgroundImagePosition { Tile }

    public class Office2007Form : Form
    {
    }

    public class ButtonX : Button
    {
        public eButtonColor ColorTable { get; set; }

        /// <summary>
        /// Makes the button glow Count times to draw the eye; the stand-in draws no glow.
        /// </summary>
        public void Pulse()
        {
        }

        public void Pulse(int Count)
        {
        }
    }

    public class ColorEx
    {
        public eColorSchemePart ColorSchemePart { get; set; }

        public Color Color { get; set; }
    }

    public class ElementStyle
    {
        public ElementStyle()
        {
            BackColor1 = new ColorEx();
            BackColor2 = new ColorEx();
            BorderColor = new ColorEx();
            ForeColor = new ColorEx();
        }

        public StringAlignment Alignment { get; set; }

        public ColorEx BackColor1 { get; private set; }

        public ColorEx BackColor2 { get; private set; }

        public ColorEx BorderColor { get; private set; }

        public ColorEx ForeColor { get; private set; }

        public eBorderType Border { get; set; }

        public int GradientAngle { get; set; }

        public eBackgroundImagePosition BackgroundImagePosition { get; set; }

        public string Class { get; set; }
    }

    public class ColorScheme
    {
        public Color ItemDesignTimeBorder { get; set; }
    }

    public class PanelEx : Panel
    {
        public PanelEx()
        {
            Style = new ElementStyle();
            ColorScheme = new ColorScheme();
        }

        public Color CanvasColor { get; set; }

        public ColorScheme ColorScheme { get; private set; }

        public eDotNetBarStyle ColorSchemeStyle { get; set; }

        public ElementStyle Style { get; private set; }
    }

    /// <summary>
    /// A panel under a title bar; collapsed, it shows the title bar alone, expanded it takes
    /// ExpandedBounds. A click on the title bar toggles it.
    /// </summary>
    public class ExpandablePanel : PanelEx
    {
        const int titleHeight = 26;
        bool expanded = true;
        string titleText;

        public ExpandablePanel()
        {
            TitleStyle = new ElementStyle();
            Padding = new Padding(0, titleHeight, 0, 0);
        }

        public ElementStyle TitleStyle { get; private set; }

        public Rectangle ExpandedBounds { get; set; }

        public bool Expanded
        {
            get { return expanded; }
            set
            {
                expanded = value;
                if (!expanded)
                {
                    Height = titleHeight;
                }
                else if (!ExpandedBounds.IsEmpty)
                {
                    Bounds = ExpandedBounds;
                }
            }
        }

        public string TitleText
        {
            get { return titleText; }
            set
            {
                titleText = value;
                Invalidate();
            }
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            if (e.Y < titleHeight)
            {
                Expanded = !Expanded;
            }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Rectangle title = new Rectangle(0, 0, Width - 1, titleHeight - 1);
            e.Graphics.DrawRectangle(SystemPens.ControlDark, title);
            // The title takes the panel's own Font and ForeColor and leaves TitleStyle unused,
            // where the library paints the title from TitleStyle.
            TextRenderer.DrawText(e.Graphics, titleText, Font, title, ForeColor);
        }
    }
}
