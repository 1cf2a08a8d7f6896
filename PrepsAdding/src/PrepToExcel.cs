/*
 * Loads every teacher row from the database into a grid once, when the form is built, and writes
 * that table to an .xlsx file on request. The export button opens a save dialog, and on OK the
 * grid's data source is cast back to a DataTable and passed to a static method that builds a
 * one-sheet ClosedXML workbook and saves it. Errors from that path are shown in a message box and
 * go no further.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid;
using Excel = ClosedXML.Excel;

namespace PrepsAdding
{
    public partial class PrepToExcel : Form
    {
        private IContainer components;
        private DevExpress.XtraGrid.GridControl gridControlPreps;
        private DevExpress.XtraGrid.Views.Grid.GridView gridViewPreps;
        /// <summary>
        /// Each column binds by FieldName to a column name or alias from the query in LoadAllPreps,
        /// so renaming one there breaks the match here.
        /// </summary>
        private GridColumn gridColumnFIO;
        private GridColumn gridColumnF;
        private GridColumn gridColumnI;
        private GridColumn gridColumnO;
        private GridColumn gridColumnGenExp;
        private GridColumn gridColumnPrepExp;
        private GridColumn gridColumnQual;
        private GridColumn gridColumnSpec;
        private GridColumn gridColumnPost;
        private GridColumn gridColumnYearQual;
        private GridColumn gridColumnProg;
        private GridColumn gridColumnPlace;
        private GridColumn gridColumnFormProg;
        private GridColumn gridColumnNameOrg;
        private GridColumn gridColumnDocInfo;
        private GridColumn gridColumnStepen;
        private GridColumn gridColumnZvanie;
        private GridColumn gridColumnKodKaf;
        private GridColumn gridColumnSovm;
        private GridColumn gridColumnTeachYear;
        private GridColumn gridColumnStavka;
        private GridColumn gridColumnSciExp;
        private Button buttonExport;
        private GridColumn gridColumnHours;
        private GridColumn gridColumnBirth;

        /// <summary>
        /// The grid is filled once when the form opens; later database changes show only in a new
        /// form.
        /// </summary>
        public PrepToExcel()
        {
            InitializeComponent();

            // The source is a DataTable, and the export casts it back to that type, so binding
            // anything else makes the export fail with a cast error.
            gridControlPreps.DataSource = PrepImpExp.LoadAllPreps();
        }

        /// <summary>
        /// Exports the grid contents to a spreadsheet.
        /// </summary>
        private void buttonExport_Click(object sender, EventArgs e)
        {
            ExportPreps();
        }

        /// <summary>
        /// Выгрузка таблицы преподавателей в книгу Excel
        /// </summary>
        private void ExportPreps()
        {
            try
            {
                SaveFileDialog saveFile = new SaveFileDialog();
                saveFile.Filter = "Книга Excel (*.xlsx)|*.xlsx";
                saveFile.FileName = "Преподаватели.xlsx";
                if (saveFile.ShowDialog() == DialogResult.OK)
                {
                    // This passes the whole bound table. Rows hidden by the filter row, rows left
                    // unchecked, and columns not shown in the grid, such as ФИО and НаучСтаж, are
                    // exported too.
                    ExportPreps((System.Data.DataTable)gridControlPreps.DataSource, saveFile.FileName);
                    MessageBox.Show("Готово!", "Экспорт", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                }
            }
            catch (Exception ex)
            {
                // A failure in the dialog, the cast or the save is reported only here and is not
                // rethrown.
                MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// One sheet: a header row of column names, then one row per teacher row.
        /// </summary>
        internal static void ExportPreps(System.Data.DataTable dtPreps, string path)
        {
            using (Excel.XLWorkbook wb = new Excel.XLWorkbook())
            {
                // The query's aliases, such as ГодПовышенияКвал, become the header cells.
                wb.Worksheets.Add(dtPreps, "Преподаватели");
                // The dialog asks before overwriting by default, so a confirmed existing file is
                // replaced here.
                wb.SaveAs(path);
            }
        }





        /// <summary>
        /// Очистка используемых ресурсов.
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

        /// <summary>
        /// Обязательный метод для поддержки конструктора - не изменяйте
        /// содержимое данного метода при помощи редактора кода.
        /// </summary>
        private void InitializeComponent()
        {
            this.gridControlPreps = new DevExpress.XtraGrid.GridControl();
            this.gridViewPreps = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.gridColumnFIO = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumnF = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumnI = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumnO = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumnGenExp = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumnPrepExp = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumnQual = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumnSpec = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumnPost = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumnYearQual = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumnProg = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumnPlace = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumnHours = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumnFormProg = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumnNameOrg = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumnDocInfo = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumnStepen = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumnZvanie = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumnKodKaf = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumnSovm = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumnTeachYear = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumnStavka = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumnSciExp = new DevExpress.XtraGrid.Columns.GridColumn();
            this.buttonExport = new System.Windows.Forms.Button();
            this.gridColumnBirth = new DevExpress.XtraGrid.Columns.GridColumn();
            ((System.ComponentModel.ISupportInitialize)(this.gridControlPreps)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridViewPreps)).BeginInit();
            this.SuspendLayout();
            // 
            // gridControlPreps
            // 
            this.gridControlPreps.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.gridControlPreps.Location = new System.Drawing.Point(12, 12);
            this.gridControlPreps.MainView = this.gridViewPreps;
            this.gridControlPreps.Name = "gridControlPreps";
            this.gridControlPreps.Size = new System.Drawing.Size(985, 388);
            this.gridControlPreps.TabIndex = 0;
            this.gridControlPreps.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gridViewPreps});
            // 
            // gridViewPreps
            // 
            this.gridViewPreps.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumnFIO,
            this.gridColumnF,
            this.gridColumnI,
            this.gridColumnO,
            this.gridColumnBirth,
            this.gridColumnGenExp,
            this.gridColumnPrepExp,
            this.gridColumnQual,
            this.gridColumnSpec,
            this.gridColumnPost,
            this.gridColumnYearQual,
            this.gridColumnProg,
            this.gridColumnPlace,
            this.gridColumnHours,
            this.gridColumnFormProg,
            this.gridColumnNameOrg,
            this.gridColumnDocInfo,
            this.gridColumnStepen,
            this.gridColumnZvanie,
            this.gridColumnKodKaf,
            this.gridColumnSovm,
            this.gridColumnTeachYear,
            this.gridColumnStavka,
            this.gridColumnSciExp});
            this.gridViewPreps.GridControl = this.gridControlPreps;
            this.gridViewPreps.Name = "gridViewPreps";
            this.gridViewPreps.OptionsSelection.MultiSelect = true;
            this.gridViewPreps.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect;
            this.gridViewPreps.OptionsView.ShowAutoFilterRow = true;
            // 
            // gridColumnFIO
            // 
            this.gridColumnFIO.Caption = "ФИО";
            this.gridColumnFIO.FieldName = "ФИО";
            this.gridColumnFIO.Name = "gridColumnFIO";
            // 
            // gridColumnF
            // 
            this.gridColumnF.Caption = "Фамилия";
            this.gridColumnF.FieldName = "Фамилия";
            this.gridColumnF.Name = "gridColumnF";
            this.gridColumnF.Visible = true;
            this.gridColumnF.VisibleIndex = 1;
            // 
            // gridColumnI
            // 
            this.gridColumnI.Caption = "Имя";
            this.gridColumnI.FieldName = "Имя";
            this.gridColumnI.Name = "gridColumnI";
            this.gridColumnI.Visible = true;
            this.gridColumnI.VisibleIndex = 2;
            // 
            // gridColumnO
            // 
            this.gridColumnO.Caption = "Отчество";
            this.gridColumnO.FieldName = "Отчество";
            this.gridColumnO.Name = "gridColumnO";
            this.gridColumnO.Visible = true;
            this.gridColumnO.VisibleIndex = 3;
            // 
            // gridColumnGenExp
            // 
            this.gridColumnGenExp.Caption = "ОбщийСтаж";
            this.gridColumnGenExp.FieldName = "ОбщийСтаж";
            this.gridColumnGenExp.Name = "gridColumnGenExp";
            this.gridColumnGenExp.Visible = true;
            this.gridColumnGenExp.VisibleIndex = 5;
            // 
            // gridColumnPrepExp
            // 
            this.gridColumnPrepExp.Caption = "ПедСтаж";
            this.gridColumnPrepExp.FieldName = "ПедСтаж";
            this.gridColumnPrepExp.Name = "gridColumnPrepExp";
            this.gridColumnPrepExp.Visible = true;
            this.gridColumnPrepExp.VisibleIndex = 6;
            // 
            // gridColumnQual
            // 
            this.gridColumnQual.Caption = "Квалификация";
            this.gridColumnQual.FieldName = "Квалификация";
            this.gridColumnQual.Name = "gridColumnQual";
            this.gridColumnQual.Visible = true;
            this.gridColumnQual.VisibleIndex = 7;
            // 
            // gridColumnSpec
            // 
            this.gridColumnSpec.Caption = "Специальность";
            this.gridColumnSpec.FieldName = "Специальность";
            this.gridColumnSpec.Name = "gridColumnSpec";
            this.gridColumnSpec.Visible = true;
            this.gridColumnSpec.VisibleIndex = 8;
            // 
            // gridColumnPost
            // 
            this.gridColumnPost.Caption = "Должность";
            this.gridColumnPost.FieldName = "Должность";
            this.gridColumnPost.Name = "gridColumnPost";
            this.gridColumnPost.Visible = true;
            this.gridColumnPost.VisibleIndex = 9;
            // 
            // gridColumnYearQual
            // 
            this.gridColumnYearQual.Caption = "ГодПовышенияКвал";
            this.gridColumnYearQual.FieldName = "ГодПовышенияКвал";
            this.gridColumnYearQual.Name = "gridColumnYearQual";
            this.gridColumnYearQual.Visible = true;
            this.gridColumnYearQual.VisibleIndex = 10;
            // 
            // gridColumnProg
            // 
            this.gridColumnProg.Caption = "Программа";
            this.gridColumnProg.FieldName = "Программа";
            this.gridColumnProg.Name = "gridColumnProg";
            this.gridColumnProg.Visible = true;
            this.gridColumnProg.VisibleIndex = 11;
            // 
            // gridColumnPlace
            // 
            this.gridColumnPlace.Caption = "МестоПрохождения";
            this.gridColumnPlace.FieldName = "МестоПрохождения";
            this.gridColumnPlace.Name = "gridColumnPlace";
            this.gridColumnPlace.Visible = true;
            this.gridColumnPlace.VisibleIndex = 13;
            // 
            // gridColumnHours
            // 
            this.gridColumnHours.Caption = "ОбъёмЧасов";
            this.gridColumnHours.FieldName = "ОбъёмЧасов";
            this.gridColumnHours.Name = "gridColumnHours";
            this.gridColumnHours.Visible = true;
            this.gridColumnHours.VisibleIndex = 12;
            // 
            // gridColumnFormProg
            // 
            this.gridColumnFormProg.Caption = "ФормаПрограммы";
            this.gridColumnFormProg.FieldName = "ФормаПрограммы";
            this.gridColumnFormProg.Name = "gridColumnFormProg";
            this.gridColumnFormProg.Visible = true;
            this.gridColumnFormProg.VisibleIndex = 14;
            // 
            // gridColumnNameOrg
            // 
            this.gridColumnNameOrg.Caption = "НаименованиеОрганизации";
            this.gridColumnNameOrg.FieldName = "НаименованиеОрганизации";
            this.gridColumnNameOrg.Name = "gridColumnNameOrg";
            this.gridColumnNameOrg.Visible = true;
            this.gridColumnNameOrg.VisibleIndex = 15;
            // 
            // gridColumnDocInfo
            // 
            this.gridColumnDocInfo.Caption = "РеквизитыДокумента";
            this.gridColumnDocInfo.FieldName = "РеквизитыДокумента";
            this.gridColumnDocInfo.Name = "gridColumnDocInfo";
            this.gridColumnDocInfo.Visible = true;
            this.gridColumnDocInfo.VisibleIndex = 16;
            // 
            // gridColumnStepen
            // 
            this.gridColumnStepen.Caption = "УченаяСтепень";
            this.gridColumnStepen.FieldName = "УченаяСтепень";
            this.gridColumnStepen.Name = "gridColumnStepen";
            this.gridColumnStepen.Visible = true;
            this.gridColumnStepen.VisibleIndex = 17;
            // 
            // gridColumnZvanie
            // 
            this.gridColumnZvanie.Caption = "УченоеЗвание";
            this.gridColumnZvanie.FieldName = "УченоеЗвание";
            this.gridColumnZvanie.Name = "gridColumnZvanie";
            this.gridColumnZvanie.Visible = true;
            this.gridColumnZvanie.VisibleIndex = 18;
            // 
            // gridColumnKodKaf
            // 
            this.gridColumnKodKaf.Caption = "КодКафедры";
            this.gridColumnKodKaf.FieldName = "КодКафедры";
            this.gridColumnKodKaf.Name = "gridColumnKodKaf";
            this.gridColumnKodKaf.Visible = true;
            this.gridColumnKodKaf.VisibleIndex = 19;
            // 
            // gridColumnSovm
            // 
            this.gridColumnSovm.Caption = "Совместительство";
            this.gridColumnSovm.FieldName = "Совместительство";
            this.gridColumnSovm.Name = "gridColumnSovm";
            this.gridColumnSovm.Visible = true;
            this.gridColumnSovm.VisibleIndex = 20;
            // 
            // gridColumnTeachYear
            // 
            this.gridColumnTeachYear.Caption = "УчебныйГод";
            this.gridColumnTeachYear.FieldName = "УчебныйГод";
            this.gridColumnTeachYear.Name = "gridColumnTeachYear";
            this.gridColumnTeachYear.Visible = true;
            this.gridColumnTeachYear.VisibleIndex = 21;
            // 
            // gridColumnStavka
            // 
            this.gridColumnStavka.Caption = "Ставок";
            this.gridColumnStavka.FieldName = "Ставок";
            this.gridColumnStavka.Name = "gridColumnStavka";
            this.gridColumnStavka.Visible = true;
            this.gridColumnStavka.VisibleIndex = 22;
            // 
            // gridColumnSciExp
            // 
            this.gridColumnSciExp.Caption = "НаучСтаж";
            this.gridColumnSciExp.FieldName = "НаучСтаж";
            this.gridColumnSciExp.Name = "gridColumnSciExp";
            // 
            // buttonExport
            // 
            this.buttonExport.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.buttonExport.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.buttonExport.Location = new System.Drawing.Point(909, 406);
            this.buttonExport.Name = "buttonExport";
            this.buttonExport.Size = new System.Drawing.Size(88, 32);
            this.buttonExport.TabIndex = 1;
            this.buttonExport.Text = "Экспорт";
            this.buttonExport.UseVisualStyleBackColor = true;
            this.buttonExport.Click += new System.EventHandler(this.buttonExport_Click);
            // 
            // gridColumnBirth
            // 
            this.gridColumnBirth.Caption = "ДатаРождения";
            this.gridColumnBirth.FieldName = "ДатаРождения";
            this.gridColumnBirth.Name = "gridColumnBirth";
            this.gridColumnBirth.Visible = true;
            this.gridColumnBirth.VisibleIndex = 4;
            // 
            // PrepToExcel
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1009, 450);
            this.Controls.Add(this.buttonExport);
            this.Controls.Add(this.gridControlPreps);
            this.Name = "PrepToExcel";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Экспорт преподавателей в Excel";
            ((System.ComponentModel.ISupportInitialize)(this.gridControlPreps)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridViewPreps)).EndInit();
            this.ResumeLayout(false);
        }
    }
}
