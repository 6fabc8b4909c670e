// Stands in for VbPowerPack's BlendPanel, BlendFill and BlendStyle: a Panel that paints its
// background as a blend of two colours in the style the designers set.
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace VbPowerPack
{
    public enum BlendStyle
    {
        Vertical,
        Horizontal,
        BackwardDiagonal,
        BackwardBlending,
        RadialUL2LR,
        HorizontalGradientLR,
        LeftToRight,
        MiddleToRight,
        VerticalMirror
    }

    public class BlendFill
    {
        public BlendFill(BlendStyle style, Color startColor, Color finishColor)
        {
            Style = style;
            StartColor = startColor;
            FinishColor = finishColor;
        }

        public BlendStyle Style { get; }
        public Color StartColor { get; }
        public Color FinishColor { get; }

        /// <summary>Fills the rectangle with the blend.</summary>
        public void Paint(Graphics g, Rectangle r)
        {
            if (r.Width <= 0 || r.Height <= 0) return;
            if (Style == BlendStyle.RadialUL2LR)
            {
                using (var path = new GraphicsPath())
                {
                    path.AddRectangle(r);
                    using (var brush = new PathGradientBrush(path) { CenterPoint = r.Location, CenterColor = StartColor, SurroundColors = new[] { FinishColor } })
                        g.FillRectangle(brush, r);
                }
                return;
            }
            float angle;
            switch (Style)
            {
                case BlendStyle.Vertical: case BlendStyle.VerticalMirror: angle = 90; break;
                case BlendStyle.BackwardDiagonal: case BlendStyle.BackwardBlending: angle = 135; break;
                default: angle = 0; break;
            }
            using (var brush = new LinearGradientBrush(r, StartColor, FinishColor, angle))
            {
                if (Style == BlendStyle.VerticalMirror || Style == BlendStyle.BackwardBlending)
                    brush.SetBlendTriangularShape(0.5f);
                else if (Style == BlendStyle.MiddleToRight)
                    brush.SetBlendTriangularShape(1f, 0.5f);
                g.FillRectangle(brush, r);
            }
        }
    }

    public class BlendPanel : Panel
    {
        private BlendFill blend;

        public BlendPanel()
        {
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer, true);
        }

        public BlendFill Blend
        {
            get { return blend; }
            set { blend = value; Invalidate(); }
        }

        protected override void OnPaintBackground(PaintEventArgs e)
        {
            if (blend == null) base.OnPaintBackground(e);
            else blend.Paint(e.Graphics, ClientRectangle);
        }
    }
}
