// Stand-in for the framework's chart assembly (System.Windows.Forms.DataVisualization), for Mono.
// Enums: only the values the program names, plus each default.
namespace System.Windows.Forms.DataVisualization.Charting
{
    public enum SeriesChartType { Point, Line, Bar, Column, Area, Pie }
    public enum ChartDashStyle { NotSet, Solid }
    public enum GridTickTypes { None, Gridline }
    public enum TextOrientation { Auto, Horizontal }
    public enum AxisEnabled { Auto, True, False }
    public enum LightStyle { None, Simplistic, Realistic }
    public enum LegendStyle { Column, Row, Table }
    public enum ChartColorPalette { None, BrightPastel }
    public enum TextStyle { Default, Shadow }
    public enum ChartHatchStyle { None, Cross, Divot }
    public enum GradientStyle { None, DiagonalRight }
    public enum ChartImageFormat { Jpeg, Png, Bmp, Tiff, Gif }
}
