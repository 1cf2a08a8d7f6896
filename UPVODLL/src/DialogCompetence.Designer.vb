<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogCompetence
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
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.lblDiscName = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbSelByChildsContent = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbSelAll = New System.Windows.Forms.ToolStripButton()
        Me.tsbUnselAll = New System.Windows.Forms.ToolStripButton()
        Me.tsbSelSel = New System.Windows.Forms.ToolStripButton()
        Me.tsbUnselSel = New System.Windows.Forms.ToolStripButton()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridListCmpt = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.IDCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.IDCmptCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BlockNumCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.LookUpEditBlockNum = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.SelectCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.IndexCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BlockNameCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.LookUpEditBlockName = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.NameCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.IndexIndCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemRichTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemRichTextEdit()
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CmptNumCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridListCmpt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEditBlockNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEditBlockName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemRichTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.Color.Transparent
        Me.OK_Button.Location = New System.Drawing.Point(438, 527)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(98, 30)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.BackColor = System.Drawing.Color.Transparent
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(538, 527)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(98, 30)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Отмена"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'lblDiscName
        '
        Me.lblDiscName.BackColor = System.Drawing.Color.Gainsboro
        Me.lblDiscName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lblDiscName.ForeColor = System.Drawing.Color.Black
        Me.lblDiscName.Location = New System.Drawing.Point(6, 4)
        Me.lblDiscName.Name = "lblDiscName"
        Me.lblDiscName.Size = New System.Drawing.Size(640, 32)
        Me.lblDiscName.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Компетенции"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSelByChildsContent, Me.ToolStripSeparator1, Me.tsbSelAll, Me.tsbUnselAll, Me.tsbSelSel, Me.tsbUnselSel})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip1.Location = New System.Drawing.Point(10, 68)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(635, 25)
        Me.ToolStrip1.TabIndex = 10
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsbSelByChildsContent
        '
        Me.tsbSelByChildsContent.Image = My.Resources.Resources.checkedcombobox_edit
        Me.tsbSelByChildsContent.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSelByChildsContent.Name = "tsbSelByChildsContent"
        Me.tsbSelByChildsContent.Size = New System.Drawing.Size(155, 22)
        Me.tsbSelByChildsContent.Text = "Уточнить компетенции"
        Me.tsbSelByChildsContent.ToolTipText = "Будут отмечены компетенции, выбранные в дочерних компонентах"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsbSelAll
        '
        Me.tsbSelAll.Image = My.Resources.Resources.show
        Me.tsbSelAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSelAll.Name = "tsbSelAll"
        Me.tsbSelAll.Size = New System.Drawing.Size(100, 22)
        Me.tsbSelAll.Text = "Отметить все"
        '
        'tsbUnselAll
        '
        Me.tsbUnselAll.Image = My.Resources.Resources.hide
        Me.tsbUnselAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUnselAll.Name = "tsbUnselAll"
        Me.tsbUnselAll.Size = New System.Drawing.Size(80, 22)
        Me.tsbUnselAll.Text = "Снять все"
        '
        'tsbSelSel
        '
        Me.tsbSelSel.Image = My.Resources.Resources.sel_sel
        Me.tsbSelSel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSelSel.Name = "tsbSelSel"
        Me.tsbSelSel.Size = New System.Drawing.Size(151, 22)
        Me.tsbSelSel.Text = "Отметить выделенные"
        '
        'tsbUnselSel
        '
        Me.tsbUnselSel.Image = My.Resources.Resources.unsel_sel
        Me.tsbUnselSel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUnselSel.Name = "tsbUnselSel"
        Me.tsbUnselSel.Size = New System.Drawing.Size(131, 22)
        Me.tsbUnselSel.Text = "Снять выделенные"
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControl1.Location = New System.Drawing.Point(5, 96)
        Me.GridControl1.MainView = Me.GridListCmpt
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit1, Me.RepositoryItemMemoEdit1, Me.RepositoryItemRichTextEdit1, Me.LookUpEditBlockName, Me.LookUpEditBlockNum})
        Me.GridControl1.Size = New System.Drawing.Size(641, 425)
        Me.GridControl1.TabIndex = 11
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridListCmpt})
        '
        'GridListCmpt
        '
        Me.GridListCmpt.Appearance.FocusedRow.BackColor = System.Drawing.Color.Lavender
        Me.GridListCmpt.Appearance.FocusedRow.Options.UseBackColor = True
        Me.GridListCmpt.ColumnPanelRowHeight = 22
        Me.GridListCmpt.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.IDCol, Me.IDCmptCol, Me.BlockNumCol, Me.SelectCol, Me.IndexCol, Me.BlockNameCol, Me.NameCol, Me.IndexIndCol, Me.GridColumn1, Me.CmptNumCol, Me.GridColumn2})
        Me.GridListCmpt.GridControl = Me.GridControl1
        Me.GridListCmpt.GroupFormat = "[#image]{1} {2}"
        Me.GridListCmpt.Name = "GridListCmpt"
        Me.GridListCmpt.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown
        Me.GridListCmpt.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.GridListCmpt.OptionsSelection.EnableAppearanceHideSelection = False
        Me.GridListCmpt.OptionsSelection.MultiSelect = True
        Me.GridListCmpt.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect
        Me.GridListCmpt.OptionsView.RowAutoHeight = True
        Me.GridListCmpt.OptionsView.ShowGroupPanel = False
        '
        'IDCol
        '
        Me.IDCol.Caption = "Код"
        Me.IDCol.FieldName = "Код"
        Me.IDCol.Name = "IDCol"
        '
        'IDCmptCol
        '
        Me.IDCmptCol.Caption = "КодКомпетенции"
        Me.IDCmptCol.FieldName = "КодКомпетенции"
        Me.IDCmptCol.Name = "IDCmptCol"
        '
        'BlockNumCol
        '
        Me.BlockNumCol.Caption = "Номер"
        Me.BlockNumCol.ColumnEdit = Me.LookUpEditBlockNum
        Me.BlockNumCol.FieldName = "BlockNum"
        Me.BlockNumCol.Name = "BlockNumCol"
        '
        'LookUpEditBlockNum
        '
        Me.LookUpEditBlockNum.AutoHeight = False
        Me.LookUpEditBlockNum.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEditBlockNum.Name = "LookUpEditBlockNum"
        '
        'SelectCol
        '
        Me.SelectCol.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.SelectCol.AppearanceHeader.Options.UseFont = True
        Me.SelectCol.AppearanceHeader.Options.UseTextOptions = True
        Me.SelectCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SelectCol.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.SelectCol.Caption = "+"
        Me.SelectCol.ColumnEdit = Me.RepositoryItemCheckEdit1
        Me.SelectCol.FieldName = "Select"
        Me.SelectCol.Name = "SelectCol"
        Me.SelectCol.OptionsColumn.FixedWidth = True
        Me.SelectCol.Visible = True
        Me.SelectCol.VisibleIndex = 0
        Me.SelectCol.Width = 25
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'IndexCol
        '
        Me.IndexCol.AppearanceCell.Options.UseTextOptions = True
        Me.IndexCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.IndexCol.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.IndexCol.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.IndexCol.AppearanceHeader.Options.UseFont = True
        Me.IndexCol.AppearanceHeader.Options.UseTextOptions = True
        Me.IndexCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.IndexCol.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.IndexCol.Caption = "Индекс"
        Me.IndexCol.FieldName = "ШифрКомпетенции"
        Me.IndexCol.Name = "IndexCol"
        Me.IndexCol.OptionsColumn.AllowEdit = False
        Me.IndexCol.OptionsColumn.FixedWidth = True
        Me.IndexCol.Visible = True
        Me.IndexCol.VisibleIndex = 1
        Me.IndexCol.Width = 95
        '
        'BlockNameCol
        '
        Me.BlockNameCol.AppearanceCell.Options.UseTextOptions = True
        Me.BlockNameCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BlockNameCol.AppearanceHeader.Options.UseTextOptions = True
        Me.BlockNameCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BlockNameCol.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.BlockNameCol.Caption = "Блок/ часть"
        Me.BlockNameCol.ColumnEdit = Me.LookUpEditBlockName
        Me.BlockNameCol.FieldName = "КодБлока"
        Me.BlockNameCol.Name = "BlockNameCol"
        Me.BlockNameCol.OptionsColumn.AllowEdit = False
        Me.BlockNameCol.OptionsColumn.FixedWidth = True
        Me.BlockNameCol.Width = 50
        '
        'LookUpEditBlockName
        '
        Me.LookUpEditBlockName.AutoHeight = False
        Me.LookUpEditBlockName.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEditBlockName.Name = "LookUpEditBlockName"
        '
        'NameCol
        '
        Me.NameCol.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.NameCol.AppearanceHeader.Options.UseFont = True
        Me.NameCol.AppearanceHeader.Options.UseTextOptions = True
        Me.NameCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.NameCol.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.NameCol.Caption = "Содержание"
        Me.NameCol.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.NameCol.FieldName = "Наименование"
        Me.NameCol.Name = "NameCol"
        Me.NameCol.OptionsColumn.AllowEdit = False
        Me.NameCol.Visible = True
        Me.NameCol.VisibleIndex = 2
        Me.NameCol.Width = 503
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        Me.RepositoryItemMemoEdit1.ReadOnly = True
        '
        'IndexIndCol
        '
        Me.IndexIndCol.AppearanceCell.Options.UseTextOptions = True
        Me.IndexIndCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.IndexIndCol.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.IndexIndCol.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.IndexIndCol.AppearanceHeader.Options.UseFont = True
        Me.IndexIndCol.AppearanceHeader.Options.UseTextOptions = True
        Me.IndexIndCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.IndexIndCol.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.IndexIndCol.Caption = "Индекс"
        Me.IndexIndCol.ColumnEdit = Me.RepositoryItemRichTextEdit1
        Me.IndexIndCol.FieldName = "Шифр"
        Me.IndexIndCol.Name = "IndexIndCol"
        Me.IndexIndCol.OptionsColumn.AllowEdit = False
        Me.IndexIndCol.OptionsColumn.FixedWidth = True
        Me.IndexIndCol.Width = 90
        '
        'RepositoryItemRichTextEdit1
        '
        Me.RepositoryItemRichTextEdit1.Appearance.Options.UseTextOptions = True
        Me.RepositoryItemRichTextEdit1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.RepositoryItemRichTextEdit1.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.RepositoryItemRichTextEdit1.DocumentFormat = DevExpress.XtraRichEdit.DocumentFormat.Html
        Me.RepositoryItemRichTextEdit1.Name = "RepositoryItemRichTextEdit1"
        Me.RepositoryItemRichTextEdit1.ShowCaretInReadOnly = False
        '
        'GridColumn1
        '
        Me.GridColumn1.Caption = "Компетенция"
        Me.GridColumn1.FieldName = "ШифрРодителя"
        Me.GridColumn1.Name = "GridColumn1"
        '
        'CmptNumCol
        '
        Me.CmptNumCol.Caption = "Номер"
        Me.CmptNumCol.FieldName = "Номер"
        Me.CmptNumCol.Name = "CmptNumCol"
        '
        'GridColumn2
        '
        Me.GridColumn2.Caption = "Номер родителя"
        Me.GridColumn2.FieldName = "НомерРодителя"
        Me.GridColumn2.Name = "GridColumn2"
        '
        'DialogCompetence
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(654, 560)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblDiscName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogCompetence"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Формируемые компетенции"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridListCmpt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEditBlockNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEditBlockName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemRichTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lblDiscName As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbSelAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbUnselAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSelSel As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbUnselSel As System.Windows.Forms.ToolStripButton
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridListCmpt As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents IDCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SelectCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents IndexCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents NameCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents IDCmptCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents tsbSelByChildsContent As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RepositoryItemRichTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemRichTextEdit
    Friend WithEvents IndexIndCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BlockNameCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents LookUpEditBlockName As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents BlockNumCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents LookUpEditBlockNum As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents CmptNumCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn2 As DevExpress.XtraGrid.Columns.GridColumn
End Class
