namespace DRANOLOR.forms.Spec
{
  partial class dlgStudentsDesiresEditor
  {
    private System.ComponentModel.IContainer components = null;

    protected override void Dispose(bool disposing)
    {
      if (disposing && (components != null))
      {
        components.Dispose();
      }
      base.Dispose(disposing);
    }

    private void InitializeComponent()
    {
      this.components = new System.ComponentModel.Container();
      System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(dlgStudentsDesiresEditor));
      this.bCancel = new System.Windows.Forms.Button();
      this.bOK = new System.Windows.Forms.Button();
      this.grPost = new DevExpress.XtraEditors.GroupControl();
      this.txtPost = new DevExpress.XtraEditors.MemoEdit();
      this.grName = new DevExpress.XtraEditors.GroupControl();
      this.lookOrg = new DevExpress.XtraEditors.LookUpEdit();
      this.panel2 = new System.Windows.Forms.Panel();
      this.bOrgEditor = new System.Windows.Forms.Button();
      this.panel1 = new System.Windows.Forms.Panel();
      this.tlpMain = new System.Windows.Forms.TableLayoutPanel();
      this.grFunctions = new DevExpress.XtraEditors.GroupControl();
      this.txtFunctions = new DevExpress.XtraEditors.MemoEdit();
      this.grSkills = new DevExpress.XtraEditors.GroupControl();
      this.txtSkills = new DevExpress.XtraEditors.MemoEdit();
      this.grStudents = new DevExpress.XtraEditors.GroupControl();
      this.dateEdit1 = new DevExpress.XtraEditors.DateEdit();
      this.grEmployment = new DevExpress.XtraEditors.GroupControl();
      this.txtEmployment = new DevExpress.XtraEditors.MemoEdit();
      this.grSoft = new DevExpress.XtraEditors.GroupControl();
      this.txtSoft = new DevExpress.XtraEditors.MemoEdit();
      this.grMoney = new DevExpress.XtraEditors.GroupControl();
      this.txtMoney = new DevExpress.XtraEditors.MemoEdit();
      this.grSatisfaction = new DevExpress.XtraEditors.GroupControl();
      this.txtSatisfaction = new DevExpress.XtraEditors.MemoEdit();
      this.toolTip1 = new System.Windows.Forms.ToolTip(this.components);
      ((System.ComponentModel.ISupportInitialize)(this.grPost)).BeginInit();
      this.grPost.SuspendLayout();
      ((System.ComponentModel.ISupportInitialize)(this.txtPost.Properties)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.grName)).BeginInit();
      this.grName.SuspendLayout();
      ((System.ComponentModel.ISupportInitialize)(this.lookOrg.Properties)).BeginInit();
      this.panel2.SuspendLayout();
      this.panel1.SuspendLayout();
      this.tlpMain.SuspendLayout();
      ((System.ComponentModel.ISupportInitialize)(this.grFunctions)).BeginInit();
      this.grFunctions.SuspendLayout();
      ((System.ComponentModel.ISupportInitialize)(this.txtFunctions.Properties)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.grSkills)).BeginInit();
      this.grSkills.SuspendLayout();
      ((System.ComponentModel.ISupportInitialize)(this.txtSkills.Properties)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.grStudents)).BeginInit();
      this.grStudents.SuspendLayout();
      ((System.ComponentModel.ISupportInitialize)(this.dateEdit1.Properties.CalendarTimeProperties)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.dateEdit1.Properties)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.grEmployment)).BeginInit();
      this.grEmployment.SuspendLayout();
      ((System.ComponentModel.ISupportInitialize)(this.txtEmployment.Properties)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.grSoft)).BeginInit();
      this.grSoft.SuspendLayout();
      ((System.ComponentModel.ISupportInitialize)(this.txtSoft.Properties)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.grMoney)).BeginInit();
      this.grMoney.SuspendLayout();
      ((System.ComponentModel.ISupportInitialize)(this.txtMoney.Properties)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.grSatisfaction)).BeginInit();
      this.grSatisfaction.SuspendLayout();
      ((System.ComponentModel.ISupportInitialize)(this.txtSatisfaction.Properties)).BeginInit();
      this.SuspendLayout();
      // 
      // bCancel
      // 
      this.bCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
      this.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
      this.bCancel.Location = new System.Drawing.Point(758, 2);
      this.bCancel.Name = "bCancel";
      this.bCancel.Size = new System.Drawing.Size(75, 23);
      this.bCancel.TabIndex = 34;
      this.bCancel.Text = "Отмена";
      this.bCancel.UseVisualStyleBackColor = true;
      // 
      // bOK
      // 
      this.bOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
      this.bOK.DialogResult = System.Windows.Forms.DialogResult.OK;
      this.bOK.Location = new System.Drawing.Point(677, 2);
      this.bOK.Name = "bOK";
      this.bOK.Size = new System.Drawing.Size(75, 23);
      this.bOK.TabIndex = 35;
      this.bOK.Text = "ОК";
      this.bOK.UseVisualStyleBackColor = true;
      // 
      // grPost
      // 
      this.grPost.Controls.Add(this.txtPost);
      this.grPost.Dock = System.Windows.Forms.DockStyle.Fill;
      this.grPost.Location = new System.Drawing.Point(3, 111);
      this.grPost.Name = "grPost";
      this.grPost.Size = new System.Drawing.Size(415, 100);
      this.grPost.TabIndex = 46;
      this.grPost.Text = "Занимаемая должность";
      // 
      // txtPost
      // 
      this.txtPost.Dock = System.Windows.Forms.DockStyle.Fill;
      this.txtPost.Location = new System.Drawing.Point(2, 20);
      this.txtPost.Name = "txtPost";
      this.txtPost.Size = new System.Drawing.Size(411, 78);
      this.txtPost.TabIndex = 42;
      // 
      // grName
      // 
      this.tlpMain.SetColumnSpan(this.grName, 2);
      this.grName.Controls.Add(this.lookOrg);
      this.grName.Controls.Add(this.panel2);
      this.grName.Dock = System.Windows.Forms.DockStyle.Fill;
      this.grName.Location = new System.Drawing.Point(3, 3);
      this.grName.Name = "grName";
      this.grName.Size = new System.Drawing.Size(836, 48);
      this.grName.TabIndex = 47;
      this.grName.Text = "Наименование предприятия";
      // 
      // lookOrg
      // 
      this.lookOrg.Dock = System.Windows.Forms.DockStyle.Fill;
      this.lookOrg.Location = new System.Drawing.Point(36, 20);
      this.lookOrg.Name = "lookOrg";
      this.lookOrg.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
      this.lookOrg.Properties.Columns.AddRange(new DevExpress.XtraEditors.Controls.LookUpColumnInfo[] {
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Name", "Наименование", 200, DevExpress.Utils.FormatType.None, "", true, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.Default)});
      this.lookOrg.Properties.NullText = "[Укажите предприятие]";
      this.lookOrg.Properties.PopupWidth = 600;
      this.lookOrg.Properties.PopupWidthMode = DevExpress.XtraEditors.PopupWidthMode.UseEditorWidth;
      this.lookOrg.Size = new System.Drawing.Size(798, 20);
      this.lookOrg.TabIndex = 42;
      // 
      // panel2
      // 
      this.panel2.Controls.Add(this.bOrgEditor);
      this.panel2.Dock = System.Windows.Forms.DockStyle.Left;
      this.panel2.Location = new System.Drawing.Point(2, 20);
      this.panel2.Name = "panel2";
      this.panel2.Size = new System.Drawing.Size(34, 26);
      this.panel2.TabIndex = 43;
      // 
      // bOrgEditor
      // 
      this.bOrgEditor.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
      this.bOrgEditor.Image = global::DRANOLOR.Properties.Resources.building;
      this.bOrgEditor.Location = new System.Drawing.Point(3, 3);
      this.bOrgEditor.Name = "bOrgEditor";
      this.bOrgEditor.Size = new System.Drawing.Size(20, 20);
      this.bOrgEditor.TabIndex = 0;
      this.toolTip1.SetToolTip(this.bOrgEditor, "Редактор предприятий");
      this.bOrgEditor.UseVisualStyleBackColor = true;
      this.bOrgEditor.Click += new System.EventHandler(this.bOrgEditor_Click);
      // 
      // panel1
      // 
      this.tlpMain.SetColumnSpan(this.panel1, 2);
      this.panel1.Controls.Add(this.bCancel);
      this.panel1.Controls.Add(this.bOK);
      this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
      this.panel1.Location = new System.Drawing.Point(3, 465);
      this.panel1.Name = "panel1";
      this.panel1.Size = new System.Drawing.Size(836, 28);
      this.panel1.TabIndex = 48;
      // 
      // tlpMain
      // 
      this.tlpMain.ColumnCount = 2;
      this.tlpMain.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
      this.tlpMain.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
      this.tlpMain.Controls.Add(this.grFunctions, 1, 4);
      this.tlpMain.Controls.Add(this.grSkills, 0, 4);
      this.tlpMain.Controls.Add(this.grStudents, 0, 1);
      this.tlpMain.Controls.Add(this.grEmployment, 0, 3);
      this.tlpMain.Controls.Add(this.grSoft, 1, 2);
      this.tlpMain.Controls.Add(this.grName, 0, 0);
      this.tlpMain.Controls.Add(this.grPost, 0, 2);
      this.tlpMain.Controls.Add(this.panel1, 0, 5);
      this.tlpMain.Controls.Add(this.grMoney, 1, 1);
      this.tlpMain.Controls.Add(this.grSatisfaction, 1, 3);
      this.tlpMain.Dock = System.Windows.Forms.DockStyle.Fill;
      this.tlpMain.Location = new System.Drawing.Point(0, 0);
      this.tlpMain.Name = "tlpMain";
      this.tlpMain.RowCount = 6;
      this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 54F));
      this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 54F));
      this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30F));
      this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30F));
      this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40F));
      this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33F));
      this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
      this.tlpMain.Size = new System.Drawing.Size(842, 496);
      this.tlpMain.TabIndex = 49;
      // 
      // grFunctions
      // 
      this.grFunctions.Controls.Add(this.txtFunctions);
      this.grFunctions.Dock = System.Windows.Forms.DockStyle.Fill;
      this.grFunctions.Location = new System.Drawing.Point(424, 323);
      this.grFunctions.Name = "grFunctions";
      this.grFunctions.Size = new System.Drawing.Size(415, 136);
      this.grFunctions.TabIndex = 63;
      this.grFunctions.Text = "Необходимые должностные функции";
      // 
      // txtFunctions
      // 
      this.txtFunctions.Dock = System.Windows.Forms.DockStyle.Fill;
      this.txtFunctions.Location = new System.Drawing.Point(2, 20);
      this.txtFunctions.Name = "txtFunctions";
      this.txtFunctions.Size = new System.Drawing.Size(411, 114);
      this.txtFunctions.TabIndex = 42;
      // 
      // grSkills
      // 
      this.grSkills.Controls.Add(this.txtSkills);
      this.grSkills.Dock = System.Windows.Forms.DockStyle.Fill;
      this.grSkills.Location = new System.Drawing.Point(3, 323);
      this.grSkills.Name = "grSkills";
      this.grSkills.Size = new System.Drawing.Size(415, 136);
      this.grSkills.TabIndex = 62;
      this.grSkills.Text = "Ключевые знания, умения и навыки";
      // 
      // txtSkills
      // 
      this.txtSkills.Dock = System.Windows.Forms.DockStyle.Fill;
      this.txtSkills.Location = new System.Drawing.Point(2, 20);
      this.txtSkills.Name = "txtSkills";
      this.txtSkills.Size = new System.Drawing.Size(411, 114);
      this.txtSkills.TabIndex = 42;
      // 
      // grStudents
      // 
      this.grStudents.Controls.Add(this.dateEdit1);
      this.grStudents.Dock = System.Windows.Forms.DockStyle.Fill;
      this.grStudents.Location = new System.Drawing.Point(3, 57);
      this.grStudents.Name = "grStudents";
      this.grStudents.Size = new System.Drawing.Size(415, 48);
      this.grStudents.TabIndex = 56;
      this.grStudents.Text = "Дата записи";
      // 
      // dateEdit1
      // 
      this.dateEdit1.Dock = System.Windows.Forms.DockStyle.Fill;
      this.dateEdit1.EditValue = null;
      this.dateEdit1.Location = new System.Drawing.Point(2, 20);
      this.dateEdit1.Name = "dateEdit1";
      this.dateEdit1.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
      this.dateEdit1.Properties.CalendarTimeProperties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
      this.dateEdit1.Size = new System.Drawing.Size(411, 20);
      this.dateEdit1.TabIndex = 0;
      // 
      // grEmployment
      // 
      this.grEmployment.Controls.Add(this.txtEmployment);
      this.grEmployment.Dock = System.Windows.Forms.DockStyle.Fill;
      this.grEmployment.Location = new System.Drawing.Point(3, 217);
      this.grEmployment.Name = "grEmployment";
      this.grEmployment.Size = new System.Drawing.Size(415, 100);
      this.grEmployment.TabIndex = 52;
      this.grEmployment.Text = "Выпускник трудоустроен";
      // 
      // txtEmployment
      // 
      this.txtEmployment.Dock = System.Windows.Forms.DockStyle.Fill;
      this.txtEmployment.Location = new System.Drawing.Point(2, 20);
      this.txtEmployment.Name = "txtEmployment";
      this.txtEmployment.Size = new System.Drawing.Size(411, 78);
      this.txtEmployment.TabIndex = 42;
      // 
      // grSoft
      // 
      this.grSoft.Controls.Add(this.txtSoft);
      this.grSoft.Dock = System.Windows.Forms.DockStyle.Fill;
      this.grSoft.Location = new System.Drawing.Point(424, 111);
      this.grSoft.Name = "grSoft";
      this.grSoft.Size = new System.Drawing.Size(415, 100);
      this.grSoft.TabIndex = 49;
      this.grSoft.Text = "Необходимое программное обеспечение";
      // 
      // txtSoft
      // 
      this.txtSoft.Dock = System.Windows.Forms.DockStyle.Fill;
      this.txtSoft.Location = new System.Drawing.Point(2, 20);
      this.txtSoft.Name = "txtSoft";
      this.txtSoft.Size = new System.Drawing.Size(411, 78);
      this.txtSoft.TabIndex = 41;
      // 
      // grMoney
      // 
      this.grMoney.Controls.Add(this.txtMoney);
      this.grMoney.Dock = System.Windows.Forms.DockStyle.Fill;
      this.grMoney.Location = new System.Drawing.Point(424, 57);
      this.grMoney.Name = "grMoney";
      this.grMoney.Size = new System.Drawing.Size(415, 48);
      this.grMoney.TabIndex = 51;
      this.grMoney.Text = "Уровень заработной платы";
      // 
      // txtMoney
      // 
      this.txtMoney.Dock = System.Windows.Forms.DockStyle.Fill;
      this.txtMoney.Location = new System.Drawing.Point(2, 20);
      this.txtMoney.Name = "txtMoney";
      this.txtMoney.Size = new System.Drawing.Size(411, 26);
      this.txtMoney.TabIndex = 42;
      // 
      // grSatisfaction
      // 
      this.grSatisfaction.Controls.Add(this.txtSatisfaction);
      this.grSatisfaction.Dock = System.Windows.Forms.DockStyle.Fill;
      this.grSatisfaction.Location = new System.Drawing.Point(424, 217);
      this.grSatisfaction.Name = "grSatisfaction";
      this.grSatisfaction.Size = new System.Drawing.Size(415, 100);
      this.grSatisfaction.TabIndex = 50;
      this.grSatisfaction.Text = "Удовлетворенность программой подготовки";
      // 
      // txtSatisfaction
      // 
      this.txtSatisfaction.Dock = System.Windows.Forms.DockStyle.Fill;
      this.txtSatisfaction.Location = new System.Drawing.Point(2, 20);
      this.txtSatisfaction.Name = "txtSatisfaction";
      this.txtSatisfaction.Size = new System.Drawing.Size(411, 78);
      this.txtSatisfaction.TabIndex = 42;
      // 
      // dlgStudentsDesiresEditor
      // 
      this.AcceptButton = this.bOK;
      this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
      this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
      this.CancelButton = this.bCancel;
      this.ClientSize = new System.Drawing.Size(842, 496);
      this.Controls.Add(this.tlpMain);
      this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
      this.MinimizeBox = false;
      this.Name = "dlgStudentsDesiresEditor";
      this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
      this.Text = "Редактор пожеланий выпускников";
      this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.dlgEditor_FormClosing);
      this.Load += new System.EventHandler(this.dlgStudentsDesiresEditor_Load);
      ((System.ComponentModel.ISupportInitialize)(this.grPost)).EndInit();
      this.grPost.ResumeLayout(false);
      ((System.ComponentModel.ISupportInitialize)(this.txtPost.Properties)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.grName)).EndInit();
      this.grName.ResumeLayout(false);
      ((System.ComponentModel.ISupportInitialize)(this.lookOrg.Properties)).EndInit();
      this.panel2.ResumeLayout(false);
      this.panel1.ResumeLayout(false);
      this.tlpMain.ResumeLayout(false);
      ((System.ComponentModel.ISupportInitialize)(this.grFunctions)).EndInit();
      this.grFunctions.ResumeLayout(false);
      ((System.ComponentModel.ISupportInitialize)(this.txtFunctions.Properties)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.grSkills)).EndInit();
      this.grSkills.ResumeLayout(false);
      ((System.ComponentModel.ISupportInitialize)(this.txtSkills.Properties)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.grStudents)).EndInit();
      this.grStudents.ResumeLayout(false);
      ((System.ComponentModel.ISupportInitialize)(this.dateEdit1.Properties.CalendarTimeProperties)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.dateEdit1.Properties)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.grEmployment)).EndInit();
      this.grEmployment.ResumeLayout(false);
      ((System.ComponentModel.ISupportInitialize)(this.txtEmployment.Properties)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.grSoft)).EndInit();
      this.grSoft.ResumeLayout(false);
      ((System.ComponentModel.ISupportInitialize)(this.txtSoft.Properties)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.grMoney)).EndInit();
      this.grMoney.ResumeLayout(false);
      ((System.ComponentModel.ISupportInitialize)(this.txtMoney.Properties)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.grSatisfaction)).EndInit();
      this.grSatisfaction.ResumeLayout(false);
      ((System.ComponentModel.ISupportInitialize)(this.txtSatisfaction.Properties)).EndInit();
      this.ResumeLayout(false);

    }

    private System.Windows.Forms.Button bCancel;
    private System.Windows.Forms.Button bOK;
    private DevExpress.XtraEditors.GroupControl grPost;
    private DevExpress.XtraEditors.GroupControl grName;
    private System.Windows.Forms.Panel panel1;
    private System.Windows.Forms.TableLayoutPanel tlpMain;
    private DevExpress.XtraEditors.GroupControl grEmployment;
    private DevExpress.XtraEditors.GroupControl grMoney;
    private DevExpress.XtraEditors.GroupControl grSatisfaction;
    private DevExpress.XtraEditors.GroupControl grSoft;
    private DevExpress.XtraEditors.GroupControl grStudents;
    private DevExpress.XtraEditors.DateEdit dateEdit1;
    private DevExpress.XtraEditors.LookUpEdit lookOrg;
    private System.Windows.Forms.Panel panel2;
    private System.Windows.Forms.Button bOrgEditor;
    private System.Windows.Forms.ToolTip toolTip1;
    private DevExpress.XtraEditors.MemoEdit txtSoft;
    private DevExpress.XtraEditors.MemoEdit txtPost;
    private DevExpress.XtraEditors.MemoEdit txtEmployment;
    private DevExpress.XtraEditors.MemoEdit txtMoney;
    private DevExpress.XtraEditors.MemoEdit txtSatisfaction;
    private DevExpress.XtraEditors.GroupControl grFunctions;
    private DevExpress.XtraEditors.MemoEdit txtFunctions;
    private DevExpress.XtraEditors.GroupControl grSkills;
    private DevExpress.XtraEditors.MemoEdit txtSkills;
  }
}
