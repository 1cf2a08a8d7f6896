<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfoHoursPercent
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInfoHoursPercent))
        Me.GridControlHPercent = New DevExpress.XtraGrid.GridControl()
        Me.GridHPercent = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn4 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbtVisibleColForVZ = New System.Windows.Forms.ToolStripButton()
        Me.tsbtExcelCopy = New System.Windows.Forms.ToolStripButton()
        Me.tsbtPdfCopy = New System.Windows.Forms.ToolStripButton()
        Me.tsbtPrint = New System.Windows.Forms.ToolStripButton()
        CType(Me.GridControlHPercent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridHPercent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GridControlHPercent
        '
        Me.GridControlHPercent.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControlHPercent.Location = New System.Drawing.Point(2, 28)
        Me.GridControlHPercent.MainView = Me.GridHPercent
        Me.GridControlHPercent.Name = "GridControlHPercent"
        Me.GridControlHPercent.Size = New System.Drawing.Size(596, 511)
        Me.GridControlHPercent.TabIndex = 0
        Me.GridControlHPercent.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridHPercent})
        '
        'GridHPercent
        '
        Me.GridHPercent.ColumnPanelRowHeight = 35
        Me.GridHPercent.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn1, Me.GridColumn2, Me.GridColumn3, Me.GridColumn4})
        Me.GridHPercent.GridControl = Me.GridControlHPercent
        Me.GridHPercent.Name = "GridHPercent"
        Me.GridHPercent.OptionsView.ColumnHeaderAutoHeight = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridHPercent.OptionsView.RowAutoHeight = True
        Me.GridHPercent.OptionsView.ShowGroupPanel = False
        Me.GridHPercent.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn3, DevExpress.Data.ColumnSortOrder.Descending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn4, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'GridColumn1
        '
        Me.GridColumn1.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn1.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn1.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridColumn1.AppearanceHeader.Options.UseFont = True
        Me.GridColumn1.Caption = "Индекс"
        Me.GridColumn1.FieldName = "Index"
        Me.GridColumn1.Name = "GridColumn1"
        Me.GridColumn1.OptionsColumn.FixedWidth = True
        Me.GridColumn1.OptionsColumn.ReadOnly = True
        Me.GridColumn1.Visible = True
        Me.GridColumn1.VisibleIndex = 0
        Me.GridColumn1.Width = 100
        '
        'GridColumn2
        '
        Me.GridColumn2.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn2.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn2.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridColumn2.AppearanceHeader.Options.UseFont = True
        Me.GridColumn2.Caption = "Наименование"
        Me.GridColumn2.FieldName = "Name"
        Me.GridColumn2.MinWidth = 300
        Me.GridColumn2.Name = "GridColumn2"
        Me.GridColumn2.OptionsColumn.ReadOnly = True
        Me.GridColumn2.Visible = True
        Me.GridColumn2.VisibleIndex = 1
        Me.GridColumn2.Width = 398
        '
        'GridColumn3
        '
        Me.GridColumn3.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn3.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn3.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn3.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridColumn3.AppearanceHeader.Options.UseFont = True
        Me.GridColumn3.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn3.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn3.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridColumn3.Caption = "Доля конт. раб. (%)"
        Me.GridColumn3.DisplayFormat.FormatString = "p1"
        Me.GridColumn3.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.GridColumn3.FieldName = "HPlanAudPercent"
        Me.GridColumn3.Name = "GridColumn3"
        Me.GridColumn3.OptionsColumn.FixedWidth = True
        Me.GridColumn3.OptionsColumn.ReadOnly = True
        Me.GridColumn3.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.GridColumn3.Visible = True
        Me.GridColumn3.VisibleIndex = 2
        Me.GridColumn3.Width = 90
        '
        'GridColumn4
        '
        Me.GridColumn4.Caption = "Порядок"
        Me.GridColumn4.FieldName = "PNumber"
        Me.GridColumn4.Name = "GridColumn4"
        Me.GridColumn4.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(492, 545)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(101, 30)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "ОК"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbtVisibleColForVZ, Me.tsbtExcelCopy, Me.tsbtPdfCopy, Me.tsbtPrint})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(599, 25)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsbtVisibleColForVZ
        '
        Me.tsbtVisibleColForVZ.Image = Global.UPVODLL.My.Resources.Resources.col_show
        Me.tsbtVisibleColForVZ.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtVisibleColForVZ.Name = "tsbtVisibleColForVZ"
        Me.tsbtVisibleColForVZ.Size = New System.Drawing.Size(372, 22)
        Me.tsbtVisibleColForVZ.Text = "Показать долю часов по видам занятий от объема контактных"
        '
        'tsbtExcelCopy
        '
        Me.tsbtExcelCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtExcelCopy.Image = Global.UPVODLL.My.Resources.Resources.doc_excel_table
        Me.tsbtExcelCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtExcelCopy.Name = "tsbtExcelCopy"
        Me.tsbtExcelCopy.Size = New System.Drawing.Size(23, 22)
        Me.tsbtExcelCopy.Text = "Сделать Excel-копию"
        Me.tsbtExcelCopy.ToolTipText = "Сделать Excel-копию"
        '
        'tsbtPdfCopy
        '
        Me.tsbtPdfCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtPdfCopy.Image = Global.UPVODLL.My.Resources.Resources.pdf
        Me.tsbtPdfCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtPdfCopy.Name = "tsbtPdfCopy"
        Me.tsbtPdfCopy.Size = New System.Drawing.Size(23, 22)
        Me.tsbtPdfCopy.Text = "Сделать PDF-копию"
        Me.tsbtPdfCopy.ToolTipText = "Сделать PDF-копию"
        '
        'tsbtPrint
        '
        Me.tsbtPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtPrint.Image = Global.UPVODLL.My.Resources.Resources.printer
        Me.tsbtPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtPrint.Name = "tsbtPrint"
        Me.tsbtPrint.Size = New System.Drawing.Size(23, 22)
        Me.tsbtPrint.Text = "Печать"
        Me.tsbtPrint.ToolTipText = "Печать"
        '
        'frmInfoHoursPercent
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(599, 579)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GridControlHPercent)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmInfoHoursPercent"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Доля контактной работы по дисциплинам от общего объема часов"
        CType(Me.GridControlHPercent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridHPercent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GridControlHPercent As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridHPercent As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents GridColumn3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn4 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbtVisibleColForVZ As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtExcelCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtPdfCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtPrint As System.Windows.Forms.ToolStripButton
End Class
