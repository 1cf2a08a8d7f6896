// Stand-in for FastReport .NET's report objects (Base, bands, text, pages): they keep what the code sets and finds.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Drawing;
using System.Linq;

namespace FastReport
{
    [Flags]
    public enum BorderLines { None = 0, Left = 1, Right = 2, Top = 4, Bottom = 8, All = 15 }
    public enum HorzAlign { Left, Center, Right, Justify }
    public enum VertAlign { Top, Center, Bottom }
    public enum LineStyle { Solid, Dash, Dot, DashDot, DashDotDot, Double, Custom }

    public class Border
    {
        public BorderLines Lines { get; set; }
        public Color Color { get; set; } = Color.Black;
        public float Width { get; set; } = 1;
        public LineStyle Style { get; set; }
    }

    /// <summary>A list of report objects that sets each added object's parent.</summary>
    public class FRCollection<T> : Collection<T> where T : Base
    {
        private readonly Base owner;
        public FRCollection() { }
        public FRCollection(Base owner) { this.owner = owner; }
        protected override void InsertItem(int index, T item)
        {
            base.InsertItem(index, item);
            if (owner != null && item != null) item.parent = owner;
        }
        public void AddRange(IEnumerable<T> items) { foreach (T i in items) Add(i); }
    }

    public class ObjectCollection : FRCollection<Base>
    {
        public ObjectCollection() { }
        public ObjectCollection(Base owner) : base(owner) { }
    }

    public class PageCollection : FRCollection<PageBase>
    {
        public PageCollection(Base owner) : base(owner) { }
    }

    public abstract class Base : IDisposable
    {
        internal Base parent;
        public string Name { get; set; } = "";
        public object Tag { get; set; }

        public Base Parent
        {
            get { return parent; }
            set
            {
                if (parent == value) return;
                parent?.RemoveChild(this);
                value?.AddChild(this);
                parent = value;
            }
        }

        /// <summary>The objects this one holds directly.</summary>
        protected internal virtual IEnumerable<Base> Children() { yield break; }
        public virtual void AddChild(Base child) { throw new NotSupportedException(GetType().Name + " cannot hold " + child.GetType().Name); }
        public virtual void RemoveChild(Base child) { }

        public ObjectCollection ChildObjects
        {
            get { var c = new ObjectCollection(); foreach (Base b in Children()) c.Add(b); return c; }
        }

        public ObjectCollection AllObjects
        {
            get { var c = new ObjectCollection(); foreach (Base b in Descendants()) c.Add(b); return c; }
        }

        internal IEnumerable<Base> Descendants()
        {
            foreach (Base b in Children().ToList())
            {
                yield return b;
                foreach (Base d in b.Descendants()) yield return d;
            }
        }

        public Base FindObject(string name)
        {
            return Descendants().FirstOrDefault(b => b.Name == name);
        }

        public Report Report
        {
            get { Base b = this; while (b != null && !(b is Report)) b = b.parent; return (Report)b; }
        }

        public PageBase Page
        {
            get { Base b = this; while (b != null && !(b is PageBase)) b = b.parent; return (PageBase)b; }
        }

        public void Delete() { parent?.RemoveChild(this); parent = null; }

        /// <summary>The object's place among its parent's objects (a table row's among the rows).</summary>
        public int ZOrder
        {
            get
            {
                if (this is Table.TableRow r && parent is Table.TableBase t) return t.Rows.IndexOf(r);
                if (this is Table.TableColumn c && parent is Table.TableBase t2) return t2.Columns.IndexOf(c);
                return parent == null ? 0 : parent.Children().ToList().IndexOf(this);
            }
        }
        public virtual void Dispose() { }
    }

    public class ComponentBase : Base
    {
        public float Left { get; set; }
        public float Top { get; set; }
        public virtual float Width { get; set; }
        public virtual float Height { get; set; }
        public bool Visible { get; set; } = true;
        public float Right => Left + Width;
        public float Bottom => Top + Height;
    }

    public class ReportComponentBase : ComponentBase
    {
        public Border Border { get; set; } = new Border();
        public bool CanGrow { get; set; }
        public bool CanShrink { get; set; }
        public bool GrowToBottom { get; set; }
        public bool Printable { get; set; } = true;
        public Color FillColor { get; set; } = Color.Transparent;
    }

    /// <summary>An object read from a template whose kind this stand-in does not know; its children are kept.</summary>
    public class UnknownObject : ReportComponentBase
    {
        internal readonly ObjectCollection items;
        public UnknownObject() { items = new ObjectCollection(this); }
        protected internal override IEnumerable<Base> Children() => items;
        public override void AddChild(Base child) { items.Add(child); }
        public override void RemoveChild(Base child) { items.Remove(child); }
    }

    public class TextObjectBase : ReportComponentBase
    {
        public string Text { get; set; } = "";
        public bool AllowExpressions { get; set; } = true;
        public string Brackets { get; set; } = "[,]";
        public bool HideZeros { get; set; }
    }

    public class TextObject : TextObjectBase
    {
        public Font Font { get; set; } = new Font("Arial", 10);
        public HorzAlign HorzAlign { get; set; }
        public VertAlign VertAlign { get; set; }
        public int Angle { get; set; }
        public bool WordWrap { get; set; } = true;
        public Color TextColor { get; set; } = Color.Black;
        public bool Underlines { get; set; }
    }

    public class BandBase : ReportComponentBase
    {
        internal readonly ObjectCollection objects;
        public BandBase() { objects = new ObjectCollection(this); }
        public ObjectCollection Objects => objects;
        public ChildBand Child { get; set; }
        public bool StartNewPage { get; set; }
        public bool PrintOnBottom { get; set; }

        protected internal override IEnumerable<Base> Children()
        {
            foreach (Base b in objects) yield return b;
            if (Child != null) yield return Child;
        }

        public override void AddChild(Base child)
        {
            if (child is ChildBand cb) { Child = cb; cb.parent = this; }
            else objects.Add(child);
        }

        public override void RemoveChild(Base child)
        {
            if (child == Child) Child = null; else objects.Remove(child);
        }
    }

    public class ChildBand : BandBase { }
    public class ReportTitleBand : BandBase { }
    public class ReportSummaryBand : BandBase { }
    public class PageHeaderBand : BandBase { }
    public class PageFooterBand : BandBase { }
    public class ColumnHeaderBand : BandBase { }
    public class DataHeaderBand : BandBase { }
    public class DataFooterBand : BandBase { }
    public class GroupFooterBand : BandBase { }
    public class OverlayBand : BandBase { }

    public class GroupHeaderBand : BandBase
    {
        public string Condition { get; set; }
    }

    public class DataBand : BandBase
    {
        public Data.DataSourceBase DataSource { get; set; }
        public string Filter { get; set; }
        public int RowCount { get; set; } = 1;
        public DataHeaderBand Header { get; set; }
        public DataFooterBand Footer { get; set; }

        protected internal override IEnumerable<Base> Children()
        {
            if (Header != null) yield return Header;
            foreach (Base b in base.Children()) yield return b;
            if (Footer != null) yield return Footer;
        }

        public override void AddChild(Base child)
        {
            if (child is DataHeaderBand h) { Header = h; h.parent = this; }
            else if (child is DataFooterBand f) { Footer = f; f.parent = this; }
            else base.AddChild(child);
        }

        public override void RemoveChild(Base child)
        {
            if (child == Header) Header = null;
            else if (child == Footer) Footer = null;
            else base.RemoveChild(child);
        }
    }

    public class PageBase : ComponentBase
    {
        internal readonly ObjectCollection items;
        public PageBase() { items = new ObjectCollection(this); }
        protected internal override IEnumerable<Base> Children() => items;
        public override void AddChild(Base child) { items.Add(child); }
        public override void RemoveChild(Base child) { items.Remove(child); }
    }

    public class ReportPage : PageBase
    {
        public ObjectCollection Bands => items;
        public float PaperWidth { get; set; } = 210;
        public float PaperHeight { get; set; } = 297;
        public bool Landscape { get; set; }
    }

    namespace Dialog
    {
        /// <summary>A dialog page of a template: shown as a plain form of its controls, whose values are kept on OK.</summary>
        public class DialogPage : PageBase
        {
            public string Text { get; set; }
            public System.Windows.Forms.DialogResult DialogResult { get; set; } = System.Windows.Forms.DialogResult.OK;

            public System.Windows.Forms.DialogResult ShowDialog()
            {
                using (var f = new System.Windows.Forms.Form { Text = Text ?? Name, Width = (int)Math.Max(Width, 300), Height = (int)Math.Max(Height, 200) + 40 })
                {
                    var map = new Dictionary<Dialog.DialogControl, System.Windows.Forms.Control>();
                    foreach (Dialog.DialogControl c in Descendants().OfType<Dialog.DialogControl>().Where(c => c.Visible))
                    {
                        System.Windows.Forms.Control w =
                            c is Dialog.CheckBoxControl cb ? new System.Windows.Forms.CheckBox { Checked = cb.Checked, Text = c.Text }
                            : c is Dialog.DateTimePickerControl dt ? new System.Windows.Forms.DateTimePicker { Value = dt.Value }
                            : c is Dialog.NumericUpDownControl nu ? new System.Windows.Forms.NumericUpDown { Minimum = nu.Minimum, Maximum = nu.Maximum, Value = Math.Min(nu.Maximum, Math.Max(nu.Minimum, nu.Value)) }
                            : c is Dialog.TextBoxControl tb ? new System.Windows.Forms.TextBox { Text = c.Text, Multiline = tb.Multiline }
                            : c is Dialog.ButtonControl ? null
                            : (System.Windows.Forms.Control)new System.Windows.Forms.Label { Text = c.Text };
                        if (w == null) continue;
                        w.SetBounds((int)c.Left, (int)c.Top, (int)Math.Max(c.Width, 20), (int)Math.Max(c.Height, 20));
                        w.Enabled = c.Enabled;
                        f.Controls.Add(w);
                        map[c] = w;
                    }
                    // The template's own button controls are skipped above, and this fixed OK and
                    // Cancel pair closes the form instead. FastReport shows the dialog's own
                    // ButtonControls, and their DialogResult closes it. The controls' fonts and
                    // the text boxes' ReadOnly flag are also not carried onto the form here.
                    var ok = new System.Windows.Forms.Button { Text = "OK", DialogResult = System.Windows.Forms.DialogResult.OK, Dock = System.Windows.Forms.DockStyle.Bottom };
                    var cancel = new System.Windows.Forms.Button { Text = "Cancel", DialogResult = System.Windows.Forms.DialogResult.Cancel, Dock = System.Windows.Forms.DockStyle.Bottom };
                    f.Controls.Add(ok); f.Controls.Add(cancel);
                    f.AcceptButton = ok; f.CancelButton = cancel;
                    DialogResult = f.ShowDialog();
                    if (DialogResult == System.Windows.Forms.DialogResult.OK)
                        foreach (var kv in map)
                        {
                            if (kv.Key is Dialog.CheckBoxControl cb) cb.Checked = ((System.Windows.Forms.CheckBox)kv.Value).Checked;
                            else if (kv.Key is Dialog.DateTimePickerControl dt) dt.Value = ((System.Windows.Forms.DateTimePicker)kv.Value).Value;
                            else if (kv.Key is Dialog.NumericUpDownControl nu) nu.Value = ((System.Windows.Forms.NumericUpDown)kv.Value).Value;
                            else if (kv.Key is Dialog.TextBoxControl) kv.Key.Text = kv.Value.Text;
                        }
                    return DialogResult;
                }
            }
        }
    }

    public class PrintSettings
    {
        public string Printer { get; set; } = "";
        public int Copies { get; set; } = 1;
        public bool ShowDialog { get; set; } = true;
        public string PageRange { get; set; }

        public void Assign(PrintSettings source)
        {
            Printer = source.Printer; Copies = source.Copies; ShowDialog = source.ShowDialog; PageRange = source.PageRange;
        }
    }
}

namespace FastReport.Table
{
    public class TableColumn : ComponentBase
    {
        public TableColumn() { Width = 64; }
        public float MinWidth { get; set; }
        public float MaxWidth { get; set; } = 5000;
        public bool AutoSize { get; set; }
    }

    public class TableCell : TextObject
    {
        public TableBase Table => Parent?.Parent as TableBase;
        public int ColSpan { get; set; } = 1;
        public int RowSpan { get; set; } = 1;
        internal readonly ObjectCollection objects;
        public TableCell() { objects = new ObjectCollection(this); }
        public ObjectCollection Objects => objects;
        protected internal override IEnumerable<Base> Children() => objects;
        public override void AddChild(Base child) { objects.Add(child); }
        public override void RemoveChild(Base child) { objects.Remove(child); }
    }

    public class TableRow : ComponentBase
    {
        internal readonly FRCollection<TableCell> cells;
        public TableRow() { cells = new FRCollection<TableCell>(this); Height = 18; }
        public float MinHeight { get; set; }
        public float MaxHeight { get; set; } = 1000;
        public bool AutoSize { get; set; }
        public int CellCount => cells.Count;

        public TableCell this[int index]
        {
            get { while (cells.Count <= index) cells.Add(new TableCell()); return cells[index]; }
            set { while (cells.Count <= index) cells.Add(new TableCell()); cells[index] = value; value.parent = this; }
        }

        protected internal override IEnumerable<Base> Children() => cells;
        public override void AddChild(Base child) { cells.Add((TableCell)child); }
        public override void RemoveChild(Base child) { cells.Remove(child as TableCell); }
    }

    public class TableColumnCollection : FRCollection<TableColumn> { public TableColumnCollection(Base owner) : base(owner) { } }
    public class TableRowCollection : FRCollection<TableRow> { public TableRowCollection(Base owner) : base(owner) { } }

    public class TableBase : ReportComponentBase
    {
        private readonly TableColumnCollection columns;
        private readonly TableRowCollection rows;
        public TableBase() { columns = new TableColumnCollection(this); rows = new TableRowCollection(this); }
        public TableColumnCollection Columns => columns;
        public TableRowCollection Rows => rows;
        public int FixedRows { get; set; }
        public int FixedColumns { get; set; }
        public bool RepeatHeaders { get; set; } = true;

        public int ColumnCount
        {
            get { return columns.Count; }
            set { while (columns.Count < value) columns.Add(new TableColumn()); while (columns.Count > value) columns.RemoveAt(columns.Count - 1); }
        }

        public int RowCount
        {
            get { return rows.Count; }
            set { while (rows.Count < value) rows.Add(new TableRow()); while (rows.Count > value) rows.RemoveAt(rows.Count - 1); }
        }

        public TableCell this[int col, int row]
        {
            get { return rows[row][col]; }
            set { rows[row][col] = value; }
        }

        public override float Width { get { return columns.Where(c => c.Visible).Sum(c => c.Width); } set { } }
        public override float Height { get { return rows.Where(r => r.Visible).Sum(r => r.Height); } set { } }

        protected internal override IEnumerable<Base> Children()
        {
            foreach (Base c in columns) yield return c;
            foreach (Base r in rows) yield return r;
        }

        public override void AddChild(Base child)
        {
            if (child is TableColumn c) columns.Add(c); else rows.Add((TableRow)child);
        }

        public override void RemoveChild(Base child)
        {
            if (child is TableColumn c) columns.Remove(c); else rows.Remove(child as TableRow);
        }

        public void CreateUniqueNames()
        {
            Report r = Report;
            int n = 1;
            foreach (Base b in Descendants())
                if (string.IsNullOrEmpty(b.Name))
                {
                    string name;
                    do name = b.GetType().Name.Replace("Table", "") + n++; while (r != null && r.FindObject(name) != null);
                    b.Name = name;
                }
        }
    }

    public class TableObject : TableBase { }
}

namespace FastReport.Dialog
{
    public class DialogControl : ComponentBase
    {
        public string Text { get; set; } = "";
        public bool Enabled { get; set; } = true;
        public Font Font { get; set; }
    }

    public class LabelControl : DialogControl { }
    public class ButtonControl : DialogControl { }
    public class TextBoxControl : DialogControl { public bool Multiline { get; set; } public bool ReadOnly { get; set; } }
    public class CheckBoxControl : DialogControl { public bool Checked { get; set; } }

    public class DateTimePickerControl : DialogControl
    {
        public DateTime Value { get; set; } = DateTime.Today;
        public bool Checked { get; set; } = true;
    }

    public class NumericUpDownControl : DialogControl
    {
        public decimal Value { get; set; }
        public decimal Minimum { get; set; }
        public decimal Maximum { get; set; } = 100;
    }
}

namespace FastReport.Design.StandardDesigner
{
    /// <summary>The report designer window; the stand-in has none.</summary>
    public class Designer : System.Windows.Forms.UserControl
    {
        public Report Report { get; set; }
    }
}

namespace FastReport.Controls { internal static class NamespaceHolder { } }
namespace FastReport.Barcode { internal static class NamespaceHolder { } }
namespace FastReport.Utils { internal static class NamespaceHolder { } }
