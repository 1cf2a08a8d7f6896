// Stands in for DevExpress.XtraEditors.ViewInfo and .Drawing: an editor's layout in a cell and a painter that draws its text.
using System.Drawing;
using DevExpress.Utils;
using DevExpress.Utils.Drawing;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors.ViewInfo
{
    /// <summary>Where and with what value an editor is drawn.</summary>
    public partial class BaseEditViewInfo
    {
        public BaseEditViewInfo(RepositoryItem item) { Item = item; }
        public BaseEditViewInfo() { }
        public RepositoryItem Item { get; }
        public Rectangle Bounds { get; set; }
        public object EditValue { get; set; }
        public AppearanceObject PaintAppearance { get; } = new AppearanceObject();
        public string DisplayText => Item != null ? Item.GetDisplayText(EditValue) : System.Convert.ToString(EditValue);
        /// <summary>
        /// Does nothing in this stub, while in DevExpress it works out the editor's layout and
        /// appearance before painting.
        /// </summary>
        public virtual void CalcViewInfo(Graphics g) { }
    }
}

namespace DevExpress.XtraEditors.Drawing
{
    using DevExpress.XtraEditors.ViewInfo;

    public partial class ControlGraphicsInfoArgs
    {
        public ControlGraphicsInfoArgs(BaseEditViewInfo viewInfo, GraphicsCache cache, Rectangle bounds) { ViewInfo = viewInfo; Cache = cache; Bounds = bounds; }
        public BaseEditViewInfo ViewInfo { get; }
        public GraphicsCache Cache { get; }
        public Rectangle Bounds { get; }
        public Graphics Graphics => Cache.Graphics;
    }

    /// <summary>Draws an editor's display text in its bounds with a thin border.</summary>
    public partial class BaseEditPainter
    {
        public virtual void Draw(ControlGraphicsInfoArgs info)
        {
            var vi = info.ViewInfo;
            info.ViewInfo.PaintAppearance.DrawString(info.Cache, vi.DisplayText, info.Bounds);
            info.Graphics.DrawRectangle(SystemPens.ControlDark, new Rectangle(info.Bounds.X, info.Bounds.Y, info.Bounds.Width - 1, info.Bounds.Height - 1));
        }
    }
}

namespace DevExpress.XtraEditors.Repository
{
    using DevExpress.XtraEditors.Drawing;
    using DevExpress.XtraEditors.ViewInfo;

    public partial class RepositoryItem
    {
        public virtual BaseEditViewInfo CreateViewInfo() => new BaseEditViewInfo(this);
        public virtual BaseEditPainter CreatePainter() => new BaseEditPainter();
    }
}

namespace DevExpress.XtraEditors.ViewInfo
{
    public partial class CheckEditViewInfo : BaseEditViewInfo
    {
        public CheckEditViewInfo(RepositoryItem item) : base(item) { }
    }
}

namespace DevExpress.XtraEditors.Drawing
{
    using System.Windows.Forms;

    /// <summary>Draws a check box, ticked when the view info's value is the checked value.</summary>
    public partial class CheckEditPainter : BaseEditPainter
    {
        public override void Draw(ControlGraphicsInfoArgs info)
        {
            var item = info.ViewInfo.Item as RepositoryItemCheckEdit;
            object v = info.ViewInfo.EditValue;
            bool on = v is bool b ? b : item != null && v != null && System.Convert.ToString(v) == System.Convert.ToString(item.ValueChecked);
            int s = System.Math.Min(13, System.Math.Min(info.Bounds.Width, info.Bounds.Height));
            if (s <= 0) return;
            var r = new Rectangle(info.Bounds.X + (info.Bounds.Width - s) / 2, info.Bounds.Y + (info.Bounds.Height - s) / 2, s, s);
            // Draws a plain flat Windows Forms check box instead of the skinned glyph DevExpress
            // paints, and has no grayed state: any value that is neither true nor equal as text to
            // ValueChecked shows as unchecked.
            ControlPaint.DrawCheckBox(info.Graphics, r, on ? ButtonState.Checked | ButtonState.Flat : ButtonState.Normal | ButtonState.Flat);
        }
    }
}

namespace DevExpress.XtraEditors.Repository
{
    using DevExpress.XtraEditors.Drawing;
    using DevExpress.XtraEditors.ViewInfo;

    public partial class RepositoryItemCheckEdit
    {
        public override BaseEditViewInfo CreateViewInfo() => new CheckEditViewInfo(this);
        public override BaseEditPainter CreatePainter() => new CheckEditPainter();
    }
}
