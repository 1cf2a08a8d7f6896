namespace DRANOLOR.ucontrols
{
    partial class ucKP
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
            this.gcKP = new DevExpress.XtraGrid.GridControl();
            this.gvKP = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.ID_Col = new DevExpress.XtraGrid.Columns.GridColumn();
            this.IDNewHours_Col = new DevExpress.XtraGrid.Columns.GridColumn();
            this.IDObject_Col = new DevExpress.XtraGrid.Columns.GridColumn();
            this.IDParent_Col = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemLookUpEditParent = new DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit();
            this.NameObj_Col = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemMemoEditKP_KR = new DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit();
            this.IDVidR_Col = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemLookUpEditKP_KR = new DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit();
            this.IDCourse_Col = new DevExpress.XtraGrid.Columns.GridColumn();
            this.IDImestr_Col = new DevExpress.XtraGrid.Columns.GridColumn();
            this.CodeKaf_Col = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemLookUpEditKafN = new DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit();
            this.CountStud_Col = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn4 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemMemoEdit8 = new DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit();
            this.gridView3 = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.ucLockScreen1 = new DRANOLOR.ucontrols.ucLockScreen();
            ((System.ComponentModel.ISupportInitialize)(this.gcKP)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvKP)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemLookUpEditParent)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemMemoEditKP_KR)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemLookUpEditKP_KR)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemLookUpEditKafN)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemMemoEdit8)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridView3)).BeginInit();
            this.SuspendLayout();
            // 
            // gcKP
            // 
            this.gcKP.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gcKP.Location = new System.Drawing.Point(0, 0);
            this.gcKP.MainView = this.gvKP;
            this.gcKP.MinimumSize = new System.Drawing.Size(649, 100);
            this.gcKP.Name = "gcKP";
            this.gcKP.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.RepositoryItemLookUpEditKP_KR,
            this.RepositoryItemMemoEditKP_KR,
            this.RepositoryItemLookUpEditKafN,
            this.RepositoryItemMemoEdit8,
            this.RepositoryItemLookUpEditParent});
            this.gcKP.Size = new System.Drawing.Size(667, 419);
            this.gcKP.TabIndex = 49;
            this.gcKP.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvKP,
            this.gridView3});
            // 
            // gvKP
            // 
            this.gvKP.Appearance.FixedLine.BackColor = System.Drawing.Color.DarkGray;
            this.gvKP.Appearance.FixedLine.Options.UseBackColor = true;
            this.gvKP.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(212)))), ((int)(((byte)(255)))), ((int)(((byte)(212)))));
            this.gvKP.Appearance.FocusedCell.Options.UseBackColor = true;
            this.gvKP.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(169)))), ((int)(((byte)(240)))), ((int)(((byte)(250)))));
            this.gvKP.Appearance.GroupRow.BackColor2 = System.Drawing.Color.FromArgb(((int)(((byte)(244)))), ((int)(((byte)(254)))), ((int)(((byte)(255)))));
            this.gvKP.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black;
            this.gvKP.Appearance.GroupRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvKP.Appearance.GroupRow.Options.UseBackColor = true;
            this.gvKP.Appearance.GroupRow.Options.UseForeColor = true;
            this.gvKP.Appearance.GroupRow.Options.UseTextOptions = true;
            this.gvKP.Appearance.GroupRow.TextOptions.Trimming = DevExpress.Utils.Trimming.None;
            this.gvKP.Appearance.GroupRow.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.gvKP.Appearance.HeaderPanel.BackColor = System.Drawing.Color.Linen;
            this.gvKP.Appearance.HeaderPanel.Options.UseBackColor = true;
            this.gvKP.Appearance.HeaderPanel.Options.UseTextOptions = true;
            this.gvKP.Appearance.HeaderPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gvKP.Appearance.HeaderPanel.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gvKP.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray;
            this.gvKP.Appearance.HorzLine.Options.UseBackColor = true;
            this.gvKP.Appearance.VertLine.BackColor = System.Drawing.Color.Gray;
            this.gvKP.Appearance.VertLine.Options.UseBackColor = true;
            this.gvKP.AppearancePrint.GroupRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(230)))), ((int)(((byte)(230)))), ((int)(((byte)(225)))));
            this.gvKP.AppearancePrint.GroupRow.Options.UseBackColor = true;
            this.gvKP.AppearancePrint.GroupRow.Options.UseTextOptions = true;
            this.gvKP.AppearancePrint.GroupRow.TextOptions.Trimming = DevExpress.Utils.Trimming.None;
            this.gvKP.AppearancePrint.GroupRow.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.gvKP.AppearancePrint.HeaderPanel.BackColor = System.Drawing.Color.White;
            this.gvKP.AppearancePrint.HeaderPanel.Options.UseBackColor = true;
            this.gvKP.AppearancePrint.Preview.BackColor = System.Drawing.Color.White;
            this.gvKP.AppearancePrint.Preview.Options.UseBackColor = true;
            this.gvKP.AppearancePrint.Row.BackColor = System.Drawing.Color.White;
            this.gvKP.AppearancePrint.Row.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.gvKP.AppearancePrint.Row.Options.UseBackColor = true;
            this.gvKP.AppearancePrint.Row.Options.UseFont = true;
            this.gvKP.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.ID_Col,
            this.IDNewHours_Col,
            this.IDObject_Col,
            this.IDParent_Col,
            this.NameObj_Col,
            this.IDVidR_Col,
            this.IDCourse_Col,
            this.IDImestr_Col,
            this.CodeKaf_Col,
            this.CountStud_Col,
            this.GridColumn4});
            this.gvKP.GridControl = this.gcKP;
            this.gvKP.GroupCount = 2;
            this.gvKP.GroupFormat = "[#image]{1} {2}";
            this.gvKP.Name = "gvKP";
            this.gvKP.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown;
            this.gvKP.OptionsNavigation.EnterMoveNextColumn = true;
            this.gvKP.OptionsPrint.AutoWidth = false;
            this.gvKP.OptionsPrint.UsePrintStyles = true;
            this.gvKP.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.gvKP.OptionsSelection.EnableAppearanceFocusedRow = false;
            this.gvKP.OptionsSelection.MultiSelect = true;
            this.gvKP.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect;
            this.gvKP.OptionsView.AllowCellMerge = true;
            this.gvKP.OptionsView.RowAutoHeight = true;
            this.gvKP.OptionsView.ShowGroupPanel = false;
            this.gvKP.RowHeight = 20;
            this.gvKP.SortInfo.AddRange(new DevExpress.XtraGrid.Columns.GridColumnSortInfo[] {
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.IDParent_Col, DevExpress.Data.ColumnSortOrder.Ascending),
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.NameObj_Col, DevExpress.Data.ColumnSortOrder.Ascending),
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.IDCourse_Col, DevExpress.Data.ColumnSortOrder.Ascending),
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.IDImestr_Col, DevExpress.Data.ColumnSortOrder.Ascending)});
            this.gvKP.CustomDrawCell += new DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventHandler(this.gvKP_CustomDrawCell);
            this.gvKP.RowCellStyle += new DevExpress.XtraGrid.Views.Grid.RowCellStyleEventHandler(this.gvKP_RowCellStyle);
            this.gvKP.CalcRowHeight += new DevExpress.XtraGrid.Views.Grid.RowHeightEventHandler(this.gvKP_CalcRowHeight);
            this.gvKP.ShowingEditor += new System.ComponentModel.CancelEventHandler(this.gvKP_ShowingEditor);
            this.gvKP.CellValueChanged += new DevExpress.XtraGrid.Views.Base.CellValueChangedEventHandler(this.gvKP_CellValueChanged);
            this.gvKP.CustomColumnDisplayText += new DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventHandler(this.gvKP_CustomColumnDisplayText);
            this.gvKP.ValidatingEditor += new DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventHandler(this.gvKP_ValidatingEditor);
            // 
            // ID_Col
            // 
            this.ID_Col.Caption = "-";
            this.ID_Col.FieldName = "Код";
            this.ID_Col.Name = "ID_Col";
            // 
            // IDNewHours_Col
            // 
            this.IDNewHours_Col.Caption = "GridColumn4";
            this.IDNewHours_Col.FieldName = "КодПланыНовыеЧасы";
            this.IDNewHours_Col.Name = "IDNewHours_Col";
            // 
            // IDObject_Col
            // 
            this.IDObject_Col.Caption = "GridColumn4";
            this.IDObject_Col.FieldName = "КодОбъекта";
            this.IDObject_Col.Name = "IDObject_Col";
            // 
            // IDParent_Col
            // 
            this.IDParent_Col.Caption = " ";
            this.IDParent_Col.ColumnEdit = this.RepositoryItemLookUpEditParent;
            this.IDParent_Col.FieldName = "КодРодителя";
            this.IDParent_Col.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.Value;
            this.IDParent_Col.Name = "IDParent_Col";
            // 
            // RepositoryItemLookUpEditParent
            // 
            this.RepositoryItemLookUpEditParent.AutoHeight = false;
            this.RepositoryItemLookUpEditParent.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.RepositoryItemLookUpEditParent.Columns.AddRange(new DevExpress.XtraEditors.Controls.LookUpColumnInfo[] {
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Код", "Name1", 20, DevExpress.Utils.FormatType.None, "", false, DevExpress.Utils.HorzAlignment.Default),
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("КодРодителя", "Name2", 20, DevExpress.Utils.FormatType.None, "", false, DevExpress.Utils.HorzAlignment.Default),
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Дисциплина", "Name5")});
            this.RepositoryItemLookUpEditParent.Name = "RepositoryItemLookUpEditParent";
            this.RepositoryItemLookUpEditParent.NullText = "";
            this.RepositoryItemLookUpEditParent.ShowFooter = false;
            this.RepositoryItemLookUpEditParent.ShowHeader = false;
            // 
            // NameObj_Col
            // 
            this.NameObj_Col.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(224)))), ((int)(((byte)(224)))), ((int)(((byte)(224)))));
            this.NameObj_Col.AppearanceCell.Options.UseBackColor = true;
            this.NameObj_Col.AppearanceCell.Options.UseTextOptions = true;
            this.NameObj_Col.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            this.NameObj_Col.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.NameObj_Col.Caption = "Дисциплина/модуль";
            this.NameObj_Col.ColumnEdit = this.RepositoryItemMemoEditKP_KR;
            this.NameObj_Col.FieldName = "Название";
            this.NameObj_Col.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.Value;
            this.NameObj_Col.Name = "NameObj_Col";
            this.NameObj_Col.OptionsColumn.AllowEdit = false;
            this.NameObj_Col.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.True;
            this.NameObj_Col.OptionsColumn.FixedWidth = true;
            this.NameObj_Col.Width = 350;
            // 
            // RepositoryItemMemoEditKP_KR
            // 
            this.RepositoryItemMemoEditKP_KR.Appearance.Options.UseTextOptions = true;
            this.RepositoryItemMemoEditKP_KR.Appearance.TextOptions.Trimming = DevExpress.Utils.Trimming.None;
            this.RepositoryItemMemoEditKP_KR.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.RepositoryItemMemoEditKP_KR.Name = "RepositoryItemMemoEditKP_KR";
            // 
            // IDVidR_Col
            // 
            this.IDVidR_Col.AppearanceCell.Options.UseTextOptions = true;
            this.IDVidR_Col.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.IDVidR_Col.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.IDVidR_Col.Caption = "Вид";
            this.IDVidR_Col.ColumnEdit = this.RepositoryItemLookUpEditKP_KR;
            this.IDVidR_Col.FieldName = "КодВидаРаботы";
            this.IDVidR_Col.Name = "IDVidR_Col";
            this.IDVidR_Col.OptionsColumn.AllowEdit = false;
            this.IDVidR_Col.OptionsColumn.FixedWidth = true;
            this.IDVidR_Col.Visible = true;
            this.IDVidR_Col.VisibleIndex = 0;
            this.IDVidR_Col.Width = 80;
            // 
            // RepositoryItemLookUpEditKP_KR
            // 
            this.RepositoryItemLookUpEditKP_KR.AutoHeight = false;
            this.RepositoryItemLookUpEditKP_KR.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.RepositoryItemLookUpEditKP_KR.Name = "RepositoryItemLookUpEditKP_KR";
            this.RepositoryItemLookUpEditKP_KR.NullText = "";
            // 
            // IDCourse_Col
            // 
            this.IDCourse_Col.AppearanceCell.Options.UseTextOptions = true;
            this.IDCourse_Col.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.IDCourse_Col.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.IDCourse_Col.Caption = "Курс";
            this.IDCourse_Col.FieldName = "Курс";
            this.IDCourse_Col.Name = "IDCourse_Col";
            this.IDCourse_Col.OptionsColumn.AllowEdit = false;
            this.IDCourse_Col.OptionsColumn.FixedWidth = true;
            this.IDCourse_Col.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value;
            this.IDCourse_Col.Visible = true;
            this.IDCourse_Col.VisibleIndex = 1;
            this.IDCourse_Col.Width = 50;
            // 
            // IDImestr_Col
            // 
            this.IDImestr_Col.AppearanceCell.Options.UseTextOptions = true;
            this.IDImestr_Col.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.IDImestr_Col.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.IDImestr_Col.Caption = "Сем";
            this.IDImestr_Col.FieldName = "Семестр";
            this.IDImestr_Col.Name = "IDImestr_Col";
            this.IDImestr_Col.OptionsColumn.AllowEdit = false;
            this.IDImestr_Col.OptionsColumn.FixedWidth = true;
            this.IDImestr_Col.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value;
            this.IDImestr_Col.Visible = true;
            this.IDImestr_Col.VisibleIndex = 2;
            this.IDImestr_Col.Width = 50;
            // 
            // CodeKaf_Col
            // 
            this.CodeKaf_Col.AppearanceCell.Options.UseTextOptions = true;
            this.CodeKaf_Col.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.CodeKaf_Col.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.CodeKaf_Col.Caption = "Каф.";
            this.CodeKaf_Col.ColumnEdit = this.RepositoryItemLookUpEditKafN;
            this.CodeKaf_Col.FieldName = "КодКафедры";
            this.CodeKaf_Col.Name = "CodeKaf_Col";
            this.CodeKaf_Col.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False;
            this.CodeKaf_Col.OptionsColumn.FixedWidth = true;
            this.CodeKaf_Col.Visible = true;
            this.CodeKaf_Col.VisibleIndex = 3;
            this.CodeKaf_Col.Width = 50;
            // 
            // RepositoryItemLookUpEditKafN
            // 
            this.RepositoryItemLookUpEditKafN.AutoHeight = false;
            this.RepositoryItemLookUpEditKafN.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.RepositoryItemLookUpEditKafN.Name = "RepositoryItemLookUpEditKafN";
            this.RepositoryItemLookUpEditKafN.KeyDown += new System.Windows.Forms.KeyEventHandler(this.RepositoryItemLookUpEditKafN_KeyDown);
            // 
            // CountStud_Col
            // 
            this.CountStud_Col.AppearanceCell.Options.UseTextOptions = true;
            this.CountStud_Col.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.CountStud_Col.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.CountStud_Col.Caption = "Студ.";
            this.CountStud_Col.FieldName = "КоличествоСтудентов";
            this.CountStud_Col.Name = "CountStud_Col";
            this.CountStud_Col.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False;
            this.CountStud_Col.OptionsColumn.FixedWidth = true;
            this.CountStud_Col.Visible = true;
            this.CountStud_Col.VisibleIndex = 4;
            this.CountStud_Col.Width = 50;
            // 
            // GridColumn4
            // 
            this.GridColumn4.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn4.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            this.GridColumn4.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn4.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.GridColumn4.Caption = "Замечания";
            this.GridColumn4.ColumnEdit = this.RepositoryItemMemoEdit8;
            this.GridColumn4.FieldName = "Наименование";
            this.GridColumn4.Name = "GridColumn4";
            this.GridColumn4.OptionsColumn.AllowEdit = false;
            this.GridColumn4.Visible = true;
            this.GridColumn4.VisibleIndex = 5;
            // 
            // RepositoryItemMemoEdit8
            // 
            this.RepositoryItemMemoEdit8.Name = "RepositoryItemMemoEdit8";
            // 
            // gridView3
            // 
            this.gridView3.GridControl = this.gcKP;
            this.gridView3.Name = "gridView3";
            // 
            // ucLockScreen1
            // 
            this.ucLockScreen1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ucLockScreen1.Location = new System.Drawing.Point(0, 0);
            this.ucLockScreen1.Name = "ucLockScreen1";
            this.ucLockScreen1.Size = new System.Drawing.Size(667, 419);
            this.ucLockScreen1.TabIndex = 50;
            // 
            // ucKP
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.AutoScroll = true;
            this.Controls.Add(this.gcKP);
            this.Controls.Add(this.ucLockScreen1);
            this.Name = "ucKP";
            this.Size = new System.Drawing.Size(667, 419);
            ((System.ComponentModel.ISupportInitialize)(this.gcKP)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvKP)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemLookUpEditParent)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemMemoEditKP_KR)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemLookUpEditKP_KR)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemLookUpEditKafN)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemMemoEdit8)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridView3)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        internal DevExpress.XtraGrid.GridControl gcKP;
        internal DevExpress.XtraGrid.Views.Grid.GridView gvKP;
        internal DevExpress.XtraGrid.Columns.GridColumn ID_Col;
        internal DevExpress.XtraGrid.Columns.GridColumn IDNewHours_Col;
        internal DevExpress.XtraGrid.Columns.GridColumn IDObject_Col;
        internal DevExpress.XtraGrid.Columns.GridColumn IDParent_Col;
        internal DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit RepositoryItemLookUpEditParent;
        internal DevExpress.XtraGrid.Columns.GridColumn NameObj_Col;
        internal DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit RepositoryItemMemoEditKP_KR;
        internal DevExpress.XtraGrid.Columns.GridColumn IDVidR_Col;
        internal DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit RepositoryItemLookUpEditKP_KR;
        internal DevExpress.XtraGrid.Columns.GridColumn IDCourse_Col;
        internal DevExpress.XtraGrid.Columns.GridColumn IDImestr_Col;
        internal DevExpress.XtraGrid.Columns.GridColumn CodeKaf_Col;
        internal DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit RepositoryItemLookUpEditKafN;
        internal DevExpress.XtraGrid.Columns.GridColumn CountStud_Col;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn4;
        internal DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit RepositoryItemMemoEdit8;
        internal DevExpress.XtraGrid.Views.Grid.GridView gridView3;
        private ucLockScreen ucLockScreen1;

    }
}
