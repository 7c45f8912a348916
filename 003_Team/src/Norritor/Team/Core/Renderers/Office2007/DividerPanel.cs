/*
 * Draws a panel with a configurable three-dimensional border in place of the standard BorderStyle.
 * The constructor sets the base BorderStyle to None, so the only visible border is the one OnPaint
 * draws from BorderSide and Border3DStyle. Each setter repaints only when its value actually
 * changes. DividerPanelDesigner hides BorderStyle at design time to match.
 */
using System.Windows.Forms;
using System.Drawing.Design;
using System.ComponentModel;
using System.Drawing;

namespace Norritor.Team.Core.Renderers.Office2007
{
    [Designer(typeof(DividerPanelDesigner)),
    ToolboxBitmap(typeof(DividerPanel)),ToolboxItem(true)]
    class DividerPanel : Panel
    {
        private Border3DSide borderSide;
        private Border3DStyle border3DStyle;
        // Если позволить BorderStyle определяется, рамка будет отображаться применения
        // предоставляемые пользователем значения, а не те, которые создаются
        // панелью onpaint. Мы эффективно однажды нулевые значения BorderStyle.
        public DividerPanel()
        {
            borderSide = Border3DSide.All;
            border3DStyle = Border3DStyle.Etched;
            base.BorderStyle = BorderStyle.None;
        }
        [Category("Border Options"), Bindable(true), DefaultValue(Border3DSide.All), Description("Specifies the sides of the panel to apply a three-dimensional border to.")]
        public Border3DSide BorderSide
        {
            get
            {
                return borderSide;
            }

            set
            {
                if (borderSide != value)
                {
                    borderSide = value;
                    // Skipped when the value is unchanged, so assigning the same sides does not
                    // trigger a repaint.
                    this.Invalidate();
                }
            }
        }

        [Category("Border Options"), Bindable(true), DefaultValue(Border3DStyle.Etched), Description("Specifies the style of the three-dimensional border.")]
        public Border3DStyle Border3DStyle
        {
            get
            {
                return border3DStyle;
            }

            set
            {
                if (border3DStyle != value)
                {
                    border3DStyle = value;
                    this.Invalidate();
                }
            }
        }

        //Override 3D Border drawing here.
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            // Drawn after the base paint so the border sits on top of the background across the
            // whole client area.
            ControlPaint.DrawBorder3D(e.Graphics, this.ClientRectangle, border3DStyle, borderSide);
        }
    }
}
