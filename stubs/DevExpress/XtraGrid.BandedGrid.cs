// Stands in for DevExpress.XtraGrid.Views.BandedGrid: grid views whose columns sit under bands (column groups).
using System.Collections.Generic;
using System.Linq;
using DevExpress.Utils;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid;

namespace DevExpress.XtraGrid.Views.BandedGrid
{
    /// <summary>A grid view with bands over its columns.</summary>
    public partial class BandedGridView : GridView
    {
        public BandedGridView() { Bands = new GridBandCollection(this, null); }
        public BandedGridView(GridControl ownerGrid) : base(ownerGrid) { Bands = new GridBandCollection(this, null); }
        protected override string ViewName => "BandedGridView";
        public GridBandCollection Bands { get; }
        public override GridColumn CreateColumnInstance() => new BandedGridColumn();
        protected override GridColumnCollection CreateColumnCollection() => new BandedGridColumnCollection(this);
        public new BandedGridColumnCollection Columns => (BandedGridColumnCollection)base.Columns;
        /// <summary>
        /// In this stub the event only stores handlers, and no band header is ever painted.
        /// DevExpress raises it for each band header as the view draws it, so handlers can paint
        /// that header themselves.
        /// </summary>
        public event BandHeaderCustomDrawEventHandler CustomDrawBandHeader;
    }

    public partial class AdvBandedGridView : BandedGridView
    {
        public AdvBandedGridView() { }
        public AdvBandedGridView(GridControl ownerGrid) : base(ownerGrid) { }
        protected override string ViewName => "AdvBandedGridView";
    }

    /// <summary>A column of a banded view; OwnerBand is the band it sits under.</summary>
    public partial class BandedGridColumn : GridColumn
    {
        GridBand ownerBand;
        public override GridBand OwnerBand
        {
            get => ownerBand;
            set { if (ownerBand == value) return; ownerBand?.Columns.RemoveOnly(this); ownerBand = value; if (value != null && !value.Columns.Contains(this)) value.Columns.AddOnly(this); var v = value?.View; if (v != null && !v.Columns.Contains(this)) v.Columns.Add(this); }
        }
        public int RowIndex { get; set; }
        public int ColIndex { get; set; }
        public bool AutoFillDown { get; set; }
    }

    /// <summary>A band: a caption over a group of columns, possibly with child bands.</summary>
    public partial class GridBand
    {
        public GridBand() { Children = new GridBandCollection(null, this); Columns = new GridBandColumnCollection(this); }
        public string Name { get; set; } = "";
        public string Caption { get; set; } = "";
        public bool Visible { get; set; } = true;
        public int VisibleIndex { get; set; }
        public int Width { get; set; } = 75;
        public int MinWidth { get; set; } = 10;
        public int RowCount { get; set; } = 1;
        public string ToolTip { get; set; } = "";
        public int ImageIndex { get; set; } = -1;
        public DevExpress.XtraEditors.SimpleButtonImageOptions ImageOptions { get; } = new DevExpress.XtraEditors.SimpleButtonImageOptions();
        public DevExpress.XtraGrid.Columns.FixedStyle Fixed { get; set; }
        public OptionsBand OptionsBand { get; } = new OptionsBand();
        public bool HasChildren => Children.Count > 0;
        public object Tag { get; set; }
        public GridBand ParentBand { get; internal set; }
        public int BandLevel => ParentBand == null ? 0 : ParentBand.BandLevel + 1;
        public int Index => ParentBand != null ? ParentBand.Children.IndexOf(this) : View?.Bands.IndexOf(this) ?? -1;
        BandedGridView view;
        public BandedGridView View { get => view ?? ParentBand?.View; internal set => view = value; }
        public GridBandCollection Children { get; }
        public GridBandColumnCollection Columns { get; }
        public AppearanceObject AppearanceHeader { get; } = new AppearanceObject();
        public override string ToString() => Caption;
    }

    public partial class GridBandCollection : List<GridBand>
    {
        readonly BandedGridView view; readonly GridBand parent;
        public GridBandCollection(BandedGridView view, GridBand parent) { this.view = view; this.parent = parent; }
        BandedGridView View => view ?? parent?.View;
        public new GridBand Add(GridBand b) { b.ParentBand = parent; b.View = View; base.Add(b); return b; }
        public GridBand AddBand(string caption) => Add(new GridBand { Caption = caption });
        public void AddRange(GridBand[] bands) { foreach (var b in bands) Add(b); }
        public GridBand this[string name] => this.FirstOrDefault(b => b.Name == name);
    }

    public partial class OptionsBand
    {
        public bool FixedWidth { get; set; }
        public bool AllowMove { get; set; } = true;
        public bool AllowSize { get; set; } = true;
        public bool AllowPress { get; set; } = true;
        public bool AllowHotTrack { get; set; } = true;
        public bool ShowCaption { get; set; } = true;
        public bool ShowInCustomizationForm { get; set; } = true;
    }

    public partial class GridBandColumnCollection : List<BandedGridColumn>
    {
        public int VisibleColumnCount => this.Count(c => c.Visible);
        public BandedGridColumn this[string name] => this.FirstOrDefault(c => c.Name == name);
        readonly GridBand band;
        public GridBandColumnCollection(GridBand band) { this.band = band; }
        internal void AddOnly(BandedGridColumn c) => base.Add(c);
        internal void RemoveOnly(BandedGridColumn c) => base.Remove(c);
        public new void Add(BandedGridColumn c) { c.OwnerBand = band; }
        public void AddRange(BandedGridColumn[] columns) { foreach (var c in columns) Add(c); }
        public new void Remove(BandedGridColumn c) { if (c.OwnerBand == band) c.OwnerBand = null; }
    }
}

namespace DevExpress.XtraGrid.Views.BandedGrid
{
    /// <summary>The columns of a banded view, typed as banded columns.</summary>
    public partial class BandedGridColumnCollection : GridColumnCollection
    {
        public BandedGridColumnCollection(BandedGridView view) : base(view) { }
        public new BandedGridColumn this[int index] => base[index] as BandedGridColumn;
        public new BandedGridColumn this[string fieldName] => ColumnByFieldName(fieldName) as BandedGridColumn;
        public new BandedGridColumn ColumnByFieldName(string fieldName) => base.ColumnByFieldName(fieldName) as BandedGridColumn;
        public new BandedGridColumn ColumnByName(string name) => base.ColumnByName(name) as BandedGridColumn;
        public new BandedGridColumn AddField(string fieldName) => (BandedGridColumn)base.AddField(fieldName);
        public new BandedGridColumn AddVisible(string fieldName) => (BandedGridColumn)base.AddVisible(fieldName);
        public new BandedGridColumn AddVisible(string fieldName, string caption) => (BandedGridColumn)base.AddVisible(fieldName, caption);
    }
}
