/*
 * Dialog that shows the ООП hierarchy from the workspace as a tree and lets the user pick nodes.
 * The constructor builds the tree once: FillTree walks the root ООП rows and AddOOP recurses into
 * their children. opt decides how deep the tree goes and whether activity types are added as
 * leaves. The node for start_parent gets focus, and after an OK close SendTargets tells the owner
 * to call GetTargets.
 */
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using DevExpress.XtraTreeList;
using DevExpress.XtraTreeList.Nodes;
using SOLBEFEN;

namespace DRANOLOR
{
    /// <summary>
    /// Выбор целей в дереве ООП: для компетенций (opt 1) - ООП, профили и их виды деятельности,
    /// для видов деятельности (opt 2) - ООП и профили, для профиля (opt 3) - родительская ООП.
    /// </summary>
    public class frmTarget : DevExpress.XtraEditors.XtraForm
    {
        /// <summary>Сообщает владельцу, что выбор целей изменён (по OK)</summary>
        public delegate void FillTarget();
        /// <summary>
        /// Invoked after the form closes with OK; may stay null.
        /// </summary>
        public FillTarget SendTargets;

        private TreeList tList;
        private clsWorkSpace ws;
        private int opt;
        /// <summary>
        /// ООП being edited; it and its whole subtree are left out of the tree.
        /// </summary>
        private dsSOLBEFEN.ООПRow oop;
        private TreeListNode startNode;

        public frmTarget(clsWorkSpace ws, int opt, dsSOLBEFEN.ООПRow oop, DataRow start_parent, bool multiselect)
        {
            this.ws = ws;
            this.opt = opt;
            this.oop = oop;
            Text = opt == 3 ? "Выбор родительской ООП" : "Выбор объектов";
            ClientSize = new System.Drawing.Size(600, 500);
            StartPosition = FormStartPosition.CenterParent;
            tList = new TreeList();
            tList.Dock = DockStyle.Fill;
            tList.OptionsSelection.MultiSelect = multiselect;
            tList.OptionsBehavior.Editable = false;
            tList.Columns.Add(new DevExpress.XtraTreeList.Columns.TreeListColumn { Caption = "Объект", Visible = true, VisibleIndex = 0 });
            Controls.Add(tList);
            DialogButtons.AddOkCancel(this);
            FillTree(start_parent);
            FormClosed += (s, e) => { if (DialogResult == DialogResult.OK && SendTargets != null) SendTargets(); };
        }

        private void FillTree(DataRow start_parent)
        {
            tList.BeginUnboundLoad();
            tList.ClearNodes();
            foreach (dsSOLBEFEN.ООПRow r in ws.plds.ООП.Select("КодРодительскогоООП is null", "Шифр"))
                AddOOP(r, null, start_parent);
            tList.EndUnboundLoad();
            // startNode stays null when start_parent matches no row, which leaves the default
            // focus.
            if (startNode != null) tList.FocusedNode = startNode;
        }

        private void AddOOP(dsSOLBEFEN.ООПRow r, TreeListNode parent, DataRow start_parent)
        {
            // Returning before the recursion also drops every descendant of this ООП.
            if (oop != null && r.Код == oop.Код) return;
            // Root nodes show Шифр and Название, so Шифр A and Название B give 'A B'; child nodes
            // show only Название or a placeholder.
            string name = r.IsКодРодительскогоООПNull() ? r.Шифр + " " + (r.IsНазваниеNull() ? "" : r.Название) : (r.IsНазваниеNull() ? "<без названия>" : r.Название);
            TreeListNode tn = tList.AppendNode(new object[] { name }, parent);
            tn.Tag = r;
            // Compares by reference with the row passed in, not by code.
            if (r == start_parent) startNode = tn;
            // opt 3 stops at the roots, opt 2 also adds child ООП, and only opt 1 adds activity
            // types as leaves.
            if (opt == 3) return;
            foreach (dsSOLBEFEN.ООПRow ch in ws.plds.ООП.Select("КодРодительскогоООП = " + r.Код.ToString(), "Название"))
                AddOOP(ch, tn, start_parent);
            if (opt != 1) return;
            foreach (dsSOLBEFEN.ВидыДеятельностиRow vd in ws.plds.ВидыДеятельности.Select("КодООП = " + r.Код.ToString()))
            {
                TreeListNode vn = tList.AppendNode(new object[] { vd.IsНаименованиеNull() ? "<без названия>" : vd.Наименование }, tn);
                vn.Tag = vd;
                if (vd == start_parent) startNode = vn;
            }
        }

        /// <summary>Выбранные узлы дерева (TreeListNode, Tag - строка ООП или вида деятельности)</summary>
        public List<object> GetTargets()
        {
            List<object> res = new List<object>();
            foreach (TreeListNode n in tList.Selection) res.Add(n);
            // With nothing selected the focused node is returned, so a single click counts as a
            // choice; the list holds nodes, and callers read their Tag.
            if (res.Count == 0 && tList.FocusedNode != null) res.Add(tList.FocusedNode);
            return res;
        }
    }
}
