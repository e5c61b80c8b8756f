// Stand-in for the framework's chart assembly (System.Windows.Forms.DataVisualization), for Mono:
// Mono's copy throws NotImplementedException once a chart area or series is added. This Chart keeps its
// areas, series, legends and titles and paints them plainly (columns, bars, lines, areas, pie slices,
// axis labels, titles, legend texts). 3D, gradients, hatching, skins and tooltips are kept, not drawn.
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Drawing.Printing;
using System.Linq;

namespace System.Windows.Forms.DataVisualization.Charting
{
    public class Chart : Control, ISupportInitialize
    {
        // The framework's default palette (BrightPastel).
        static readonly Color[] brightPastel = {
            Color.FromArgb(65, 140, 240), Color.FromArgb(252, 180, 65), Color.FromArgb(224, 64, 10), Color.FromArgb(5, 100, 146),
            Color.FromArgb(191, 191, 191), Color.FromArgb(26, 59, 105), Color.FromArgb(255, 227, 130), Color.FromArgb(18, 156, 221),
            Color.FromArgb(202, 107, 75), Color.FromArgb(0, 92, 219), Color.FromArgb(243, 210, 136), Color.FromArgb(80, 99, 129) };

        public Chart()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor | ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint
                | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw, true);
            BackColor = Color.White;
            ChartAreas = new ChartNamedElementCollection<ChartArea> { chart = this };
            Series = new ChartNamedElementCollection<Series> { chart = this };
            Legends = new ChartNamedElementCollection<Legend> { chart = this };
            Titles = new ChartNamedElementCollection<Title> { chart = this };
            Printing = new PrintingManager(this);
        }

        public ChartNamedElementCollection<ChartArea> ChartAreas { get; }
        public ChartNamedElementCollection<Series> Series { get; }
        public ChartNamedElementCollection<Legend> Legends { get; }
        public ChartNamedElementCollection<Title> Titles { get; }
        public PrintingManager Printing { get; }
        public ChartColorPalette Palette { get; set; } = ChartColorPalette.BrightPastel;
        public Color[] PaletteCustomColors { get; set; } = new Color[0];
        public Color BorderlineColor { get; set; } = Color.White;
        // The framework's older name for BorderlineColor.
        public Color BorderColor { get { return BorderlineColor; } set { BorderlineColor = value; Invalidate(); } }
        public ChartDashStyle BorderlineDashStyle { get; set; }
        public int BorderlineWidth { get; set; } = 1;
        public GradientStyle BackGradientStyle { get; set; }
        public Color BackImageTransparentColor { get; set; }
        public BorderSkin BorderSkin { get; } = new BorderSkin();

        public void BeginInit() { SuspendLayout(); }
        public void EndInit() { ResumeLayout(); Invalidate(); }

        /// <summary>
        /// The image format is picked by the enum's position among JPEG, PNG, BMP, TIFF and GIF.
        /// The framework's chart can also write its EMF formats, which have no entry here.
        /// </summary>
        public void SaveImage(string imageFileName, ChartImageFormat format)
        {
            ImageFormat[] formats = { ImageFormat.Jpeg, ImageFormat.Png, ImageFormat.Bmp, ImageFormat.Tiff, ImageFormat.Gif };
            using (Bitmap bmp = Picture()) bmp.Save(imageFileName, formats[(int)format]);
        }

        internal Bitmap Picture()
        {
            Bitmap bmp = new Bitmap(Math.Max(1, Width), Math.Max(1, Height));
            using (Graphics g = Graphics.FromImage(bmp))
            {
                g.Clear(Color.White);
                using (Brush b = new SolidBrush(BackColor)) g.FillRectangle(b, 0, 0, bmp.Width, bmp.Height);
                Draw(g, new Rectangle(0, 0, bmp.Width, bmp.Height));
            }
            return bmp;
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Draw(e.Graphics, ClientRectangle);
        }

        Color[] Colors => Palette == ChartColorPalette.None && PaletteCustomColors != null && PaletteCustomColors.Length > 0 ? PaletteCustomColors : brightPastel;
        Color SeriesColor(Series s) => s.Color.IsEmpty ? Colors[Series.IndexOf(s) % Colors.Length] : s.Color;
        Color PointColor(Series s, int i) => s.Points[i].Color.IsEmpty ? Colors[i % Colors.Length] : s.Points[i].Color;
        ChartArea AreaOf(Series s) => ChartAreas.FindByName(s.ChartArea) ?? (ChartAreas.Count > 0 ? ChartAreas[0] : null);
        Legend LegendOf(Series s) => Legends.FindByName(s.Legend) ?? (s.Legend == "" && Legends.Count > 0 ? Legends[0] : null);
        static bool Shown(Axis a) => a.Enabled != AxisEnabled.False;
        static double Y(DataPoint p) => p.YValues.Length > 0 ? p.YValues[0] : 0;
        static StringFormat Align(StringAlignment h) => new StringFormat { Alignment = h, LineAlignment = StringAlignment.Center };

        static string Fmt(double v, string format)
        {
            if (string.IsNullOrEmpty(format)) return v.ToString("G6");
            return format.Contains("{") ? string.Format(format, v) : v.ToString(format);
        }

        static string PointText(Series s, DataPoint p)
        {
            // A point's own Label is drawn word for word. The framework's chart also replaces
            // keywords such as #VALY or #PERCENT in it.
            if (!string.IsNullOrEmpty(p.Label)) return p.Label;
            return s.IsValueShownAsLabel ? Fmt(Y(p), s.LabelFormat) : null;
        }

        // A part of the chart given in percent, as the framework's ElementPosition is.
        static RectangleF Part(RectangleF r, ElementPosition p, float height)
        {
            float w = p.Width > 0 ? p.Width : 100 - p.X, h = p.Height > 0 ? r.Height * p.Height / 100 : height > 0 ? height : r.Height * (100 - p.Y) / 100;
            return new RectangleF(r.X + r.Width * p.X / 100, r.Y + r.Height * p.Y / 100, r.Width * w / 100, h);
        }

        void Draw(Graphics g, RectangleF r)
        {
            g.SmoothingMode = SmoothingMode.AntiAlias;
            RectangleF rest = RectangleF.Inflate(r, -4, -4);
            List<Action> onTop = new List<Action>();  // titles and legends take their room first and are drawn over the areas
            foreach (Title t in Titles)
            {
                if (string.IsNullOrEmpty(t.Text)) continue;
                Font f = t.Font ?? Font;
                float h = g.MeasureString(t.Text, f).Height;
                RectangleF tr = t.Position.Auto ? new RectangleF(rest.X, rest.Y, rest.Width, h) : Part(r, t.Position, h);
                if (t.Position.Auto) { rest.Y += h; rest.Height -= h; }
                onTop.Add(() => g.DrawString(t.Text, f, Brushes.Black, tr, Align(StringAlignment.Center)));
            }
            foreach (Legend lg in Legends)
            {
                List<KeyValuePair<string, Color>> items = LegendItems(lg);
                if (!lg.Enabled || items.Count == 0) continue;
                bool row = lg.LegendStyle == LegendStyle.Row;
                float h = Font.Height + 2, w = items.Max(i => g.MeasureString(i.Key, Font).Width) + 18;
                RectangleF lr;
                if (!lg.Position.Auto) lr = Part(r, lg.Position, h);
                else if (row) { lr = new RectangleF(rest.X, rest.Bottom - h, rest.Width, h); rest.Height -= h; }
                else { lr = new RectangleF(rest.Right - w, rest.Y, w, rest.Height); rest.Width -= w; }
                onTop.Add(() =>
                {
                    float x = lr.X, y = row ? lr.Y + Math.Max(0, (lr.Height - h) / 2) : lr.Y;
                    if (row) x += Math.Max(0, (lr.Width - items.Sum(i => g.MeasureString(i.Key, Font).Width + 22)) / 2);
                    foreach (KeyValuePair<string, Color> i in items)
                    {
                        using (Brush b = new SolidBrush(i.Value)) g.FillRectangle(b, x, y + 3, 12, h - 7);
                        g.DrawString(i.Key, Font, Brushes.Black, x + 14, y);
                        if (row) x += g.MeasureString(i.Key, Font).Width + 22; else y += h;
                    }
                });
            }
            // Areas left to the framework's layout share the rest in a grid, as many columns as the square root allows.
            List<ChartArea> auto = ChartAreas.Where(a => a.Position.Auto).ToList();
            int cols = Math.Max(1, (int)Math.Sqrt(auto.Count)), rows = Math.Max(1, (auto.Count + cols - 1) / cols);
            foreach (ChartArea a in ChartAreas)
            {
                int k = auto.IndexOf(a);
                DrawArea(g, a, k < 0 ? Part(r, a.Position, 0) : new RectangleF(rest.X + k % cols * rest.Width / cols,
                    rest.Y + k / cols * rest.Height / rows, rest.Width / cols, rest.Height / rows));
            }
            onTop.ForEach(draw => draw());
            if (BorderlineDashStyle != ChartDashStyle.NotSet)
                using (Pen p = new Pen(BorderlineColor, BorderlineWidth)) g.DrawRectangle(p, r.X, r.Y, r.Width - 1, r.Height - 1);
        }

        List<KeyValuePair<string, Color>> LegendItems(Legend lg)
        {
            List<KeyValuePair<string, Color>> items = new List<KeyValuePair<string, Color>>();
            foreach (Series s in Series)
            {
                if (!s.Enabled || !s.IsVisibleInLegend || LegendOf(s) != lg) continue;
                if (s.ChartType != SeriesChartType.Pie)
                    items.Add(new KeyValuePair<string, Color>(s.LegendText != "" ? s.LegendText : s.Name, SeriesColor(s)));
                else for (int i = 0; i < s.Points.Count; i++)
                    items.Add(new KeyValuePair<string, Color>(s.Points[i].LegendText != "" ? s.Points[i].LegendText : Fmt(Y(s.Points[i]), s.LabelFormat), PointColor(s, i)));
            }
            return items;
        }

        // One axis' range, step and labels: the axis' own Minimum, Maximum and Interval where set, else found from the points.
        class AxisScale
        {
            public Axis Axis;
            public double Min, Max, Step;
            public bool Custom;
            public List<Tuple<double, string, Color>> Labels = new List<Tuple<double, string, Color>>();

            public AxisScale(Axis ax, double lo, double hi, bool exact)
            {
                Axis = ax;
                if (hi <= lo) hi = lo + 1;
                double step = Nice((hi - lo) / 5);
                if (!exact) { lo = Math.Floor(lo / step) * step; hi = Math.Ceiling(hi / step) * step; }
                Min = double.IsNaN(ax.Minimum) ? lo : ax.Minimum;
                Max = double.IsNaN(ax.Maximum) ? hi : ax.Maximum;
                if (!(Max > Min)) Max = Min + 1;
                Step = ax.Interval > 0 ? ax.Interval : exact && Max - Min <= 12 ? 1 : Nice((Max - Min) / 5);
                Custom = ax.CustomLabels.Count > 0;
                foreach (CustomLabel c in ax.CustomLabels)
                    Labels.Add(Tuple.Create((c.FromPosition + c.ToPosition) / 2, c.Text, c.ForeColor));
                for (int i = 0; !Custom && i <= 100 && Min + i * Step <= Max + Step * 1e-9; i++)
                    if (!exact || (i > 0 && Min + i * Step < Max - Step * 1e-9))
                        Labels.Add(Tuple.Create(Min + i * Step, Fmt(Min + i * Step, ax.LabelStyle.Format), Color.Black));
            }

            static double Nice(double d)
            {
                double p = Math.Pow(10, Math.Floor(Math.Log10(d))), m = d / p;
                return (m <= 1 ? 1 : m <= 2 ? 2 : m <= 5 ? 5 : 10) * p;
            }

            public double Frac(double v) => (v - Min) / (Max - Min);
        }

        /// <summary>
        /// Only Area, Column, Bar and Line series are painted below, and a Pie series only when
        /// every series in the area is a pie. Other types that the framework draws, such as Point,
        /// Spline or stacked columns, add only their point labels here.
        /// </summary>
        void DrawArea(Graphics g, ChartArea a, RectangleF ar)
        {
            using (Brush b = new SolidBrush(a.BackColor)) g.FillRectangle(b, ar);
            List<Series> list = Series.Where(s => s.Enabled && AreaOf(s) == a).ToList();
            if (list.Count > 0 && list.All(s => s.ChartType == SeriesChartType.Pie)) { DrawPie(g, list[0], ar); return; }
            bool bar = list.Any(s => s.ChartType == SeriesChartType.Bar);
            List<Series> cols = list.Where(s => s.ChartType == SeriesChartType.Bar || s.ChartType == SeriesChartType.Column).ToList();
            List<DataPoint> pts = list.SelectMany(s => s.Points).ToList();
            // Points without X values stand at 1, 2, 3...; column charts keep a margin of one category on each side.
            bool indexed = pts.All(p => p.XValue == 0), margin = indexed || cols.Count > 0;
            Func<Series, int, double> X = (s, i) => indexed ? i + 1 : s.Points[i].XValue;
            double xmin = indexed || pts.Count == 0 ? 1 : pts.Min(p => p.XValue);
            double xmax = indexed ? Math.Max(1, list.Select(s => s.Points.Count).DefaultIfEmpty(0).Max()) : pts.Max(p => p.XValue);
            AxisScale sx = new AxisScale(a.AxisX, margin ? xmin - 1 : Math.Min(0, xmin), margin ? xmax + 1 : xmax, margin);
            AxisScale sy = new AxisScale(a.AxisY, Math.Min(0, pts.Select(Y).DefaultIfEmpty(0).Min()), pts.Select(Y).DefaultIfEmpty(1).Max(), false);
            AxisScale sl = bar ? sx : sy, sb = bar ? sy : sx;

            float fh = Font.Height;
            float lw = Shown(sl.Axis) && sl.Axis.LabelStyle.Enabled ? sl.Labels.Select(l => g.MeasureString(l.Item2, Font).Width).DefaultIfEmpty(0).Max() : 0;
            RectangleF pr = RectangleF.FromLTRB(ar.X + lw + (Shown(sl.Axis) && sl.Axis.Title != "" ? fh : 0) + 6, ar.Y + fh / 2 + 4, ar.Right - 10,
                ar.Bottom - (Shown(sb.Axis) ? fh + (sb.Axis.Title != "" ? fh : 0) : 0) - 6);
            if (pr.Width < 4 || pr.Height < 4) return;
            Func<double, double, PointF> P = (x, y) => bar
                ? new PointF((float)(pr.X + sy.Frac(y) * pr.Width), (float)(pr.Bottom - sx.Frac(x) * pr.Height))
                : new PointF((float)(pr.X + sx.Frac(x) * pr.Width), (float)(pr.Bottom - sy.Frac(y) * pr.Height));

            foreach (AxisScale s in new[] { sx, sy })
            {
                if (!Shown(s.Axis)) continue;
                foreach (Tuple<double, string, Color> l in s.Labels)
                {
                    if (l.Item1 < s.Min || l.Item1 > s.Max) continue;
                    PointF p0 = s == sx ? P(l.Item1, sy.Min) : P(sx.Min, l.Item1), p1 = s == sx ? P(l.Item1, sy.Max) : P(sx.Max, l.Item1);
                    if (s.Axis.MajorGrid.Enabled && !s.Custom) g.DrawLine(Pens.LightGray, p0, p1);
                    if (s.Axis.MajorTickMark.Enabled) g.DrawLine(Pens.Gray, p0, s == sl ? new PointF(p0.X - 4, p0.Y) : new PointF(p0.X, p0.Y + 4));
                    if (!s.Axis.LabelStyle.Enabled) continue;
                    float w = g.MeasureString(l.Item2, Font).Width;
                    using (Brush b = new SolidBrush(l.Item3))
                        g.DrawString(l.Item2, Font, b, s == sl ? new PointF(p0.X - 4 - w, p0.Y - fh / 2) : new PointF(p0.X - w / 2, p0.Y + 3));
                }
            }
            g.DrawLine(Pens.Gray, pr.Left, pr.Top, pr.Left, pr.Bottom);
            g.DrawLine(Pens.Gray, pr.Left, pr.Bottom, pr.Right, pr.Bottom);
            if (Shown(sb.Axis) && sb.Axis.Title != "")
                g.DrawString(sb.Axis.Title, Font, Brushes.Black, new RectangleF(pr.X, ar.Bottom - fh - 4, pr.Width, fh + 2), Align(sb.Axis.TitleAlignment));
            if (Shown(sl.Axis) && sl.Axis.Title != "")
            {
                GraphicsState gs = g.Save();
                g.TranslateTransform(ar.X + 2, pr.Bottom);
                g.RotateTransform(-90);
                g.DrawString(sl.Axis.Title, Font, Brushes.Black, new RectangleF(0, 0, pr.Height, fh + 2), Align(sl.Axis.TitleAlignment));
                g.Restore(gs);
            }

            // Areas under columns and bars under lines; what falls outside the axis range is cut off.
            GraphicsState clip = g.Save();
            g.SetClip(pr);
            double baseY = Math.Max(sy.Min, Math.Min(sy.Max, 0));
            foreach (Series s in list.Where(s => s.ChartType == SeriesChartType.Area && s.Points.Count > 1))
            {
                List<PointF> poly = Enumerable.Range(0, s.Points.Count).Select(i => P(X(s, i), Y(s.Points[i]))).ToList();
                poly.Add(P(X(s, s.Points.Count - 1), baseY));
                poly.Add(P(X(s, 0), baseY));
                using (Brush b = new SolidBrush(SeriesColor(s))) g.FillPolygon(b, poly.ToArray());
            }
            List<double> xs = pts.Select(p => p.XValue).Distinct().OrderBy(v => v).ToList();
            double gap = indexed || xs.Count < 2 ? 1 : Enumerable.Range(1, xs.Count - 1).Min(i => xs[i] - xs[i - 1]);
            double cw = 0.8 * gap / Math.Max(1, cols.Count);
            for (int j = 0; j < cols.Count; j++)
                for (int i = 0; i < cols[j].Points.Count; i++)
                {
                    double x0 = X(cols[j], i) - 0.4 * gap + j * cw;
                    PointF p0 = P(x0, baseY), p1 = P(x0 + cw, Y(cols[j].Points[i]));
                    RectangleF rc = RectangleF.FromLTRB(Math.Min(p0.X, p1.X), Math.Min(p0.Y, p1.Y), Math.Max(p0.X, p1.X), Math.Max(p0.Y, p1.Y));
                    using (Brush b = new SolidBrush(SeriesColor(cols[j]))) g.FillRectangle(b, rc);
                    if (!cols[j].BorderColor.IsEmpty) using (Pen pen = new Pen(cols[j].BorderColor)) g.DrawRectangle(pen, rc.X, rc.Y, rc.Width, rc.Height);
                }
            // Lines are drawn two pixels wide whatever the series sets. The framework's chart uses
            // the series' BorderWidth, one pixel by default, and also draws any markers the series
            // sets.
            foreach (Series s in list.Where(s => s.ChartType == SeriesChartType.Line && s.Points.Count > 1))
                using (Pen pen = new Pen(SeriesColor(s), 2))
                    g.DrawLines(pen, Enumerable.Range(0, s.Points.Count).Select(i => P(X(s, i), Y(s.Points[i]))).ToArray());
            g.Restore(clip);

            foreach (Series s in list)
                for (int i = 0; i < s.Points.Count; i++)
                {
                    string text = PointText(s, s.Points[i]);
                    if (text == null) continue;
                    int j = cols.IndexOf(s);
                    PointF p = P(j < 0 ? X(s, i) : X(s, i) - 0.4 * gap + (j + 0.5) * cw, Y(s.Points[i]));
                    float w = g.MeasureString(text, Font).Width;
                    g.DrawString(text, Font, Brushes.Black, bar ? new PointF(p.X + 2, p.Y - fh / 2) : new PointF(p.X - w / 2, p.Y - fh - 1));
                }
        }

        void DrawPie(Graphics g, Series s, RectangleF ar)
        {
            double sum = s.Points.Sum(p => Math.Max(0, Y(p)));
            float d = Math.Min(ar.Width, ar.Height) - 8, start = -90;
            if (sum <= 0 || d < 4) return;
            RectangleF pie = new RectangleF(ar.X + (ar.Width - d) / 2, ar.Y + (ar.Height - d) / 2, d, d);
            for (int i = 0; i < s.Points.Count; i++)
            {
                float sweep = (float)(360 * Math.Max(0, Y(s.Points[i])) / sum);
                if (sweep <= 0) continue;
                using (Brush b = new SolidBrush(PointColor(s, i))) g.FillPie(b, pie.X, pie.Y, pie.Width, pie.Height, start, sweep);
                if (!s.BorderColor.IsEmpty) using (Pen pen = new Pen(s.BorderColor)) g.DrawPie(pen, pie, start, sweep);
                string text = PointText(s, s.Points[i]);
                if (text != null)
                {
                    double m = (start + sweep / 2) * Math.PI / 180;
                    SizeF sz = g.MeasureString(text, Font);
                    g.DrawString(text, Font, Brushes.Black, (float)(pie.X + d / 2 + Math.Cos(m) * d / 3 - sz.Width / 2), (float)(pie.Y + d / 2 + Math.Sin(m) * d / 3 - sz.Height / 2));
                }
                start += sweep;
            }
        }
    }

    // Printing opens the framework's print dialogs on the chart's picture.
    public class PrintingManager
    {
        internal PrintingManager(Chart chart)
        {
            PrintDocument.PrintPage += (sender, e) =>
            {
                using (Bitmap bmp = chart.Picture())
                {
                    Rectangle m = e.MarginBounds;
                    float k = Math.Min(1f, Math.Min((float)m.Width / bmp.Width, (float)m.Height / bmp.Height));
                    e.Graphics.DrawImage(bmp, m.X, m.Y, bmp.Width * k, bmp.Height * k);
                }
            };
        }

        public PrintDocument PrintDocument { get; } = new PrintDocument();

        public void Print(bool showPrintDialog)
        {
            if (showPrintDialog)
                using (PrintDialog d = new PrintDialog { Document = PrintDocument })
                    if (d.ShowDialog() != DialogResult.OK) return;
            PrintDocument.Print();
        }

        public void PrintPreview() { using (PrintPreviewDialog d = new PrintPreviewDialog { Document = PrintDocument }) d.ShowDialog(); }
        public void PageSetup() { using (PageSetupDialog d = new PageSetupDialog { Document = PrintDocument }) d.ShowDialog(); }
    }
}
