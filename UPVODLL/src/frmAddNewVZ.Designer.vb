<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddNewVZ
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddNewVZ))
        Me.GridVZControl = New DevExpress.XtraGrid.GridControl
        Me.GridVZ = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.IdVZCol = New DevExpress.XtraGrid.Columns.GridColumn
        Me.SelectVZCol = New DevExpress.XtraGrid.Columns.GridColumn
        Me.RepositoryItemCheckEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
        Me.NameVZCol = New DevExpress.XtraGrid.Columns.GridColumn
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
        Me.AbbrCol = New DevExpress.XtraGrid.Columns.GridColumn
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
        Me.KontaktCol = New DevExpress.XtraGrid.Columns.GridColumn
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
        Me.HAudCol = New DevExpress.XtraGrid.Columns.GridColumn
        Me.RepositoryItemCheckEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
        Me.TypeVZCol = New DevExpress.XtraGrid.Columns.GridColumn
        Me.RepositoryItemLookUpEditTypeVZ = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
        Me.HasInterCol = New DevExpress.XtraGrid.Columns.GridColumn
        Me.RepositoryItemCheckEdit4 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
        Me.HasDistCol = New DevExpress.XtraGrid.Columns.GridColumn
        Me.HasPrPrepCol = New DevExpress.XtraGrid.Columns.GridColumn
        Me.CaptionCol = New DevExpress.XtraGrid.Columns.GridColumn
        Me.RepositoryItemTextEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tsbtSelAll = New System.Windows.Forms.ToolStripButton
        Me.tsbtUnSelAll = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tslNote = New System.Windows.Forms.ToolStripLabel
        Me.tsbtShowCtrl = New System.Windows.Forms.ToolStripButton
        Me.btCancel = New System.Windows.Forms.Button
        Me.btOK = New System.Windows.Forms.Button
        Me.tsbtAddNewCtrl = New System.Windows.Forms.ToolStripButton
        CType(Me.GridVZControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridVZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEditTypeVZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GridVZControl
        '
        Me.GridVZControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridVZControl.Location = New System.Drawing.Point(0, 28)
        Me.GridVZControl.MainView = Me.GridVZ
        Me.GridVZControl.Name = "GridVZControl"
        Me.GridVZControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEdit1, Me.RepositoryItemLookUpEditTypeVZ, Me.RepositoryItemCheckEdit1, Me.RepositoryItemCheckEdit2, Me.RepositoryItemCheckEdit3, Me.RepositoryItemTextEdit1, Me.RepositoryItemCheckEdit4, Me.RepositoryItemTextEdit2})
        Me.GridVZControl.Size = New System.Drawing.Size(979, 556)
        Me.GridVZControl.TabIndex = 208
        Me.GridVZControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridVZ})
        '
        'GridVZ
        '
        Me.GridVZ.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridVZ.Appearance.HeaderPanel.Options.UseFont = True
        Me.GridVZ.ColumnPanelRowHeight = 55
        Me.GridVZ.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.IdVZCol, Me.SelectVZCol, Me.NameVZCol, Me.AbbrCol, Me.KontaktCol, Me.HAudCol, Me.TypeVZCol, Me.HasInterCol, Me.HasDistCol, Me.HasPrPrepCol, Me.CaptionCol})
        Me.GridVZ.GridControl = Me.GridVZControl
        Me.GridVZ.Name = "GridVZ"
        Me.GridVZ.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridVZ.OptionsView.RowAutoHeight = True
        Me.GridVZ.OptionsView.ShowDetailButtons = False
        Me.GridVZ.OptionsView.ShowGroupPanel = False
        Me.GridVZ.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.IdVZCol, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'IdVZCol
        '
        Me.IdVZCol.Caption = "Код"
        Me.IdVZCol.FieldName = "Код"
        Me.IdVZCol.Name = "IdVZCol"
        Me.IdVZCol.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        '
        'SelectVZCol
        '
        Me.SelectVZCol.AppearanceCell.BackColor = System.Drawing.Color.Honeydew
        Me.SelectVZCol.AppearanceCell.Options.UseBackColor = True
        Me.SelectVZCol.AppearanceCell.Options.UseTextOptions = True
        Me.SelectVZCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SelectVZCol.AppearanceHeader.Options.UseTextOptions = True
        Me.SelectVZCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SelectVZCol.Caption = "+"
        Me.SelectVZCol.ColumnEdit = Me.RepositoryItemCheckEdit3
        Me.SelectVZCol.FieldName = "IsSelect"
        Me.SelectVZCol.Name = "SelectVZCol"
        Me.SelectVZCol.OptionsColumn.FixedWidth = True
        Me.SelectVZCol.Visible = True
        Me.SelectVZCol.VisibleIndex = 0
        Me.SelectVZCol.Width = 25
        '
        'RepositoryItemCheckEdit3
        '
        Me.RepositoryItemCheckEdit3.AutoHeight = False
        Me.RepositoryItemCheckEdit3.Name = "RepositoryItemCheckEdit3"
        '
        'NameVZCol
        '
        Me.NameVZCol.AppearanceCell.BackColor = System.Drawing.Color.Honeydew
        Me.NameVZCol.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.NameVZCol.AppearanceCell.Options.UseBackColor = True
        Me.NameVZCol.AppearanceCell.Options.UseFont = True
        Me.NameVZCol.AppearanceCell.Options.UseTextOptions = True
        Me.NameVZCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.NameVZCol.AppearanceHeader.Options.UseTextOptions = True
        Me.NameVZCol.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.NameVZCol.Caption = "Наименование видов учебных занятий/работ"
        Me.NameVZCol.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.NameVZCol.FieldName = "Название"
        Me.NameVZCol.Name = "NameVZCol"
        Me.NameVZCol.Visible = True
        Me.NameVZCol.VisibleIndex = 1
        Me.NameVZCol.Width = 166
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.AcceptsReturn = False
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        '
        'AbbrCol
        '
        Me.AbbrCol.AppearanceCell.BackColor = System.Drawing.Color.Honeydew
        Me.AbbrCol.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.AbbrCol.AppearanceCell.Options.UseBackColor = True
        Me.AbbrCol.AppearanceCell.Options.UseFont = True
        Me.AbbrCol.AppearanceCell.Options.UseTextOptions = True
        Me.AbbrCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.AbbrCol.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.AbbrCol.Caption = "Аббревиатура"
        Me.AbbrCol.ColumnEdit = Me.RepositoryItemTextEdit1
        Me.AbbrCol.FieldName = "Аббревиатура"
        Me.AbbrCol.Name = "AbbrCol"
        Me.AbbrCol.OptionsColumn.FixedWidth = True
        Me.AbbrCol.OptionsFilter.AllowFilter = False
        Me.AbbrCol.Visible = True
        Me.AbbrCol.VisibleIndex = 2
        Me.AbbrCol.Width = 92
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Mask.EditMask = "\p{L}+"
        Me.RepositoryItemTextEdit1.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        Me.RepositoryItemTextEdit1.Tag = ""
        '
        'KontaktCol
        '
        Me.KontaktCol.AppearanceCell.BackColor = System.Drawing.Color.Honeydew
        Me.KontaktCol.AppearanceCell.Options.UseBackColor = True
        Me.KontaktCol.AppearanceCell.Options.UseTextOptions = True
        Me.KontaktCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.KontaktCol.AppearanceHeader.Options.UseTextOptions = True
        Me.KontaktCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.KontaktCol.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.KontaktCol.Caption = "Контактная работа с пре- подавателем"
        Me.KontaktCol.ColumnEdit = Me.RepositoryItemCheckEdit1
        Me.KontaktCol.FieldName = "Контактный"
        Me.KontaktCol.Name = "KontaktCol"
        Me.KontaktCol.OptionsColumn.FixedWidth = True
        Me.KontaktCol.Visible = True
        Me.KontaktCol.VisibleIndex = 3
        Me.KontaktCol.Width = 92
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'HAudCol
        '
        Me.HAudCol.AppearanceCell.BackColor = System.Drawing.Color.Honeydew
        Me.HAudCol.AppearanceCell.Options.UseBackColor = True
        Me.HAudCol.AppearanceCell.Options.UseTextOptions = True
        Me.HAudCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.HAudCol.AppearanceHeader.Options.UseTextOptions = True
        Me.HAudCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.HAudCol.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.HAudCol.Caption = "Обязательная аудиторная для студента"
        Me.HAudCol.ColumnEdit = Me.RepositoryItemCheckEdit2
        Me.HAudCol.FieldName = "Аудиторный"
        Me.HAudCol.Name = "HAudCol"
        Me.HAudCol.OptionsColumn.FixedWidth = True
        Me.HAudCol.Visible = True
        Me.HAudCol.VisibleIndex = 4
        Me.HAudCol.Width = 92
        '
        'RepositoryItemCheckEdit2
        '
        Me.RepositoryItemCheckEdit2.AutoHeight = False
        Me.RepositoryItemCheckEdit2.Name = "RepositoryItemCheckEdit2"
        '
        'TypeVZCol
        '
        Me.TypeVZCol.AppearanceCell.BackColor = System.Drawing.Color.Honeydew
        Me.TypeVZCol.AppearanceCell.Options.UseBackColor = True
        Me.TypeVZCol.AppearanceHeader.Options.UseTextOptions = True
        Me.TypeVZCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.TypeVZCol.Caption = "Тип работ"
        Me.TypeVZCol.ColumnEdit = Me.RepositoryItemLookUpEditTypeVZ
        Me.TypeVZCol.FieldName = "КодТипРабот"
        Me.TypeVZCol.Name = "TypeVZCol"
        Me.TypeVZCol.OptionsColumn.FixedWidth = True
        Me.TypeVZCol.Visible = True
        Me.TypeVZCol.VisibleIndex = 5
        Me.TypeVZCol.Width = 120
        '
        'RepositoryItemLookUpEditTypeVZ
        '
        Me.RepositoryItemLookUpEditTypeVZ.AutoHeight = False
        Me.RepositoryItemLookUpEditTypeVZ.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
        Me.RepositoryItemLookUpEditTypeVZ.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEditTypeVZ.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Название", "Название")})
        Me.RepositoryItemLookUpEditTypeVZ.Name = "RepositoryItemLookUpEditTypeVZ"
        Me.RepositoryItemLookUpEditTypeVZ.NullText = ""
        Me.RepositoryItemLookUpEditTypeVZ.ShowFooter = False
        Me.RepositoryItemLookUpEditTypeVZ.ShowHeader = False
        '
        'HasInterCol
        '
        Me.HasInterCol.AppearanceCell.BackColor = System.Drawing.Color.Honeydew
        Me.HasInterCol.AppearanceCell.Options.UseBackColor = True
        Me.HasInterCol.AppearanceCell.Options.UseTextOptions = True
        Me.HasInterCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.HasInterCol.AppearanceHeader.Options.UseTextOptions = True
        Me.HasInterCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.HasInterCol.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.HasInterCol.Caption = "Наличие интеракт. часов"
        Me.HasInterCol.ColumnEdit = Me.RepositoryItemCheckEdit4
        Me.HasInterCol.FieldName = "HasInter"
        Me.HasInterCol.Name = "HasInterCol"
        Me.HasInterCol.OptionsColumn.FixedWidth = True
        Me.HasInterCol.Visible = True
        Me.HasInterCol.VisibleIndex = 6
        Me.HasInterCol.Width = 80
        '
        'RepositoryItemCheckEdit4
        '
        Me.RepositoryItemCheckEdit4.AutoHeight = False
        Me.RepositoryItemCheckEdit4.Name = "RepositoryItemCheckEdit4"
        '
        'HasDistCol
        '
        Me.HasDistCol.AppearanceCell.BackColor = System.Drawing.Color.Honeydew
        Me.HasDistCol.AppearanceCell.Options.UseBackColor = True
        Me.HasDistCol.AppearanceCell.Options.UseTextOptions = True
        Me.HasDistCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.HasDistCol.AppearanceHeader.Options.UseTextOptions = True
        Me.HasDistCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.HasDistCol.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.HasDistCol.Caption = "Наличие электрон. часов"
        Me.HasDistCol.ColumnEdit = Me.RepositoryItemCheckEdit4
        Me.HasDistCol.FieldName = "HasDistr"
        Me.HasDistCol.Name = "HasDistCol"
        Me.HasDistCol.OptionsColumn.FixedWidth = True
        Me.HasDistCol.Visible = True
        Me.HasDistCol.VisibleIndex = 7
        Me.HasDistCol.Width = 80
        '
        'HasPrPrepCol
        '
        Me.HasPrPrepCol.AppearanceCell.BackColor = System.Drawing.Color.Honeydew
        Me.HasPrPrepCol.AppearanceCell.Options.UseBackColor = True
        Me.HasPrPrepCol.AppearanceCell.Options.UseTextOptions = True
        Me.HasPrPrepCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.HasPrPrepCol.AppearanceHeader.Options.UseTextOptions = True
        Me.HasPrPrepCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.HasPrPrepCol.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.HasPrPrepCol.Caption = "Наличие часов пр. подготовки"
        Me.HasPrPrepCol.ColumnEdit = Me.RepositoryItemCheckEdit4
        Me.HasPrPrepCol.FieldName = "HasPrPreparing"
        Me.HasPrPrepCol.Name = "HasPrPrepCol"
        Me.HasPrPrepCol.OptionsColumn.FixedWidth = True
        Me.HasPrPrepCol.Visible = True
        Me.HasPrPrepCol.VisibleIndex = 8
        Me.HasPrPrepCol.Width = 80
        '
        'CaptionCol
        '
        Me.CaptionCol.AppearanceCell.BackColor = System.Drawing.Color.White
        Me.CaptionCol.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CaptionCol.AppearanceCell.Options.UseBackColor = True
        Me.CaptionCol.AppearanceCell.Options.UseFont = True
        Me.CaptionCol.AppearanceCell.Options.UseTextOptions = True
        Me.CaptionCol.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.CaptionCol.AppearanceHeader.Options.UseTextOptions = True
        Me.CaptionCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.CaptionCol.Caption = "Заголовок"
        Me.CaptionCol.ColumnEdit = Me.RepositoryItemTextEdit2
        Me.CaptionCol.FieldName = "Caption"
        Me.CaptionCol.Name = "CaptionCol"
        Me.CaptionCol.OptionsColumn.FixedWidth = True
        Me.CaptionCol.Visible = True
        Me.CaptionCol.VisibleIndex = 9
        Me.CaptionCol.Width = 92
        '
        'RepositoryItemTextEdit2
        '
        Me.RepositoryItemTextEdit2.AutoHeight = False
        Me.RepositoryItemTextEdit2.Name = "RepositoryItemTextEdit2"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbtSelAll, Me.tsbtUnSelAll, Me.ToolStripSeparator1, Me.tslNote, Me.tsbtShowCtrl, Me.tsbtAddNewCtrl})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(979, 25)
        Me.ToolStrip1.TabIndex = 209
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsbtSelAll
        '
        Me.tsbtSelAll.Image = My.Resources.Resources.show
        Me.tsbtSelAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtSelAll.Name = "tsbtSelAll"
        Me.tsbtSelAll.Size = New System.Drawing.Size(95, 22)
        Me.tsbtSelAll.Text = "Выбрать все"
        '
        'tsbtUnSelAll
        '
        Me.tsbtUnSelAll.Image = My.Resources.Resources.hide
        Me.tsbtUnSelAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtUnSelAll.Name = "tsbtUnSelAll"
        Me.tsbtUnSelAll.Size = New System.Drawing.Size(83, 22)
        Me.tsbtUnSelAll.Text = " Снять все"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tslNote
        '
        Me.tslNote.Name = "tslNote"
        Me.tslNote.Size = New System.Drawing.Size(0, 22)
        '
        'tsbtShowCtrl
        '
        Me.tsbtShowCtrl.Image = My.Resources.Resources.Bottom
        Me.tsbtShowCtrl.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtShowCtrl.Name = "tsbtShowCtrl"
        Me.tsbtShowCtrl.Size = New System.Drawing.Size(190, 22)
        Me.tsbtShowCtrl.Text = "Отобразить формы контроля"
        '
        'btCancel
        '
        Me.btCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.Location = New System.Drawing.Point(901, 590)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(75, 23)
        Me.btCancel.TabIndex = 211
        Me.btCancel.Text = "Отмена"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'btOK
        '
        Me.btOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btOK.Location = New System.Drawing.Point(820, 590)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(75, 23)
        Me.btOK.TabIndex = 210
        Me.btOK.Text = "ОК"
        Me.btOK.UseVisualStyleBackColor = True
        '
        'tsbtAddNewCtrl
        '
        Me.tsbtAddNewCtrl.Image = My.Resources.Resources.Add_16x16
        Me.tsbtAddNewCtrl.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtAddNewCtrl.Name = "tsbtAddNewCtrl"
        Me.tsbtAddNewCtrl.Size = New System.Drawing.Size(214, 22)
        Me.tsbtAddNewCtrl.Text = "Добавить новую форму контроля"
        Me.tsbtAddNewCtrl.Visible = False
        '
        'frmAddNewVZ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(979, 621)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GridVZControl)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAddNewVZ"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Виды учебных занятий/работ"
        CType(Me.GridVZControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridVZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEditTypeVZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GridVZControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridVZ As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents NameVZCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents AbbrCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbtSelAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtUnSelAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents TypeVZCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemLookUpEditTypeVZ As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents KontaktCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents HAudCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents SelectVZCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents HasInterCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents HasDistCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents HasPrPrepCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEdit4 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tslNote As System.Windows.Forms.ToolStripLabel
    Friend WithEvents CaptionCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents tsbtShowCtrl As System.Windows.Forms.ToolStripButton
    Friend WithEvents IdVZCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemTextEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents tsbtAddNewCtrl As System.Windows.Forms.ToolStripButton
End Class
