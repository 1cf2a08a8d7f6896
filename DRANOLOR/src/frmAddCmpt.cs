/*
 * Creates or edits either an activity-type row or a competence row in the workspace dataset
 * ws.plds, depending on the vd flag. The constructor picks the mode and builds a frmTarget picker
 * whose SendTargets callback refills the target list through FillTarget. When an existing row is
 * passed in, FillData shows its fields and one read-only path, and the picker link is disabled. On
 * a non-cancel close, frmAddCmpt_FormClosing validates with CheckFill. It then either adds one new
 * row per suitable target item or updates the edited row. CheckUniqueVD and CheckUniqueCmpt can
 * keep the dialog open, and both read the row held in DataR.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using SOLBEFEN;
using SOLBEFEN.Plan;
using DevExpress.XtraEditors;


namespace DRANOLOR
{
    public partial class frmAddCmpt : XtraForm
    {
        /// <summary>
        /// Workspace whose plds dataset supplies the ООП, ВидыДеятельности and Компетенции tables
        /// used for every lookup and insert.
        /// </summary>
        clsWorkSpace ws;
        /// <summary>
        /// True selects activity-type mode and false selects competence mode. It decides the
        /// visible panel, the labels, the picker's mode argument, and the branch taken by CheckFill
        /// and FormClosing.
        /// </summary>
        bool vd;
        /// <summary>
        /// Created once in the constructor and reused on every link click, so the picker keeps its
        /// selection between openings.
        /// </summary>
        frmTarget fTarget;
        /// <summary>
        /// Null means a new entry is being created. During creation, FormClosing sets it to each
        /// new row in turn so the uniqueness checks can read that row's Код and type.
        /// </summary>
        DataRow DataR;
        public frmAddCmpt(clsWorkSpace ws, DataRow dr = null, bool vd = false, DataRow start_parent = null)
        {
            InitializeComponent();
            this.ws = ws;
            this.vd = vd;

            // The index, source, type and kind fields belong only to competences, so activity-type
            // mode hides them.
            pCmpt.Visible = !vd;
            if (vd)
            {
                this.Text = "Редактор видов деятельности";
                lblName.Text = "Наименование";
                lTargets.TileSize = new Size(70, 20);
            }
            else
            {
                // The lookup tables are loaded only in competence mode, because only that mode
                // shows them.
                InitDS();
            }

            // The picker gets mode 2 for activity types and 1 for competences, and start_parent is
            // passed through to it.
            fTarget = new frmTarget(ws, vd ? 2 : 1, null, start_parent, true);
            // Each time the picker sends its selection, FillTarget rebuilds the list from it.
            fTarget.SendTargets = FillTarget;

            if (dr != null)
            {
                DataR = dr;
                // While editing, the targets stay fixed; linkTarget_LinkClicked also does nothing
                // whenever DataR is set.
                linkTarget.Enabled = false;
                FillData();
            }
            if (start_parent != null)
            {
                // With a starting parent, the list is prefilled from the picker's current
                // selection, so the user can accept without opening the picker.
                FillTarget();
            }
        }

        /// <summary>
        /// Инициализация таблиц выпадающих списков
        /// </summary>
        private void InitDS()
        {
            // Each lookup shows the "Значение" column and stores the "Код" value in EditValue;
            // FormClosing writes those codes into Источник, Вид and Тип. The DropDownRows values
            // set here replace the ones from InitializeComponent.
            leditSource.Properties.DataSource = clsCompetences.GetCmptSourceTbl();
            leditSource.Properties.DisplayMember = "Значение";
            leditSource.Properties.ValueMember = "Код";
            leditSource.Properties.DropDownRows = 3;

            leditTCmpt.Properties.DataSource = clsCompetences.GetCmptTypeTbl();
            leditTCmpt.Properties.DisplayMember = "Значение";
            leditTCmpt.Properties.ValueMember = "Код";
            leditTCmpt.Properties.DropDownRows = 5;

            leditVidCmpt.Properties.DataSource = clsCompetences.GetCmptVidTbl();
            leditVidCmpt.Properties.DisplayMember = "Значение";
            leditVidCmpt.Properties.ValueMember = "Код";
            leditVidCmpt.Properties.DropDownRows = 2;
        }

        /// <summary>
        /// Заполняет поля окна при редактировании существующих данных
        /// </summary>
        private void FillData()
        {
            if (DataR == null) return;
            string path = "";

            // The type is compared exactly, so only these two generated row classes are
            // recognised.
            if (DataR.GetType() == typeof(dsSOLBEFEN.КомпетенцииRow))
            {
                dsSOLBEFEN.КомпетенцииRow r = DataR as dsSOLBEFEN.КомпетенцииRow;
                txtIndex.Text = r.ШифрКомпетенции;
                txtName.Text = r.Наименование;

                if (!r.IsИсточникNull()) leditSource.EditValue = r.Источник;
                if (!r.IsВидNull()) leditVidCmpt.EditValue = r.Вид;
                if (!r.IsТипNull()) leditTCmpt.EditValue = r.Тип;
                // Source, kind and type stay locked for rows with a positive Код. Codes assigned
                // by this form are zero or below (see FormClosing), so those rows stay editable.
                if (r.Код > 0)
                {
                    leditSource.Enabled = false;
                    leditVidCmpt.Enabled = false;
                    leditTCmpt.Enabled = false;
                }

                // The activity type's name becomes the last segment, and its ООП ancestors are
                // prepended. Example: root ООП "X" → child "Prog" → activity "Design" gives "X (…)
                // / Prog / Design".
                if (!r.IsКодВидаДеятельностиNull())
                {
                    dsSOLBEFEN.ВидыДеятельностиRow vdr = ws.plds.ВидыДеятельности.FindByКод(r.КодВидаДеятельности);
                    if (vdr != null)
                    {
                        path = vdr.Наименование;
                        if (!vdr.IsКодООПNull()) GetPath(vdr.КодООП, ref path);
                    }
                }
                else if (!r.IsКодООПNull()) GetPath(r.КодООП, ref path);
            }
            else if (DataR.GetType() == typeof(dsSOLBEFEN.ВидыДеятельностиRow))
            {
                dsSOLBEFEN.ВидыДеятельностиRow r = DataR as dsSOLBEFEN.ВидыДеятельностиRow;
                txtName.Text = r.Наименование;
                if (!r.IsКодООПNull()) GetPath(r.КодООП, ref path);
            }

            // A single item is shown with no Tag; the edit path in FormClosing needs only the item
            // count, through CheckFill.
            if (path != "")
            {
                lTargets.Items.Clear();
                ListViewItem it = new ListViewItem(path);
                it.ToolTipText = path;
                lTargets.Items.Add(it);
            }
        }

        /// <summary>
        /// Рекурсивное заполнение пути объекта ООП
        /// </summary>
        /// <param name="oopID">Идентификатор объекта ООП</param>
        /// <param name="path">Путь добавленного объекта ООП</param>
        private void GetPath(int oopID, ref string path)
        {
            // The path is built upward by prepending. A root ООП (no parent code) shows its Шифр
            // plus the OSTText of ТипГОСа and УровеньОбразования in parentheses; any other ООП
            // shows its Название. Example: starting at child "Prog" whose parent is root "X", path
            // goes "" → "Prog" → "X (…) / Prog". The walk stops when a code has no row.
            dsSOLBEFEN.ООПRow r = ws.plds.ООП.FindByКод(oopID);
            if (r != null)
            {
                path = (r.IsКодРодительскогоООПNull() ? r.Шифр + " (" + Global.OSTText(r.ТипГОСа, r.УровеньОбразования) + ")" : r.Название) + (path != "" ? " / " + path : "");
                if (!r.IsКодРодительскогоООПNull()) GetPath(r.КодРодительскогоООП, ref path);
            }
        }

        /// <summary>
        /// Заполняет список целей, исходя из данных окна выбора целей
        /// </summary>
        private void FillTarget()
        {
            // The list is fully rebuilt on each call, so any earlier selection is replaced.
            lTargets.Items.Clear();
            List<object> result = fTarget.GetTargets();
            ListViewItem li = null;
            string path;
            foreach (object o in result)
            {
                if (o == null) continue;

                // Each non-null result is treated as a tree node. Its Tag, a data row, is copied
                // to the item, and FormClosing decides which rows to create from that Tag.
                path = GetPath(o as DevExpress.XtraTreeList.Nodes.TreeListNode);

                li = new ListViewItem(path);
                li.ToolTipText = path;
                li.Tag = (o as DevExpress.XtraTreeList.Nodes.TreeListNode).Tag;
                lTargets.Items.Add(li);
            }

        }

        /// <summary>
        /// Возвращает путь выбранного объекта для отображения в списке введенных объектов
        /// </summary>
        /// <param name="tn">Объект DevExpress.XtraTreeList.Nodes.TreeListNode</param>
        /// <returns>Полный путь элемента</returns>
        private string GetPath(DevExpress.XtraTreeList.Nodes.TreeListNode tn)
        {
            // Recursion runs up ParentNode to build "root / … / node". Empty names become "<без
            // названия>". A node with no Tag contributes "", and its child still adds the " / "
            // separator after it; a Tag of any other type leaves its segment empty.
            if (tn.Tag != null)
            {
                string path = "";
                if (tn.Tag.GetType() == typeof(dsSOLBEFEN.ООПRow))
                {
                    if ((tn.Tag as dsSOLBEFEN.ООПRow).IsКодРодительскогоООПNull())
                        path = (tn.Tag as dsSOLBEFEN.ООПRow).Шифр + " (" + Global.OSTText((tn.Tag as dsSOLBEFEN.ООПRow).ТипГОСа, (tn.Tag as dsSOLBEFEN.ООПRow).УровеньОбразования) + ")";
                    else path = (tn.Tag as dsSOLBEFEN.ООПRow).Название;
                    if (path == "") path = "<без названия>";
                }
                else if (tn.Tag.GetType() == typeof(dsSOLBEFEN.ВидыДеятельностиRow))
                {
                    path = (tn.Tag as dsSOLBEFEN.ВидыДеятельностиRow).Наименование;
                    if (path == "") path = "<без названия>";
                }
                return (tn.ParentNode != null ? GetPath(tn.ParentNode) + " / " : "") + path;
            }
            return "";
        }

        /// <summary>
        /// Перед закрытием окна, формирует объекты данных, в соответствии с введенной информацией
        /// </summary>
        private void frmAddCmpt_FormClosing(object sender, FormClosingEventArgs e)
        {
            // A Cancel result closes the dialog without validation or changes.
            if (this.DialogResult == DialogResult.Cancel) return;

            if (!CheckFill())
            {
                XtraMessageBox.Show("Не все поля заполнены! Пожалуйста, укажите недостающую информацию.", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                // Setting e.Cancel keeps the dialog open so the user can complete the fields.
                e.Cancel = true;
                return;
            }

            object obj = null;
            int id = 0;
            if (vd)
            {
                dsSOLBEFEN.ВидыДеятельностиRow r_vd = null;

                if (DataR == null) //Создаем новый вид деятельности
                {
                    foreach (ListViewItem li in lTargets.Items)
                    {
                        // Only ООП targets produce activity-type rows; items with other tags are
                        // ignored in this mode.
                        if (li.Tag != null && li.Tag.GetType() == typeof(dsSOLBEFEN.ООПRow))
                        {
                            r_vd = ws.plds.ВидыДеятельности.NewВидыДеятельностиRow();
                            r_vd.Наименование = txtName.Text;
                            r_vd.КодООП = (li.Tag as dsSOLBEFEN.ООПRow).Код;
                            id = 0;
                            // This is a temporary key one below the table's smallest Код, clamped
                            // so it is never positive. Examples: codes {5, 12} → min 5 → id 0 →
                            // Код -1; codes {-3, 7} → -4; an empty table gives DBNull → -1. The
                            // minimum is recomputed on each pass after the previous row was added,
                            // so new rows get distinct codes.
                            obj = ws.plds.ВидыДеятельности.Compute("MIN(Код)", "");
                            if (obj != null && obj != DBNull.Value)
                            {
                                id = Convert.ToInt32(obj);
                            }
                            if (id > 0) id = 0;
                            r_vd.Код = id - 1;
                            // DataR is set before the uniqueness check because the check reads
                            // DataR's Код and row type.
                            DataR = r_vd;

                            // With one target, a duplicate shows a message, clears DataR and keeps
                            // the dialog open. With several targets, a duplicate target is skipped
                            // silently and the others are still created.
                            if (!CheckUniqueVD((li.Tag as dsSOLBEFEN.ООПRow).Код, lTargets.Items.Count == 1))
                            {
                                if (lTargets.Items.Count != 1) continue;
                                DataR = null;
                                e.Cancel = true;
                                return;
                            }
                            // NewRow leaves a row Detached until it is added, so this check adds
                            // each new row once.
                            if (r_vd.RowState == DataRowState.Detached) ws.plds.ВидыДеятельности.AddВидыДеятельностиRow(r_vd);
                        }
                    }
                }
                else //Редактируем выделенный вид деятельности
                {
                    r_vd = DataR as dsSOLBEFEN.ВидыДеятельностиRow;
                    // The check reads the new name from txtName, so it runs before the name is
                    // assigned to the row.
                    if (!CheckUniqueVD(r_vd.КодООП, true)) //Подобный вид деятельности уже существует
                    {
                        e.Cancel = true;
                        return;
                    }
                    r_vd.Наименование = txtName.Text;
                }
            }
            else 
            {
                dsSOLBEFEN.КомпетенцииRow r_cmpt = null;
                
                if (DataR == null) //Создаем новую компетенцию
                {
                    foreach (ListViewItem li in lTargets.Items)
                    {
                        if (li.Tag != null)
                        {
                            // One competence row is built per tagged item, with the form's values
                            // copied in; a null lookup value is stored as DBNull.
                            r_cmpt = ws.plds.Компетенции.NewКомпетенцииRow();
                            dsSOLBEFEN.ООПRow oop = null;
                            dsSOLBEFEN.ВидыДеятельностиRow vd = null;

                            r_cmpt.ШифрКомпетенции = txtIndex.Text;
                            r_cmpt.Наименование = txtName.Text;
                            r_cmpt["Источник"] = leditSource.EditValue != null ? leditSource.EditValue : DBNull.Value;
                            r_cmpt["Вид"] = leditVidCmpt.EditValue != null ? leditVidCmpt.EditValue : DBNull.Value;
                            r_cmpt["Тип"] = leditTCmpt.EditValue != null ? leditTCmpt.EditValue : DBNull.Value;
                            id = 0;
                            // The temporary key follows the same minimum-minus-one rule as for
                            // activity types, within the Компетенции table.
                            obj = ws.plds.Компетенции.Compute("MIN(Код)", "");
                            if (obj != null && obj != DBNull.Value)
                            {
                                id = Convert.ToInt32(obj);
                            }
                            if (id > 0) id = 0;
                            r_cmpt.Код = id - 1;
                            DataR = r_cmpt;

                            // For an ООП target, uniqueness is checked against that ООП and its
                            // direct parent, as CheckUniqueCmpt defines it.
                            if (li.Tag.GetType() == typeof(dsSOLBEFEN.ООПRow))
                            {
                                oop = li.Tag as dsSOLBEFEN.ООПRow;
                                if (oop != null)
                                    r_cmpt.КодООП = oop.Код;
                                if (!CheckUniqueCmpt(oop.Код, lTargets.Items.Count == 1))
                                {
                                    if (lTargets.Items.Count != 1) continue;
                                    DataR = null;
                                    e.Cancel = true;
                                    return;
                                }
                            }
                            else if (li.Tag.GetType() == typeof(dsSOLBEFEN.ВидыДеятельностиRow))
                            {
                                // For an activity-type target, the row links to the activity and
                                // takes the activity's ООП. If that ООП row is not found, the item
                                // is skipped without adding the row. If the activity has no ООП,
                                // the row is added with no uniqueness check.
                                vd = li.Tag as dsSOLBEFEN.ВидыДеятельностиRow;
                                if (vd != null) r_cmpt.КодВидаДеятельности = vd.Код;
                                if (!vd.IsКодООПNull())
                                {
                                    oop = ws.plds.ООП.FindByКод(vd.КодООП);
                                    if (oop == null) continue;
                                    r_cmpt.КодООП = oop.Код;
                                    if (!CheckUniqueCmpt(oop.Код, lTargets.Items.Count == 1))
                                    {
                                        if (lTargets.Items.Count != 1) continue;
                                        DataR = null;
                                        e.Cancel = true;
                                        return;
                                    }
                                }
                            }
                            else continue;

                            if (r_cmpt.RowState == DataRowState.Detached) ws.plds.Компетенции.AddКомпетенцииRow(r_cmpt);
                        }
                    }
                }
                else //Редактируем выбранную компетенцию
                {
                    r_cmpt = DataR as dsSOLBEFEN.КомпетенцииRow;
                    // The uniqueness check runs only when the row has an ООП and uses the new
                    // index text before it is written to the row.
                    if (!r_cmpt.IsКодООПNull() && !CheckUniqueCmpt(r_cmpt.КодООП, true)) //Компетенция с идентичным индексом уже существует
                    {
                        e.Cancel = true;
                        return;
                    }
                    r_cmpt.ШифрКомпетенции = txtIndex.Text;
                    r_cmpt.Наименование = txtName.Text;
                    r_cmpt["Источник"] = leditSource.EditValue != null ? leditSource.EditValue : DBNull.Value;
                    r_cmpt["Вид"] = leditVidCmpt.EditValue != null ? leditVidCmpt.EditValue : DBNull.Value;
                    r_cmpt["Тип"] = leditTCmpt.EditValue != null ? leditTCmpt.EditValue : DBNull.Value;
                }
            }
        }

        /// <summary>
        /// Выполняет проверку правильности заполнения полей
        /// </summary>
        /// <returns>True, если все поля заполнены, False - в противном случае</returns>
        private bool CheckFill()
        {
            // The name must be non-blank after trimming. The index is required only in competence
            // mode and is not trimmed, so an index made only of spaces passes. At least one target
            // item is needed.
            if (txtName.Text.Trim() == "" || (txtIndex.Text == "" && !vd) || lTargets.Items.Count == 0) return false;
            return true;
        }

        /// <summary>
        /// Проверяет, существует ли вид деятельности с одинаковым наименованием для выбранного объекта ООП
        /// </summary>
        /// <param name="oopID">Идентификатор объекта ООП</param>
        /// <param name="message">message = True, если отображать сообщение об ошибке</param>
        /// <returns>Возвращает True, если не существует указанного вида деятельности</returns>
        private bool CheckUniqueVD(int oopID, bool message)
        {
            // Without a current row there is no key to exclude, so the check fails.
            if (DataR == null) return false;

            int keyVD = 0;
            // The row's own Код is excluded so an edited row does not match itself; a null Код
            // becomes 0.
            if (!DataR.IsNull("Код")) keyVD = (int)DataR["Код"];

            if (DataR.GetType() == (typeof(dsSOLBEFEN.ВидыДеятельностиRow)))
            {
                // Single quotes in the name are doubled for the DataTable filter syntax, so
                // O'Brien becomes 'O''Brien'. Only an exact name match under the same ООП counts
                // as a duplicate.
                if (ws.plds.ВидыДеятельности.Select("Код <> " + keyVD + " AND Наименование = '" + txtName.Text.Replace("'", "''") + "' AND КодООП = " + oopID).Length > 0)
                {
                    if (message) XtraMessageBox.Show("Вид деятельности с указанным именем уже имеется у выбранного направления/специальности!", "ОШИБКА", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Проверяет, существует-ли компетенция с таким же шифром для выбранного объекта ООП
        /// </summary>
        /// <param name="oopID">Идентификатор объекта ООП</param>
        /// <param name="message">message = True, если отображать сообщение об ошибке</param>
        /// <returns>Возвращает True, если не существует указанной компетенции</returns>
        private bool CheckUniqueCmpt(int oopID, bool message)
        {
            // Without a current row there is no key to exclude, so the check fails; any row type
            // other than a competence passes.
            if (DataR == null) return false;

            int idCmpt = 0;
            string select = "";

            if (!DataR.IsNull("Код")) idCmpt = (int)DataR["Код"];

            if (DataR.GetType() == (typeof(dsSOLBEFEN.КомпетенцииRow)))
            {
                dsSOLBEFEN.ООПRow oop = ws.plds.ООП.FindByКод(oopID);
                // The scope covers the given ООП and its direct parent only. Example: oopID 7 with
                // parent 3 gives " AND КодООП IN (7, 3)". If the ООП is not found, the filter is
                // left empty and the index is compared across all competences.
                if (oop != null) select = " AND КодООП IN (" + oop.Код.ToString() + (oop.IsКодРодительскогоООПNull() ? "" : ", " + oop.КодРодительскогоООП.ToString()) + ")";

                if (ws.plds.Компетенции.Select("Код <> " + idCmpt + " AND ШифрКомпетенции = '" + txtIndex.Text.Replace("'", "''") + "'" + select).Length > 0)
                {
                    if (message) XtraMessageBox.Show("Компетенция с указанным индексом уже имеется у выбранного объекта или его родительских/дочерних объектов!", "ОШИБКА", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    return false;
                }
            }
            return true;
        }


        private void linkTarget_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            // Targets can be picked only when creating. The modal picker returns its selection
            // through SendTargets to FillTarget.
            if (DataR != null) return;
            fTarget.ShowDialog();
        }


  
    }
}
