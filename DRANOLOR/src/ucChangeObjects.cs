/*
 * Editor for a list of replacement conditions that hands the accepted ones to a Start callback set
 * by the owner. TypeOp selects the mode: 0 replaces one directory record with another, picked
 * through frmObjList and optionally limited to a discipline, and 1 sets a plan parameter to a
 * typed value. RunDesigner lays out the grid for the mode and binds a fresh empty table, so
 * switching modes drops all rows. StartOp checks each row, marks rejected rows with State 1, sets
 * OneWay for work-type replacements and calls Start; the owner reads the settings check boxes
 * through public properties.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;
using DRANOLOR.classes;

namespace DRANOLOR
{
    /// <summary>
    /// Rows use the table columns built in RunDesigner; the format rule from InitializeComponent
    /// draws rows with State 1 struck through in a light red colour.
    /// </summary>
    public class ucChangeObjects : UserControl
    {
        /// <summary> 
        /// Требуется переменная конструктора.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// Освободить все используемые ресурсы.
        /// </summary>
        /// <param name="disposing">истинно, если управляемый ресурс должен быть удален; иначе ложно.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Код, автоматически созданный конструктором компонентов

        /// <summary> 
        /// Обязательный метод для поддержки конструктора - не изменяйте 
        /// содержимое данного метода при помощи редактора кода.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ucChangeObjects));
            DevExpress.XtraGrid.GridFormatRule gridFormatRule1 = new DevExpress.XtraGrid.GridFormatRule();
            DevExpress.XtraEditors.FormatConditionRuleExpression formatConditionRuleExpression1 = new DevExpress.XtraEditors.FormatConditionRuleExpression();
            DevExpress.XtraEditors.Controls.EditorButtonImageOptions editorButtonImageOptions1 = new DevExpress.XtraEditors.Controls.EditorButtonImageOptions();
            DevExpress.Utils.SerializableAppearanceObject serializableAppearanceObject1 = new DevExpress.Utils.SerializableAppearanceObject();
            DevExpress.Utils.SerializableAppearanceObject serializableAppearanceObject2 = new DevExpress.Utils.SerializableAppearanceObject();
            DevExpress.Utils.SerializableAppearanceObject serializableAppearanceObject3 = new DevExpress.Utils.SerializableAppearanceObject();
            DevExpress.Utils.SerializableAppearanceObject serializableAppearanceObject4 = new DevExpress.Utils.SerializableAppearanceObject();
            this.gcChngObj = new DevExpress.XtraGrid.GridControl();
            this.gvChngObj = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.clObjT = new DevExpress.XtraGrid.Columns.GridColumn();
            this.clObj1 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.beObject1 = new DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit();
            this.clObj2 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.beObject2 = new DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit();
            this.clDisc = new DevExpress.XtraGrid.Columns.GridColumn();
            this.beForDisc = new DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit();
            this.clState = new DevExpress.XtraGrid.Columns.GridColumn();
            this.cmbHandbooks = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            this.repDate = new DevExpress.XtraEditors.Repository.RepositoryItemDateEdit();
            this.repCheck = new DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit();
            this.lblTitle = new System.Windows.Forms.Label();
            this.toolStrip1 = new System.Windows.Forms.ToolStrip();
            this.toolStripLabel2 = new System.Windows.Forms.ToolStripLabel();
            this.tsbType1 = new System.Windows.Forms.ToolStripButton();
            this.tsbType2 = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator3 = new System.Windows.Forms.ToolStripSeparator();
            this.tsbSett = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.tsbStart = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
            this.tsbDelRow = new System.Windows.Forms.ToolStripButton();
            this.tsbClose = new System.Windows.Forms.ToolStripButton();
            this.pSett = new System.Windows.Forms.Panel();
            this.chkMoveKafToNewFac = new DevExpress.XtraEditors.CheckEdit();
            this.chkChangeFacInNagr = new DevExpress.XtraEditors.CheckEdit();
            this.groupControl1 = new DevExpress.XtraEditors.GroupControl();
            this.rbNone = new System.Windows.Forms.RadioButton();
            this.rbReplace = new System.Windows.Forms.RadioButton();
            this.rbSumm = new System.Windows.Forms.RadioButton();
            this.chkMovePrepod = new DevExpress.XtraEditors.CheckEdit();
            this.chkChangeKafInNagr = new DevExpress.XtraEditors.CheckEdit();
            this.toolTip1 = new System.Windows.Forms.ToolTip(this.components);
            ((System.ComponentModel.ISupportInitialize)(this.gcChngObj)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvChngObj)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.beObject1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.beObject2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.beForDisc)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.cmbHandbooks)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repDate.CalendarTimeProperties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repCheck)).BeginInit();
            this.toolStrip1.SuspendLayout();
            this.pSett.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.chkMoveKafToNewFac.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkChangeFacInNagr.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.groupControl1)).BeginInit();
            this.groupControl1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.chkMovePrepod.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkChangeKafInNagr.Properties)).BeginInit();
            this.SuspendLayout();
            // 
            // gcChngObj
            // 
            this.gcChngObj.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gcChngObj.Location = new System.Drawing.Point(0, 136);
            this.gcChngObj.LookAndFeel.UseDefaultLookAndFeel = false;
            this.gcChngObj.MainView = this.gvChngObj;
            this.gcChngObj.Name = "gcChngObj";
            this.gcChngObj.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.beObject1,
            this.beObject2,
            this.cmbHandbooks,
            this.beForDisc,
            this.repDate,
            this.repCheck});
            this.gcChngObj.Size = new System.Drawing.Size(756, 323);
            this.gcChngObj.TabIndex = 3;
            this.gcChngObj.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvChngObj});
            // 
            // gvChngObj
            // 
            this.gvChngObj.ColumnPanelRowHeight = 34;
            this.gvChngObj.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.clObjT,
            this.clObj1,
            this.clObj2,
            this.clDisc,
            this.clState});
            gridFormatRule1.ApplyToRow = true;
            gridFormatRule1.Name = "Format0";
            formatConditionRuleExpression1.Appearance.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Strikeout);
            formatConditionRuleExpression1.Appearance.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            formatConditionRuleExpression1.Appearance.Options.UseFont = true;
            formatConditionRuleExpression1.Appearance.Options.UseForeColor = true;
            formatConditionRuleExpression1.Expression = "[State] == 1";
            gridFormatRule1.Rule = formatConditionRuleExpression1;
            this.gvChngObj.FormatRules.Add(gridFormatRule1);
            this.gvChngObj.GridControl = this.gcChngObj;
            this.gvChngObj.Name = "gvChngObj";
            this.gvChngObj.OptionsSelection.MultiSelect = true;
            this.gvChngObj.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom;
            this.gvChngObj.OptionsView.ShowAutoFilterRow = true;
            this.gvChngObj.OptionsView.ShowDetailButtons = false;
            this.gvChngObj.OptionsView.ShowGroupPanel = false;
            this.gvChngObj.RowCellStyle += new DevExpress.XtraGrid.Views.Grid.RowCellStyleEventHandler(this.gvChngObj_RowCellStyle);
            this.gvChngObj.CustomRowCellEdit += new DevExpress.XtraGrid.Views.Grid.CustomRowCellEditEventHandler(this.gvChngObj_CustomRowCellEdit);
            this.gvChngObj.ShowingEditor += new System.ComponentModel.CancelEventHandler(this.gvChngObj_ShowingEditor);
            this.gvChngObj.ShownEditor += new System.EventHandler(this.gvChngObj_ShownEditor);
            this.gvChngObj.CellValueChanging += new DevExpress.XtraGrid.Views.Base.CellValueChangedEventHandler(this.gvChngObj_CellValueChanging);
            // 
            // clObjT
            // 
            this.clObjT.AppearanceHeader.Options.UseTextOptions = true;
            this.clObjT.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clObjT.Caption = "Объект";
            this.clObjT.FieldName = "ObjectType";
            this.clObjT.MinWidth = 80;
            this.clObjT.Name = "clObjT";
            this.clObjT.OptionsColumn.FixedWidth = true;
            this.clObjT.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways;
            this.clObjT.Visible = true;
            this.clObjT.VisibleIndex = 0;
            this.clObjT.Width = 200;
            // 
            // clObj1
            // 
            this.clObj1.AppearanceHeader.Options.UseTextOptions = true;
            this.clObj1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clObj1.Caption = "Заменяемое значение";
            this.clObj1.ColumnEdit = this.beObject1;
            this.clObj1.FieldName = "ObjectName1";
            this.clObj1.MinWidth = 80;
            this.clObj1.Name = "clObj1";
            this.clObj1.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways;
            this.clObj1.Visible = true;
            this.clObj1.VisibleIndex = 1;
            this.clObj1.Width = 224;
            // 
            // beObject1
            // 
            this.beObject1.AutoHeight = false;
            this.beObject1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            this.beObject1.Name = "beObject1";
            this.beObject1.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor;
            this.beObject1.ButtonClick += new DevExpress.XtraEditors.Controls.ButtonPressedEventHandler(this.beObject_ButtonClick);
            this.beObject1.DoubleClick += new System.EventHandler(this.beObject_DoubleClick);
            // 
            // clObj2
            // 
            this.clObj2.AppearanceHeader.Options.UseTextOptions = true;
            this.clObj2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clObj2.Caption = "Конечное значение";
            this.clObj2.ColumnEdit = this.beObject2;
            this.clObj2.FieldName = "ObjectName2";
            this.clObj2.MinWidth = 80;
            this.clObj2.Name = "clObj2";
            this.clObj2.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways;
            this.clObj2.Visible = true;
            this.clObj2.VisibleIndex = 2;
            this.clObj2.Width = 224;
            // 
            // beObject2
            // 
            this.beObject2.AutoHeight = false;
            this.beObject2.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            this.beObject2.Name = "beObject2";
            this.beObject2.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor;
            this.beObject2.ButtonClick += new DevExpress.XtraEditors.Controls.ButtonPressedEventHandler(this.beObject_ButtonClick);
            this.beObject2.DoubleClick += new System.EventHandler(this.beObject_DoubleClick);
            // 
            // clDisc
            // 
            this.clDisc.AppearanceHeader.Options.UseTextOptions = true;
            this.clDisc.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clDisc.Caption = "Применить для дисциплин";
            this.clDisc.ColumnEdit = this.beForDisc;
            this.clDisc.FieldName = "DiscName";
            this.clDisc.MinWidth = 80;
            this.clDisc.Name = "clDisc";
            this.clDisc.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways;
            this.clDisc.Visible = true;
            this.clDisc.VisibleIndex = 3;
            this.clDisc.Width = 200;
            // 
            // beForDisc
            // 
            this.beForDisc.AutoHeight = false;
            this.beForDisc.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            this.beForDisc.Name = "beForDisc";
            this.beForDisc.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor;
            this.beForDisc.ButtonClick += new DevExpress.XtraEditors.Controls.ButtonPressedEventHandler(this.beForDisc_ButtonClick);
            this.beForDisc.DoubleClick += new System.EventHandler(this.beForDisc_DoubleClick);
            // 
            // clState
            // 
            this.clState.Caption = "x";
            this.clState.FieldName = "State";
            this.clState.Name = "clState";
            this.clState.OptionsColumn.ShowInCustomizationForm = false;
            // 
            // cmbHandbooks
            // 
            this.cmbHandbooks.AutoHeight = false;
            this.cmbHandbooks.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.cmbHandbooks.Items.AddRange(new object[] {
            "Кафедры",
            "Факультеты",
            "Филиалы",
            "СправочникВидыРабот"});
            this.cmbHandbooks.Name = "cmbHandbooks";
            this.cmbHandbooks.NullText = "[выберите объект]";
            // 
            // repDate
            // 
            this.repDate.AutoHeight = false;
            this.repDate.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "", -1, true, true, true, editorButtonImageOptions1, new DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), serializableAppearanceObject1, serializableAppearanceObject2, serializableAppearanceObject3, serializableAppearanceObject4, "", null, null, DevExpress.Utils.ToolTipAnchor.Default)});
            this.repDate.CalendarTimeProperties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            this.repDate.Mask.UseMaskAsDisplayFormat = true;
            this.repDate.MinValue = new System.DateTime(1900, 1, 1, 0, 0, 0, 0);
            this.repDate.Name = "repDate";
            // 
            // repCheck
            // 
            this.repCheck.AutoHeight = false;
            this.repCheck.Caption = " ";
            this.repCheck.GlyphAlignment = DevExpress.Utils.HorzAlignment.Near;
            this.repCheck.Name = "repCheck";
            // 
            // lblTitle
            // 
            this.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblTitle.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblTitle.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.lblTitle.ForeColor = System.Drawing.SystemColors.HotTrack;
            this.lblTitle.Location = new System.Drawing.Point(0, 0);
            this.lblTitle.Name = "lblTitle";
            this.lblTitle.Size = new System.Drawing.Size(756, 20);
            this.lblTitle.TabIndex = 4;
            this.lblTitle.Text = "Редактор условий замены объектов в планах";
            this.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // toolStrip1
            // 
            this.toolStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.toolStripLabel2,
            this.tsbType1,
            this.tsbType2,
            this.toolStripSeparator3,
            this.tsbSett,
            this.toolStripSeparator1,
            this.tsbStart,
            this.toolStripSeparator2,
            this.tsbDelRow,
            this.tsbClose});
            this.toolStrip1.Location = new System.Drawing.Point(0, 20);
            this.toolStrip1.Name = "toolStrip1";
            this.toolStrip1.Size = new System.Drawing.Size(756, 25);
            this.toolStrip1.TabIndex = 6;
            this.toolStrip1.Text = "toolStrip1";
            // 
            // toolStripLabel2
            // 
            this.toolStripLabel2.Font = new System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Bold);
            this.toolStripLabel2.ForeColor = System.Drawing.SystemColors.Highlight;
            this.toolStripLabel2.Name = "toolStripLabel2";
            this.toolStripLabel2.Size = new System.Drawing.Size(35, 22);
            this.toolStripLabel2.Text = "ТИП:";
            // 
            // tsbType1
            // 
            this.tsbType1.Checked = true;
            this.tsbType1.CheckState = System.Windows.Forms.CheckState.Checked;
            this.tsbType1.Font = new System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Bold);
            this.tsbType1.ForeColor = System.Drawing.SystemColors.HotTrack;
            this.tsbType1.Image = global::DRANOLOR.Properties.Resources.green_r;
            this.tsbType1.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbType1.Name = "tsbType1";
            this.tsbType1.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.tsbType1.Size = new System.Drawing.Size(143, 22);
            this.tsbType1.Text = "ЗАМЕНА ОБЪЕКТОВ";
            this.tsbType1.ToolTipText = resources.GetString("tsbType1.ToolTipText");
            this.tsbType1.Click += new System.EventHandler(this.tsbType1_Click);
            // 
            // tsbType2
            // 
            this.tsbType2.ForeColor = System.Drawing.SystemColors.HotTrack;
            this.tsbType2.Image = global::DRANOLOR.Properties.Resources.grayR;
            this.tsbType2.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbType2.Name = "tsbType2";
            this.tsbType2.Size = new System.Drawing.Size(144, 22);
            this.tsbType2.Text = "ЗАМЕНА ЗНАЧЕНИЙ";
            this.tsbType2.ToolTipText = resources.GetString("tsbType2.ToolTipText");
            this.tsbType2.Click += new System.EventHandler(this.tsbType2_Click);
            // 
            // toolStripSeparator3
            // 
            this.toolStripSeparator3.Name = "toolStripSeparator3";
            this.toolStripSeparator3.Size = new System.Drawing.Size(6, 25);
            // 
            // tsbSett
            // 
            this.tsbSett.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsbSett.Image = global::DRANOLOR.Properties.Resources._71;
            this.tsbSett.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbSett.Name = "tsbSett";
            this.tsbSett.Size = new System.Drawing.Size(23, 22);
            this.tsbSett.Text = "Дополнительные настройки";
            this.tsbSett.Click += new System.EventHandler(this.tsbSett_Click);
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(6, 25);
            // 
            // tsbStart
            // 
            this.tsbStart.Image = global::DRANOLOR.Properties.Resources.navigate_right;
            this.tsbStart.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.tsbStart.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbStart.Name = "tsbStart";
            this.tsbStart.Size = new System.Drawing.Size(89, 22);
            this.tsbStart.Text = "Выполнить";
            this.tsbStart.Click += new System.EventHandler(this.bStartChange_Click);
            // 
            // toolStripSeparator2
            // 
            this.toolStripSeparator2.Name = "toolStripSeparator2";
            this.toolStripSeparator2.Size = new System.Drawing.Size(6, 25);
            // 
            // tsbDelRow
            // 
            this.tsbDelRow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsbDelRow.Image = global::DRANOLOR.Properties.Resources.cancel;
            this.tsbDelRow.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbDelRow.Name = "tsbDelRow";
            this.tsbDelRow.Size = new System.Drawing.Size(23, 22);
            this.tsbDelRow.Text = "Удалить строку";
            this.tsbDelRow.Click += new System.EventHandler(this.tsbDelRow_Click);
            // 
            // tsbClose
            // 
            this.tsbClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right;
            this.tsbClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsbClose.Image = global::DRANOLOR.Properties.Resources.off;
            this.tsbClose.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbClose.Name = "tsbClose";
            this.tsbClose.Size = new System.Drawing.Size(23, 22);
            this.tsbClose.Text = "Закрыть";
            this.tsbClose.Click += new System.EventHandler(this.bClose_Click);
            // 
            // pSett
            // 
            this.pSett.Controls.Add(this.chkMoveKafToNewFac);
            this.pSett.Controls.Add(this.chkChangeFacInNagr);
            this.pSett.Controls.Add(this.groupControl1);
            this.pSett.Controls.Add(this.chkMovePrepod);
            this.pSett.Controls.Add(this.chkChangeKafInNagr);
            this.pSett.Dock = System.Windows.Forms.DockStyle.Top;
            this.pSett.Location = new System.Drawing.Point(0, 45);
            this.pSett.Name = "pSett";
            this.pSett.Size = new System.Drawing.Size(756, 91);
            this.pSett.TabIndex = 7;
            // 
            // chkMoveKafToNewFac
            // 
            this.chkMoveKafToNewFac.Location = new System.Drawing.Point(3, 67);
            this.chkMoveKafToNewFac.Name = "chkMoveKafToNewFac";
            this.chkMoveKafToNewFac.Properties.AutoWidth = true;
            this.chkMoveKafToNewFac.Properties.Caption = "При замене факультета переносить его кафедры в новый факультет";
            this.chkMoveKafToNewFac.Size = new System.Drawing.Size(379, 19);
            this.chkMoveKafToNewFac.TabIndex = 5;
            // 
            // chkChangeFacInNagr
            // 
            this.chkChangeFacInNagr.Location = new System.Drawing.Point(3, 45);
            this.chkChangeFacInNagr.Name = "chkChangeFacInNagr";
            this.chkChangeFacInNagr.Properties.AutoWidth = true;
            this.chkChangeFacInNagr.Properties.Caption = "При замене факультета делать перезакрепление в нагрузке, учебных группах и ведомо" +
    "стях";
            this.chkChangeFacInNagr.Size = new System.Drawing.Size(501, 19);
            this.chkChangeFacInNagr.TabIndex = 4;
            // 
            // groupControl1
            // 
            this.groupControl1.Controls.Add(this.rbNone);
            this.groupControl1.Controls.Add(this.rbReplace);
            this.groupControl1.Controls.Add(this.rbSumm);
            this.groupControl1.Location = new System.Drawing.Point(570, 5);
            this.groupControl1.Name = "groupControl1";
            this.groupControl1.Size = new System.Drawing.Size(183, 52);
            this.groupControl1.TabIndex = 3;
            this.groupControl1.Text = "При односторонней замене видов работ, если конечный вид работ есть в плане";
            this.toolTip1.SetToolTip(this.groupControl1, "Под односторонней заменой понимается замена вида работ А на Б, когда вид Б не з" +
        "аменяется на какой-либо другой. ");
            this.groupControl1.Visible = false;
            // 
            // rbNone
            // 
            this.rbNone.AutoSize = true;
            this.rbNone.Location = new System.Drawing.Point(304, 25);
            this.rbNone.Name = "rbNone";
            this.rbNone.Size = new System.Drawing.Size(162, 17);
            this.rbNone.TabIndex = 2;
            this.rbNone.Text = "оставить имеющиеся часы";
            this.rbNone.UseVisualStyleBackColor = true;
            // 
            // rbReplace
            // 
            this.rbReplace.AutoSize = true;
            this.rbReplace.Location = new System.Drawing.Point(132, 25);
            this.rbReplace.Name = "rbReplace";
            this.rbReplace.Size = new System.Drawing.Size(162, 17);
            this.rbReplace.TabIndex = 1;
            this.rbReplace.Text = "заменить имеющиеся часы";
            this.rbReplace.UseVisualStyleBackColor = true;
            // 
            // rbSumm
            // 
            this.rbSumm.AutoSize = true;
            this.rbSumm.Checked = true;
            this.rbSumm.Location = new System.Drawing.Point(5, 25);
            this.rbSumm.Name = "rbSumm";
            this.rbSumm.Size = new System.Drawing.Size(118, 17);
            this.rbSumm.TabIndex = 0;
            this.rbSumm.TabStop = true;
            this.rbSumm.Text = "суммировать часы";
            this.rbSumm.UseVisualStyleBackColor = true;
            // 
            // chkMovePrepod
            // 
            this.chkMovePrepod.Location = new System.Drawing.Point(3, 24);
            this.chkMovePrepod.Name = "chkMovePrepod";
            this.chkMovePrepod.Properties.AutoWidth = true;
            this.chkMovePrepod.Properties.Caption = "При замене кафедры перенести всех её преподавателей (рекомендуется ТОЛЬКО при ре" +
    "структуризации)";
            this.chkMovePrepod.Size = new System.Drawing.Size(566, 19);
            this.chkMovePrepod.TabIndex = 1;
            // 
            // chkChangeKafInNagr
            // 
            this.chkChangeKafInNagr.Location = new System.Drawing.Point(3, 3);
            this.chkChangeKafInNagr.Name = "chkChangeKafInNagr";
            this.chkChangeKafInNagr.Properties.AutoWidth = true;
            this.chkChangeKafInNagr.Properties.Caption = "При замене кафедры делать перезакрепление в нагрузке";
            this.chkChangeKafInNagr.Size = new System.Drawing.Size(319, 19);
            this.chkChangeKafInNagr.TabIndex = 0;
            // 
            // ucChangeObjects
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.gcChngObj);
            this.Controls.Add(this.pSett);
            this.Controls.Add(this.toolStrip1);
            this.Controls.Add(this.lblTitle);
            this.Name = "ucChangeObjects";
            this.Size = new System.Drawing.Size(756, 459);
            this.Load += new System.EventHandler(this.ucChangeObjects_Load);
            ((System.ComponentModel.ISupportInitialize)(this.gcChngObj)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvChngObj)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.beObject1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.beObject2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.beForDisc)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.cmbHandbooks)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repDate.CalendarTimeProperties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repCheck)).EndInit();
            this.toolStrip1.ResumeLayout(false);
            this.toolStrip1.PerformLayout();
            this.pSett.ResumeLayout(false);
            this.pSett.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.chkMoveKafToNewFac.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkChangeFacInNagr.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.groupControl1)).EndInit();
            this.groupControl1.ResumeLayout(false);
            this.groupControl1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.chkMovePrepod.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkChangeKafInNagr.Properties)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        /// <summary>
        /// Settings that the owner reads; their panel is hidden on Load and toggled by tsbSett, and
        /// is available only in mode 0.
        /// </summary>
        public bool ChangeKafInNagr { get { return chkChangeKafInNagr.Checked; } }
        public bool MovePrepod { get { return chkMovePrepod.Checked; } }
        public bool ChangeFakInGroupAndNagr { get { return chkChangeFacInNagr.Checked; } }
        public bool MoveKafToNewFac { get { return chkMoveKafToNewFac.Checked; } }
        /// <summary>
        /// 1 when summing hours is chosen (the initial choice), -1 for replacing, 0 for keeping
        /// them; the group holding these buttons is created hidden.
        /// </summary>
        public int ChangeVZMode { get { return (rbSumm.Checked ? 1 : (rbReplace.Checked ? -1 : 0)); } }
        /// <summary>
        /// 0 for object replacement, 1 for value replacement; starts at 0 and is changed only by
        /// the two type buttons.
        /// </summary>
        public int TypeOp { get; private set; }

        /// <summary>
        /// Builds a new two-row table on each read; it is read only when riYesNo is first created.
        /// </summary>
        private DataTable YesNoDT { get {
            DataTable dt = new DataTable();
            dt.Columns.Add("value", typeof(string));
            dt.Rows.Add("Да");
            dt.Rows.Add("Нет");
            return dt;
        } }
        /// <summary>
        /// Yes/no lookup for the seven-day parameter, created on first use in CustomRowCellEdit and
        /// reused after that.
        /// </summary>
        private RepositoryItem riYesNo;
        /// <summary>
        /// Owner callback that performs the replacements; when it is not set, StartOp shows an
        /// error instead.
        /// </summary>
        public delegate void StartOperation(List<clsChangeObj> lstO, int typeop);
        public StartOperation Start;
        public delegate void CloseForm();
        /// <summary>
        /// Owner callback for the close button; when it is unset, the button shows the same error.
        /// </summary>
        public CloseForm Close;


        /// <summary>
        /// TypeOp is still 0 here, so the control opens in object replacement mode with an empty
        /// table.
        /// </summary>
        public ucChangeObjects()
        {
            InitializeComponent();
            RunDesigner();
        }

        /// <summary>
        /// Mode 0 shows the type, both values and the discipline column at indexes 0 to 3; mode 1
        /// shows only the parameter and the value, at 0 and 1.
        /// </summary>
        private void RunDesigner()
        {
            int c = 0;
            clObjT.VisibleIndex = c;
            if (TypeOp == 0)
                clObj1.VisibleIndex = ++c;
            else
                clObj1.Visible = false;
            clObj2.VisibleIndex = ++c;
            if (TypeOp == 0)
                clDisc.VisibleIndex = ++c;
            else
                clDisc.Visible = false;

            // The type column becomes a lookup over FillTypeDT that stores the table or parameter
            // name and shows its caption.
            clObjT.ColumnEdit = Global.GetBaseLookUp(FillTypeDT(), "Таблица", "Отображать");
            clObjT.Caption = TypeOp == 0 ? "Объект" : "Параметр";
            clObj2.Caption = (TypeOp == 0 ? "Конечное з" : "З")  + "начение";
            // In mode 1 the value is typed as plain text, unless CustomRowCellEdit supplies a date
            // or yes/no editor for that row.
            clObj2.ColumnEdit = TypeOp == 0 ? beObject2 : (RepositoryItem)null;
            tsbSett.Visible = TypeOp == 0;
            if(pSett.Visible && TypeOp == 1)
                pSett.Visible = false;

            // A new empty table replaces any earlier one, which is why the type buttons ask for
            // confirmation before switching.
            DataTable dt = new DataTable();
            dt.Columns.Add("ObjectType", typeof(string));
            dt.Columns.Add("ObjectIdCl", typeof(string));
            dt.Columns.Add("ObjectID1", typeof(int));
            dt.Columns.Add("ObjectID2", typeof(int));
            dt.Columns.Add("ObjectName1", typeof(string));
            dt.Columns.Add("ObjectName2", typeof(string));
            dt.Columns.Add("DiscID", typeof(int));
            dt.Columns.Add("DiscName", typeof(string));
            // 1 marks a row rejected by the last run; 0 or null means pending or accepted.
            dt.Columns.Add("State", typeof(int));
            gcChngObj.DataSource = dt;

        }


        /// <summary>
        /// Choices for the type column: directory tables in mode 0, plan parameter names in mode 1,
        /// each with a caption; any other TypeOp gives an empty table.
        /// </summary>
        private DataTable FillTypeDT()
        {
            DataTable DT = new DataTable();
            DT.Columns.Add("Таблица", typeof(string));
            DT.Columns.Add("Отображать", typeof(string));
            if (TypeOp == 0)
            {
                DT.Rows.Add("Кафедры", "Кафедра");
                DT.Rows.Add("СправочникВидыРабот", "Вид работ");
                DT.Rows.Add("Факультеты", "Факультет/институт/отдел");
                DT.Rows.Add("Филиалы", "Вуз/филиал");
                DT.Rows.Add("ДолжностныеЛица", "Должностные лица");
            }
            else if (TypeOp == 1)
            {
                DT.Rows.Add("План", "Вид плана");
                DT.Rows.Add("Министерство", "Министерство");
                DT.Rows.Add("ПланОдобрен", "Одобрен (текст)");
                DT.Rows.Add("ОдобренДата", "Одобрен (дата)");
                DT.Rows.Add("ОдобренДок", "Одобрен (протокол)");
                DT.Rows.Add("ГодНачалаПодготовки", "Год начала подготовки");
                DT.Rows.Add("IsSevenDaysInLastWeekGYP", "Считать 52-ю неделю из расчета 7 дней");
            }

            return DT;
        }

        private bool HasInDT(string stype)
        {
            // With no table bound, nothing counts as present.
            if (gcChngObj.DataSource == null) return false;
            return (gcChngObj.DataSource as DataTable).Select(string.Format("ObjectType = '{0}'", stype)).Length != 0;
        }

        /// <summary>
        /// Начало процесса замены в базе
        /// </summary>
        private void StartOp()
        {
            // Commits the open cell editor and the current row, so the last change is part of the
            // run.
            gvChngObj.CloseEditor();
            gvChngObj.UpdateCurrentRow();

            List<clsChangeObj> lstOb = new List<clsChangeObj>();
            DataRow dr = null;
            clsChangeObj o = null;
            int check = 0;
            DialogResult res = DialogResult.OK;
            for (int i = 0; i < gvChngObj.DataRowCount; i++)
            {
                dr = gvChngObj.GetDataRow(i);
                // In mode 1 the typed text in ObjectName2 is the new value in place of ObjectID2;
                // a missing discipline becomes 0.
                o = new clsChangeObj(dr["ObjectType"].ToString(), dr["ObjectIdCl"].ToString(), dr["ObjectID1"], TypeOp == 1 ? dr["ObjectName2"] : dr["ObjectID2"], dr.IsNull("DiscID") ? 0 : (int)dr["DiscID"], dr["DiscName"].ToString());

                // A row for which IsCorrect returns 0 is rejected; -1 is the case that the message
                // below calls replacing with an empty value.
                if (o.IsCorrect() == 0)
                    dr["State"] = 1;
                else
                {
                    if (o.IsCorrect() == -1)
                    {
                        // The question is asked once per run. Yes accepts every later -1 row and
                        // No rejects them. Cancel returns before Start, keeping the States already
                        // written.
                        if (check == 0)
                        {
                            res = MessageBox.Show("Обнаружено условие замены на пустое значение. Вы действительно хотите выполнять такие замены?\r\nДа - я хочу выполнять такие замены\r\nНет - это ошибочные условия, их нужно искючить\r\nОтмена - прервать операцию для устранения проблем", "Уточнение", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning);
                            if (res == DialogResult.Cancel)
                                return;
                            else if (res == DialogResult.Yes)
                                check = 1;
                            else
                                check = -1;
                        }
                    }


                    // For a pair of work types, both are looked up in a newly built workspace to
                    // compare their КодТипРабот.
                    if (o.ObjectName == "СправочникВидыРабот" && o.ObjectID1 != DBNull.Value && o.ObjectID2 != DBNull.Value)
                    {
                        SOLBEFEN.clsWorkSpace ws = new SOLBEFEN.clsWorkSpace(true, 0, 0, "", "", "", false, null);
                        SOLBEFEN.dsSOLBEFEN.СправочникВидыРаботRow t1 = ws.plds.СправочникВидыРабот.FindByКод((int)o.ObjectID1);
                        SOLBEFEN.dsSOLBEFEN.СправочникВидыРаботRow t2 = ws.plds.СправочникВидыРабот.FindByКод((int)o.ObjectID2);

                        if (t1 != null && t2 != null)
                        {
                            // If either code is null, 7 or 8 and the two codes differ as text, the
                            // row is skipped with a warning: 3 and 4 pass, 7 and 7 pass, 7 and 3
                            // is skipped.
                            if (t1.IsКодТипРаботNull() || t2.IsКодТипРаботNull() || t1.КодТипРабот == 8 || t2.КодТипРабот == 8 || t1.КодТипРабот == 7 || t2.КодТипРабот == 7)
                                if (t1["КодТипРабот"].ToString() != t2["КодТипРабот"].ToString())
                                {
                                    MessageBox.Show(string.Format("Обнаружено условие замены вида работ на форму контроля, что может привести к повреждению данных. Условие пропущено!", dr["ObjectName1"], dr["ObjectName2"]), "Внимание", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                    dr["State"] = 1;
                                    continue;
                                }


                        }
                    }

                    // Accepted rows return 1, or return -1 after a Yes answer; every other row
                    // gets State 1.
                    if (o.IsCorrect() == 1 || (o.IsCorrect() == -1 && check == 1))
                    {
                        dr["State"] = 0;
                        lstOb.Add(o);
                    }
                    else
                        dr["State"] = 1;
                }

            }

            // A work-type condition is OneWay unless another accepted work-type condition starts
            // from its target: with A to B and B to C, A to B is not one-way and B to C is.
            foreach (clsChangeObj clCO in lstOb)
            {
                if (clCO.ObjectName == "СправочникВидыРабот" && clCO.ObjectID2 != null)
                {
                    clCO.OneWay = true;

                    foreach (clsChangeObj clCO2 in lstOb)
                    {
                        if (clCO2.ObjectName == "СправочникВидыРабот" && object.Equals(clCO2.ObjectID1, clCO.ObjectID2))
                        {
                            clCO.OneWay = false;
                            break;
                        }
                    }
                }
            }

            if (Start == null)
            {
                MessageBox.Show("Не задана точка входа в операцию! Операция невозможна, обратитесь к разработчикам.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return;
            }

            // Passes only the accepted conditions, which may be an empty list, together with the
            // current mode.
            Start.Invoke(lstOb, TypeOp);
        }



        private void bClose_Click(object sender, EventArgs e)
        {
            if (Close == null)
            {
                MessageBox.Show("Не задана точка входа в операцию! Операция невозможна, обратитесь к разработчикам.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return;
            }
            Close.Invoke();
        }

        private void bStartChange_Click(object sender, EventArgs e) { StartOp(); }

        private void tsbDelRow_Click(object sender, EventArgs e)
        {
            // With no selection and a focused row handle above 0, that row is selected so the
            // button acts on it.
            if (gvChngObj.SelectedRowsCount == 0 && gvChngObj.FocusedRowHandle > 0)
                gvChngObj.SelectRow(gvChngObj.FocusedRowHandle);

            if (gvChngObj.SelectedRowsCount == 0) return;

            if (MessageBox.Show("Вы уверены, что хотите удалить выбранные строки?", "Запрос", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) == DialogResult.OK)
            {
                if (gvChngObj.SelectedRowsCount == 0) return;
                gvChngObj.DeleteSelectedRows();
            }
        }
        private void gvChngObj_CellValueChanging(object sender, DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs e)
        {
            DataRow dr = gvChngObj.GetFocusedDataRow();
            if (dr == null) return;
            // Changing the type clears both chosen values, because their IDs belong to the old
            // table; the discipline is kept.
            if (gvChngObj.FocusedColumn.FieldName == "ObjectType" && e.Value.ToString() != dr["ObjectType"].ToString())
            {
                dr["ObjectName1"] = DBNull.Value;
                dr["ObjectID1"] = DBNull.Value;
                dr["ObjectName2"] = DBNull.Value;
                dr["ObjectID2"] = DBNull.Value;
            }
            // Any edit clears the rejected mark until the next run.
            dr["State"] = 0;

        }

        /// <summary>
        /// открывает выбор объекта при нажатии кнопки в редакторе ячейки
        /// </summary>
        private void beObject_ButtonClick(object sender, DevExpress.XtraEditors.Controls.ButtonPressedEventArgs e)
        {
            SelectObject();

        }
        private void beObject_DoubleClick(object sender, EventArgs e)
        {
            SelectObject();
        }

        /// <summary>
        /// Opens frmObjList for the table named by the row's type and stores the first returned row
        /// on the side of the focused column. ObjectIdCl records which key column the ID came from.
        /// </summary>
        private void SelectObject()
        {
            DataRow dr = gvChngObj.GetFocusedDataRow();
            if (dr == null) return;
            frmObjList frm = new frmObjList(dr["ObjectType"].ToString());
            if (frm.ShowDialog() == DialogResult.OK)
            {
                DataRow[] drRows = frm.GetObject();
                for (int i = 0; i < drRows.Length; i++)
                {
                    DataRow dr1 = drRows[i];
                    dr["ObjectIdCl"] = frm.ClID;
                    if (gvChngObj.FocusedColumn.FieldName == "ObjectName1")
                    {
                        dr["ObjectName1"] = dr1[frm.ClName];
                        dr["ObjectID1"] = dr1[frm.ClID];
                        break;
                    }
                    else
                    {
                        dr["ObjectName2"] = dr1[frm.ClName];
                        dr["ObjectID2"] = dr1[frm.ClID];
                        break;
                    }
                }
                // Resets the rejected mark and pushes the changed row to the grid.
                dr["State"] = 0;
                gvChngObj.UpdateCurrentRow();
            }
        }

        private void beForDisc_ButtonClick(object sender, DevExpress.XtraEditors.Controls.ButtonPressedEventArgs e)
        {
            SelectDisc();
        }

        private void beForDisc_DoubleClick(object sender, EventArgs e)
        {
            SelectDisc();
        }


        /// <summary>
        /// Выбор дисциплины. Только если объект - кафедра или виды работ
        /// </summary>
        private void SelectDisc()
        {
            DataRow dr = gvChngObj.GetFocusedDataRow();
            if (dr == null) return;
            // Disciplines apply only to department and work-type rows; RowCellStyle greys this
            // cell for every other type.
            if (dr["ObjectType"].ToString() != "Кафедры" && dr["ObjectType"].ToString() != "СправочникВидыРабот") return;

            frmObjList frm = new frmObjList("ПланыДисциплины");
            if (frm.ShowDialog() == DialogResult.OK)
            {
                DataRow[] drRows = frm.GetObject();
                for (int i = 0; i < drRows.Length; i++)
                {
                    DataRow dr1 = drRows[i];
                    dr["DiscId"] = dr1[frm.ClID];
                    dr["DiscName"] = dr1[frm.ClName];
                    // Only the first returned record is used.
                    break;
                }
                gvChngObj.UpdateCurrentRow();
            }
        }

        private void tsbSett_Click(object sender, EventArgs e)
        {
            pSett.Visible = !pSett.Visible;
        }

        private void ucChangeObjects_Load(object sender, EventArgs e)
        {
            pSett.Visible = false;
        }

        private void gvChngObj_RowCellStyle(object sender, DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs e)
        {
            DataRow dr = gvChngObj.GetDataRow(e.RowHandle);
            if (dr == null) return;
            if (e.Column.FieldName == "DiscName")
                e.Appearance.BackColor = dr["ObjectType"].ToString() == "Кафедры" || dr["ObjectType"].ToString() == "СправочникВидыРабот" ? Color.White : Color.LightGray;

        }

        private void gvChngObj_ShowingEditor(object sender, System.ComponentModel.CancelEventArgs e)
        {
            DataRow dr = gvChngObj.GetFocusedDataRow();
            // On the new-item row only the type column can be edited, and in any row the other
            // columns stay locked until a type is chosen.
            if (dr == null && gvChngObj.FocusedColumn.FieldName != "ObjectType")
            {
                e.Cancel = true;
                return;
            }
            if (dr == null) return;

            if (gvChngObj.FocusedColumn.FieldName != "ObjectType" && Convert.IsDBNull(dr["ObjectType"]))
                e.Cancel = true;
        }

        private void gvChngObj_ShownEditor(object sender, EventArgs e)
        {
            // In mode 1 the type lookup is limited to parameters not used by any row, so each
            // parameter appears once. For example, with a ГодНачалаПодготовки row present the
            // filter gains Таблица <> 'ГодНачалаПодготовки'.
            if (this.TypeOp == 1 && gvChngObj.FocusedColumn.FieldName == "ObjectType")
            {
                DataTable DT = FillTypeDT();
                DataView dv = new DataView(DT); ;
                foreach (DataRow dr in DT.Rows)
                {
                    if (dr["Таблица"].ToString() != "Согласовано" && HasInDT(dr["Таблица"].ToString()))
                        dv.RowFilter += (dv.RowFilter != "" ? " AND " : "") + "Таблица <> '" + dr["Таблица"].ToString() + "'";
                }

                if (gvChngObj.ActiveEditor != null && gvChngObj.ActiveEditor is LookUpEdit)
                {
                    (gvChngObj.ActiveEditor as LookUpEdit).Properties.DataSource = null;
                    (gvChngObj.ActiveEditor as LookUpEdit).Properties.DataSource = dv;
                }
            }
        }


        private void gvChngObj_CustomRowCellEdit(object sender, DevExpress.XtraGrid.Views.Grid.CustomRowCellEditEventArgs e)
        {
            if (this.TypeOp == 1)
            {
                DataRow dr = gvChngObj.GetDataRow(e.RowHandle);
                // Per-row editor for the value column in mode 1: a date editor for ОдобренДата,
                // the yes/no lookup for IsSevenDaysInLastWeekGYP, and the default text editor
                // otherwise.
                if (dr != null && e.Column.FieldName == "ObjectName2" && dr["ObjectType"].ToString() == "ОдобренДата")
                    e.RepositoryItem = repDate;
                else if (dr != null && e.Column.FieldName == "ObjectName2" && dr["ObjectType"].ToString() == "IsSevenDaysInLastWeekGYP")
                    e.RepositoryItem = riYesNo ?? (riYesNo = Global.GetBaseLookUp(YesNoDT, "value", "value"));
            }
        }

        /// <summary>
        /// Переключение режимов мастера
        /// </summary>
        private void tsbType1_Click(object sender, EventArgs e)
        {
            // Does nothing in the current mode, and asks first when rows exist, since RunDesigner
            // discards them.
            if (this.TypeOp == 0) return;
            if (gvChngObj.DataRowCount > 0 && XtraMessageBox.Show("В списке имеется информация, которая будет очищена при смене типа операции! Вы точно хотите сменить тип?", "Внимание!", 
                MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
            {
                return;
            }
            this.TypeOp = 0;
            this.SetTypeButtonStyle();
            this.RunDesigner();
        }

        private void tsbType2_Click(object sender, EventArgs e)
        {
            if (this.TypeOp == 1) return;
            if (gvChngObj.DataRowCount > 0 && XtraMessageBox.Show("В списке имеется информация, которая будет очищена при смене типа операции! Вы точно хотите сменить тип?", "Внимание!", 
                MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
            {
                return;
            }
            this.TypeOp = 1;
            this.SetTypeButtonStyle();
            this.RunDesigner();
        }

        private void SetTypeButtonStyle()
        {
            // Bold font, the green image and the checked state mark the button of the active mode.
            this.tsbType1.Font = new System.Drawing.Font(this.tsbType1.Font, this.TypeOp == 0 ? System.Drawing.FontStyle.Bold : System.Drawing.FontStyle.Regular);
            this.tsbType2.Font = new System.Drawing.Font(this.tsbType2.Font, this.TypeOp == 1 ? System.Drawing.FontStyle.Bold : System.Drawing.FontStyle.Regular);

            this.tsbType1.Image = (this.TypeOp == 0 ? Properties.Resources.green_r : Properties.Resources.grayR);
            this.tsbType2.Image = (this.TypeOp == 1 ? Properties.Resources.green_r : Properties.Resources.grayR);

            this.tsbType1.Checked = (this.TypeOp == 0);
            this.tsbType2.Checked = (this.TypeOp == 1);
        }

        #region
        internal DevExpress.XtraGrid.GridControl gcChngObj;
        internal DevExpress.XtraGrid.Views.Grid.GridView gvChngObj;
        private DevExpress.XtraGrid.Columns.GridColumn clObjT;
        private DevExpress.XtraGrid.Columns.GridColumn clObj1;
        private DevExpress.XtraGrid.Columns.GridColumn clObj2;
        private DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit beObject1;
        private DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit beObject2;
        private Label lblTitle;
        private DevExpress.XtraEditors.Repository.RepositoryItemComboBox cmbHandbooks;
        private ToolStrip toolStrip1;
        private ToolStripButton tsbStart;
        private ToolStripSeparator toolStripSeparator1;
        private ToolStripButton tsbDelRow;
        private ToolStripButton tsbClose;
        private ToolStripButton tsbSett;
        private ToolStripSeparator toolStripSeparator2;
        private Panel pSett;
        private DevExpress.XtraEditors.CheckEdit chkMovePrepod;
        private DevExpress.XtraEditors.CheckEdit chkChangeKafInNagr;
        private DevExpress.XtraEditors.GroupControl groupControl1;
        private RadioButton rbNone;
        private RadioButton rbReplace;
        private RadioButton rbSumm;
        private ToolTip toolTip1;
        private DevExpress.XtraGrid.Columns.GridColumn clDisc;
        private DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit beForDisc;
        private ToolStripSeparator toolStripSeparator3;
        private ToolStripLabel toolStripLabel2;
        private DevExpress.XtraEditors.Repository.RepositoryItemDateEdit repDate;
        private ToolStripButton tsbType1;
        private ToolStripButton tsbType2;
        private DevExpress.XtraEditors.CheckEdit chkChangeFacInNagr;
        private DevExpress.XtraEditors.CheckEdit chkMoveKafToNewFac;
        private DevExpress.XtraGrid.Columns.GridColumn clState;
        private DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit repCheck;
        #endregion



    }
}
