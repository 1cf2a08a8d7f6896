// Stands in for DevExpress XtraCharts: a plain control that draws its series as bars from the DataSource rows.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace DevExpress.XtraCharts
{
    public enum LegendAlignmentHorizontal { Left, LeftOutside, Center, Right, RightOutside }
    public enum LegendAlignmentVertical { Top, TopOutside, Center, Bottom, BottomOutside }
    public enum PaletteScaleMode { Repeat, Extrapolate }

    public partial class RectangleIndents { public int Left { get; set; } public int Top { get; set; } public int Right { get; set; } public int Bottom { get; set; } }
    public partial class Legend
    {
        public LegendAlignmentHorizontal AlignmentHorizontal { get; set; }
        public LegendAlignmentVertical AlignmentVertical { get; set; }
        public Color BackColor { get; set; }
        public RectangleIndents Margins { get; } = new RectangleIndents();
        public bool Visible { get; set; } = true;
    }
    public partial class PaletteEntry
    {
        public PaletteEntry(Color color, Color color2) { Color = color; Color2 = color2; }
        public Color Color { get; }
        public Color Color2 { get; }
    }
    public partial class Palette : List<PaletteEntry>
    {
        public Palette(string name, PaletteScaleMode scaleMode, PaletteEntry[] entries) : base(entries) { Name = name; ScaleMode = scaleMode; }
        public string Name { get; }
        public PaletteScaleMode ScaleMode { get; }
    }
    public partial class PaletteRepository : Dictionary<string, Palette> { }

    public abstract partial class SeriesLabelBase : ISupportInitialize
    {
        public bool LineVisible { get; set; }
        public bool Visible { get; set; } = true;
        public void BeginInit() { }
        public void EndInit() { }
    }
    public partial class SideBySideBarSeriesLabel : SeriesLabelBase { }
    public partial class StackedBarSeriesLabel : SeriesLabelBase { }
    public abstract partial class SeriesViewBase : ISupportInitialize
    {
        public Color Color { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }
    public partial class SideBySideBarSeriesView : SeriesViewBase { }
    public partial class StackedBarSeriesView : SeriesViewBase { }

    public partial class RangeOptions { public bool SideMarginsEnabled { get; set; } public RangeOptions ScrollingRange => this; }
    public partial class Axis { public RangeOptions Range { get; } = new RangeOptions(); public string VisibleInPanesSerializable { get; set; } }
    public abstract partial class Diagram : ISupportInitialize { public void BeginInit() { } public void EndInit() { } }
    public partial class XYDiagram : Diagram { public Axis AxisX { get; } = new Axis(); public Axis AxisY { get; } = new Axis(); public bool Rotated { get; set; } }

    public partial class ValueDataMemberCollection : List<string> { }

    /// <summary>A series: its name, the data members it reads and its view.</summary>
    public partial class Series : ISupportInitialize
    {
        public Series() { }
        public string Name { get; set; }
        public bool Visible { get; set; } = true;
        public bool ShowInLegend { get; set; } = true;
        public string ArgumentDataMember { get; set; }
        public ValueDataMemberCollection ValueDataMembers { get; } = new ValueDataMemberCollection();
        public SeriesLabelBase Label { get; set; }
        public SeriesViewBase View { get; set; }
        /// <summary>
        /// OnPaint reads only the chart's DataSource and ignores this one, whereas in DevExpress a
        /// series with its own DataSource takes its points from it.
        /// </summary>
        public object DataSource { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }
    public partial class SeriesCollection : List<Series> { }
    public partial class SeriesTemplate { public SeriesLabelBase Label { get; set; } public SeriesViewBase View { get; set; } }

    /// <summary>Draws each visible series' first value member as bars, one group per DataSource row, with a legend.</summary>
    public partial class ChartControl : Control, ISupportInitialize
    {
        object dataSource;
        public ChartControl() { DoubleBuffered = true; }
        public SeriesCollection Series { get; } = new SeriesCollection();
        public Series[] SeriesSerializable { get => Series.ToArray(); set { Series.Clear(); Series.AddRange(value); Invalidate(); } }
        public SeriesTemplate SeriesTemplate { get; } = new SeriesTemplate();
        public Legend Legend { get; } = new Legend();
        public Diagram Diagram { get; set; }
        public string PaletteName { get; set; }
        public string AppearanceName { get; set; }
        public PaletteRepository PaletteRepository { get; } = new PaletteRepository();
        public new RectangleIndents Padding { get; } = new RectangleIndents();
        public bool AutoLayoutSettingsEnabled { get; set; }
        public object DataSource { get => dataSource; set { dataSource = value; Invalidate(); } }
        public void BeginInit() { }
        public void EndInit() { }
        public void RefreshData() => Invalidate();

        static IList Rows(object source) => source is DataTable t ? t.DefaultView : source is IListSource ls ? ls.GetList() : source as IList;
        static double Number(object row, string member)
        {
            object v = row is DataRowView rv ? (rv.Row.Table.Columns.Contains(member) ? rv[member] : null) : TypeDescriptor.GetProperties(row).Find(member ?? "", true)?.GetValue(row);
            try { return v == null || v is DBNull ? 0 : Convert.ToDouble(v); } catch { return 0; }
        }
        static string Text(object row, string member)
            => Convert.ToString(row is DataRowView rv ? (rv.Row.Table.Columns.Contains(member ?? "") ? rv[member] : null) : TypeDescriptor.GetProperties(row).Find(member ?? "", true)?.GetValue(row));

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var rows = Rows(dataSource);
            var series = Series.Where(s => s.Visible && s.ValueDataMembers.Count > 0).ToList();
            if (rows == null || rows.Count == 0 || series.Count == 0) return;
            // The colours are fixed: PaletteName, PaletteRepository and each view's Color are
            // never read, whereas DevExpress colours series from the chosen palette or the view's
            // Color.
            Color[] colors = { Color.SteelBlue, Color.Orange, Color.SeaGreen, Color.IndianRed, Color.MediumPurple };
            var area = new Rectangle(Padding.Left + 30, Padding.Top + 20 + 16 * series.Count(s => s.ShowInLegend), Width - Padding.Left - Padding.Right - 40, 0);
            area.Height = Height - area.Top - Padding.Bottom - 20;
            if (area.Width <= 0 || area.Height <= 0) return;
            double max = Math.Max(1e-9, rows.Cast<object>().SelectMany(r => series.Select(s => Number(r, s.ValueDataMembers[0]))).DefaultIfEmpty(0).Max());
            float groupW = (float)area.Width / rows.Count, barW = groupW * 0.8f / series.Count;
            int li = 0;
            for (int si = 0; si < series.Count; si++)
            {
                using (var b = new SolidBrush(colors[si % colors.Length]))
                {
                    for (int ri = 0; ri < rows.Count; ri++)
                    {
                        float h = (float)(Number(rows[ri], series[si].ValueDataMembers[0]) / max * area.Height);
                        e.Graphics.FillRectangle(b, area.Left + ri * groupW + groupW * 0.1f + si * barW, area.Bottom - h, barW, h);
                    }
                    // The legend is always drawn at the top left. Legend.Visible and its
                    // alignments are not read, unlike DevExpress, which hides or places the legend
                    // by them.
                    if (series[si].ShowInLegend)
                    {
                        e.Graphics.FillRectangle(b, Padding.Left + 4, Padding.Top + 4 + 16 * li, 10, 10);
                        e.Graphics.DrawString(series[si].Name ?? "", Font, Brushes.Black, Padding.Left + 18, Padding.Top + 16 * li++);
                    }
                }
            }
            e.Graphics.DrawLine(Pens.Black, area.Left, area.Bottom, area.Right, area.Bottom);
            for (int ri = 0; ri < rows.Count; ri++)
                e.Graphics.DrawString(Text(rows[ri], series[0].ArgumentDataMember), Font, Brushes.Black, area.Left + ri * groupW, area.Bottom + 2);
        }
    }
}
