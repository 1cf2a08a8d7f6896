/*
 * Edits one row of the workspace's Факультеты table, or builds a new one, in a modal dialog. The
 * constructor binds the education-type and branch combos first and then copies the row's non-null
 * columns into the controls. When the dialog closes with OK, FormClosing checks the required
 * fields and asks the user to confirm any duplicate name or number. It then writes every control
 * back into the row and adds a newly created row to the table. Callers read the outcome through
 * GetEditedObject and GetParent.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Data.SqlClient;
using System.Data;
using DevExpress.XtraBars;
using DevExpress.XtraGrid.Views.BandedGrid;
using SOLBEFEN;

namespace DRANOLOR
{
    public class frmAddFacultet : DevExpress.XtraEditors.XtraForm

    {
        /// <summary>
        /// Branch code to preselect in cmbParent; FillData replaces that choice when the row has
        /// its own Код_филиала.
        /// </summary>
        private int parent;
        /// <summary>
        /// Supplies the Филиалы and Факультеты tables through plds; SetParent leaves the branch
        /// combo unbound when this is null.
        /// </summary>
        private clsWorkSpace ws;
        /// <summary>
        /// Row being edited; null means a new record, and FormClosing then creates a detached row
        /// for it.
        /// </summary>
        private dsSOLBEFEN.ФакультетыRow fak;

        private System.Windows.Forms.Button bOK;
        private System.Windows.Forms.Button bCancel;
        private System.Windows.Forms.Label lblName;
        private System.Windows.Forms.TextBox txtName;
        private System.Windows.Forms.TextBox txtAbbr;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.TextBox txtPsevd;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.NumericUpDown number;
        private System.Windows.Forms.TextBox txtNote;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.TextBox txtShifr;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.TextBox txtFIODekan;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.TextBox txtFIOZam;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.TextBox txtFIOSecr;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.CheckBox chkPK;
        private System.Windows.Forms.ComboBox cmbEduType;
        private System.Windows.Forms.Label label9;
        private System.Windows.Forms.Label label10;
        private System.Windows.Forms.ComboBox cmbParent;
        private System.Windows.Forms.Label label16;
        private System.Windows.Forms.TextBox txtRodPadeg;
        private System.Windows.Forms.TextBox txtFileStyle;
        private System.Windows.Forms.Label label15;
        private System.Windows.Forms.TextBox txtEMail;
        private System.Windows.Forms.Label label14;
        private System.Windows.Forms.TextBox txtURL;
        private System.Windows.Forms.CheckBox chkSite;
        private System.Windows.Forms.TextBox txtTelVn;
        private System.Windows.Forms.Label label13;
        private System.Windows.Forms.TextBox txtTel;
        private System.Windows.Forms.Label label12;
        private System.Windows.Forms.TextBox txtAud;
        private System.Windows.Forms.Label label11;
        private DevExpress.XtraEditors.CheckEdit chkToNagr;
        private System.ComponentModel.IContainer components;
        private DevExpress.Utils.ToolTipController toolTipController1;
        private System.Windows.Forms.ComboBox cmbFacType;
        private System.Windows.Forms.Label label17;
        private Panel pGeneral;
        private LinkLabel linkAddon;
        private Panel pAddon;

        public frmAddFacultet(clsWorkSpace ws, dsSOLBEFEN.ФакультетыRow fak,int parent)
        {
            InitializeComponent();
			// Height 170 shows only the general panel; linkAddon_LinkClicked switches between 170
			// and 480.
			this.Size = new Size(Size.Width, 170);
            pAddon.Visible = false;
            this.ws = ws;
            this.fak = fak;
            this.parent = parent;
            // Both combos must be bound before FillData assigns SelectedValue, or the stored codes
            // would have no items to match.
            SetEduType();
            SetParent();
            FillData();
        }

        /// <summary>
        /// After a successful OK on a new record this is the row that was just added to the table.
        /// </summary>
        public object GetEditedObject { get { return fak; } }

        /// <summary>
        /// Loads all education types and puts a blank item with code 0 first, so "none" can be
        /// chosen; any exception is swallowed and leaves the combo unbound.
        /// </summary>
        private void SetEduType()
        {
            try
            {
                cmbEduType.DataSource = null;
                DataTable dt1 = Global.FillDT(@"SELECT * FROM Тип_Обучения");
                DataRow r1 = dt1.NewRow();
                r1["Код"] = 0;
                r1["Название"] = "";
                dt1.Rows.InsertAt(r1, 0);
                cmbEduType.DataSource = dt1;
                cmbEduType.ValueMember = "Код";
                cmbEduType.DisplayMember = "Название";
            }
            catch { }
        }

        /// <summary>
        /// Binds a copy of Филиалы, so the blank item with code 0 is inserted into the copy and not
        /// into the dataset's own table.
        /// </summary>
        private void SetParent()
        {
            cmbParent.DataSource = null;
            if (ws == null)
                return;

            DataTable dt = ws.plds.Филиалы.Copy();
            DataRow r = dt.NewRow();
            r["Код_филиала"] = 0;
            r["Полное_название"] = "";
            dt.Rows.InsertAt(r, 0);
            cmbParent.DataSource = dt;
            cmbParent.ValueMember = "Код_филиала";
            cmbParent.DisplayMember = "Полное_название";

            cmbParent.SelectedValue = parent;
        }

        public int GetParent()
        {
            // Convert.ToInt32 turns a null SelectedValue into 0, so an unbound combo gives the
            // same result as the blank item.
            return Convert.ToInt32(cmbParent.SelectedValue);
        }

        /// <summary>
        /// Only non-null columns are copied, so null columns keep the designer defaults, such as
        /// the type "Факультет" and the checked Активный box.
        /// </summary>
        private void FillData()
        {
            if (fak == null) return;

            if (!fak.IsNull("Факультет"))
                txtName.Text = fak.Факультет;

            if (!fak.IsNull("Тип"))
                cmbFacType.Text = fak.Тип;

            if (!fak.IsNull("Сокращение"))
                txtAbbr.Text = fak.Сокращение;
            
            // Must come after Сокращение, because setting txtAbbr fires txtAbbr_TextChanged and
            // overwrites txtPsevd; this line restores the stored alias.
            if (!fak.IsNull("Псевдоним"))
                txtPsevd.Text = fak.Псевдоним;
            
            if (!fak.IsТип_ОбученияNull())
                cmbEduType.SelectedValue = fak.Тип_Обучения;
            
            if (!fak.IsПКNull())
                chkPK.Checked = fak.ПК;

            if (!fak.IsNull("Декан"))
                txtFIODekan.Text = fak.Декан;

            if (!fak.IsNull("Телефон"))
                txtTel.Text = fak.Телефон;

            if (!fak.IsNull("Аудитория"))
                txtAud.Text = fak.Аудитория;

            if (!fak.IsСайтNull())
                chkSite.Checked = fak.Сайт;

            if (!fak.IsNull("ВнутрТелефон"))
                txtTelVn.Text = fak.ВнутрТелефон;

            if (!fak.IsNull("EMail"))
                txtEMail.Text = fak.EMail;

            if (!fak.IsNull("URL"))
                txtURL.Text = fak.URL;

            if (!fak.IsNull("ФайлСтиля"))
                txtFileStyle.Text = fak.ФайлСтиля;

            if (!fak.IsNull("Шифр"))
                txtShifr.Text = fak.Шифр;

            if (!fak.IsNull("Описание"))
                txtNote.Text = fak.Описание;

            // NumericUpDown accepts only 0 to 1000000 and throws for a stored number outside that
            // range.
            if (!fak.IsНомерNull())
                number.Value = fak.Номер;

            if (!fak.IsКод_филиалаNull())
                cmbParent.SelectedValue = fak.Код_филиала;

            if (!fak.IsNull("РодПадеж"))
                txtRodPadeg.Text = fak.РодПадеж;

            if (!fak.IsNull("Секретарь"))
                txtFIOSecr.Text = fak.Секретарь;

            if (!fak.IsNull("ЗамДекана"))
                txtFIOZam.Text = fak.ЗамДекана;
        }

        /// <summary>
        /// Runs on every close, but only an OK close validates and saves; Cancel leaves the row
        /// untouched.
        /// </summary>
        private void frmAddFacultet_FormClosing(object sender, System.Windows.Forms.FormClosingEventArgs e)
        {
            if (DialogResult != DialogResult.OK) return;

            if (!CheckFill())
            {
                DevExpress.XtraEditors.XtraMessageBox.Show("Не все обязательные поля заполнены! Пожалуйста, укажите недостающую информацию.",
												"Внимание!",
												MessageBoxButtons.OK,
												MessageBoxIcon.Exclamation);  
                // Cancelling the close keeps the dialog open with the user's input intact so the
                // missing fields can be filled.
                e.Cancel = true;
                return;
            }
            
            // The row is created before CheckUnique, which returns false for a null row. If the
            // user then declines the duplicate warning, this detached row is kept and reused on
            // the next OK.
            if (fak == null)
                fak = ws.plds.Факультеты.NewФакультетыRow();

            if (!CheckUnique())
            {
                e.Cancel = true;
                return;
            }

            fak.Факультет = txtName.Text;
            fak.Тип = cmbFacType.Text;
            fak.Сокращение = txtAbbr.Text;
            fak.Псевдоним = txtPsevd.Text;

            // The blank item (code 0) or an unparsable value leaves code at 0 and stores DBNull;
            // choosing an item with Код 3 stores 3.
            int code = 0;
            if (cmbEduType.Text != "")
                int.TryParse((cmbEduType.SelectedValue).ToString(), out code);
            if (code > 0)
                fak.Тип_Обучения = code;
            else
                fak["Тип_Обучения"] = DBNull.Value;

            fak.ПК = chkPK.Checked;

            fak.Декан  = txtFIODekan.Text;
            fak.Телефон = txtTel.Text;
            fak.Аудитория = txtAud.Text;
            fak.Сайт = chkSite.Checked;
            fak.ВнутрТелефон = txtTelVn.Text;
            fak.EMail = txtEMail.Text;
            fak.URL = txtURL.Text;
            fak.ФайлСтиля = txtFileStyle.Text;
            fak.Шифр = txtShifr.Text;
            fak.Описание = txtNote.Text;
            fak.Номер = (int)number.Value;

            code = 0;
            if (cmbParent.Text != "")
                int.TryParse((cmbParent.SelectedValue).ToString(), out code);
            // A branch code is stored only when it is non-zero and exists in Филиалы; anything
            // else, including the blank item, clears the link to DBNull.
            if (code != 0 && ws != null && ws.plds.Филиалы.FindByКод_филиала(code) != null)
                fak.Код_филиала = code;
            else
                fak["Код_филиала"] = DBNull.Value;

            fak.РодПадеж = txtRodPadeg.Text;
            fak.Секретарь = txtFIOSecr.Text;
            fak.ЗамДекана = txtFIOZam.Text;

            // A new row joins the table only after every column is set, while an existing row is
            // already in it and was changed in place.
            if (fak.RowState == DataRowState.Detached)
                ws.plds.Факультеты.AddФакультетыRow(fak);
        }

        /// <summary>
        /// Only the name is trimmed, so an abbreviation of spaces passes; a number of 0 counts as
        /// missing. The alias usually arrives by being mirrored from the abbreviation.
        /// </summary>
        private bool CheckFill()
        {
            if (txtName.Text.Trim() == "" || txtAbbr.Text == "" || number.Value == 0 || cmbFacType.Text == "" || txtPsevd.Text == "")
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Warns but does not block: if a duplicate is found, the user's Yes returns true and the
        /// save goes ahead.
        /// </summary>
        private bool CheckUnique()
        {
            if (fak == null)
            {
                return false;
            }

            string strMess = "";
            int code = 0;

            // A null Код leaves code at 0, so the edited row is excluded only by its own key and
            // every other live row is compared.
            if (!fak.IsNull("Код"))
                code = fak.Код;

            foreach (dsSOLBEFEN.ФакультетыRow ek in ws.plds.Факультеты)
            {
                // Deleted and detached rows are skipped, along with the row being edited.
                if (ek.RowState != DataRowState.Deleted && ek.RowState != DataRowState.Detached && ek.Код != code)
                {
                    // Names are compared exactly, with case and spaces counted, and numbers are
                    // compared as text. With number 5 and another row numbered 5, the message
                    // gains the number line.
                    if (ek["Факультет"].ToString() == txtName.Text)
                        strMess += (strMess != "" ? "\r\n" : "") + "- в базе уже есть факультет/институт/отдел с указанным именем;";

                    if (ek["Номер"].ToString() == ((int)number.Value).ToString())
                        strMess += (strMess != "" ? "\r\n" : "") + "- в базе уже есть факультет/институт/отдел с указанным номером;";
                }
            }

            if (strMess != "")
            {
                if (DevExpress.XtraEditors.XtraMessageBox.Show("Обнаружены следующие проблемы с уникальностью: \r\n" + strMess + "\r\n" +
                                           "Вы уверены, что данные нужно добавить в базу? Это может привести к дублированию или неоднозначности информации!",
													"ВНИМАНИЕ!!!",
													MessageBoxButtons.YesNo,
													MessageBoxIcon.Exclamation) == DialogResult.Yes)
                {
                    return true;
                }
                else
                    return false;
            }
            return true;
        }

        /// <summary>
        /// Shows or hides the additional panel and resizes the form to match, 480 when it is open
        /// and 170 when it is closed.
        /// </summary>
        private void linkAddon_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            pAddon.Visible = !pAddon.Visible;
            this.Size = new Size(this.Size.Width, pAddon.Visible ? 480 : 170);
        }

        private void txtAbbr_TextChanged(object sender, EventArgs e)
        {
            // Every change to the abbreviation overwrites the alias, so an alias typed earlier is
            // lost once the abbreviation is edited again.
            txtPsevd.Text = txtAbbr.Text;
        }

        #region Windows Form Designer generated code
        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose( bool disposing )
		{
			// Components such as toolTipController1 are released only on an explicit dispose, not
			// from a finalizer.
			if( disposing )
			{
				if (components != null) 
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}
        #endregion

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmAddFacultet));
            DevExpress.Utils.SuperToolTip superToolTip1 = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipItem toolTipItem1 = new DevExpress.Utils.ToolTipItem();
            DevExpress.Utils.SuperToolTip superToolTip2 = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipItem toolTipItem2 = new DevExpress.Utils.ToolTipItem();
            this.bOK = new System.Windows.Forms.Button();
            this.bCancel = new System.Windows.Forms.Button();
            this.lblName = new System.Windows.Forms.Label();
            this.txtName = new System.Windows.Forms.TextBox();
            this.txtAbbr = new System.Windows.Forms.TextBox();
            this.label1 = new System.Windows.Forms.Label();
            this.txtPsevd = new System.Windows.Forms.TextBox();
            this.label2 = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.number = new System.Windows.Forms.NumericUpDown();
            this.txtNote = new System.Windows.Forms.TextBox();
            this.label4 = new System.Windows.Forms.Label();
            this.txtShifr = new System.Windows.Forms.TextBox();
            this.label5 = new System.Windows.Forms.Label();
            this.txtFIODekan = new System.Windows.Forms.TextBox();
            this.label6 = new System.Windows.Forms.Label();
            this.txtFIOZam = new System.Windows.Forms.TextBox();
            this.label7 = new System.Windows.Forms.Label();
            this.txtFIOSecr = new System.Windows.Forms.TextBox();
            this.label8 = new System.Windows.Forms.Label();
            this.chkPK = new System.Windows.Forms.CheckBox();
            this.cmbEduType = new System.Windows.Forms.ComboBox();
            this.label9 = new System.Windows.Forms.Label();
            this.label10 = new System.Windows.Forms.Label();
            this.cmbParent = new System.Windows.Forms.ComboBox();
            this.label16 = new System.Windows.Forms.Label();
            this.txtRodPadeg = new System.Windows.Forms.TextBox();
            this.txtFileStyle = new System.Windows.Forms.TextBox();
            this.label15 = new System.Windows.Forms.Label();
            this.txtEMail = new System.Windows.Forms.TextBox();
            this.label14 = new System.Windows.Forms.Label();
            this.txtURL = new System.Windows.Forms.TextBox();
            this.chkSite = new System.Windows.Forms.CheckBox();
            this.txtTelVn = new System.Windows.Forms.TextBox();
            this.label13 = new System.Windows.Forms.Label();
            this.txtTel = new System.Windows.Forms.TextBox();
            this.label12 = new System.Windows.Forms.Label();
            this.txtAud = new System.Windows.Forms.TextBox();
            this.label11 = new System.Windows.Forms.Label();
            this.chkToNagr = new DevExpress.XtraEditors.CheckEdit();
            this.toolTipController1 = new DevExpress.Utils.ToolTipController(this.components);
            this.cmbFacType = new System.Windows.Forms.ComboBox();
            this.label17 = new System.Windows.Forms.Label();
            this.pGeneral = new System.Windows.Forms.Panel();
            this.linkAddon = new System.Windows.Forms.LinkLabel();
            this.pAddon = new System.Windows.Forms.Panel();
            ((System.ComponentModel.ISupportInitialize)(this.number)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkToNagr.Properties)).BeginInit();
            this.pGeneral.SuspendLayout();
            this.pAddon.SuspendLayout();
            this.SuspendLayout();
            // 
            // bOK
            // 
            this.bOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.bOK.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.bOK.Location = new System.Drawing.Point(426, 413);
            this.bOK.Name = "bOK";
            this.bOK.Size = new System.Drawing.Size(75, 23);
            this.bOK.TabIndex = 33;
            this.bOK.Text = "ОК";
            this.bOK.UseVisualStyleBackColor = true;
            // 
            // bCancel
            // 
            this.bCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.bCancel.Location = new System.Drawing.Point(507, 413);
            this.bCancel.Name = "bCancel";
            this.bCancel.Size = new System.Drawing.Size(75, 23);
            this.bCancel.TabIndex = 32;
            this.bCancel.Text = "Отмена";
            this.bCancel.UseVisualStyleBackColor = true;
            // 
            // lblName
            // 
            this.lblName.AutoSize = true;
            this.lblName.Location = new System.Drawing.Point(5, 6);
            this.lblName.Name = "lblName";
            this.lblName.Size = new System.Drawing.Size(61, 13);
            this.lblName.TabIndex = 34;
            this.lblName.Text = "Название*";
            // 
            // txtName
            // 
            this.txtName.Location = new System.Drawing.Point(5, 22);
            this.txtName.MaxLength = 250;
            this.txtName.Name = "txtName";
            this.txtName.Size = new System.Drawing.Size(457, 21);
            this.txtName.TabIndex = 35;
            // 
            // txtAbbr
            // 
            this.txtAbbr.Location = new System.Drawing.Point(67, 62);
            this.txtAbbr.MaxLength = 20;
            this.txtAbbr.Name = "txtAbbr";
            this.txtAbbr.Size = new System.Drawing.Size(92, 21);
            this.txtAbbr.TabIndex = 37;
            this.txtAbbr.TextChanged += new System.EventHandler(this.txtAbbr_TextChanged);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(69, 46);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(77, 13);
            this.label1.TabIndex = 36;
            this.label1.Text = "Сокращение*";
            // 
            // txtPsevd
            // 
            this.txtPsevd.Location = new System.Drawing.Point(5, 21);
            this.txtPsevd.MaxLength = 20;
            this.txtPsevd.Name = "txtPsevd";
            this.txtPsevd.Size = new System.Drawing.Size(92, 21);
            this.txtPsevd.TabIndex = 39;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(6, 5);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(68, 13);
            this.label2.TabIndex = 38;
            this.label2.Text = "Псевдоним*";
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(6, 46);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(44, 13);
            this.label3.TabIndex = 40;
            this.label3.Text = "Номер*";
            // 
            // number
            // 
            this.number.Location = new System.Drawing.Point(5, 62);
            this.number.Maximum = new decimal(new int[] {1000000,
            0,
            0,
            0});
            this.number.Name = "number";
            this.number.Size = new System.Drawing.Size(56, 21);
            this.number.TabIndex = 41;
            // 
            // txtNote
            // 
            this.txtNote.Location = new System.Drawing.Point(5, 61);
            this.txtNote.Multiline = true;
            this.txtNote.Name = "txtNote";
            this.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtNote.Size = new System.Drawing.Size(577, 60);
            this.txtNote.TabIndex = 43;
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(6, 45);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(56, 13);
            this.label4.TabIndex = 42;
            this.label4.Text = "Описание";
            // 
            // txtShifr
            // 
            this.txtShifr.Location = new System.Drawing.Point(103, 21);
            this.txtShifr.Name = "txtShifr";
            this.txtShifr.Size = new System.Drawing.Size(92, 21);
            this.txtShifr.TabIndex = 45;
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Location = new System.Drawing.Point(104, 5);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(37, 13);
            this.label5.TabIndex = 44;
            this.label5.Text = "Шифр";
            // 
            // txtFIODekan
            // 
            this.txtFIODekan.Location = new System.Drawing.Point(119, 127);
            this.txtFIODekan.Name = "txtFIODekan";
            this.txtFIODekan.Size = new System.Drawing.Size(463, 21);
            this.txtFIODekan.TabIndex = 47;
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Location = new System.Drawing.Point(7, 130);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(106, 13);
            this.label6.TabIndex = 46;
            this.label6.Text = "ФИО руководителя";
            // 
            // txtFIOZam
            // 
            this.txtFIOZam.Location = new System.Drawing.Point(119, 154);
            this.txtFIOZam.Name = "txtFIOZam";
            this.txtFIOZam.Size = new System.Drawing.Size(463, 21);
            this.txtFIOZam.TabIndex = 49;
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.Location = new System.Drawing.Point(7, 157);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(97, 13);
            this.label7.TabIndex = 48;
            this.label7.Text = "ФИО заместителя";
            // 
            // txtFIOSecr
            // 
            this.txtFIOSecr.Location = new System.Drawing.Point(119, 181);
            this.txtFIOSecr.Name = "txtFIOSecr";
            this.txtFIOSecr.Size = new System.Drawing.Size(463, 21);
            this.txtFIOSecr.TabIndex = 51;
            // 
            // label8
            // 
            this.label8.AutoSize = true;
            this.label8.Location = new System.Drawing.Point(7, 184);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(86, 13);
            this.label8.TabIndex = 50;
            this.label8.Text = "ФИО секретаря";
            // 
            // chkPK
            // 
            this.chkPK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.chkPK.AutoSize = true;
            this.chkPK.Checked = true;
            this.chkPK.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkPK.Location = new System.Drawing.Point(5, 417);
            this.chkPK.Name = "chkPK";
            this.chkPK.Size = new System.Drawing.Size(77, 17);
            this.chkPK.TabIndex = 52;
            this.chkPK.Text = "Активный";
            this.chkPK.UseVisualStyleBackColor = true;
            // 
            // cmbEduType
            // 
            this.cmbEduType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbEduType.FormattingEnabled = true;
            this.cmbEduType.Location = new System.Drawing.Point(201, 21);
            this.cmbEduType.Name = "cmbEduType";
            this.cmbEduType.Size = new System.Drawing.Size(156, 21);
            this.cmbEduType.TabIndex = 53;
            // 
            // label9
            // 
            this.label9.AutoSize = true;
            this.label9.Location = new System.Drawing.Point(198, 5);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(76, 13);
            this.label9.TabIndex = 54;
            this.label9.Text = "Тип обучения";
            // 
            // label10
            // 
            this.label10.AutoSize = true;
            this.label10.Location = new System.Drawing.Point(168, 46);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(145, 13);
            this.label10.TabIndex = 56;
            this.label10.Text = "Родительское учреждение";
            // 
            // cmbParent
            // 
            this.cmbParent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbParent.FormattingEnabled = true;
            this.cmbParent.Location = new System.Drawing.Point(165, 62);
            this.cmbParent.Name = "cmbParent";
            this.cmbParent.Size = new System.Drawing.Size(417, 21);
            this.cmbParent.TabIndex = 55;
            // 
            // label16
            // 
            this.label16.AutoSize = true;
            this.label16.Location = new System.Drawing.Point(322, 265);
            this.label16.Name = "label16";
            this.label16.Size = new System.Drawing.Size(112, 13);
            this.label16.TabIndex = 84;
            this.label16.Text = "Родительный падеж";
            // 
            // txtRodPadeg
            // 
            this.txtRodPadeg.Location = new System.Drawing.Point(323, 281);
            this.txtRodPadeg.Name = "txtRodPadeg";
            this.txtRodPadeg.Size = new System.Drawing.Size(259, 21);
            this.txtRodPadeg.TabIndex = 83;
            // 
            // txtFileStyle
            // 
            this.txtFileStyle.Location = new System.Drawing.Point(5, 281);
            this.txtFileStyle.Name = "txtFileStyle";
            this.txtFileStyle.Size = new System.Drawing.Size(308, 21);
            this.txtFileStyle.TabIndex = 82;
            // 
            // label15
            // 
            this.label15.AutoSize = true;
            this.label15.Location = new System.Drawing.Point(9, 265);
            this.label15.Name = "label15";
            this.label15.Size = new System.Drawing.Size(65, 13);
            this.label15.TabIndex = 81;
            this.label15.Text = "Файл стиля";
            // 
            // txtEMail
            // 
            this.txtEMail.Location = new System.Drawing.Point(366, 242);
            this.txtEMail.Name = "txtEMail";
            this.txtEMail.Size = new System.Drawing.Size(216, 21);
            this.txtEMail.TabIndex = 80;
            // 
            // label14
            // 
            this.label14.AutoSize = true;
            this.label14.Location = new System.Drawing.Point(325, 245);
            this.label14.Name = "label14";
            this.label14.Size = new System.Drawing.Size(35, 13);
            this.label14.TabIndex = 79;
            this.label14.Text = "E-Mail";
            // 
            // txtURL
            // 
            this.txtURL.Location = new System.Drawing.Point(63, 242);
            this.txtURL.Name = "txtURL";
            this.txtURL.Size = new System.Drawing.Size(250, 21);
            this.txtURL.TabIndex = 78;
            // 
            // chkSite
            // 
            this.chkSite.AutoSize = true;
            this.chkSite.Location = new System.Drawing.Point(10, 244);
            this.chkSite.Name = "chkSite";
            this.chkSite.Size = new System.Drawing.Size(51, 17);
            this.chkSite.TabIndex = 77;
            this.chkSite.Text = "Сайт";
            this.chkSite.UseVisualStyleBackColor = true;
            // 
            // txtTelVn
            // 
            this.txtTelVn.Location = new System.Drawing.Point(445, 212);
            this.txtTelVn.Name = "txtTelVn";
            this.txtTelVn.Size = new System.Drawing.Size(137, 21);
            this.txtTelVn.TabIndex = 76;
            // 
            // label13
            // 
            this.label13.AutoSize = true;
            this.label13.Location = new System.Drawing.Point(325, 215);
            this.label13.Name = "label13";
            this.label13.Size = new System.Drawing.Size(114, 13);
            this.label13.TabIndex = 75;
            this.label13.Text = "Внутренний телефон";
            // 
            // txtTel
            // 
            this.txtTel.Location = new System.Drawing.Point(194, 212);
            this.txtTel.Name = "txtTel";
            this.txtTel.Size = new System.Drawing.Size(119, 21);
            this.txtTel.TabIndex = 74;
            this.txtTel.Tag = "";
            // 
            // label12
            // 
            this.label12.AutoSize = true;
            this.label12.Location = new System.Drawing.Point(137, 215);
            this.label12.Name = "label12";
            this.label12.Size = new System.Drawing.Size(51, 13);
            this.label12.TabIndex = 73;
            this.label12.Text = "Телефон";
            // 
            // txtAud
            // 
            this.txtAud.Location = new System.Drawing.Point(76, 212);
            this.txtAud.Name = "txtAud";
            this.txtAud.Size = new System.Drawing.Size(44, 21);
            this.txtAud.TabIndex = 72;
            // 
            // label11
            // 
            this.label11.AutoSize = true;
            this.label11.Location = new System.Drawing.Point(7, 215);
            this.label11.Name = "label11";
            this.label11.Size = new System.Drawing.Size(63, 13);
            this.label11.TabIndex = 71;
            this.label11.Text = "Аудитория";
            // 
            // chkToNagr
            // 
            this.chkToNagr.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.chkToNagr.Location = new System.Drawing.Point(88, 415);
            this.chkToNagr.Name = "chkToNagr";
            this.chkToNagr.Properties.Caption = "Использовать для расчета нагрузки";
            this.chkToNagr.Size = new System.Drawing.Size(217, 19);
            this.chkToNagr.TabIndex = 88;
            this.chkToNagr.ToolTip = resources.GetString("chkToNagr.ToolTip");
            this.chkToNagr.ToolTipController = this.toolTipController1;
            this.chkToNagr.Visible = false;
            // 
            // toolTipController1
            // 
            this.toolTipController1.AutoPopDelay = 30000;
            this.toolTipController1.CloseOnClick = DevExpress.Utils.DefaultBoolean.True;
            // 
            // cmbFacType
            // 
            this.cmbFacType.FormattingEnabled = true;
            this.cmbFacType.Items.AddRange(new object[] {
            "Факультет",
            "Институт",
            "Отдел"});
            this.cmbFacType.Location = new System.Drawing.Point(468, 22);
            this.cmbFacType.Name = "cmbFacType";
            this.cmbFacType.Size = new System.Drawing.Size(114, 21);
            toolTipItem1.Text = "Можете выбрать тип подразделения из списка или ввести свой";
            superToolTip1.Items.Add(toolTipItem1);
            this.toolTipController1.SetSuperTip(this.cmbFacType, superToolTip1);
            this.cmbFacType.TabIndex = 89;
            this.cmbFacType.Text = "Факультет";
            // 
            // label17
            // 
            this.label17.AutoSize = true;
            this.label17.Location = new System.Drawing.Point(470, 6);
            this.label17.Name = "label17";
            this.label17.Size = new System.Drawing.Size(31, 13);
            toolTipItem2.Text = "Можете выбрать тип подразделения из списка или ввести свой";
            superToolTip2.Items.Add(toolTipItem2);
            this.toolTipController1.SetSuperTip(this.label17, superToolTip2);
            this.label17.TabIndex = 90;
            this.label17.Text = "Тип*";
            // 
            // pGeneral
            // 
            this.pGeneral.Controls.Add(this.linkAddon);
            this.pGeneral.Controls.Add(this.lblName);
            this.pGeneral.Controls.Add(this.label17);
            this.pGeneral.Controls.Add(this.txtName);
            this.pGeneral.Controls.Add(this.cmbFacType);
            this.pGeneral.Controls.Add(this.label1);
            this.pGeneral.Controls.Add(this.txtAbbr);
            this.pGeneral.Controls.Add(this.label3);
            this.pGeneral.Controls.Add(this.number);
            this.pGeneral.Controls.Add(this.label10);
            this.pGeneral.Controls.Add(this.cmbParent);
            this.pGeneral.Dock = System.Windows.Forms.DockStyle.Top;
            this.pGeneral.Location = new System.Drawing.Point(0, 0);
            this.pGeneral.Name = "pGeneral";
            this.pGeneral.Size = new System.Drawing.Size(587, 106);
            this.pGeneral.TabIndex = 91;
            // 
            // linkAddon
            // 
            this.linkAddon.AutoSize = true;
            this.linkAddon.Location = new System.Drawing.Point(5, 89);
            this.linkAddon.Name = "linkAddon";
            this.linkAddon.Size = new System.Drawing.Size(166, 13);
            this.linkAddon.TabIndex = 91;
            this.linkAddon.TabStop = true;
            this.linkAddon.Text = "Дополнительные параметры...";
            this.linkAddon.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.linkAddon_LinkClicked);
            // 
            // pAddon
            // 
            this.pAddon.Controls.Add(this.label4);
            this.pAddon.Controls.Add(this.txtNote);
            this.pAddon.Controls.Add(this.label6);
            this.pAddon.Controls.Add(this.label16);
            this.pAddon.Controls.Add(this.txtFIODekan);
            this.pAddon.Controls.Add(this.txtRodPadeg);
            this.pAddon.Controls.Add(this.label2);
            this.pAddon.Controls.Add(this.txtPsevd);
            this.pAddon.Controls.Add(this.label7);
            this.pAddon.Controls.Add(this.txtFileStyle);
            this.pAddon.Controls.Add(this.txtFIOZam);
            this.pAddon.Controls.Add(this.label5);
            this.pAddon.Controls.Add(this.label15);
            this.pAddon.Controls.Add(this.txtShifr);
            this.pAddon.Controls.Add(this.label8);
            this.pAddon.Controls.Add(this.txtEMail);
            this.pAddon.Controls.Add(this.cmbEduType);
            this.pAddon.Controls.Add(this.txtFIOSecr);
            this.pAddon.Controls.Add(this.label9);
            this.pAddon.Controls.Add(this.label14);
            this.pAddon.Controls.Add(this.label11);
            this.pAddon.Controls.Add(this.txtURL);
            this.pAddon.Controls.Add(this.txtAud);
            this.pAddon.Controls.Add(this.chkSite);
            this.pAddon.Controls.Add(this.label12);
            this.pAddon.Controls.Add(this.txtTelVn);
            this.pAddon.Controls.Add(this.txtTel);
            this.pAddon.Controls.Add(this.label13);
            this.pAddon.Location = new System.Drawing.Point(0, 105);
            this.pAddon.Name = "pAddon";
            this.pAddon.Size = new System.Drawing.Size(587, 308);
            this.pAddon.TabIndex = 92;
            // 
            // frmAddFacultet
            // 
            this.AcceptButton = this.bOK;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.bCancel;
            this.ClientSize = new System.Drawing.Size(587, 441);
            this.Controls.Add(this.chkPK);
            this.Controls.Add(this.chkToNagr);
            this.Controls.Add(this.bOK);
            this.Controls.Add(this.bCancel);
            this.Controls.Add(this.pAddon);
            this.Controls.Add(this.pGeneral);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmAddFacultet";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Редактор данных о факультете/институте/отделе";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmAddFacultet_FormClosing);
            ((System.ComponentModel.ISupportInitialize)(this.number)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkToNagr.Properties)).EndInit();
            this.pGeneral.ResumeLayout(false);
            this.pGeneral.PerformLayout();
            this.pAddon.ResumeLayout(false);
            this.pAddon.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
    }
}
