// Stand-in for the framework's chart assembly (System.Windows.Forms.DataVisualization), for Mono.
// Chart elements and their collections: they keep what they are given; a change the picture shows repaints the chart.
using System.Collections.ObjectModel;
using System.Drawing;

namespace System.Windows.Forms.DataVisualization.Charting
{
    public abstract class ChartElement
    {
        internal ChartElement parent;
        internal Chart chart;
        internal Chart Root => chart ?? parent?.Root;
        internal void Changed() { Root?.Invalidate(); }
    }

    public abstract class ChartNamedElement : ChartElement
    {
        public string Name { get; set; } = "";
    }

    // A list that repaints its chart when it changes.
    public class ChartList<T> : Collection<T>
    {
        internal ChartElement owner;
        internal Chart chart;
        internal void Changed() { (chart ?? owner?.Root)?.Invalidate(); }
        protected override void InsertItem(int index, T item) { base.InsertItem(index, item); Changed(); }
        protected override void SetItem(int index, T item) { base.SetItem(index, item); Changed(); }
        protected override void RemoveItem(int index) { base.RemoveItem(index); Changed(); }
        protected override void ClearItems() { base.ClearItems(); Changed(); }
    }

    // Chart areas, series, legends and titles: by position or by name; an unnamed item gets TypeN as the framework does.
    public class ChartNamedElementCollection<T> : ChartList<T> where T : ChartNamedElement, new()
    {
        public T this[string name]
        {
            get { return FindByName(name) ?? throw new ArgumentException("No chart element named '" + name + "'."); }
        }

        public T FindByName(string name)
        {
            foreach (T item in this) if (item.Name == name) return item;
            return null;
        }

        public T Add(string name)
        {
            T item = new T { Name = name };
            Add(item);
            return item;
        }

        /// <summary>
        /// Unlike the framework's collection, which throws ArgumentException when an item's name is
        /// already used in the collection, this stub inserts a duplicate name as given, so
        /// FindByName and the string indexer then find only the first item with that name.
        /// </summary>
        protected override void InsertItem(int index, T item)
        {
            item.chart = chart;
            for (int i = Count + 1; string.IsNullOrEmpty(item.Name); i++)
                if (FindByName(typeof(T).Name + i) == null) item.Name = typeof(T).Name + i;
            base.InsertItem(index, item);
        }
    }

    public class ElementPosition
    {
        float x, y, width, height;
        public bool Auto { get; set; } = true;
        public float X { get { return x; } set { x = value; Auto = false; } }
        public float Y { get { return y; } set { y = value; Auto = false; } }
        public float Width { get { return width; } set { width = value; Auto = false; } }
        public float Height { get { return height; } set { height = value; Auto = false; } }
    }

    public class Area3DStyle
    {
        public bool Enable3D { get; set; }
        public int Inclination { get; set; } = 30;
        public int Rotation { get; set; } = 30;
        public bool IsClustered { get; set; }
        public bool IsRightAngleAxes { get; set; } = true;
        public LightStyle LightStyle { get; set; } = LightStyle.Simplistic;
        public int PointDepth { get; set; } = 100;
        public int PointGapDepth { get; set; } = 100;
        public int WallWidth { get; set; } = 7;
    }

    public class BorderSkin
    {
        public Color BackColor { get; set; } = Color.Gray;
        public Color BackSecondaryColor { get; set; }
        public Color BackImageTransparentColor { get; set; }
        public Color PageColor { get; set; } = Color.White;
        public ChartHatchStyle BackHatchStyle { get; set; }
    }

    public class Grid { public bool Enabled { get; set; } = true; }
    public class TickMark { public bool Enabled { get; set; } = true; }
    public class LabelStyle
    {
        public bool Enabled { get; set; } = true;
        public string Format { get; set; } = "";
    }

    public class CustomLabel
    {
        public CustomLabel() { }
        public CustomLabel(double fromPosition, double toPosition, string text) { FromPosition = fromPosition; ToPosition = toPosition; Text = text; }
        public double FromPosition { get; set; }
        public double ToPosition { get; set; }
        public string Text { get; set; } = "";
        public string ToolTip { get; set; } = "";
        public Color ForeColor { get; set; } = Color.Black;
        public GridTickTypes GridTicks { get; set; }
    }

    public class CustomLabelsCollection : ChartList<CustomLabel>
    {
        public CustomLabel Add(double fromPosition, double toPosition, string text)
        {
            CustomLabel label = new CustomLabel(fromPosition, toPosition, text);
            Add(label);
            return label;
        }
    }

    public class Axis : ChartElement
    {
        double minimum = double.NaN, maximum = double.NaN, interval;
        internal Axis(ChartArea area) { parent = area; CustomLabels = new CustomLabelsCollection { owner = area }; }
        // NaN (the default) lets the picture find the range from the points.
        public double Minimum { get { return minimum; } set { minimum = value; Changed(); } }
        public double Maximum { get { return maximum; } set { maximum = value; Changed(); } }
        public double Interval { get { return interval; } set { interval = value; Changed(); } }
        public string Title { get; set; } = "";
        public StringAlignment TitleAlignment { get; set; } = StringAlignment.Center;
        public TextOrientation TextOrientation { get; set; }
        public bool IsLabelAutoFit { get; set; } = true;
        public AxisEnabled Enabled { get; set; }
        public CustomLabelsCollection CustomLabels { get; }
        public Grid MajorGrid { get; } = new Grid();
        public TickMark MajorTickMark { get; } = new TickMark();
        public LabelStyle LabelStyle { get; } = new LabelStyle();
    }

    public class ChartArea : ChartNamedElement
    {
        Color backColor;
        public ChartArea() { AxisX = new Axis(this); AxisY = new Axis(this); AxisX2 = new Axis(this); AxisY2 = new Axis(this); }
        public ChartArea(string name) : this() { Name = name; }
        public Axis AxisX { get; }
        public Axis AxisY { get; }
        public Axis AxisX2 { get; }
        public Axis AxisY2 { get; }
        public Area3DStyle Area3DStyle { get; } = new Area3DStyle();
        public ElementPosition Position { get; } = new ElementPosition();
        /// <summary>
        /// Only BackColor repaints the chart in this stub; the other ChartArea setters just store
        /// the value, whereas the framework's chart elements invalidate the chart when their
        /// appearance properties are set.
        /// </summary>
        public Color BackColor { get { return backColor; } set { backColor = value; Changed(); } }
        public Color BackSecondaryColor { get; set; }
        public Color BackImageTransparentColor { get; set; }
        public ChartHatchStyle BackHatchStyle { get; set; }
        public int BorderWidth { get; set; } = 1;
    }

    public class DataPoint
    {
        public DataPoint() { }
        public DataPoint(double xValue, double yValue) { XValue = xValue; YValues[0] = yValue; }
        public double XValue { get; set; }
        public double[] YValues { get; set; } = new double[1];
        public Color Color { get; set; }
        public string Label { get; set; } = "";
        public string LegendText { get; set; } = "";
    }

    public class DataPointCollection : ChartList<DataPoint>
    {
        public int AddY(double yValue) { return AddXY(0.0, yValue); }
        public int AddXY(double xValue, double yValue)
        {
            Add(new DataPoint(xValue, yValue));
            return Count - 1;
        }
    }

    public class Series : ChartNamedElement
    {
        bool enabled = true;
        Color color;
        SeriesChartType chartType = SeriesChartType.Column;
        public Series() { Points = new DataPointCollection { owner = this }; }
        public Series(string name) : this() { Name = name; }
        public DataPointCollection Points { get; }
        public SeriesChartType ChartType { get { return chartType; } set { chartType = value; Changed(); } }
        public Color Color { get { return color; } set { color = value; Changed(); } }
        public bool Enabled { get { return enabled; } set { enabled = value; Changed(); } }
        /// <summary>
        /// BorderColor and the properties after it only store the value here, while in the
        /// framework setting them also invalidates the chart.
        /// </summary>
        public Color BorderColor { get; set; }
        public string ChartArea { get; set; } = "";
        public string Legend { get; set; } = "";
        public string LegendText { get; set; } = "";
        public string LegendToolTip { get; set; } = "";
        public string ToolTip { get; set; } = "";
        public string LabelFormat { get; set; } = "";
        public string CustomProperties { get; set; } = "";
        public bool IsValueShownAsLabel { get; set; }
        public bool IsVisibleInLegend { get; set; } = true;
    }

    public class Legend : ChartNamedElement
    {
        public Legend() { }
        public Legend(string name) { Name = name; }
        public bool Enabled { get; set; } = true;
        public LegendStyle LegendStyle { get; set; } = LegendStyle.Table;
        public ElementPosition Position { get; } = new ElementPosition();
        public Color ShadowColor { get; set; }
    }

    public class Title : ChartNamedElement
    {
        string text = "";
        public Title() { }
        public Title(string text) { Text = text; }
        public string Text { get { return text; } set { text = value; Changed(); } }
        public Font Font { get; set; }
        public ElementPosition Position { get; } = new ElementPosition();
        public Color ShadowColor { get; set; }
        public int ShadowOffset { get; set; }
        public TextOrientation TextOrientation { get; set; }
        public TextStyle TextStyle { get; set; }
    }
}
