<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCaseForm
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
        Me.LookUpEditColumnTable = New DevExpress.XtraEditors.LookUpEdit()
        Me.lblColumnTable = New System.Windows.Forms.Label()
        Me.GridControlCaseForm = New DevExpress.XtraGrid.GridControl()
        Me.GridViewCaseForm = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.IDGridCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.IDPlanGridCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.TableNameGridCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ColumnNameGridCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CaseGridCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CaseLookUpEdit = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.ValueGridCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CaseValueMemoEdit = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.IDPredEduCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Update_Button = New System.Windows.Forms.Button()
        CType(Me.LookUpEditColumnTable.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlCaseForm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewCaseForm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CaseLookUpEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CaseValueMemoEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'LookUpEditColumnTable
        '
        Me.LookUpEditColumnTable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LookUpEditColumnTable.Location = New System.Drawing.Point(249, 7)
        Me.LookUpEditColumnTable.Name = "LookUpEditColumnTable"
        Me.LookUpEditColumnTable.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LookUpEditColumnTable.Properties.Appearance.Options.UseFont = True
        Me.LookUpEditColumnTable.Properties.AppearanceDisabled.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LookUpEditColumnTable.Properties.AppearanceDisabled.Options.UseFont = True
        Me.LookUpEditColumnTable.Properties.AppearanceDropDown.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LookUpEditColumnTable.Properties.AppearanceDropDown.Options.UseFont = True
        Me.LookUpEditColumnTable.Properties.AppearanceFocused.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LookUpEditColumnTable.Properties.AppearanceFocused.Options.UseFont = True
        Me.LookUpEditColumnTable.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEditColumnTable.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("VisibleName", "Поле", 35, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.LookUpEditColumnTable.Properties.DisplayMember = "Идентификатор"
        Me.LookUpEditColumnTable.Properties.NullText = "[Выбрать значение]"
        Me.LookUpEditColumnTable.Properties.ShowFooter = False
        Me.LookUpEditColumnTable.Properties.ShowHeader = False
        Me.LookUpEditColumnTable.Properties.ValueMember = "Код"
        Me.LookUpEditColumnTable.Size = New System.Drawing.Size(373, 22)
        Me.LookUpEditColumnTable.TabIndex = 4
        '
        'lblColumnTable
        '
        Me.lblColumnTable.AutoSize = True
        Me.lblColumnTable.Location = New System.Drawing.Point(4, 10)
        Me.lblColumnTable.Name = "lblColumnTable"
        Me.lblColumnTable.Size = New System.Drawing.Size(244, 16)
        Me.lblColumnTable.TabIndex = 16
        Me.lblColumnTable.Text = "Изменяемое по падежам значение: "
        '
        'GridControlCaseForm
        '
        Me.GridControlCaseForm.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControlCaseForm.Location = New System.Drawing.Point(7, 37)
        Me.GridControlCaseForm.MainView = Me.GridViewCaseForm
        Me.GridControlCaseForm.Name = "GridControlCaseForm"
        Me.GridControlCaseForm.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.CaseLookUpEdit, Me.CaseValueMemoEdit})
        Me.GridControlCaseForm.Size = New System.Drawing.Size(615, 232)
        Me.GridControlCaseForm.TabIndex = 17
        Me.GridControlCaseForm.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewCaseForm})
        '
        'GridViewCaseForm
        '
        Me.GridViewCaseForm.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridViewCaseForm.Appearance.HeaderPanel.Options.UseFont = True
        Me.GridViewCaseForm.Appearance.HeaderPanel.Options.UseTextOptions = True
        Me.GridViewCaseForm.Appearance.HeaderPanel.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridViewCaseForm.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridViewCaseForm.Appearance.Row.Options.UseFont = True
        Me.GridViewCaseForm.ColumnPanelRowHeight = 30
        Me.GridViewCaseForm.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.IDGridCol, Me.IDPlanGridCol, Me.TableNameGridCol, Me.ColumnNameGridCol, Me.CaseGridCol, Me.ValueGridCol, Me.IDPredEduCol})
        Me.GridViewCaseForm.GridControl = Me.GridControlCaseForm
        Me.GridViewCaseForm.GroupFormat = "[#image]{1} {2}"
        Me.GridViewCaseForm.LevelIndent = 0
        Me.GridViewCaseForm.Name = "GridViewCaseForm"
        Me.GridViewCaseForm.OptionsCustomization.AllowSort = False
        Me.GridViewCaseForm.OptionsView.RowAutoHeight = True
        Me.GridViewCaseForm.OptionsView.ShowDetailButtons = False
        Me.GridViewCaseForm.OptionsView.ShowGroupPanel = False
        Me.GridViewCaseForm.RowHeight = 20
        '
        'IDGridCol
        '
        Me.IDGridCol.Caption = "Код"
        Me.IDGridCol.FieldName = "Код"
        Me.IDGridCol.Name = "IDGridCol"
        Me.IDGridCol.OptionsColumn.FixedWidth = True
        Me.IDGridCol.Width = 30
        '
        'IDPlanGridCol
        '
        Me.IDPlanGridCol.Caption = "Код плана"
        Me.IDPlanGridCol.FieldName = "КодПлана"
        Me.IDPlanGridCol.Name = "IDPlanGridCol"
        Me.IDPlanGridCol.OptionsColumn.FixedWidth = True
        Me.IDPlanGridCol.Width = 40
        '
        'TableNameGridCol
        '
        Me.TableNameGridCol.Caption = "Имя таблицы"
        Me.TableNameGridCol.FieldName = "ИмяТаблицы"
        Me.TableNameGridCol.Name = "TableNameGridCol"
        Me.TableNameGridCol.Width = 63
        '
        'ColumnNameGridCol
        '
        Me.ColumnNameGridCol.Caption = "Имя столбца"
        Me.ColumnNameGridCol.FieldName = "ИмяСтолбца"
        Me.ColumnNameGridCol.Name = "ColumnNameGridCol"
        Me.ColumnNameGridCol.Width = 103
        '
        'CaseGridCol
        '
        Me.CaseGridCol.AppearanceCell.BackColor = System.Drawing.Color.Honeydew
        Me.CaseGridCol.AppearanceCell.Options.UseBackColor = True
        Me.CaseGridCol.Caption = "Падеж"
        Me.CaseGridCol.ColumnEdit = Me.CaseLookUpEdit
        Me.CaseGridCol.FieldName = "Падеж"
        Me.CaseGridCol.MaxWidth = 120
        Me.CaseGridCol.Name = "CaseGridCol"
        Me.CaseGridCol.OptionsColumn.FixedWidth = True
        Me.CaseGridCol.Visible = True
        Me.CaseGridCol.VisibleIndex = 0
        Me.CaseGridCol.Width = 50
        '
        'CaseLookUpEdit
        '
        Me.CaseLookUpEdit.AutoHeight = False
        Me.CaseLookUpEdit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CaseLookUpEdit.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("ID", "Name2", 20, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("CaseName", "Name3", 90, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.CaseLookUpEdit.Name = "CaseLookUpEdit"
        Me.CaseLookUpEdit.NullText = ""
        Me.CaseLookUpEdit.ShowFooter = False
        Me.CaseLookUpEdit.ShowHeader = False
        '
        'ValueGridCol
        '
        Me.ValueGridCol.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.ValueGridCol.AppearanceCell.Options.UseBackColor = True
        Me.ValueGridCol.Caption = "Значение"
        Me.ValueGridCol.ColumnEdit = Me.CaseValueMemoEdit
        Me.ValueGridCol.FieldName = "Значение"
        Me.ValueGridCol.Name = "ValueGridCol"
        Me.ValueGridCol.OptionsColumn.FixedWidth = True
        Me.ValueGridCol.Visible = True
        Me.ValueGridCol.VisibleIndex = 1
        Me.ValueGridCol.Width = 90
        '
        'CaseValueMemoEdit
        '
        Me.CaseValueMemoEdit.AcceptsReturn = False
        Me.CaseValueMemoEdit.Name = "CaseValueMemoEdit"
        '
        'IDPredEduCol
        '
        Me.IDPredEduCol.FieldName = "КодПредОбразования"
        Me.IDPredEduCol.Name = "IDPredEduCol"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 46.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 27.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 27.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Update_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(276, 275)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(346, 41)
        Me.TableLayoutPanel1.TabIndex = 18
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel_Button.Location = New System.Drawing.Point(255, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(88, 35)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Отмена"
        '
        'OK_Button
        '
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OK_Button.Location = New System.Drawing.Point(162, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(87, 35)
        Me.OK_Button.TabIndex = 8
        Me.OK_Button.TabStop = False
        Me.OK_Button.Text = "Сохранить"
        '
        'Update_Button
        '
        Me.Update_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Update_Button.Location = New System.Drawing.Point(3, 3)
        Me.Update_Button.Name = "Update_Button"
        Me.Update_Button.Size = New System.Drawing.Size(153, 35)
        Me.Update_Button.TabIndex = 9
        Me.Update_Button.TabStop = False
        Me.Update_Button.Text = "Обновить значения"
        Me.Update_Button.Visible = False
        '
        'frmCaseForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(629, 319)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.GridControlCaseForm)
        Me.Controls.Add(Me.lblColumnTable)
        Me.Controls.Add(Me.LookUpEditColumnTable)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Name = "frmCaseForm"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Падежные значения"
        CType(Me.LookUpEditColumnTable.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlCaseForm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewCaseForm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CaseLookUpEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CaseValueMemoEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LookUpEditColumnTable As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents lblColumnTable As System.Windows.Forms.Label
    Friend WithEvents GridControlCaseForm As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewCaseForm As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents IDGridCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents IDPlanGridCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents TableNameGridCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ColumnNameGridCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CaseGridCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ValueGridCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CaseLookUpEdit As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents CaseValueMemoEdit As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents IDPredEduCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Update_Button As System.Windows.Forms.Button
End Class
