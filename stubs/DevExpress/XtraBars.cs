// Stands in for DevExpress XtraBars: bars, menus and their items shown as WinForms tool strips that raise ItemClick.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace DevExpress.XtraBars
{
    public enum BarItemPaintStyle { Standard, Caption, CaptionInMenu, CaptionGlyph }
    [Flags] public enum BarLinkUserDefines { None = 0, Caption = 1, PaintStyle = 2, Width = 4, KeyTip = 8, Glyph = 16 }
    public enum BarItemVisibility { Always, Never, OnlyInCustomizing, OnlyInRuntime }
    public enum BarDockStyle { None, Left, Top, Right, Bottom, Standalone }
    [Flags] public enum BarCanDockStyle { None = 0, Floating = 1, Left = 2, Top = 4, Right = 8, Bottom = 16, Standalone = 32, All = 63 }
    public enum BarItemLinkAlignment { Default, Left, Right }
    public enum BarItemEventFireMode { Default, Immediate, Postponed }

    public delegate void ItemClickEventHandler(object sender, ItemClickEventArgs e);
    public partial class ItemClickEventArgs : EventArgs
    {
        public ItemClickEventArgs(BarItem item, BarItemLink link) { Item = item; Link = link; }
        public BarItem Item { get; }
        public BarItemLink Link { get; }
    }

    public partial class BarShortcut
    {
        public BarShortcut() { }
        public BarShortcut(Keys key) { Key = key; }
        public BarShortcut(Keys key1, Keys key2) { Key = key1; SecondKey = key2; }
        public Keys Key { get; set; }
        public Keys SecondKey { get; set; }
    }

    public partial class BarItemImageOptions
    {
        public Image Image { get; set; }
        public Image LargeImage { get; set; }
        public int ImageIndex { get; set; } = -1;
    }

    /// <summary>One place an item is shown (a bar, a sub menu or a popup menu).</summary>
    public partial class BarItemLink
    {
        internal BarItemLink(BarItem item, ILinksOwner owner) { Item = item; Owner = owner; }
        internal ILinksOwner Owner;
        public BarItem Item { get; }
        bool beginGroup, visible = true;
        public bool BeginGroup { get => beginGroup; set { beginGroup = value; Owner?.LinksChanged(); } }
        public bool Visible { get => visible; set { visible = value; Owner?.LinksChanged(); } }
        public string Caption { get => Item.Caption; set => Item.Caption = value; }
        public BarItemPaintStyle PaintStyle { get; set; }
        public int Width { get; set; }
    }

    internal interface ILinksOwner { void LinksChanged(); }

    public partial class BarItemLinkCollection : IEnumerable<BarItemLink>
    {
        readonly List<BarItemLink> list = new List<BarItemLink>();
        readonly ILinksOwner owner;
        internal BarItemLinkCollection(ILinksOwner owner) { this.owner = owner; }
        public int Count => list.Count;
        public BarItemLink this[int index] => list[index];
        public BarItemLink Add(BarItem item) => Add(item, false);
        public BarItemLink Add(BarItem item, bool beginGroup)
        {
            var link = new BarItemLink(item, owner);
            link.BeginGroup = beginGroup;
            list.Add(link); item.links.Add(link); owner.LinksChanged();
            return link;
        }
        public BarItemLink Insert(int index, BarItem item)
        {
            var link = new BarItemLink(item, owner);
            list.Insert(index, link); item.links.Add(link); owner.LinksChanged();
            return link;
        }
        public void AddRange(BarItem[] items) { foreach (var i in items) Add(i); }
        public void Remove(BarItemLink link) { if (list.Remove(link)) { link.Item.links.Remove(link); owner.LinksChanged(); } }
        public void Remove(BarItem item) { foreach (var l in list.Where(l => l.Item == item).ToList()) Remove(l); }
        public void RemoveAt(int index) => Remove(list[index]);
        public void Clear() { foreach (var l in list) l.Item.links.Remove(l); list.Clear(); owner.LinksChanged(); }
        public IEnumerator<BarItemLink> GetEnumerator() => list.GetEnumerator();
        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator() => list.GetEnumerator();
    }

    /// <summary>The designer's list of links; each one added becomes a link of the owner.</summary>
    public partial class LinkPersistInfo
    {
        public LinkPersistInfo() { }
        public LinkPersistInfo(BarItem item) { Item = item; }
        public LinkPersistInfo(BarItem item, bool beginGroup) { Item = item; BeginGroup = beginGroup; }
        /// <summary>
        /// userDefine is ignored here, as are keyTip and mostRecentlyUsed in the longer forms: the
        /// given values are kept whatever flags are set, whereas in DevExpress those flags say
        /// which link values override the item's own.
        /// </summary>
        public LinkPersistInfo(BarLinkUserDefines userDefine, BarItem item, BarItemPaintStyle paintStyle) { Item = item; PaintStyle = paintStyle; }
        public LinkPersistInfo(BarLinkUserDefines userDefine, BarItem item, string keyTip, bool beginGroup, bool mostRecentlyUsed, bool visible, int width)
        { Item = item; BeginGroup = beginGroup; Visible = visible; Width = width; }
        public LinkPersistInfo(BarLinkUserDefines userDefine, BarItem item, string keyTip, bool beginGroup, bool mostRecentlyUsed, bool visible, int width, object editWidth, BarItemPaintStyle paintStyle)
            : this(userDefine, item, keyTip, beginGroup, mostRecentlyUsed, visible, width) { PaintStyle = paintStyle; }
        public LinkPersistInfo(BarLinkUserDefines userDefine, BarItem item, string keyTip, bool beginGroup, bool mostRecentlyUsed, bool visible, int width, object editWidth, BarItemPaintStyle paintStyle, string itemKeyTip, string dropDownKeyTip)
            : this(userDefine, item, keyTip, beginGroup, mostRecentlyUsed, visible, width, editWidth, paintStyle) { }
        public BarItem Item { get; set; }
        public bool BeginGroup { get; set; }
        public bool Visible { get; set; } = true;
        public int Width { get; set; }
        public BarItemPaintStyle PaintStyle { get; set; }
    }

    public partial class LinksInfo : List<LinkPersistInfo>
    {
        readonly BarItemLinkCollection links;
        internal LinksInfo(BarItemLinkCollection links) { this.links = links; }
        public new void Add(LinkPersistInfo info) { base.Add(info); var l = links.Add(info.Item, info.BeginGroup); l.Visible = info.Visible; l.PaintStyle = info.PaintStyle; }
        public new void AddRange(IEnumerable<LinkPersistInfo> infos) { foreach (var i in infos) Add(i); }
    }

    public partial class BarItemAppearances
    {
        public DevExpress.Utils.AppearanceObject Normal { get; } = new DevExpress.Utils.AppearanceObject();
        public DevExpress.Utils.AppearanceObject Pressed { get; } = new DevExpress.Utils.AppearanceObject();
        public DevExpress.Utils.AppearanceObject Disabled { get; } = new DevExpress.Utils.AppearanceObject();
    }

    /// <summary>An item of a bar or menu; each link of it shows as a tool strip item.</summary>
    [DesignTimeVisible(false), ToolboxItem(false)]
    public partial class BarItem : Component
    {
        internal readonly List<BarItemLink> links = new List<BarItemLink>();
        internal readonly List<ToolStripItem> shown = new List<ToolStripItem>();
        string caption = ""; bool enabled = true; BarItemVisibility visibility;
        public string Name { get; set; }
        public int Id { get; set; }
        public object Tag { get; set; }
        public BarManager Manager { get; set; }
        public string Caption { get => caption; set { caption = value; Update(); } }
        public bool Enabled { get => enabled; set { enabled = value; Update(); } }
        public BarItemVisibility Visibility { get => visibility; set { visibility = value; Update(); } }
        public string Hint { get; set; }
        public string Description { get; set; }
        /// <summary>
        /// Kept but never applied, and the same goes for a link's PaintStyle: every strip item
        /// shows the caption and, when one is set, the glyph, whereas DevExpress picks caption,
        /// glyph or both by this style.
        /// </summary>
        public BarItemPaintStyle PaintStyle { get; set; }
        public BarItemImageOptions ImageOptions { get; } = new BarItemImageOptions();
        public Image Glyph { get => ImageOptions.Image; set => ImageOptions.Image = value; }
        /// <summary>
        /// Only stored: Manager.Images is never read, so an item given just an index shows no
        /// image, unlike DevExpress, which takes the image from the manager's image list.
        /// </summary>
        public int ImageIndex { get => ImageOptions.ImageIndex; set => ImageOptions.ImageIndex = value; }
        /// <summary>
        /// Kept but not read: pressing the keys clicks nothing here, unlike DevExpress, where the
        /// bar manager raises ItemClick for an item's shortcut.
        /// </summary>
        public BarShortcut ItemShortcut { get; set; }
        public string ShortcutKeyDisplayString { get; set; }
        public BarItemAppearances ItemAppearance { get; } = new BarItemAppearances();
        /// <summary>
        /// Not shown: the tooltip of the strip item is Hint alone, unlike DevExpress, which shows
        /// the super tip over the item.
        /// </summary>
        public DevExpress.Utils.SuperToolTip SuperTip { get; set; }
        public BarItemEventFireMode ItemClickFireMode { get; set; }
        public BarItemLinkAlignment Alignment { get; set; }
        public int Width { get; set; }
        public IList<BarItemLink> Links => links;
        public event ItemClickEventHandler ItemClick;

        protected internal virtual void OnClick(BarItemLink link)
        {
            ItemClick?.Invoke(this, new ItemClickEventArgs(this, link));
            Manager?.RaiseItemClick(this, link);
        }
        internal virtual ToolStripItem CreateStripItem(BarItemLink link, bool inMenu)
        {
            ToolStripItem t = inMenu ? new ToolStripMenuItem() : (ToolStripItem)new ToolStripButton();
            t.Click += (s, e) => OnClick(link);
            return t;
        }
        internal ToolStripItem Show(BarItemLink link, bool inMenu)
        {
            var t = CreateStripItem(link, inMenu);
            shown.Add(t);
            Update(t);
            return t;
        }
        void Update() { foreach (var t in shown) Update(t); }
        internal virtual void Update(ToolStripItem t)
        {
            t.Text = Caption;
            t.Enabled = Enabled;
            t.Visible = Visibility == BarItemVisibility.Always || Visibility == BarItemVisibility.OnlyInRuntime;
            t.ToolTipText = Hint;
            if (t.Image != Glyph && Glyph != null) t.Image = Glyph;
        }
        public void Refresh() => Update();
    }

    public partial class BarButtonItem : BarItem
    {
        public BarButtonItem() { }
        public BarButtonItem(BarManager manager, string caption) { Manager = manager; Caption = caption; manager?.Items.Add(this); }
        public bool ActAsDropDown { get; set; }
        public bool Down { get; set; }
    }

    public partial class BarStaticItem : BarItem
    {
        public bool AutoSize { get; set; }
        public DevExpress.XtraEditors.Controls.BorderStyles Border { get; set; }
        internal override ToolStripItem CreateStripItem(BarItemLink link, bool inMenu) { var t = new ToolStripLabel(); t.Click += (s, e) => OnClick(link); return t; }
    }

    public partial class BarCheckItem : BarItem
    {
        bool check;
        public BarCheckItem() { }
        public BarCheckItem(BarManager manager, bool check) { Manager = manager; Checked = check; }
        public bool Checked { get => check; set { if (check == value) return; check = value; foreach (var t in shown) Update(t); if (Manager?.IsLoading != true) CheckedChanged?.Invoke(this, new ItemClickEventArgs(this, null)); } }
        public bool BindableChecked { get => Checked; set => Checked = value; }
        /// <summary>
        /// Stored but not read: checking an item here never unchecks others with the same
        /// GroupIndex, unlike DevExpress, where a non-zero GroupIndex makes such items act as one
        /// radio group.
        /// </summary>
        public int GroupIndex { get; set; }
        public bool CloseSubMenuOnClick { get; set; } = true;
        public event ItemClickEventHandler CheckedChanged;
        protected internal override void OnClick(BarItemLink link) { Checked = !Checked; base.OnClick(link); }
        internal override void Update(ToolStripItem t)
        {
            base.Update(t);
            if (t is ToolStripButton b) b.Checked = Checked;
            if (t is ToolStripMenuItem m) m.Checked = Checked;
        }
    }

    public partial class BarToggleSwitchItem : BarCheckItem { }

    public partial class BarEditItem : BarItem
    {
        object editValue;
        public DevExpress.XtraEditors.Repository.RepositoryItem Edit { get; set; }
        public int EditWidth { get; set; }
        public bool AutoFillWidth { get; set; }
        public DevExpress.Utils.HorzAlignment CaptionAlignment { get; set; }
        public Size Size { get; set; }
        public DevExpress.XtraEditors.Controls.BorderStyles Border { get; set; }
        public int EditHeight { get; set; }
        public object EditValue { get => editValue; set { if (Equals(editValue, value)) return; editValue = value; foreach (var t in shown) Update(t); if (Manager?.IsLoading != true) EditValueChanged?.Invoke(this, EventArgs.Empty); } }
        public event EventHandler EditValueChanged;
        /// <summary>A check editor shows as a button that toggles EditValue; other editors as a read-only text of EditValue as the editor displays it.</summary>
        internal override ToolStripItem CreateStripItem(BarItemLink link, bool inMenu)
        {
            if (Edit is DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit)
            {
                var b = new ToolStripButton { CheckOnClick = true };
                b.CheckedChanged += (s, e) => EditValue = b.Checked;
                return b;
            }
            // DevExpress puts an in-place editor of the repository item on the bar so the user can
            // change EditValue; here only the check editor case lets the user change it.
            var box = new ToolStripTextBox();
            box.ReadOnly = true;
            return box;
        }
        internal override void Update(ToolStripItem t)
        {
            if (t is ToolStripButton b)
            {
                base.Update(t);
                b.Checked = EditValue is bool v && v;
                return;
            }
            t.Enabled = Enabled;
            t.Visible = Visibility != BarItemVisibility.Never && Visibility != BarItemVisibility.OnlyInCustomizing;
            t.ToolTipText = Caption;
            t.Text = Edit != null ? Edit.GetDisplayText(EditValue) : Convert.ToString(EditValue);
            if (EditWidth > 0) t.Width = EditWidth;
        }
    }

    /// <summary>An item holding links (the designers cast sub menus to it); its links show as a drop-down.</summary>
    public partial class BarLinkContainerItem : BarItem, ILinksOwner
    {
        public BarLinkContainerItem() { ItemLinks = new BarItemLinkCollection(this); LinksPersistInfo = new LinksInfo(ItemLinks); }
        public BarItemLinkCollection ItemLinks { get; }
        public LinksInfo LinksPersistInfo { get; }
        public event EventHandler Popup;
        public int PopupMinWidth { get; set; }
        public BarItemLink AddItem(BarItem item) => ItemLinks.Add(item);
        public void ClearLinks() => ItemLinks.Clear();
        void ILinksOwner.LinksChanged() { foreach (var t in shown.OfType<ToolStripDropDownItem>()) Fill(t); }
        internal override ToolStripItem CreateStripItem(BarItemLink link, bool inMenu)
        {
            ToolStripDropDownItem t = inMenu ? new ToolStripMenuItem() : (ToolStripDropDownItem)new ToolStripDropDownButton();
            t.DropDownOpening += (s, e) => Popup?.Invoke(this, EventArgs.Empty);
            Fill(t);
            return t;
        }
        void Fill(ToolStripDropDownItem t) { t.DropDownItems.Clear(); BarManager.FillStrip(t.DropDownItems, ItemLinks, true); }
    }
    public partial class BarMenuAppearance { public DevExpress.Utils.AppearanceObject Menu { get; } = new DevExpress.Utils.AppearanceObject(); }

    /// <summary>A sub menu: its links show as a drop-down.</summary>
    public partial class BarSubItem : BarLinkContainerItem
    {
        public BarSubItem() { }
        public BarSubItem(BarManager manager, string caption) { Manager = manager; Caption = caption; manager?.Items.Add(this); }
    }

    public partial class OptionsBar
    {
        public bool AllowQuickCustomization { get; set; } = true;
        public bool DrawDragBorder { get; set; } = true;
        public bool UseWholeRow { get; set; }
        public bool DrawBorder { get; set; } = true;
        public bool RotateWhenVertical { get; set; } = true;
        public bool MultiLine { get; set; }
        public bool AllowDelete { get; set; }
        public bool DisableCustomization { get; set; }
        public bool Hidden { get; set; }
        public bool AllowRename { get; set; }
    }

    /// <summary>A tool bar: shown as a ToolStrip (a MenuStrip for the main menu) in its dock control.</summary>
    [DesignTimeVisible(false), ToolboxItem(false)]
    public partial class Bar : Component, ILinksOwner
    {
        internal ToolStrip strip;
        bool visible = true;
        public Bar() { ItemLinks = new BarItemLinkCollection(this); LinksPersistInfo = new LinksInfo(ItemLinks); }
        public Bar(BarManager manager, string name) : this() { BarName = name; Text = name; manager?.Bars.Add(this); }
        public BarManager Manager { get; internal set; }
        public BarItemLinkCollection ItemLinks { get; }
        public LinksInfo LinksPersistInfo { get; }
        public string BarName { get; set; }
        public string Text { get; set; }
        /// <summary>
        /// DockCol and DockRow are not read: EndInit stacks the bars of one dock control in the
        /// order of Bars, unlike DevExpress, which places them by row and column.
        /// </summary>
        public int DockCol { get; set; }
        public int DockRow { get; set; }
        public BarDockStyle DockStyle { get; set; }
        public BarCanDockStyle CanDockStyle { get; set; } = BarCanDockStyle.All;
        public Point FloatLocation { get; set; }
        public Size FloatSize { get; set; }
        public int BarItemVertIndent { get; set; }
        public int BarItemHorzIndent { get; set; }
        public OptionsBar OptionsBar { get; } = new OptionsBar();
        public StandaloneBarDockControl StandaloneBarDockControl { get; set; }
        public bool Visible { get => visible; set { visible = value; if (strip != null) strip.Visible = value; } }
        public void AddItem(BarItem item) => ItemLinks.Add(item);
        void ILinksOwner.LinksChanged() { if (strip != null) { strip.Items.Clear(); BarManager.FillStrip(strip.Items, ItemLinks, strip is MenuStrip); } }
    }

    public partial class Bars : List<Bar>
    {
        readonly BarManager manager;
        internal Bars(BarManager manager) { this.manager = manager; }
        public new void Add(Bar bar) { bar.Manager = manager; base.Add(bar); }
        public new void AddRange(IEnumerable<Bar> bars) { foreach (var b in bars) Add(b); }
        public Bar this[string name] => this.FirstOrDefault(b => b.BarName == name);
    }
    public partial class BarItems : List<BarItem>
    {
        readonly BarManager manager;
        internal BarItems(BarManager manager) { this.manager = manager; }
        public new void Add(BarItem item) { item.Manager = manager; base.Add(item); }
        public new void AddRange(IEnumerable<BarItem> items) { foreach (var i in items) Add(i); }
        public BarItem this[string name] => this.FirstOrDefault(b => b.Name == name);
    }
    public partial class BarDockControls : List<BarDockControl> { }

    /// <summary>Keeps the bars and items of a form; on EndInit it puts each bar's tool strip in its dock control.</summary>
    public partial class BarManager : DevExpress.XtraEditors.Container.ComponentEditorContainer, ISupportInitialize
    {
        public BarManager() { Bars = new Bars(this); Items = new BarItems(this); }
        public BarManager(IContainer container) : this() { container?.Add(this); }
        public Bars Bars { get; }
        public BarItems Items { get; }
        public BarDockControls DockControls { get; } = new BarDockControls();
        public Control Form { get; set; }
        public int MaxItemId { get; set; }
        public Bar MainMenu { get; set; }
        public Bar StatusBar { get; set; }
        public bool AllowCustomization { get; set; } = true;
        public bool AllowQuickCustomization { get; set; } = true;
        public object Images { get; set; }
        public DevExpress.Utils.ToolTipController ToolTipController { get; set; }
        public event ItemClickEventHandler ItemClick;
        internal void RaiseItemClick(BarItem item, BarItemLink link) => ItemClick?.Invoke(this, new ItemClickEventArgs(item, link));

        /// <summary>True between the designer's BeginInit and EndInit: items raise no change events then.</summary>
        public bool IsLoading { get; private set; }
        public void BeginInit() { IsLoading = true; }
        public void EndInit()
        {
            IsLoading = false;
            foreach (var bar in Bars)
            {
                if (bar.strip != null) continue;
                Control host = bar.DockStyle == BarDockStyle.Standalone ? bar.StandaloneBarDockControl
                    : (Control)DockControls.FirstOrDefault(d => !(d is StandaloneBarDockControl) && d.Dock == ToDock(bar.DockStyle));
                if (host == null) continue;
                bool menu = bar == MainMenu;
                bar.strip = menu ? new MenuStrip() : new ToolStrip();
                bar.strip.GripStyle = ToolStripGripStyle.Hidden;
                bar.strip.Visible = bar.Visible;
                bar.strip.Text = bar.Text;
                bool vertical = host.Dock == DockStyle.Left || host.Dock == DockStyle.Right || (host is StandaloneBarDockControl s && s.IsVertical);
                if (vertical) bar.strip.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow;
                else if (bar.OptionsBar.MultiLine) bar.strip.LayoutStyle = ToolStripLayoutStyle.Flow; // links wrap onto more rows
                bar.strip.Dock = vertical ? DockStyle.Left : DockStyle.Top;
                FillStrip(bar.strip.Items, bar.ItemLinks, menu);
                host.Controls.Add(bar.strip);
                bar.strip.SendToBack();
                if (vertical) host.Width = Math.Max(host.Width, bar.strip.PreferredSize.Width);
                else
                {
                    if (bar.strip.LayoutStyle == ToolStripLayoutStyle.Flow) { bar.strip.AutoSize = false; bar.strip.Height = bar.strip.GetPreferredSize(new Size(host.Width, 0)).Height; }
                    host.Height = host.Controls.OfType<ToolStrip>().Sum(t => t.Height);
                }
            }
        }
        /// <summary>
        /// Every style but Left, Right and Bottom maps to Top, so a bar with BarDockStyle.None goes
        /// into the top dock control here instead of floating at FloatLocation as it does in
        /// DevExpress.
        /// </summary>
        static DockStyle ToDock(BarDockStyle s) => s == BarDockStyle.Left ? DockStyle.Left : s == BarDockStyle.Right ? DockStyle.Right : s == BarDockStyle.Bottom ? DockStyle.Bottom : DockStyle.Top;

        internal static void FillStrip(ToolStripItemCollection items, BarItemLinkCollection links, bool inMenu)
        {
            foreach (var link in links)
            {
                if (!link.Visible) continue;
                if (link.BeginGroup && items.Count > 0) items.Add(new ToolStripSeparator());
                items.Add(link.Item.Show(link, inMenu));
            }
        }
    }

    /// <summary>Holds a bar manager's tool strips at one side of the form.</summary>
    [ToolboxItem(false)]
    public partial class BarDockControl : Panel
    {
        public BarManager Manager { get; set; }
        public bool IsVertical { get; set; }
    }
    public partial class StandaloneBarDockControl : BarDockControl { }

    /// <summary>A context menu of links, shown with ShowPopup.</summary>
    public partial class PopupMenu : Component, ILinksOwner, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        public PopupMenu() { ItemLinks = new BarItemLinkCollection(this); LinksPersistInfo = new LinksInfo(ItemLinks); }
        public PopupMenu(IContainer container) : this() { container?.Add(this); }
        public PopupMenu(BarManager manager) : this() { Manager = manager; }
        public BarManager Manager { get; set; }
        public string Name { get; set; }
        public BarItemLinkCollection ItemLinks { get; }
        public LinksInfo LinksPersistInfo { get; }
        public event EventHandler Popup;
        public BarItemLink AddItem(BarItem item) => ItemLinks.Add(item);
        void ILinksOwner.LinksChanged() { }
        public void ShowPopup(Point screenPoint) => ShowPopup(Manager, screenPoint);
        public void ShowPopup(BarManager manager, Point screenPoint)
        {
            var menu = new ContextMenuStrip();
            BarManager.FillStrip(menu.Items, ItemLinks, true);
            Popup?.Invoke(this, EventArgs.Empty);
            menu.Show(screenPoint);
        }
    }
}


namespace DevExpress.XtraBars.Docking
{
    public enum DockingStyle { Float, Top, Bottom, Left, Right, Fill }
}
