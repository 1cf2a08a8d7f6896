using SOLBEFEN;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DRANOLOR.ucontrols
{
    partial class ucListDisc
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

        #region Код, автоматически созданный Конструктором компонентов

        /// <summary> 
        /// Требуемый метод для поддержки конструктора — не изменяйте 
        /// содержимое этого метода с помощью редактора кода.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ucListDisc));
            this.ToolTipController1 = new DevExpress.Utils.ToolTipController(this.components);
            this.tList = new DevExpress.XtraTreeList.TreeList();
            this.IDCol = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.IDParentCol = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.IDBlockCol = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.TypeObjCol = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.LevelNumCol = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.IsSelectCol = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.RepositoryItemCheckEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit();
            this.IndexCol = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.NameCol = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.ZETCol = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.HoursCol = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.KafCol = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.PNumberCol = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.ToolStrip3 = new System.Windows.Forms.ToolStrip();
            this.tsbSlctAll = new System.Windows.Forms.ToolStripButton();
            this.tsbSlctVar = new System.Windows.Forms.ToolStripButton();
            this.tsbRemAll = new System.Windows.Forms.ToolStripButton();
            this.tsbInverSlct = new System.Windows.Forms.ToolStripButton();
            ((System.ComponentModel.ISupportInitialize)(this.tList)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemCheckEdit1)).BeginInit();
            this.ToolStrip3.SuspendLayout();
            this.SuspendLayout();
            // 
            // ToolTipController1
            // 
            this.ToolTipController1.GetActiveObjectInfo += new DevExpress.Utils.ToolTipControllerGetActiveObjectInfoEventHandler(this.ToolTipController1_GetActiveObjectInfo);
            // 
            // tList
            // 
            this.tList.Columns.AddRange(new DevExpress.XtraTreeList.Columns.TreeListColumn[] {
            this.IDCol,
            this.IDParentCol,
            this.IDBlockCol,
            this.TypeObjCol,
            this.LevelNumCol,
            this.IsSelectCol,
            this.IndexCol,
            this.NameCol,
            this.ZETCol,
            this.HoursCol,
            this.KafCol,
            this.PNumberCol});
            this.tList.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tList.Location = new System.Drawing.Point(0, 25);
            this.tList.Name = "tList";
            this.tList.OptionsView.ShowCheckBoxes = true;
            this.tList.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.RepositoryItemCheckEdit1});
            this.tList.Size = new System.Drawing.Size(500, 475);
            this.tList.TabIndex = 34;
            this.tList.ToolTipController = this.ToolTipController1;
            this.tList.TreeLevelWidth = 20;
            this.tList.NodeCellStyle += new DevExpress.XtraTreeList.GetCustomNodeCellStyleEventHandler(this.tList_NodeCellStyle);
            this.tList.AfterCheckNode += new DevExpress.XtraTreeList.NodeEventHandler(this.tList_AfterCheckNode);
            // 
            // IDCol
            // 
            this.IDCol.Caption = "Код";
            this.IDCol.FieldName = "Код";
            this.IDCol.Name = "IDCol";
            // 
            // IDParentCol
            // 
            this.IDParentCol.Caption = "КодРодителя";
            this.IDParentCol.FieldName = "КодРодителя";
            this.IDParentCol.Name = "IDParentCol";
            // 
            // IDBlockCol
            // 
            this.IDBlockCol.Caption = "КодБлока";
            this.IDBlockCol.FieldName = "КодБлока";
            this.IDBlockCol.Name = "IDBlockCol";
            // 
            // TypeObjCol
            // 
            this.TypeObjCol.Caption = "ТипОбъекта";
            this.TypeObjCol.FieldName = "ТипОбъекта";
            this.TypeObjCol.Name = "TypeObjCol";
            // 
            // LevelNumCol
            // 
            this.LevelNumCol.Caption = "УровеньВложения";
            this.LevelNumCol.FieldName = "УровеньВложения";
            this.LevelNumCol.Name = "LevelNumCol";
            // 
            // IsSelectCol
            // 
            this.IsSelectCol.AppearanceCell.Options.UseTextOptions = true;
            this.IsSelectCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
            this.IsSelectCol.AppearanceHeader.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.IsSelectCol.AppearanceHeader.Options.UseFont = true;
            this.IsSelectCol.AppearanceHeader.Options.UseTextOptions = true;
            this.IsSelectCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.IsSelectCol.Caption = "-";
            this.IsSelectCol.ColumnEdit = this.RepositoryItemCheckEdit1;
            this.IsSelectCol.FieldName = "СчитатьВПлане";
            this.IsSelectCol.Name = "IsSelectCol";
            this.IsSelectCol.OptionsColumn.FixedWidth = true;
            this.IsSelectCol.Width = 40;
            // 
            // RepositoryItemCheckEdit1
            // 
            this.RepositoryItemCheckEdit1.Appearance.Options.UseTextOptions = true;
            this.RepositoryItemCheckEdit1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
            this.RepositoryItemCheckEdit1.AutoHeight = false;
            this.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1";
            this.RepositoryItemCheckEdit1.RadioGroupIndex = 1;
            // 
            // IndexCol
            // 
            this.IndexCol.AppearanceHeader.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.IndexCol.AppearanceHeader.Options.UseFont = true;
            this.IndexCol.AppearanceHeader.Options.UseTextOptions = true;
            this.IndexCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            this.IndexCol.Caption = "Индекс";
            this.IndexCol.FieldName = "ДисциплинаКод";
            this.IndexCol.MinWidth = 70;
            this.IndexCol.Name = "IndexCol";
            this.IndexCol.OptionsColumn.AllowEdit = false;
            this.IndexCol.OptionsColumn.FixedWidth = true;
            this.IndexCol.Visible = true;
            this.IndexCol.VisibleIndex = 0;
            this.IndexCol.Width = 120;
            // 
            // NameCol
            // 
            this.NameCol.AppearanceHeader.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.NameCol.AppearanceHeader.Options.UseFont = true;
            this.NameCol.AppearanceHeader.Options.UseTextOptions = true;
            this.NameCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            this.NameCol.Caption = "Название";
            this.NameCol.FieldName = "Дисциплина";
            this.NameCol.Name = "NameCol";
            this.NameCol.OptionsColumn.AllowEdit = false;
            this.NameCol.Visible = true;
            this.NameCol.VisibleIndex = 1;
            this.NameCol.Width = 580;
            // 
            // ZETCol
            // 
            this.ZETCol.AppearanceCell.Options.UseTextOptions = true;
            this.ZETCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.ZETCol.AppearanceHeader.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.ZETCol.AppearanceHeader.Options.UseFont = true;
            this.ZETCol.AppearanceHeader.Options.UseTextOptions = true;
            this.ZETCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.ZETCol.Caption = "з.е.";
            this.ZETCol.FieldName = "ЗЕТФакт";
            this.ZETCol.Name = "ZETCol";
            this.ZETCol.OptionsColumn.FixedWidth = true;
            this.ZETCol.Visible = true;
            this.ZETCol.VisibleIndex = 2;
            this.ZETCol.Width = 30;
            // 
            // HoursCol
            // 
            this.HoursCol.AppearanceCell.Options.UseTextOptions = true;
            this.HoursCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.HoursCol.AppearanceHeader.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.HoursCol.AppearanceHeader.Options.UseFont = true;
            this.HoursCol.AppearanceHeader.Options.UseTextOptions = true;
            this.HoursCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.HoursCol.Caption = "Часов";
            this.HoursCol.FieldName = "ЧасовПоПлану";
            this.HoursCol.Name = "HoursCol";
            this.HoursCol.OptionsColumn.FixedWidth = true;
            this.HoursCol.Visible = true;
            this.HoursCol.VisibleIndex = 3;
            this.HoursCol.Width = 40;
            // 
            // KafCol
            // 
            this.KafCol.AppearanceCell.Options.UseTextOptions = true;
            this.KafCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.KafCol.AppearanceHeader.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.KafCol.AppearanceHeader.Options.UseFont = true;
            this.KafCol.AppearanceHeader.Options.UseTextOptions = true;
            this.KafCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.KafCol.Caption = "Каф";
            this.KafCol.FieldName = "Каф";
            this.KafCol.Name = "KafCol";
            this.KafCol.OptionsColumn.FixedWidth = true;
            this.KafCol.Visible = true;
            this.KafCol.VisibleIndex = 4;
            this.KafCol.Width = 30;
            // 
            // PNumberCol
            // 
            this.PNumberCol.Caption = "Порядок";
            this.PNumberCol.FieldName = "Порядок";
            this.PNumberCol.Name = "PNumberCol";
            this.PNumberCol.SortOrder = System.Windows.Forms.SortOrder.Ascending;
            // 
            // ToolStrip3
            // 
            this.ToolStrip3.AutoSize = false;
            this.ToolStrip3.BackColor = System.Drawing.Color.Transparent;
            this.ToolStrip3.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsbSlctAll,
            this.tsbSlctVar,
            this.tsbRemAll,
            this.tsbInverSlct});
            this.ToolStrip3.Location = new System.Drawing.Point(0, 0);
            this.ToolStrip3.Name = "ToolStrip3";
            this.ToolStrip3.Size = new System.Drawing.Size(500, 25);
            this.ToolStrip3.TabIndex = 35;
            this.ToolStrip3.Text = "ToolStrip3";
            // 
            // tsbSlctAll
            // 
            this.tsbSlctAll.Image = global::DRANOLOR.Properties.Resources.show;
            this.tsbSlctAll.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbSlctAll.Name = "tsbSlctAll";
            this.tsbSlctAll.Size = new System.Drawing.Size(95, 22);
            this.tsbSlctAll.Text = "Выбрать всё";
            this.tsbSlctAll.ToolTipText = "Выбрать всё";
            this.tsbSlctAll.Click += new System.EventHandler(this.tsbSlctAll_Click);
            // 
            // tsbSlctVar
            // 
            this.tsbSlctVar.Image = global::DRANOLOR.Properties.Resources.showV;
            this.tsbSlctVar.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbSlctVar.Name = "tsbSlctVar";
            this.tsbSlctVar.Size = new System.Drawing.Size(183, 22);
            this.tsbSlctVar.Text = "Выбрать вариативную часть";
            this.tsbSlctVar.ToolTipText = "Выбрать вариативную часть";
            this.tsbSlctVar.Click += new System.EventHandler(this.tsbSlctVar_Click);
            // 
            // tsbRemAll
            // 
            this.tsbRemAll.Image = global::DRANOLOR.Properties.Resources.hide;
            this.tsbRemAll.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbRemAll.Name = "tsbRemAll";
            this.tsbRemAll.Size = new System.Drawing.Size(80, 22);
            this.tsbRemAll.Text = "Снять всё";
            this.tsbRemAll.ToolTipText = "Снять всё";
            this.tsbRemAll.Click += new System.EventHandler(this.tsbRemAll_Click);
            // 
            // tsbInverSlct
            // 
            this.tsbInverSlct.Image = ((System.Drawing.Image)(resources.GetObject("tsbInverSlct.Image")));
            this.tsbInverSlct.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbInverSlct.Name = "tsbInverSlct";
            this.tsbInverSlct.Size = new System.Drawing.Size(111, 22);
            this.tsbInverSlct.Text = "Инвертировать";
            this.tsbInverSlct.ToolTipText = "Инвертировать выделение";
            this.tsbInverSlct.Click += new System.EventHandler(this.tsbInverSlct_Click);
            // 
            // ucListDisc
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.tList);
            this.Controls.Add(this.ToolStrip3);
            this.Name = "ucListDisc";
            this.Size = new System.Drawing.Size(500, 500);
            ((System.ComponentModel.ISupportInitialize)(this.tList)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemCheckEdit1)).EndInit();
            this.ToolStrip3.ResumeLayout(false);
            this.ToolStrip3.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion
        internal ToolStripButton tsbSlctAll;

        internal ToolStripButton tsbSlctVar;

        internal ToolStripButton tsbRemAll;

        internal ToolStripButton tsbInverSlct;

        internal DevExpress.Utils.ToolTipController ToolTipController1;

        internal DevExpress.XtraTreeList.TreeList tList;

        internal DevExpress.XtraTreeList.Columns.TreeListColumn IDCol;

        internal DevExpress.XtraTreeList.Columns.TreeListColumn IDParentCol;

        internal DevExpress.XtraTreeList.Columns.TreeListColumn IDBlockCol;

        internal DevExpress.XtraTreeList.Columns.TreeListColumn TypeObjCol;

        internal DevExpress.XtraTreeList.Columns.TreeListColumn LevelNumCol;

        internal DevExpress.XtraTreeList.Columns.TreeListColumn IsSelectCol;

        internal DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit RepositoryItemCheckEdit1;

        internal DevExpress.XtraTreeList.Columns.TreeListColumn IndexCol;

        internal DevExpress.XtraTreeList.Columns.TreeListColumn NameCol;

        internal DevExpress.XtraTreeList.Columns.TreeListColumn ZETCol;

        internal DevExpress.XtraTreeList.Columns.TreeListColumn HoursCol;

        internal DevExpress.XtraTreeList.Columns.TreeListColumn KafCol;

        internal DevExpress.XtraTreeList.Columns.TreeListColumn PNumberCol;

        internal ToolStrip ToolStrip3;
    }
}
