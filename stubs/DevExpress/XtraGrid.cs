// Stands in for DevExpress.XtraGrid: GridControl hosts a DataGridView (virtual mode) that shows its main view's rows and columns.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using DevExpress.Data;
using DevExpress.Utils;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Registrator;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;

namespace DevExpress.XtraGrid
{
    /// <summary>A grid that shows its DataSource through its MainView.</summary>
    [ToolboxItem(true)]
    public partial class GridControl : UserControl, ISupportInitialize
    {
        public const int InvalidRowHandle = int.MinValue;
        public const int NewItemRowHandle = int.MinValue + 1;
        public const int AutoFilterRowHandle = int.MinValue + 2;

        internal readonly DataGridView Grid;
        readonly Label footer;
        object dataSource;
        string dataMember = "";
        BaseView mainView;
        InfoCollection availableViews;
        bool syncPending, columnsPending = true, syncing;
        List<GridColumn> shownColumns = new List<GridColumn>();
        int initCount;

        public GridControl()
        {
            Grid = new DataGridView
            {
                Dock = DockStyle.Fill, VirtualMode = true, AllowUserToAddRows = false, AllowUserToDeleteRows = false,
                AutoGenerateColumns = false, RowHeadersWidth = 24, SelectionMode = DataGridViewSelectionMode.FullRowSelect,
                MultiSelect = false, BackgroundColor = SystemColors.Window, BorderStyle = BorderStyle.None
            };
            footer = new Label { Dock = DockStyle.Bottom, Height = 18, Visible = false, BorderStyle = BorderStyle.FixedSingle };
            Controls.Add(Grid);
            Controls.Add(footer);
            ViewCollection = new ViewRepositoryCollection(this);
            Grid.CellValueNeeded += OnCellValueNeeded;
            Grid.CellValuePushed += OnCellValuePushed;
            Grid.CellFormatting += OnCellFormatting;
            Grid.CellPainting += OnCellPainting;
            Grid.CurrentCellChanged += OnCurrentCellChanged;
            Grid.CellClick += OnCellClick;
            Grid.CellBeginEdit += OnCellBeginEdit;
            Grid.RowValidating += OnRowValidating;
            // Mono's grid drops its cell editor while the editor holds the focus, and the focus then leaves the grid and comes back,
            // raising Enter on the containers above it (a tab page): as in the real grid, the focus stays in the grid as the editor closes.
            Grid.CellValidating += (s, e) => { if (Grid.EditingControl != null && Grid.EditingControl.ContainsFocus) Grid.Focus(); };
            Grid.ColumnHeaderMouseClick += OnHeaderClick;
            Grid.SelectionChanged += OnSelectionChanged;
            Grid.DataError += (s, e) => e.ThrowException = false;
            Grid.Click += (s, e) => { OnClick(e); View?.RaiseClick(DevExpress.Utils.DXMouseEventArgs.GetMouseArgs(Grid, e)); };
            Grid.DoubleClick += (s, e) => { OnDoubleClick(e); View?.RaiseDoubleClick(e); };
            Grid.MouseDown += (s, e) => { if (!Grid.ContainsFocus) Grid.Focus(); OnMouseDown(e); View?.RaiseMouseDown(e); }; // a click takes the focus (lost to a message box): the cell it picks becomes the view's focused cell
            Grid.MouseUp += (s, e) => { OnMouseUp(e); View?.RaiseMouseUp(e); };
            Grid.KeyDown += (s, e) =>
            {
                OnKeyDown(e); View?.RaiseKeyDown(e);
                // On the new-item row Escape drops the entry; Enter, or the arrow key away from the data rows, adds it.
                if (e.Handled || Grid.CurrentCell == null || HandleAt(Grid.CurrentCell.RowIndex) != NewItemRowHandle) return;
                if (e.KeyCode == Keys.Escape) { if (!Grid.IsCurrentCellInEditMode) View?.CancelNewItem(); }
                else if (e.KeyCode == Keys.Enter || e.KeyCode == (newRowAt == NewItemRowPosition.Bottom ? Keys.Down : Keys.Up)) { Grid.EndEdit(); CommitRow(NewItemRowHandle); e.Handled = true; }
            };
            Grid.Leave += (s, e) => { if (View != null && View.IsNewItemRow(View.FocusedRowHandle)) CommitRow(NewItemRowHandle); };
            Grid.KeyUp += (s, e) => { OnKeyUp(e); View?.RaiseKeyUp(e); };
            Grid.KeyPress += (s, e) => { OnKeyPress(e); View?.RaiseKeyPress(e); };
            Grid.MouseMove += (s, e) => { OnMouseMove(e); View?.RaiseMouseMove(e); HoverTip(e.Location); };
            Grid.MouseWheel += (s, e) => { OnMouseWheel(e); View?.RaiseMouseWheel(e); };
            Grid.Scroll += (s, e) =>
            {
                if (!(View is GridView g)) return;
                if (e.ScrollOrientation == ScrollOrientation.VerticalScroll) g.RaiseTopRowChanged(); else g.RaiseLeftCoordChanged();
            };
            Grid.RowHeightInfoNeeded += (s, e) =>
            {
                if (View is GridView g && g.IsValidRowHandle(HandleAt(e.RowIndex))) e.Height = Math.Max(e.MinimumHeight, g.RaiseCalcRowHeight(HandleAt(e.RowIndex), e.Height));
            };
            Grid.RowPostPaint += (s, e) =>
            {
                if (View is GridView g && g.IsGroupRow(HandleAt(e.RowIndex)))
                    g.RaiseCustomDrawGroupRow(e.Graphics, HandleAt(e.RowIndex), e.RowBounds);
            };
            Grid.MouseUp += (s, e) =>
            {
                if (e.Button != MouseButtons.Right || !(View is GridView g)) return;
                var a = g.RaisePopupMenuShowing(e.Location);
                if (a.Allow && a.Menu != null && a.Menu.Items.Count > 0) a.Menu.Show(Grid, e.Location);
            };
        }

        ColumnView View => MainView as ColumnView;
        internal bool MainViewIs(BaseView v) => mainView == v;

        public object DataSource
        {
            get => dataSource;
            set { dataSource = value; columnsPending = true; MainView.OnDataSourceChanged(); DataSourceChanged?.Invoke(this, EventArgs.Empty); }
        }
        public string DataMember { get => dataMember; set { dataMember = value ?? ""; if (dataSource != null) MainView.OnDataSourceChanged(); } }
        public event EventHandler DataSourceChanged;

        public BaseView MainView
        {
            get
            {
                if (mainView == null) { mainView = CreateDefaultView(); if (!ViewCollection.Contains(mainView)) ViewCollection.Add(mainView); mainView.GridControl = this; }
                return mainView;
            }
            set
            {
                mainView = value;
                columnsPending = true;
                if (value != null) { if (!ViewCollection.Contains(value)) ViewCollection.Add(value); if (value.GridControl != this) value.GridControl = this; else value.OnDataSourceChanged(); }
            }
        }
        public BaseView DefaultView => MainView;
        /// <summary>
        /// Any point inside the client area gives MainView, and any other point gives null. The
        /// library instead returns the view under the point, which can be a detail view.
        /// </summary>
        public BaseView GetViewAt(Point point) => ClientRectangle.Contains(point) ? MainView : null;
        /// <summary>
        /// The setter ignores its value and the getter always returns MainView. In the library,
        /// setting FocusedView moves the focus to another view, such as an opened detail view.
        /// </summary>
        public BaseView FocusedView { get => MainView; set { } }
        public ViewRepositoryCollection ViewCollection { get; }
        public ViewRepositoryCollection Views => ViewCollection;
        public RepositoryItemCollection RepositoryItems { get; } = new RepositoryItemCollection();
        /// <summary>
        /// This is only stored: this stub never shows a navigator strip. The library shows the
        /// embedded navigator along the grid's bottom edge when this is true.
        /// </summary>
        public bool UseEmbeddedNavigator { get; set; }
        public ControlNavigator EmbeddedNavigator { get; } = new ControlNavigator();
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new DevExpress.LookAndFeel.UserLookAndFeel();
        public DevExpress.Utils.ToolTipController ToolTipController { get; set; }
        Timer tipTimer;
        Point tipPoint;
        /// <summary>After the mouse rests on the grid, the tooltip controller is asked what to show there.</summary>
        void HoverTip(Point p)
        {
            if (ToolTipController == null) return;
            tipPoint = p;
            if (tipTimer == null) { tipTimer = new Timer { Interval = 500 }; tipTimer.Tick += (s, e) => { tipTimer.Stop(); ToolTipController?.ShowFor(this, tipPoint); }; }
            tipTimer.Stop(); tipTimer.Start();
        }
        public bool IsFocused => ContainsFocus;
        /// <summary>
        /// The level tree and ShowOnlyPredefinedDetails are only kept here, and no detail view is
        /// ever opened for a relation. The library builds its master-detail views from these nodes.
        /// </summary>
        public GridLevelNode LevelTree { get; } = new GridLevelNode();
        public bool ShowOnlyPredefinedDetails { get; set; }

        protected virtual BaseView CreateDefaultView() => CreateView("GridView");
        public BaseView CreateView(string name)
        {
            var info = AvailableViews[name];
            return info != null ? info.CreateView(this) : new GridView(this);
        }
        public InfoCollection AvailableViews
        {
            get { if (availableViews == null) { availableViews = new InfoCollection(); RegisterAvailableViewsCore(availableViews); } return availableViews; }
        }
        protected virtual void RegisterAvailableViewsCore(InfoCollection collection)
        {
            collection.Add(new GridInfoRegistrator());
            collection.Add(new BandedGridInfoRegistrator());
            collection.Add(new AdvBandedGridInfoRegistrator());
        }

        public void BeginInit() { initCount++; }
        public void EndInit() { if (initCount > 0) initCount--; RequestSync(true); }
        public void BeginUpdate() { initCount++; }
        public void EndUpdate() { EndInit(); }
        public void RefreshDataSource() { View?.RefreshData(); }
        public void ForceInitialize() { SyncGrid(); }

        // ---------- display ----------
        internal void RequestSync(bool columns = false)
        {
            columnsPending |= columns;
            if (syncPending) return;
            if (IsHandleCreated && !IsDisposed) { syncPending = true; BeginInvoke((Action)(() => { syncPending = false; SyncGrid(); })); }
        }
        protected override void OnHandleCreated(EventArgs e) { base.OnHandleCreated(e); SyncGrid(); }

        /// <summary>Shows the main view's visible columns and rows in the hosted DataGridView.</summary>
        internal void SyncGrid()
        {
            var v = View;
            if (v == null || initCount > 0 || syncing || IsDisposed) return;
            if (pushing) { syncAfterPush = true; return; } // the hosted grid is still committing the edit (Mono faults on rows rebuilt under it): synced once the push ends
            syncing = true;
            try
            {
                var gv = v as GridView;
                bool checks = gv != null && gv.OptionsSelection.MultiSelect && gv.OptionsSelection.MultiSelectMode == GridMultiSelectMode.CheckBoxRowSelect;
                var cols = v.VisibleColumns;
                bool newCols = columnsPending || !cols.SequenceEqual(shownColumns) || (checks != (Grid.Columns.Count > 0 && Grid.Columns[0].Tag == null));
                if (newCols)
                {
                    columnsPending = false;
                    DropCurrentCell();
                    Grid.RowCount = 0;
                    Grid.Columns.Clear();
                    if (checks) Grid.Columns.Add(new DataGridViewCheckBoxColumn { Width = 24, ReadOnly = true, HeaderText = "", Resizable = DataGridViewTriState.False, AutoSizeMode = DataGridViewAutoSizeColumnMode.None });
                    foreach (var c in cols)
                    {
                        DataGridViewColumn dc;
                        if (c.ColumnEdit is RepositoryItemCheckEdit) dc = new DataGridViewCheckBoxColumn();
                        else if (c.ColumnEdit is RepositoryItemButtonEdit b && !(b is RepositoryItemLookUpEditBase) && c.ShowButtonMode == ShowButtonModeEnum.ShowAlways)
                            dc = new DataGridViewButtonColumn { FlatStyle = FlatStyle.Popup };
                        else dc = new DataGridViewTextBoxColumn();
                        dc.HeaderText = c.Caption;
                        dc.Width = Math.Max(c.Width, 20);
                        dc.FillWeight = Math.Max(c.Width, 20);
                        dc.Tag = c;
                        dc.SortMode = DataGridViewColumnSortMode.Programmatic;
                        // Whether a cell may be edited is decided in OnCellBeginEdit (the auto-filter row is always editable).
                        dc.ReadOnly = dc is DataGridViewButtonColumn;
                        Grid.Columns.Add(dc);
                    }
                    shownColumns = cols;
                }
                Grid.AutoSizeColumnsMode = gv == null || gv.OptionsView.ColumnAutoWidth ? DataGridViewAutoSizeColumnsMode.Fill : DataGridViewAutoSizeColumnsMode.None;
                Grid.MultiSelect = gv != null && gv.OptionsSelection.MultiSelect && !checks;
                Grid.ColumnHeadersVisible = gv == null || gv.OptionsView.ShowColumnHeaders;
                Grid.RowHeadersVisible = gv == null || gv.OptionsView.ShowIndicator;
                top = gv != null && gv.OptionsView.ShowAutoFilterRow ? 1 : 0;
                newRowAt = v.NewItemRowShown;
                int n = Grid.Columns.Count > 0 ? v.RowCount + top + (newRowAt == NewItemRowPosition.None ? 0 : 1) : 0;
                if (Grid.RowCount != n) { DropCurrentCell(); Grid.RowCount = 0; Grid.RowCount = n; }
                foreach (DataGridViewColumn dc in Grid.Columns)
                    if (dc.Tag is GridColumn gc) dc.HeaderCell.SortGlyphDirection = gc.SortOrder == ColumnSortOrder.Ascending ? SortOrder.Ascending : gc.SortOrder == ColumnSortOrder.Descending ? SortOrder.Descending : SortOrder.None;
                int f = RowOfHandle(v.FocusedRowHandle);
                if (f >= 0 && f < Grid.RowCount)
                {
                    int ci = Grid.CurrentCell != null ? Grid.CurrentCell.ColumnIndex : droppedColumn >= 0 && droppedColumn < Grid.Columns.Count ? droppedColumn : (checks && Grid.Columns.Count > 1 ? 1 : 0);
                    if (Grid.CurrentCell == null || Grid.CurrentCell.RowIndex != f) try { Grid.CurrentCell = Grid.Rows[f].Cells[ci]; } catch (ArgumentOutOfRangeException) { } // Mono's MoveCurrentCell can fault on the old current row of a rebound grid
                }
                if (!checks)
                    for (int i = top; i < Grid.RowCount; i++) { bool s = v.IsRowSelected(HandleAt(i)); if (Grid.Rows[i].Selected != s) Grid.Rows[i].Selected = s; }
                else Grid.ClearSelection();
                // All summaries are joined into one text on a single label below the grid. The
                // library instead draws the footer as cells under each column.
                footer.Visible = gv != null && gv.OptionsView.ShowFooter;
                if (footer.Visible)
                    footer.Text = string.Join("   ", v.Columns.SelectMany(c => c.Summary).Where(s => s.SummaryType != SummaryItemType.None).Select(s => s.GetDisplayText()));
                Grid.Invalidate();
            }
            catch (InvalidOperationException) { RequestSync(); }
            finally { syncing = false; }
        }

        /// <summary>Mono's grid moves its current cell (and the open editor) row by row while its rows are removed, and faults on rows already gone: the cell is let go first.</summary>
        void DropCurrentCell()
        {
            if (Grid.CurrentCell == null) return;
            droppedColumn = Grid.CurrentCell.ColumnIndex;
            Grid.CurrentCell = null;
        }
        int droppedColumn = -1;

        GridColumn ColumnAt(int index) => index >= 0 && index < Grid.Columns.Count ? Grid.Columns[index].Tag as GridColumn : null;
        int top;
        NewItemRowPosition newRowAt;
        int DataTop => top + (newRowAt == NewItemRowPosition.Top ? 1 : 0);
        internal int HandleAtRow(int gridRow) => HandleAt(gridRow);
        internal int TopOffset => DataTop;
        internal int RowOfHandle(int rowHandle)
        {
            if (rowHandle == NewItemRowHandle) return newRowAt == NewItemRowPosition.Top ? top : newRowAt == NewItemRowPosition.Bottom ? DataTop + (View?.RowCount ?? 0) : -1;
            int i = View?.GetVisibleIndex(rowHandle) ?? -1; return i < 0 ? -1 : i + DataTop;
        }
        /// <summary>The row handle shown in a grid row: the auto-filter row, when shown, comes first, the new-item row at the top or the bottom.</summary>
        int HandleAt(int gridRow)
        {
            if (gridRow < 0) return InvalidRowHandle;
            if (gridRow < top) return AutoFilterRowHandle;
            if (gridRow == RowOfHandle(NewItemRowHandle)) return NewItemRowHandle;
            return View?.GetVisibleRowHandle(gridRow - DataTop) ?? InvalidRowHandle;
        }
        bool IsEntryRow(ColumnView v, int h) => v.IsDataRow(h) || (h == NewItemRowHandle && newRowAt != NewItemRowPosition.None);

        /// <summary>Text typed in the auto-filter row becomes the column's filter (by its AutoFilterCondition).</summary>
        void SetAutoFilter(ColumnView v, GridColumn c, string text)
        {
            string f = "";
            if (!string.IsNullOrEmpty(text))
            {
                string q = text.Replace("'", "''");
                switch (c.OptionsFilter.AutoFilterCondition)
                {
                    case AutoFilterCondition.Contains: f = "Contains([" + c.FieldName + "], '" + q + "')"; break;
                    case AutoFilterCondition.Equals: f = "[" + c.FieldName + "] = '" + q + "'"; break;
                    default: f = "StartsWith([" + c.FieldName + "], '" + q + "')"; break;
                }
            }
            autoFilterText[c] = text ?? "";
            v.ActiveFilter.Add(c, new ColumnFilterInfo(f, text));
        }
        readonly Dictionary<GridColumn, string> autoFilterText = new Dictionary<GridColumn, string>();
        int FirstDataColumn => Grid.Columns.Count > 0 && Grid.Columns[0].Tag == null ? 1 : 0;

        void OnCellValueNeeded(object sender, DataGridViewCellValueEventArgs e)
        {
            var v = View; if (v == null) return;
            var c = ColumnAt(e.ColumnIndex);
            int h = HandleAt(e.RowIndex);
            if (h == AutoFilterRowHandle)
            {
                if (Grid.Columns[e.ColumnIndex] is DataGridViewCheckBoxColumn) e.Value = false;
                else e.Value = c != null && autoFilterText.TryGetValue(c, out var ft) && v.ActiveFilter.Get(c) != null ? ft : "";
                return;
            }
            if (h == NewItemRowHandle && v.GetRow(h) == null) { e.Value = Grid.Columns[e.ColumnIndex] is DataGridViewCheckBoxColumn ? (object)false : ""; return; }
            if (v.IsGroupRow(h))
            {
                if (Grid.Columns[e.ColumnIndex] is DataGridViewCheckBoxColumn) { e.Value = false; return; }
                e.Value = e.ColumnIndex == FirstDataColumn ? (v.GetRowExpanded(h) ? "▼ " : "► ") + v.GetGroupRowDisplayText(h)
                    : v.IsShowRowFooterCell(h, c) ? v.GetRowFooterCellText(h, c) : "";
                return;
            }
            if (c == null) { e.Value = v.IsRowSelected(h); return; }
            if (Grid.Columns[e.ColumnIndex] is DataGridViewCheckBoxColumn)
            {
                object o = v.GetRowCellValue(h, c);
                e.Value = o is bool b ? b : (o != null && !(o is DBNull) && Convert.ToString(o) != "0" && Convert.ToString(o) != "" && !string.Equals(Convert.ToString(o), "false", StringComparison.OrdinalIgnoreCase));
            }
            else
            {
                string text = v.GetRowCellDisplayText(h, c);
                e.Value = text == "" && Grid.Columns[e.ColumnIndex] is DataGridViewButtonColumn ? "…" : text;
            }
        }

        void OnCellValuePushed(object sender, DataGridViewCellValueEventArgs e)
        {
            var v = View; var c = ColumnAt(e.ColumnIndex);
            if (v == null || c == null) return;
            int h = HandleAt(e.RowIndex);
            if (h == AutoFilterRowHandle) { SetAutoFilter(v, c, Convert.ToString(e.Value)); return; }
            if (!IsEntryRow(v, h)) return;
            if (pushing || Convert.ToString(e.Value) == Convert.ToString(v.GetRowCellValue(h, c))) return; // Mono's grid pushes a commit again while it is handled
            var ve = new DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventArgs(e.Value);
            v.RaiseValidatingEditor(ve);
            if (!ve.Valid) { MessageBox.Show(ve.ErrorText); return; }
            if (h == NewItemRowHandle) v.BeginNewItem();
            v.RaiseCellValueChanging(h, c, ve.Value);
            var row = v.IsDataRow(h) ? v.GetDataRow(h) : null;
            row?.BeginEdit(); // the user's change is made in the row's edit, which its change handlers may cancel (CancelUpdateCurrentRow)
            pushing = true;
            try { v.SetRowCellValue(h, c, ve.Value); }
            finally
            {
                pushing = false;
                if (row != null && row.HasVersion(System.Data.DataRowVersion.Proposed)) row.EndEdit();
                if (syncAfterPush) { syncAfterPush = false; RequestSync(); }
            }
            editedRow = h;
        }
        bool pushing, syncAfterPush;

        int editedRow = InvalidRowHandle;
        /// <summary>Leaving a row the user edited: ValidateRow decides whether the row may be left.</summary>
        void OnRowValidating(object sender, DataGridViewCellCancelEventArgs e)
        {
            int h = HandleAt(e.RowIndex);
            if (h == editedRow || h == NewItemRowHandle) e.Cancel = !CommitRow(h);
        }
        /// <summary>ValidateRow decides whether the row may be left; the new-item row's entry then joins the list.</summary>
        bool CommitRow(int h)
        {
            var v = View;
            if (v == null) return true;
            if (!v.UpdateCurrentRowAt(h, out string error)) { if (!string.IsNullOrEmpty(error)) MessageBox.Show(error); return false; }
            editedRow = InvalidRowHandle;
            return true;
        }

        void OnCellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            var v = View; var c = ColumnAt(e.ColumnIndex);
            int h = HandleAt(e.RowIndex);
            if (v == null || e.RowIndex < 0) return;
            if (h == AutoFilterRowHandle) { e.CellStyle.BackColor = SystemColors.Info; return; }
            if (!v.IsValidRowHandle(h)) return;
            if (v.IsGroupRow(h))
            {
                e.CellStyle.Font = new Font(Grid.Font, FontStyle.Bold);
                if (v is GridView g && !g.Appearance.GroupRow.BackColor.IsEmpty) e.CellStyle.BackColor = g.Appearance.GroupRow.BackColor;
                return;
            }
            if (c == null) return;
            var a = v.GetCellAppearance(h, c);
            if (!a.BackColor.IsEmpty) e.CellStyle.BackColor = a.BackColor;
            if (!a.ForeColor.IsEmpty) e.CellStyle.ForeColor = a.ForeColor;
            if (a.HasFont) e.CellStyle.Font = a.Font;
            if (a.FontStyleDelta != FontStyle.Regular) e.CellStyle.Font = new Font(e.CellStyle.Font ?? Grid.Font, (e.CellStyle.Font ?? Grid.Font).Style | a.FontStyleDelta);
            var ha = a.TextOptions.HAlignment != HorzAlignment.Default ? a.TextOptions.HAlignment : c.AppearanceCell.TextOptions.HAlignment;
            if (ha == HorzAlignment.Center) e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            else if (ha == HorzAlignment.Far) e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
        }

        void OnCellPainting(object sender, DataGridViewCellPaintingEventArgs e)
        {
            var gv = View as GridView; var c = ColumnAt(e.ColumnIndex);
            if (gv == null || c == null || e.RowIndex < 0 || !gv.HasCustomDrawCell) return;
            int h = HandleAt(e.RowIndex);
            if (!gv.IsDataRow(h)) return;
            var a = gv.GetCellAppearance(h, c);
            if (gv.RaiseCustomDrawCell(h, c, e.Graphics, e.CellBounds, a, Convert.ToString(e.FormattedValue))) e.Handled = true;
        }

        void OnCurrentCellChanged(object sender, EventArgs e)
        {
            var v = View;
            if (v == null || syncing || Grid.CurrentCell == null) return;
            if (!Grid.ContainsFocus) { RequestSync(); return; }
            syncing = true;
            try
            {
                v.FocusedColumn = ColumnAt(Grid.CurrentCell.ColumnIndex) ?? v.FocusedColumn;
                int h = HandleAt(Grid.CurrentCell.RowIndex);
                if (h != AutoFilterRowHandle) v.SetFocus(h, false);
            }
            finally { syncing = false; }
        }

        void OnSelectionChanged(object sender, EventArgs e)
        {
            var gv = View as GridView;
            if (gv == null || syncing || !Grid.MultiSelect) return;
            syncing = true;
            try
            {
                var sel = Grid.SelectedRows.Cast<DataGridViewRow>().Select(r => HandleAt(r.Index)).Where(h => h >= 0).ToList();
                foreach (int h in gv.GetSelectedRows()) if (!sel.Contains(h)) gv.UnselectRow(h);
                foreach (int h in sel) gv.SelectRow(h);
            }
            finally { syncing = false; }
        }

        void OnCellClick(object sender, DataGridViewCellEventArgs e)
        {
            var v = View;
            if (v == null || e.RowIndex < 0) return;
            var c = ColumnAt(e.ColumnIndex);
            int h = HandleAt(e.RowIndex);
            if (v.IsGroupRow(h)) { v.SetRowExpanded(h, !v.GetRowExpanded(h)); return; }
            if (h == AutoFilterRowHandle) return;
            if (c == null && e.ColumnIndex == 0)
            {
                if (v.IsRowSelected(h)) v.UnselectRow(h); else v.SelectRow(h);
                Grid.InvalidateRow(e.RowIndex);
                return;
            }
            if (c != null && IsListEditor(c.ColumnEdit) && v.IsEditable(c) && IsEntryRow(v, h))
            {
                v.FocusedRowHandle = h;
                v.FocusedColumn = c;
                if (v.RaiseShowingEditor()) ShowListEditor(v, h, c, Grid.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, false));
                return;
            }
            if (Grid.Columns[e.ColumnIndex] is DataGridViewButtonColumn)
            {
                v.FocusedRowHandle = h;
                v.FocusedColumn = c;
                v.RaiseButtonClick(h, c);
            }
        }

        static bool IsListEditor(RepositoryItem item) => item is RepositoryItemLookUpEditBase || item is RepositoryItemComboBox;

        /// <summary>A cell with a look-up or combo editor: its choices in a drop-down menu; a choice sets the cell value.</summary>
        void ShowListEditor(ColumnView v, int rowHandle, GridColumn c, Rectangle cell)
        {
            // A look-up or combo column offers its choices in a context menu under the cell, not
            // in the library's in-place drop-down editor. Picking a choice bypasses the
            // DataGridView edit and goes straight through ValidatingEditor, CellValueChanging and
            // SetRowCellValue.
            var menu = new ContextMenuStrip();
            void Add(string text, object value)
            {
                var item = new ToolStripMenuItem(text) { Tag = value };
                item.Click += (s, e) =>
                {
                    var ve = new DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventArgs(value);
                    v.RaiseValidatingEditor(ve);
                    if (!ve.Valid) { MessageBox.Show(ve.ErrorText); return; }
                    if (rowHandle == NewItemRowHandle) v.BeginNewItem();
                    v.RaiseCellValueChanging(rowHandle, c, ve.Value);
                    v.SetRowCellValue(rowHandle, c, ve.Value);
                    editedRow = rowHandle;
                };
                menu.Items.Add(item);
            }
            if (c.ColumnEdit is RepositoryItemLookUpEditBase lk)
            {
                var list = RepositoryItemLookUpEditBase.ListOf(lk.DataSource);
                if (list != null) foreach (var row in list) Add(Convert.ToString(RepositoryItemLookUpEditBase.Field(row, lk.DisplayMember)), RepositoryItemLookUpEditBase.Field(row, lk.ValueMember));
            }
            else if (c.ColumnEdit is RepositoryItemImageComboBox ic) foreach (var i in ic.Items) Add(i.Description, i.Value);
            else if (c.ColumnEdit is RepositoryItemComboBox cb) foreach (var i in cb.Items) Add(Convert.ToString(i), i);
            if (menu.Items.Count > 0) menu.Show(Grid, new Point(cell.Left, cell.Bottom));
        }

        void OnCellBeginEdit(object sender, DataGridViewCellCancelEventArgs e)
        {
            var v = View;
            if (v == null) return;
            int h = HandleAt(e.RowIndex);
            var c = ColumnAt(e.ColumnIndex);
            if (h == AutoFilterRowHandle) { e.Cancel = c == null || Grid.Columns[e.ColumnIndex] is DataGridViewCheckBoxColumn; return; }
            if (c != null && IsEntryRow(v, h)) { v.FocusedColumn = c; if (v.FocusedRowHandle != h) v.SetFocus(h, false); } // ShowingEditor reads the focused cell
            if (!IsEntryRow(v, h) || c == null || !v.IsEditable(c) || IsListEditor(c.ColumnEdit) || !v.RaiseShowingEditor()) e.Cancel = true; else v.RaiseShownEditor();
        }

        void OnHeaderClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            var c = ColumnAt(e.ColumnIndex);
            if (c == null || c.OptionsColumn.AllowSort == DefaultBoolean.False || e.Button != MouseButtons.Left) return;
            var order = c.SortOrder == ColumnSortOrder.Ascending ? ColumnSortOrder.Descending : ColumnSortOrder.Ascending;
            foreach (var o in View.Columns) if (o != c && o.GroupIndex < 0 && o.SortOrder != ColumnSortOrder.None) { o.SortOrder = ColumnSortOrder.None; }
            c.SortOrder = order;
        }

        // ---------- printing and export: the view's visible columns and rows as plain text ----------
        internal List<string[]> Table(bool captions)
        {
            var v = View;
            var result = new List<string[]>();
            if (v == null) return result;
            var cols = v.VisibleColumns;
            if (captions) result.Add(cols.Select(c => c.Caption).ToArray());
            for (int i = 0; i < v.RowCount; i++)
            {
                int h = v.GetVisibleRowHandle(i);
                if (v.IsGroupRow(h)) result.Add(new[] { v.GetGroupRowDisplayText(h) });
                else result.Add(cols.Select(c => v.GetRowCellDisplayText(h, c)).ToArray());
            }
            return result;
        }
        static string Csv(string s) => s.IndexOfAny(new[] { ';', '"', '\n', '\r' }) >= 0 ? "\"" + s.Replace("\"", "\"\"") + "\"" : s;
        static string Html(string s) => System.Net.WebUtility.HtmlEncode(s ?? "");
        internal string ToHtmlTable() => "<table border=\"1\">\n"
            + string.Join("\n", Table(true).Select((r, i) => "<tr>" + string.Concat(r.Select(x => (i == 0 ? "<th>" : "<td>") + Html(x) + (i == 0 ? "</th>" : "</td>"))) + "</tr>"))
            + "\n</table>";
        internal string ToHtml() => "<html><head><meta charset=\"utf-8\"></head><body>" + ToHtmlTable() + "</body></html>\n";
        internal string ToText() => string.Join(Environment.NewLine, Table(true).Select(r => string.Join("\t", r))) + Environment.NewLine;

        public void ExportToCsv(string filePath) => File.WriteAllText(filePath, string.Join("\r\n", Table(true).Select(r => string.Join(";", r.Select(Csv)))) + "\r\n", Encoding.UTF8);
        public void ExportToText(string filePath) => File.WriteAllText(filePath, ToText(), Encoding.UTF8);
        public void ExportToHtml(string filePath) => File.WriteAllText(filePath, ToHtml(), Encoding.UTF8);
        /// <summary>
        /// This writes the same HTML table as ExportToHtml, only under the given file name. The
        /// library writes a binary Excel workbook.
        /// </summary>
        public void ExportToXls(string filePath) => ExportToHtml(filePath);
        /// <summary>The visible columns and rows as a minimal Office Open XML workbook (one sheet, text cells).</summary>
        public void ExportToXlsx(string filePath)
        {
            // Every cell is written as an inline string, so numbers and dates reach the sheet as
            // text. The library's exporter keeps the cell types.
            const string pkg = "http://schemas.openxmlformats.org/package/2006/", rel = "http://schemas.openxmlformats.org/officeDocument/2006/relationships", ss = "http://schemas.openxmlformats.org/spreadsheetml/2006/main", ct = "application/vnd.openxmlformats-officedocument.spreadsheetml.";
            var parts = new Dictionary<string, string>
            {
                ["[Content_Types].xml"] = "<Types xmlns=\"" + pkg + "content-types\"><Default Extension=\"rels\" ContentType=\"application/vnd.openxmlformats-package.relationships+xml\"/><Default Extension=\"xml\" ContentType=\"application/xml\"/>"
                    + "<Override PartName=\"/xl/workbook.xml\" ContentType=\"" + ct + "sheet.main+xml\"/><Override PartName=\"/xl/worksheets/sheet1.xml\" ContentType=\"" + ct + "worksheet+xml\"/></Types>",
                ["_rels/.rels"] = "<Relationships xmlns=\"" + pkg + "relationships\"><Relationship Id=\"rId1\" Type=\"" + rel + "/officeDocument\" Target=\"xl/workbook.xml\"/></Relationships>",
                ["xl/workbook.xml"] = "<workbook xmlns=\"" + ss + "\" xmlns:r=\"" + rel + "\"><sheets><sheet name=\"Sheet1\" sheetId=\"1\" r:id=\"rId1\"/></sheets></workbook>",
                ["xl/_rels/workbook.xml.rels"] = "<Relationships xmlns=\"" + pkg + "relationships\"><Relationship Id=\"rId1\" Type=\"" + rel + "/worksheet\" Target=\"worksheets/sheet1.xml\"/></Relationships>",
                ["xl/worksheets/sheet1.xml"] = "<worksheet xmlns=\"" + ss + "\"><sheetData>" + string.Concat(Table(true).Select(r => "<row>" + string.Concat(r.Select(x =>
                    "<c t=\"inlineStr\"><is><t xml:space=\"preserve\">" + System.Security.SecurityElement.Escape(x ?? "") + "</t></is></c>")) + "</row>")) + "</sheetData></worksheet>",
            };
            using (var zip = new System.IO.Compression.ZipArchive(File.Create(filePath), System.IO.Compression.ZipArchiveMode.Create))
                foreach (var p in parts) using (var w = new StreamWriter(zip.CreateEntry(p.Key).Open())) w.Write(p.Value);
        }
        /// <summary>The visible columns and rows as a PDF table, on landscape pages for more than eight columns.</summary>
        public void ExportToPdf(string filePath)
        {
            var table = Table(true);
            using (var pdf = new StandInPdf.PdfPages(table.FirstOrDefault()?.Length > 8)) { pdf.Table(table, true); pdf.Save(filePath); }
        }
        /// <summary>
        /// This writes the view's PrintText as plain UTF-8 text, not an RTF document as the library
        /// does.
        /// </summary>
        public void ExportToRtf(string filePath) => File.WriteAllText(filePath, MainView.PrintText(), Encoding.UTF8);
        public void ShowPrintPreview() => DevExpress.XtraPrinting.PrintPreview.Show(Name, MainView.PrintText());
        /// <summary>
        /// This shows the same plain preview as ShowPrintPreview, without the library's ribbon
        /// toolbar.
        /// </summary>
        public void ShowRibbonPrintPreview() => ShowPrintPreview();
        /// <summary>
        /// This opens the preview window instead of printing. The library's Print sends the grid
        /// straight to the default printer.
        /// </summary>
        public void Print() => ShowPrintPreview();
    }

    /// <summary>The views a grid owns.</summary>
    public partial class ViewRepositoryCollection : List<BaseView>
    {
        readonly GridControl grid;
        public ViewRepositoryCollection(GridControl grid) { this.grid = grid; }
        public void AddRange(BaseView[] views) { foreach (var v in views) if (!Contains(v)) Add(v); }
    }

    /// <summary>A total computed over a view's rows (footer or group summary).</summary>
    public partial class GridSummaryItem
    {
        public GridSummaryItem() { }
        public GridSummaryItem(SummaryItemType summaryType, string fieldName, string displayFormat)
        { SummaryType = summaryType; FieldName = fieldName; DisplayFormat = displayFormat; }
        public SummaryItemType SummaryType { get; set; } = SummaryItemType.None;
        public string FieldName { get; set; } = "";
        public string DisplayFormat { get; set; } = "";
        public object Tag { get; set; }
        public int Index => (this as GridColumnSummaryItem)?.Column?.Summary.IndexOf((GridColumnSummaryItem)this) ?? View?.GroupSummary.IndexOf(this as GridGroupSummaryItem) ?? -1;
        internal ColumnView view;
        internal virtual ColumnView View => view;

        /// <summary>The total over the view's rows after filtering.</summary>
        public object SummaryValue
        {
            get { var v = View; return v == null ? null : v.ComputeSummary(this, Enumerable.Range(0, v.DataRowCount)); }
        }
        public string GetDisplayText() => GetDisplayText(SummaryValue);
        public string GetDisplayText(object value) => string.IsNullOrEmpty(DisplayFormat) ? Convert.ToString(value) : string.Format(DisplayFormat, value);
    }

    public partial class GridColumnSummaryItem : GridSummaryItem
    {
        GridColumn column;
        public GridColumnSummaryItem() { }
        public GridColumnSummaryItem(SummaryItemType summaryType, string fieldName, string displayFormat) : base(summaryType, fieldName, displayFormat) { }
        public GridColumnSummaryItem(SummaryItemType summaryType) { SummaryType = summaryType; }
        internal override ColumnView View => column?.View ?? view;
        public GridColumn Column { get => column; internal set { column = value; if (string.IsNullOrEmpty(FieldName) && value != null) FieldName = value.FieldName; } }
    }

    /// <summary>A rule that gives matching cells an appearance.</summary>
    public partial class GridFormatRule
    {
        public string Name { get; set; } = "";
        public GridColumn Column { get; set; }
        public GridColumn ColumnApplyTo { get; set; }
        public bool ApplyToRow { get; set; }
        public bool Enabled { get; set; } = true;
        public FormatConditionRuleBase Rule { get; set; }
        public object Tag { get; set; }
    }

    public partial class GridFormatRuleCollection : List<GridFormatRule> { }
}

namespace DevExpress.XtraGrid.Registrator
{
    using DevExpress.XtraGrid.Views.Base.ViewInfo;

    /// <summary>Names a kind of view and creates it.</summary>
    public partial class BaseInfoRegistrator
    {
        public virtual string ViewName => "GridView";
        public virtual BaseView CreateView(GridControl grid) => new GridView(grid);
        public virtual BaseViewInfo CreateViewInfo(BaseView view) => new BaseViewInfo(view);
    }
    public partial class GridInfoRegistrator : BaseInfoRegistrator { }
    public partial class BandedGridInfoRegistrator : GridInfoRegistrator
    {
        public override string ViewName => "BandedGridView";
        public override BaseView CreateView(GridControl grid) => new DevExpress.XtraGrid.Views.BandedGrid.BandedGridView(grid);
    }
    public partial class AdvBandedGridInfoRegistrator : BandedGridInfoRegistrator
    {
        public override string ViewName => "AdvBandedGridView";
        public override BaseView CreateView(GridControl grid) => new DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView(grid);
    }

    public partial class InfoCollection : List<BaseInfoRegistrator>
    {
        public BaseInfoRegistrator this[string viewName] => this.LastOrDefault(r => r.ViewName == viewName);
    }
}

namespace DevExpress.XtraGrid.Views.Base.ViewInfo
{
    /// <summary>Layout information of a view (bounds of the grid area).</summary>
    public partial class BaseViewInfo
    {
        public BaseViewInfo(BaseView view) { View = view; }
        public BaseView View { get; }
        public Rectangle Bounds => View?.GridControl != null ? View.GridControl.ClientRectangle : Rectangle.Empty;
    }
}

namespace DevExpress.XtraGrid
{
    public enum FormatConditionEnum { None, Equal, NotEqual, Between, NotBetween, Less, Greater, GreaterOrEqual, LessOrEqual, Expression }

    /// <summary>An older-style format condition: an appearance for cells (or rows) meeting a value test or an expression.</summary>
    public partial class StyleFormatCondition
    {
        public StyleFormatCondition() { }
        public StyleFormatCondition(FormatConditionEnum condition, GridColumn column, AppearanceObject appearance, object val1, object val2, bool applyToRow)
        { Condition = condition; Column = column; Value1 = val1; Value2 = val2; ApplyToRow = applyToRow; if (appearance != null) Appearance.Assign(appearance); }
        public StyleFormatCondition(FormatConditionEnum condition, GridColumn column, AppearanceObject appearance, object val1)
            : this(condition, column, appearance, val1, null, false) { }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public FormatConditionEnum Condition { get; set; }
        public GridColumn Column { get; set; }
        public string Expression { get; set; } = "";
        public object Value1 { get; set; }
        public object Value2 { get; set; }
        public bool ApplyToRow { get; set; }
        public bool Enabled { get; set; } = true;
        public object Tag { get; set; }
    }

    public partial class StyleFormatConditionCollection : List<StyleFormatCondition>
    {
        public void AddRange(StyleFormatCondition[] conditions) => base.AddRange(conditions);
    }
}

namespace DevExpress.XtraGrid
{
    /// <summary>The record navigator strip of a grid (kept as set).</summary>
    public partial class ControlNavigator
    {
        public Size MaximumSize { get; set; }
        public bool Visible { get; set; }
    }

    /// <summary>A level of the grid's master-detail tree: a relation name and the view shown for it.</summary>
    public partial class GridLevelNode
    {
        public string RelationName { get; set; } = "";
        public BaseView LevelTemplate { get; set; }
        public GridLevelNodeCollection Nodes { get; } = new GridLevelNodeCollection();
    }
    public partial class GridLevelNodeCollection : List<GridLevelNode>
    {
        public void AddRange(GridLevelNode[] nodes) => base.AddRange(nodes);
        public GridLevelNode Add(string relationName, BaseView template) { var n = new GridLevelNode { RelationName = relationName, LevelTemplate = template }; Add(n); return n; }
    }
}
