// Stand-in for the NPlot charting library, written for RaltaDex from its callers:
// the axes, plots, markers and legend that the surface (PlotSurface2D.cs) draws with System.Drawing.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.Linq;

namespace NPlot
{
    public interface IDrawable
    {
        void Draw(Graphics g, PhysicalAxis xAxis, PhysicalAxis yAxis);
    }

    public struct PointD
    {
        public double X, Y;
        public PointD(double x, double y) { X = x; Y = y; }
    }

    /// <summary>An axis as drawn: its world range laid along a line of pixels.</summary>
    public class PhysicalAxis
    {
        internal readonly double Min, Max;
        internal readonly PointF PMin, PMax;

        internal PhysicalAxis(Axis a, PointF pMin, PointF pMax)
        {
            Min = a.WorldMin; Max = a.WorldMax; PMin = pMin; PMax = pMax;
        }

        /// <summary>With clip, values outside the range land on its ends.</summary>
        public PointF WorldToPhysical(double coord, bool clip)
        {
            if (clip) coord = Math.Max(Min, Math.Min(Max, coord));
            float t = (float)((coord - Min) / (Max - Min));
            return new PointF(PMin.X + t * (PMax.X - PMin.X), PMin.Y + t * (PMax.Y - PMin.Y));
        }

        internal double PhysicalToWorld(Point p)
        {
            float dx = PMax.X - PMin.X, dy = PMax.Y - PMin.Y;
            return Min + (Max - Min) * ((p.X - PMin.X) * dx + (p.Y - PMin.Y) * dy) / (dx * dx + dy * dy);
        }
    }

    public abstract class Axis
    {
        public string Label { get; set; } = "";
        public int LargeTickSize { get; set; } = 6;
        public int SmallTickSize { get; set; } = 3;
        public bool TickTextNextToAxis { get; set; } = true;
        public double WorldMin { get; set; }
        public double WorldMax { get; set; } = 1;

        internal abstract Axis Clone();
        internal abstract void Ticks(List<double> large, List<double> small);
    }

    public class LinearAxis : Axis
    {
        /// <summary>World distance between large ticks; not set (NaN), a round step is chosen.</summary>
        public double LargeTickStep { get; set; } = double.NaN;
        /// <summary>Small ticks between two large ones; not set (-1), chosen with the step.</summary>
        public int NumberOfSmallTicks { get; set; } = -1;

        public LinearAxis() { }

        public LinearAxis(Axis a)
        {
            Label = a.Label; LargeTickSize = a.LargeTickSize; SmallTickSize = a.SmallTickSize;
            TickTextNextToAxis = a.TickTextNextToAxis; WorldMin = a.WorldMin; WorldMax = a.WorldMax;
            var l = a as LinearAxis;
            if (l != null) { LargeTickStep = l.LargeTickStep; NumberOfSmallTicks = l.NumberOfSmallTicks; }
        }

        /// <summary>An axis over min..max (no data: 0..1); pad widens it by 5 % each side.</summary>
        internal static LinearAxis From(double min, double max, bool pad)
        {
            if (min > max) { min = 0; max = 1; }
            double d = max == min ? 1 : pad ? (max - min) * 0.05 : 0;
            return new LinearAxis { WorldMin = min - d, WorldMax = max + d };
        }

        internal override Axis Clone() { return new LinearAxis(this); }

        internal override void Ticks(List<double> large, List<double> small)
        {
            double range = WorldMax - WorldMin, step = LargeTickStep;
            int n = NumberOfSmallTicks;
            // The given step is kept while it gives 1 to 100 large ticks (a zoom can leave it too coarse or fine).
            if (!(step > 0) || range / step > 100 || range / step < 1)
            {
                double raw = range / 6, mag = Math.Pow(10, Math.Floor(Math.Log10(raw))), f = raw / mag;
                double m = f < 1.5 ? 1 : f < 3.5 ? 2 : f < 7.5 ? 5 : 10;
                step = m * mag;
                n = m == 2 ? 1 : 4;
            }
            if (n < 0) n = 4;
            double s = step / (n + 1), eps = s * 1e-6;
            for (long i = (long)Math.Ceiling((WorldMin - eps) / s); i * s <= WorldMax + eps; i++)
                (i % (n + 1) == 0 ? large : small).Add(i * s);
        }
    }

    public class Marker
    {
        /// <summary>
        /// This stub has only None, Circle and Square, unlike NPlot, whose Marker.MarkerType offers
        /// many more shapes.
        /// </summary>
        public enum MarkerType { None, Circle, Square }

        public MarkerType Type { get; set; }
        internal readonly int Size;
        internal readonly Color Color;

        public Marker(MarkerType type) : this(type, 6, Color.Black) { }

        public Marker(MarkerType type, int size, Color color) { Type = type; Size = size; Color = color; }

        public void Draw(Graphics g, int x, int y)
        {
            if (Type == MarkerType.None) return;
            var r = new Rectangle(x - Size / 2, y - Size / 2, Size, Size);
            using (var b = new SolidBrush(Color))
                if (Type == MarkerType.Circle) g.FillEllipse(b, r); else g.FillRectangle(b, r);
        }
    }

    public abstract class BasePlot : IDrawable
    {
        public string Label { get; set; } = "";
        public bool ShowInLegend { get; set; }

        public abstract void Draw(Graphics g, PhysicalAxis xAxis, PhysicalAxis yAxis);

        /// <summary>Widens b = {xmin, xmax, ymin, ymax} by the plot's data.</summary>
        internal virtual void Extend(double[] b) { }

        internal abstract void DrawSample(Graphics g, Rectangle r);

        internal static double[] NoBounds()
        {
            return new[] { double.PositiveInfinity, double.NegativeInfinity, double.PositiveInfinity, double.NegativeInfinity };
        }

        internal static void Widen(double[] b, int i, double v)
        {
            if (double.IsNaN(v)) return;
            b[i] = Math.Min(b[i], v); b[i + 1] = Math.Max(b[i + 1], v);
        }

        internal static void LineSample(Graphics g, Pen pen, Rectangle r)
        {
            g.DrawLine(pen, r.Left, r.Top + r.Height / 2, r.Right, r.Top + r.Height / 2);
        }
    }

    /// <summary>Base of the plots of points: ordinates, abscissas (arrays or lists of numbers; none: 0, 1, 2...).</summary>
    public abstract class BaseSequencePlot : BasePlot
    {
        public object AbscissaData { get; set; }
        public object OrdinateData { get; set; }

        static double[] Numbers(object o)
        {
            if (o == null) return null;
            var l = new List<double>();
            foreach (var v in (IEnumerable)o) l.Add(Convert.ToDouble(v, CultureInfo.InvariantCulture));
            return l.ToArray();
        }

        internal int Data(out double[] xs, out double[] ys)
        {
            ys = Numbers(OrdinateData) ?? new double[0];
            xs = Numbers(AbscissaData);
            if (xs == null) xs = Enumerable.Range(0, ys.Length).Select(i => (double)i).ToArray();
            return Math.Min(xs.Length, ys.Length);
        }

        internal PointF[] Points(PhysicalAxis x, PhysicalAxis y)
        {
            double[] xs, ys;
            var p = new PointF[Data(out xs, out ys)];
            for (int i = 0; i < p.Length; i++)
                p[i] = new PointF(x.WorldToPhysical(xs[i], false).X, y.WorldToPhysical(ys[i], false).Y);
            return p;
        }

        internal override void Extend(double[] b)
        {
            double[] xs, ys;
            for (int i = Data(out xs, out ys) - 1; i >= 0; i--) { Widen(b, 0, xs[i]); Widen(b, 2, ys[i]); }
        }

        public Axis SuggestXAxis() { return Suggest(0); }

        public Axis SuggestYAxis() { return Suggest(2); }

        Axis Suggest(int i)
        {
            var b = NoBounds();
            Extend(b);
            return LinearAxis.From(b[i], b[i + 1], i == 2);
        }
    }

    public class LinePlot : BaseSequencePlot
    {
        public Pen Pen { get; } = new Pen(Color.Black);
        public Color Color { get { return Pen.Color; } set { Pen.Color = value; } }

        public LinePlot() { }

        public LinePlot(object dataValues, object abscissaValues) { OrdinateData = dataValues; AbscissaData = abscissaValues; }

        public override void Draw(Graphics g, PhysicalAxis xAxis, PhysicalAxis yAxis)
        {
            var p = Points(xAxis, yAxis);
            if (p.Length > 1) g.DrawLines(Pen, p);
        }

        internal override void DrawSample(Graphics g, Rectangle r) { LineSample(g, Pen, r); }
    }

    public class PointPlot : BaseSequencePlot
    {
        public Marker Marker { get; }

        public PointPlot(Marker marker) { Marker = marker; }

        public override void Draw(Graphics g, PhysicalAxis xAxis, PhysicalAxis yAxis)
        {
            foreach (var p in Points(xAxis, yAxis)) Marker.Draw(g, (int)p.X, (int)p.Y);
        }

        internal override void DrawSample(Graphics g, Rectangle r) { Marker.Draw(g, r.Left + r.Width / 2, r.Top + r.Height / 2); }
    }

    /// <summary>Points with a text beside each (TextData: one text per point), in Font and the Color brush.</summary>
    public class LabelPointPlot : PointPlot
    {
        public enum LabelPositions { Left, Right }

        public Brush Color { get; set; } = Brushes.Black;
        public Font Font { get; set; } = new Font("Arial", 12f, GraphicsUnit.Pixel);
        public LabelPositions LabelTextPosition { get; set; } = LabelPositions.Right;
        public object TextData { get; set; }

        public LabelPointPlot() : base(new Marker(Marker.MarkerType.Square)) { }

        public override void Draw(Graphics g, PhysicalAxis xAxis, PhysicalAxis yAxis)
        {
            base.Draw(g, xAxis, yAxis);
            var p = Points(xAxis, yAxis);
            var texts = TextData is string ? new[] { (string)TextData }
                : TextData == null ? new string[0] : ((IEnumerable)TextData).Cast<object>().Select(Convert.ToString).ToArray();
            float gap = (Marker.Type == Marker.MarkerType.None ? 0 : Marker.Size / 2f) + 3;
            for (int i = 0; i < Math.Min(p.Length, texts.Length); i++)
            {
                var s = g.MeasureString(texts[i], Font);
                float x = LabelTextPosition == LabelPositions.Right ? p[i].X + gap : p[i].X - gap - s.Width;
                g.DrawString(texts[i], Font, Color, x, p[i].Y - s.Height / 2);
            }
        }
    }

    public class VerticalLine : BasePlot
    {
        readonly double x;
        public Pen Pen { get; }

        public VerticalLine(double abscissaValue) : this(abscissaValue, Color.Black) { }

        public VerticalLine(double abscissaValue, Color color) { x = abscissaValue; Pen = new Pen(color); }

        public override void Draw(Graphics g, PhysicalAxis xAxis, PhysicalAxis yAxis)
        {
            float px = xAxis.WorldToPhysical(x, false).X;
            g.DrawLine(Pen, px, yAxis.PMin.Y, px, yAxis.PMax.Y);
        }

        internal override void Extend(double[] b) { Widen(b, 0, x); }

        internal override void DrawSample(Graphics g, Rectangle r) { LineSample(g, Pen, r); }
    }

    public class HorizontalLine : BasePlot
    {
        readonly double y;
        public Pen Pen { get; set; }

        public HorizontalLine(double ordinateValue) { y = ordinateValue; Pen = new Pen(Color.Black); }

        public override void Draw(Graphics g, PhysicalAxis xAxis, PhysicalAxis yAxis)
        {
            float py = yAxis.WorldToPhysical(y, false).Y;
            g.DrawLine(Pen, xAxis.PMin.X, py, xAxis.PMax.X, py);
        }

        internal override void Extend(double[] b) { Widen(b, 2, y); }

        internal override void DrawSample(Graphics g, Rectangle r) { LineSample(g, Pen, r); }
    }

    /// <summary>
    /// Here PlotSurface2D only holds the two axis-position enums, unlike NPlot, where it is the
    /// surface class that plots are added to and drawn on.
    /// </summary>
    public static class PlotSurface2D
    {
        public enum XAxisPosition { Top, Bottom }
        public enum YAxisPosition { Left, Right }
    }

    public class LegendBase
    {
        public enum BorderType { None, Line }

        public bool AutoScaleText { get; set; }
        public Color BackgroundColor { get; set; } = Color.White;
        public Color BorderColor { get; set; } = Color.Black;
        public BorderType BorderStyle { get; set; } = BorderType.Line;
        public Font Font { get; set; }
    }

    /// <summary>A box in a corner of the plot area listing the plots shown in the legend: sample and Label.</summary>
    public class Legend : LegendBase
    {
        /// <summary>
        /// This stub offers only Inside, unlike NPlot, whose Legend.Placement also has Outside.
        /// </summary>
        public enum Placement { Inside }

        PlotSurface2D.XAxisPosition xEdge = PlotSurface2D.XAxisPosition.Top;
        PlotSurface2D.YAxisPosition yEdge = PlotSurface2D.YAxisPosition.Right;

        public Placement HorizontalEdgePlacement { get; set; }
        public Placement VerticalEdgePlacement { get; set; }
        public int XOffset { get; set; } = 10;
        public int YOffset { get; set; } = 10;

        public void AttachTo(PlotSurface2D.XAxisPosition xap, PlotSurface2D.YAxisPosition yap) { xEdge = xap; yEdge = yap; }

        internal void Draw(Graphics g, Rectangle area, IEnumerable<IDrawable> items, Font font)
        {
            font = Font ?? font;
            var shown = items.OfType<BasePlot>().Where(p => p.ShowInLegend).ToList();
            if (shown.Count == 0) return;
            const int pad = 4, sample = 20;
            var sizes = shown.Select(p => g.MeasureString(p.Label ?? "", font)).ToList();
            int w = (int)Math.Ceiling(sizes.Max(s => s.Width)) + sample + 3 * pad;
            int h = (int)Math.Ceiling(sizes.Sum(s => s.Height)) + 2 * pad;
            int x = yEdge == PlotSurface2D.YAxisPosition.Left ? area.Left + XOffset : area.Right - XOffset - w;
            int y = xEdge == PlotSurface2D.XAxisPosition.Top ? area.Top + YOffset : area.Bottom - YOffset - h;
            using (var b = new SolidBrush(BackgroundColor)) g.FillRectangle(b, x, y, w, h);
            if (BorderStyle == BorderType.Line)
                using (var p = new Pen(BorderColor)) g.DrawRectangle(p, x, y, w, h);
            float top = y + pad;
            for (int i = 0; i < shown.Count; i++)
            {
                shown[i].DrawSample(g, new Rectangle(x + pad, (int)top, sample, (int)sizes[i].Height));
                g.DrawString(shown[i].Label, font, Brushes.Black, x + 2 * pad + sample, top);
                top += sizes[i].Height;
            }
        }
    }
}
