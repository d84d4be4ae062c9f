// Stand-in for System.Windows.Forms.DataVisualization.Charting (the Chart control of .NET Framework):
// only the members Welvovik calls (frmmenu Chart2). Draws its points as plain bars or a line.
using System.Collections.ObjectModel;
using System.Drawing;
using System.Linq;

namespace System.Windows.Forms.DataVisualization.Charting
{
    public enum GradientStyle { None, LeftRight, TopBottom, Center, DiagonalLeft, DiagonalRight, HorizontalCenter, VerticalCenter }
    public enum ChartColorPalette { None, Bright, Grayscale, Excel, Light, Pastel, EarthTones, SemiTransparent, Berry, Chocolate, Fire, SeaGreen, BrightPastel }
    public enum SeriesChartType { Point, FastPoint, Bubble, Line, Spline, StepLine, FastLine, Bar, StackedBar, StackedBar100, Column, StackedColumn, StackedColumn100, Area, SplineArea, StackedArea, StackedArea100, Pie, Doughnut }
    public enum ChartValueType { Auto, Double, Single, Int32, Int64, UInt32, UInt64, String, DateTime, Date, Time, DateTimeOffset }
    public enum AxisType { Primary, Secondary }

    public class NamedCollection<T> : Collection<T>
    {
        internal Chart Owner;
        public T this[string name] => this.First(x => (string)x.GetType().GetProperty("Name").GetValue(x) == name);
        protected override void InsertItem(int index, T item) { base.InsertItem(index, item); Owner?.Invalidate(); }
        protected override void ClearItems() { base.ClearItems(); Owner?.Invalidate(); }
    }

    public class LabelStyle
    {
        public double Interval { get; set; }
        public int Angle { get; set; }
        public Font Font { get; set; }
        public Color ForeColor { get; set; } = Color.Black;
        public bool Enabled { get; set; } = true;
    }

    public class Axis { public LabelStyle LabelStyle { get; } = new LabelStyle(); }

    public class Cursor
    {
        public bool IsUserEnabled { get; set; }
        public bool IsUserSelectionEnabled { get; set; }
    }

    public class ChartArea
    {
        public string Name { get; set; }
        public Axis AxisX { get; } = new Axis();
        public Axis AxisY { get; } = new Axis();
        public Cursor CursorX { get; } = new Cursor();
        public Cursor CursorY { get; } = new Cursor();
    }

    public class Legend
    {
        public string Name { get; set; }
        public bool Enabled { get; set; } = true;
    }

    public class DataPoint
    {
        public object XValue { get; set; }
        public double YValue { get; set; }
    }

    public class DataPointCollection : Collection<DataPoint>
    {
        internal Chart Owner;
        public int AddXY(object xValue, object yValue)
        {
            Add(new DataPoint { XValue = xValue, YValue = yValue == null || yValue is DBNull ? 0 : Convert.ToDouble(yValue) });
            Owner?.Invalidate();
            return Count - 1;
        }
    }

    public class Series
    {
        private readonly DataPointCollection points = new DataPointCollection();
        public Series() { }
        public Series(string name) { Name = name; }
        public string Name { get; set; }
        public string ChartArea { get; set; }
        public string Legend { get; set; }
        public DataPointCollection Points => points;
        public SeriesChartType ChartType { get; set; } = SeriesChartType.Column;
        public ChartValueType XValueType { get; set; }
        public ChartValueType YValueType { get; set; }
        public bool IsXValueIndexed { get; set; }
        public AxisType YAxisType { get; set; }
        public GradientStyle BackGradientStyle { get; set; }
        public Color BackSecondaryColor { get; set; }
        /// <summary>
        /// Series start SteelBlue here; a real series color starts empty and the chart Palette
        /// picks one per series.
        /// </summary>
        public Color Color { get; set; } = Color.SteelBlue;
        internal Chart Owner { set { points.Owner = value; } }
    }

    public class SeriesCollection : NamedCollection<Series>
    {
        protected override void InsertItem(int index, Series item) { item.Owner = Owner; base.InsertItem(index, item); }
    }

    public class Chart : Control, System.ComponentModel.ISupportInitialize
    {
        public Chart()
        {
            ChartAreas.Owner = this; Legends.Owner = this; Series.Owner = this;
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.UserPaint, true);
            BackColor = Color.White;
        }
        public NamedCollection<ChartArea> ChartAreas { get; } = new NamedCollection<ChartArea>();
        public NamedCollection<Legend> Legends { get; } = new NamedCollection<Legend>();
        public SeriesCollection Series { get; } = new SeriesCollection();
        public GradientStyle BackGradientStyle { get; set; }
        public Color BackSecondaryColor { get; set; }
        public ChartColorPalette Palette { get; set; }
        public void BeginInit() { }
        public void EndInit() { }

        protected override void OnPaint(PaintEventArgs e)
        {
            var g = e.Graphics;
            var r = ClientRectangle;
            // Every gradient style but LeftRight is painted top to bottom here; the real Chart
            // draws each named style, such as Center or the diagonals.
            if (BackGradientStyle != GradientStyle.None && r.Width > 0 && r.Height > 0)
                using (var b = new Drawing.Drawing2D.LinearGradientBrush(r, BackColor, BackSecondaryColor, BackGradientStyle == GradientStyle.LeftRight ? 0f : 90f))
                    g.FillRectangle(b, r);
            else
                g.Clear(BackColor);
            // Only the first series is drawn, with no axes, legend or cursors, and label styles
            // and value types are ignored; the real Chart draws every series of an area with axes
            // and legends.
            if (Series.Count == 0 || Series[0].Points.Count == 0) return;
            var pts = Series[0].Points;
            double max = Math.Max(pts.Max(p => p.YValue), 0), min = Math.Min(pts.Min(p => p.YValue), 0);
            if (max - min <= 0) max = min + 1;
            var area = new Rectangle(r.X + 4, r.Y + 4, r.Width - 8, r.Height - 20);
            float w = (float)area.Width / pts.Count;
            float y0 = area.Bottom - (float)(-min / (max - min) * area.Height);
            using (var font = new Font("Arial", 6))
            using (var brush = new SolidBrush(Series[0].Color))
            using (var pen = new Pen(Series[0].Color, 2))
            {
                PointF? last = null;
                for (int i = 0; i < pts.Count; i++)
                {
                    float y = area.Bottom - (float)((pts[i].YValue - min) / (max - min) * area.Height);
                    float x = area.X + i * w;
                    // Spline gives straight segments and each other type, pie included, gives
                    // columns; the real Chart curves splines and draws each type its own way.
                    if (Series[0].ChartType == SeriesChartType.Line || Series[0].ChartType == SeriesChartType.Spline)
                    {
                        var p = new PointF(x + w / 2, y);
                        if (last.HasValue) g.DrawLine(pen, last.Value, p);
                        last = p;
                    }
                    else
                        g.FillRectangle(brush, x + 1, Math.Min(y, y0), Math.Max(w - 2, 1), Math.Abs(y0 - y));
                    if (i % Math.Max(1, (int)(20 / Math.Max(w, 1))) == 0)
                        g.DrawString(Convert.ToString(pts[i].XValue), font, Brushes.Black, x, area.Bottom + 2);
                }
            }
        }
    }
}
