// Stands in for DevExpress XtraNavBar: a panel of group captions and link labels that raise LinkClicked.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace DevExpress.XtraNavBar
{
    public enum NavBarViewKind { Default, ExplorerBar, NavigationPane, SideBar }
    public enum LinkSelectionModeType { None, OneInGroup, OneInControl, OneInGroupAndAllowAutoSelect }

    public delegate void NavBarLinkEventHandler(object sender, NavBarLinkEventArgs e);
    public partial class NavBarLinkEventArgs : EventArgs
    {
        public NavBarLinkEventArgs(NavBarItemLink link) { Link = link; }
        public NavBarItemLink Link { get; }
    }

    public partial class NavElementImageOptions
    {
        public Image SmallImage { get; set; }
        public Image LargeImage { get; set; }
    }

    /// <summary>Base of groups and items: caption, visibility and images; changes redraw the control.</summary>
    [DesignTimeVisible(false), ToolboxItem(false)]
    public abstract partial class NavElement : Component
    {
        string caption = ""; bool visible = true;
        internal NavBarControl navBar;
        public string Name { get; set; }
        public object Tag { get; set; }
        public string Hint { get; set; }
        public string Caption { get => caption; set { caption = value; navBar?.Rebuild(); } }
        public bool Visible { get => visible; set { visible = value; navBar?.Rebuild(); } }
        public bool Enabled { get; set; } = true;
        public NavElementImageOptions ImageOptions { get; } = new NavElementImageOptions();
        public Image SmallImage { get => ImageOptions.SmallImage; set => ImageOptions.SmallImage = value; }
        public Image LargeImage { get => ImageOptions.LargeImage; set => ImageOptions.LargeImage = value; }
        public DevExpress.Utils.SuperToolTip SuperTip { get; set; }
    }

    public partial class NavBarItem : NavElement
    {
        public NavBarItem() { }
        public NavBarItem(string caption) { Caption = caption; }
        public event NavBarLinkEventHandler LinkClicked;
        internal void RaiseClicked(NavBarItemLink link)
        {
            LinkClicked?.Invoke(this, new NavBarLinkEventArgs(link));
        }
    }

    public partial class NavBarItemLink
    {
        public NavBarItemLink(NavBarItem item) { Item = item; }
        public NavBarItem Item { get; }
        public NavBarGroup Group { get; internal set; }
        public string Caption => Item.Caption;
        public bool Visible => Item.Visible;
    }

    public partial class NavLinkCollection : List<NavBarItemLink>
    {
        readonly NavBarGroup group;
        internal NavLinkCollection(NavBarGroup group) { this.group = group; }
        public new void Add(NavBarItemLink link) { link.Group = group; base.Add(link); group.navBar?.Rebuild(); }
        public NavBarItemLink Add(NavBarItem item) { var l = new NavBarItemLink(item); Add(l); return l; }
        public new void AddRange(IEnumerable<NavBarItemLink> links) { foreach (var l in links) Add(l); }
    }

    public partial class NavBarGroup : NavElement
    {
        bool expanded;
        public NavBarGroup() { ItemLinks = new NavLinkCollection(this); }
        public NavBarGroup(string caption) : this() { Caption = caption; }
        public NavLinkCollection ItemLinks { get; }
        public bool Expanded { get => expanded; set { expanded = value; navBar?.Rebuild(); } }
    }

    public partial class NavGroupCollection : List<NavBarGroup>
    {
        readonly NavBarControl bar;
        internal NavGroupCollection(NavBarControl bar) { this.bar = bar; }
        public new void Add(NavBarGroup g) { g.navBar = bar; base.Add(g); bar.Rebuild(); }
        public NavBarGroup Add() { var g = new NavBarGroup(); Add(g); return g; }
        public new void AddRange(IEnumerable<NavBarGroup> groups) { foreach (var g in groups) Add(g); }
    }
    public partial class NavItemCollection : List<NavBarItem>
    {
        readonly NavBarControl bar;
        internal NavItemCollection(NavBarControl bar) { this.bar = bar; }
        public new void Add(NavBarItem i) { i.navBar = bar; base.Add(i); }
        public NavBarItem Add() { var i = new NavBarItem(); Add(i); return i; }
        public new void AddRange(IEnumerable<NavBarItem> items) { foreach (var i in items) Add(i); }
    }
    public partial class OptionsNavPane { public int ExpandedWidth { get; set; } }

    /// <summary>Shows each visible group as a caption (click to fold) with its visible items as link labels.</summary>
    public partial class NavBarControl : Panel, ISupportInitialize
    {
        int initCount;
        public NavBarControl() { Groups = new NavGroupCollection(this); Items = new NavItemCollection(this); AutoScroll = true; }
        public NavGroupCollection Groups { get; }
        public NavItemCollection Items { get; }
        public NavBarGroup ActiveGroup { get; set; }
        public LinkSelectionModeType LinkSelectionMode { get; set; }
        public NavBarViewKind PaintStyleKind { get; set; }
        public bool StoreDefaultPaintStyleName { get; set; }
        public OptionsNavPane OptionsNavPane { get; } = new OptionsNavPane();
        public event NavBarLinkEventHandler LinkClicked;
        public void BeginInit() => initCount++;
        public void EndInit() { initCount--; Rebuild(); }

        internal void Click(NavBarItemLink link)
        {
            link.Item.RaiseClicked(link);
            LinkClicked?.Invoke(this, new NavBarLinkEventArgs(link));
        }

        internal void Rebuild()
        {
            if (initCount > 0) return;
            SuspendLayout();
            Controls.Clear();
            var flow = new FlowLayoutPanel { FlowDirection = FlowDirection.TopDown, WrapContents = false, AutoSize = true, Dock = DockStyle.Top };
            foreach (var g in Groups.Where(g => g.Visible))
            {
                var head = new Label { Text = (g.Expanded ? "▾ " : "▸ ") + g.Caption, AutoSize = true, Font = new Font(Font, FontStyle.Bold), Margin = new Padding(4, 8, 4, 2) };
                head.Click += (s, e) => g.Expanded = !g.Expanded;
                flow.Controls.Add(head);
                if (!g.Expanded) continue;
                foreach (var link in g.ItemLinks.Where(l => l.Item.Visible))
                {
                    var l = new LinkLabel { Text = link.Item.Caption, AutoSize = true, Margin = new Padding(16, 2, 4, 2), Enabled = link.Item.Enabled };
                    l.LinkClicked += (s, e) => Click(link);
                    flow.Controls.Add(l);
                }
            }
            Controls.Add(flow);
            ResumeLayout();
        }
    }
}
