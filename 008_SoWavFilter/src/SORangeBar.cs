/*
 * Draws a two-mark range slider and turns mouse drags into new range values. Painting and
 * hit-testing share one mapping between values and pixels, XFromValue and its inverse ValueFromX.
 * Both inset the scale by Pad on each side so a mark at either end stays inside the control. A
 * left press on a shown mark records which mark is dragged and the press's offset from its centre.
 * Each move then maps the pointer back to a value, clamps it against the other mark and raises
 * RangeChanging only when the value really changes, and release ends the drag. Paint redraws
 * everything from the fields, so each property setter only invalidates.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace SORangeBar
{
    /// <summary>
    /// A horizontal bar over the scale TotalMinimum..TotalMaximum with two marks, RangeMinimum
    /// (low mark) and RangeMaximum (high mark). Dragging a shown mark moves it along the scale,
    /// keeping TotalMinimum &lt;= RangeMinimum &lt;= RangeMaximum &lt;= TotalMaximum, and raises
    /// RangeChanging for every change. Setting the properties in code raises no event and is not
    /// clamped, because the designer sets the range before the totals.
    /// </summary>
    public class SORangeBar : UserControl
    {
        public enum RangeBarOrientation { horizontal }
        public enum TopBottomOrientation { bottom }

        private enum Mark { None, Low, High }

        public event EventHandler RangeChanging;

        private int totalMinimum = 0;
        private int totalMaximum = 100;
        private int rangeMinimum = 0;
        private int rangeMaximum = 100;
        private int divisionNum = 10;
        private int heightOfBar = 5;
        private int heightOfMark = 24;
        private int heightOfTick = 4;
        private Color innerColor = SystemColors.ControlDark;
        private bool showLowMark = true;
        private bool showHighMark = true;
        private bool alwaysShowMarkValue = false;

        /// <summary>
        /// Mark being dragged between mouse down and mouse up, or None when no drag is under way;
        /// paint also reads it to highlight the active mark.
        /// </summary>
        private Mark dragging = Mark.None;
        /// <summary>
        /// Pointer x minus the dragged mark's centre at press time, subtracted on every move so the
        /// mark doesn't jump under the pointer: pressing 3 px right of centre keeps the mark 3 px
        /// left of the pointer.
        /// </summary>
        private int dragOffset;

        public SORangeBar()
        {
            // Double buffering avoids flicker while the whole control repaints on every step of a
            // drag; ResizeRedraw repaints on resize because every x position depends on Width.
            DoubleBuffered = true;
            ResizeRedraw = true;
        }

        public int TotalMinimum { get { return totalMinimum; } set { totalMinimum = value; Invalidate(); } }
        public int TotalMaximum { get { return totalMaximum; } set { totalMaximum = value; Invalidate(); } }
        public int RangeMinimum { get { return rangeMinimum; } set { rangeMinimum = value; Invalidate(); } }
        public int RangeMaximum { get { return rangeMaximum; } set { rangeMaximum = value; Invalidate(); } }
        public int DivisionNum { get { return divisionNum; } set { divisionNum = value; Invalidate(); } }
        public int HeightOfBar { get { return heightOfBar; } set { heightOfBar = value; Invalidate(); } }
        public int HeightOfMark { get { return heightOfMark; } set { heightOfMark = value; Invalidate(); } }
        public int HeightOfTick { get { return heightOfTick; } set { heightOfTick = value; Invalidate(); } }
        public Color InnerColor { get { return innerColor; } set { innerColor = value; Invalidate(); } }
        public RangeBarOrientation Orientation { get; set; }
        public TopBottomOrientation ScaleOrientation { get; set; }
        public bool ShowLowMark { get { return showLowMark; } set { showLowMark = value; Invalidate(); } }
        public bool ShowHighMark { get { return showHighMark; } set { showHighMark = value; Invalidate(); } }
        public bool AlwaysShowMarkValue { get { return alwaysShowMarkValue; } set { alwaysShowMarkValue = value; Invalidate(); } }

        /// <summary>
        /// Mark width is half its height but at least 4 px: a height of 24 gives 12, a height of 6
        /// gives 4. Pad equals it, so half a mark fits outside each end of the scale.
        /// </summary>
        private int MarkWidth { get { return Math.Max(heightOfMark / 2, 4); } }
        private int Pad { get { return MarkWidth; } }
        /// <summary>
        /// Marks start just below one line of text, leaving the top row for the value labels
        /// DrawMark writes at y 0; the bar is centred vertically on the mark, and ticks start one
        /// pixel below it.
        /// </summary>
        private int MarkTop { get { return Font.Height + 1; } }
        private int BarTop { get { return MarkTop + (heightOfMark - heightOfBar) / 2; } }
        private int TickTop { get { return MarkTop + heightOfMark + 1; } }

        private int XFromValue(double value)
        {
            int span = totalMaximum - totalMinimum;
            // An empty or inverted scale puts every value at the left end instead of dividing by
            // zero or mirroring.
            if (span <= 0) return Pad;
            // Linear map of the scale onto the width less both pads: with Width 212, Pad 12 and
            // scale 0..100, value 25 gives 12 + 25 * 188 / 100 = 59.
            return Pad + (int)Math.Round((value - totalMinimum) * (Width - 2 * Pad) / span);
        }

        private int ValueFromX(int x)
        {
            int width = Width - 2 * Pad;
            // A control narrower than both pads leaves no room for the scale, so every x reads as
            // the minimum.
            if (width <= 0) return totalMinimum;
            // Inverse of XFromValue with the same rounding, then clamped so a pointer beyond
            // either end gives that end's value: with the numbers above, x 59 gives 25 and x 300
            // gives 153, clamped to 100.
            int value = totalMinimum + (int)Math.Round((double)(x - Pad) * (totalMaximum - totalMinimum) / width);
            return Math.Max(totalMinimum, Math.Min(totalMaximum, value));
        }

        private bool OnMark(int markValue, Point p)
        {
            int x = XFromValue(markValue);
            // The hit area is the mark's box, edges included: within half a mark width of its
            // centre horizontally, and between the mark's top and bottom vertically.
            return Math.Abs(p.X - x) <= MarkWidth / 2 && p.Y >= MarkTop && p.Y <= MarkTop + heightOfMark;
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            if (e.Button != MouseButtons.Left) return;
            // Hidden marks can't be grabbed.
            bool low = showLowMark && OnMark(rangeMinimum, e.Location);
            bool high = showHighMark && OnMark(rangeMaximum, e.Location);
            if (low && high)
            {
                // Marks on top of each other: the side of the press picks the one that can move.
                if (e.X < XFromValue(rangeMinimum)) high = false; else low = false;
            }
            // A press anywhere else leaves dragging at None, so the following moves and the
            // release do nothing.
            dragging = low ? Mark.Low : high ? Mark.High : Mark.None;
            if (dragging != Mark.None)
            {
                dragOffset = e.X - XFromValue(dragging == Mark.Low ? rangeMinimum : rangeMaximum);
                // Capture keeps mouse messages coming here when the pointer leaves the control
                // mid-drag, so moves are still clamped to the scale ends and the mouse-up still
                // ends the drag.
                Capture = true;
                Invalidate();
            }
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (dragging == Mark.None) return;
            int value = ValueFromX(e.X - dragOffset);
            if (dragging == Mark.Low)
            {
                // The low mark stops at the high one and the high mark at the low one, which keeps
                // the range ordered. A move that doesn't change the value returns before
                // repainting or raising the event, so handlers see each value once.
                value = Math.Min(value, rangeMaximum);
                if (value == rangeMinimum) return;
                rangeMinimum = value;
            }
            else
            {
                value = Math.Max(value, rangeMinimum);
                if (value == rangeMaximum) return;
                rangeMaximum = value;
            }
            Invalidate();
            // Raised after the field has changed, so handlers read the new RangeMinimum or
            // RangeMaximum; it fires on every step of the drag, not only at release.
            if (RangeChanging != null) RangeChanging(this, EventArgs.Empty);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (dragging == Mark.None) return;
            dragging = Mark.None;
            Capture = false;
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Graphics g = e.Graphics;
            int left = XFromValue(totalMinimum);
            int right = XFromValue(totalMaximum);

            // Bar, with the passed band in InnerColor: a hidden mark leaves its side open.
            Rectangle bar = new Rectangle(left, BarTop, right - left, heightOfBar);
            g.FillRectangle(SystemBrushes.Window, bar);
            // The band runs between the marks; a hidden mark's side extends to that end of the
            // bar, so with the low mark hidden the band starts at TotalMinimum.
            int innerLeft = showLowMark ? XFromValue(rangeMinimum) : left;
            int innerRight = showHighMark ? XFromValue(rangeMaximum) : right;
            using (Brush inner = new SolidBrush(innerColor))
                g.FillRectangle(inner, innerLeft, BarTop, innerRight - innerLeft, heightOfBar);
            // The outline is drawn last so the band doesn't cover it.
            g.DrawRectangle(SystemPens.ControlDarkDark, bar);

            // Scale: DivisionNum ticks, labelled where the labels don't overlap.
            int lastLabelEnd = int.MinValue;
            // DivisionNum below 1 is treated as 1, giving just the two end ticks; otherwise there
            // are DivisionNum + 1 ticks. Values are stepped in doubles, so the last tick lands
            // exactly on TotalMaximum even when the span doesn't divide evenly.
            for (int i = 0; i <= Math.Max(divisionNum, 1); i++)
            {
                double value = totalMinimum + (double)i * (totalMaximum - totalMinimum) / Math.Max(divisionNum, 1);
                int x = XFromValue(value);
                g.DrawLine(SystemPens.ControlText, x, TickTop, x, TickTop + heightOfTick);
                string text = ((int)Math.Round(value)).ToString();
                int textWidth;
                int textX = LabelX(text, x, out textWidth);
                // A label is drawn only if it starts more than 4 px right of where the last drawn
                // label ended, and a skipped label doesn't move that limit; starting from
                // int.MinValue lets the first label always draw.
                if (textX > lastLabelEnd + 4)
                {
                    TextRenderer.DrawText(g, text, Font, new Point(textX, TickTop + heightOfTick + 1), ForeColor);
                    lastLabelEnd = textX + textWidth;
                }
            }

            // Marks are painted after the bar and the scale so they sit on top.
            if (showLowMark) DrawMark(g, rangeMinimum, dragging == Mark.Low);
            if (showHighMark) DrawMark(g, rangeMaximum, dragging == Mark.High);
        }

        private void DrawMark(Graphics g, int value, bool active)
        {
            int x = XFromValue(value);
            int half = MarkWidth / 2;
            int bottom = MarkTop + heightOfMark;
            // Five-point shape: a rectangle at the top, narrowing to a point at the value's x at
            // the bottom.
            Point[] shape =
            {
                new Point(x - half, MarkTop), new Point(x + half, MarkTop),
                new Point(x + half, bottom - half), new Point(x, bottom), new Point(x - half, bottom - half),
            };
            g.FillPolygon(active ? SystemBrushes.Highlight : SystemBrushes.Control, shape);
            g.DrawPolygon(SystemPens.ControlDarkDark, shape);
            // The value label shows above a mark only while that mark is dragged, unless
            // AlwaysShowMarkValue is set.
            if (alwaysShowMarkValue || active)
            {
                string text = value.ToString();
                int textWidth;
                TextRenderer.DrawText(g, text, Font, new Point(LabelX(text, x, out textWidth), 0), ForeColor);
            }
        }

        // Left edge of text centred on x, kept inside the control.
        private int LabelX(string text, int x, out int textWidth)
        {
            textWidth = TextRenderer.MeasureText(text, Font).Width;
            // Takes the centred start, then clamps it into 0..Width - textWidth, so labels near
            // either end shift inward; text wider than the control starts at 0.
            return Math.Max(0, Math.Min(Width - textWidth, x - textWidth / 2));
        }
    }
}
