<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogFacultyList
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
        Me.GridFacultyControl = New DevExpress.XtraGrid.GridControl()
        Me.GridFaculty = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.NumberFCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.NameFCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.SocrFCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.FTypeCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        CType(Me.GridFacultyControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridFaculty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Location = New System.Drawing.Point(539, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "ОК"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(612, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Отмена"
        '
        'GridFacultyControl
        '
        Me.GridFacultyControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridFacultyControl.Location = New System.Drawing.Point(0, 0)
        Me.GridFacultyControl.MainView = Me.GridFaculty
        Me.GridFacultyControl.Name = "GridFacultyControl"
        Me.GridFacultyControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEdit1, Me.RepositoryItemComboBox1})
        Me.GridFacultyControl.Size = New System.Drawing.Size(684, 432)
        Me.GridFacultyControl.TabIndex = 208
        Me.GridFacultyControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridFaculty})
        '
        'GridFaculty
        '
        Me.GridFaculty.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridFaculty.Appearance.HeaderPanel.Options.UseFont = True
        Me.GridFaculty.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.NumberFCol, Me.NameFCol, Me.SocrFCol, Me.FTypeCol})
        Me.GridFaculty.GridControl = Me.GridFacultyControl
        Me.GridFaculty.Name = "GridFaculty"
        Me.GridFaculty.OptionsNavigation.AutoFocusNewRow = True
        Me.GridFaculty.OptionsNavigation.EnterMoveNextColumn = True
        Me.GridFaculty.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridFaculty.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.GridFaculty.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridFaculty.OptionsView.RowAutoHeight = True
        Me.GridFaculty.OptionsView.ShowDetailButtons = False
        Me.GridFaculty.OptionsView.ShowGroupPanel = False
        '
        'NumberFCol
        '
        Me.NumberFCol.AppearanceCell.BackColor = System.Drawing.Color.Honeydew
        Me.NumberFCol.AppearanceCell.Options.UseBackColor = True
        Me.NumberFCol.AppearanceCell.Options.UseTextOptions = True
        Me.NumberFCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.NumberFCol.AppearanceHeader.Options.UseTextOptions = True
        Me.NumberFCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.NumberFCol.Caption = "№"
        Me.NumberFCol.FieldName = "Номер"
        Me.NumberFCol.Name = "NumberFCol"
        Me.NumberFCol.OptionsColumn.FixedWidth = True
        Me.NumberFCol.Visible = True
        Me.NumberFCol.VisibleIndex = 0
        Me.NumberFCol.Width = 40
        '
        'NameFCol
        '
        Me.NameFCol.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NameFCol.AppearanceCell.Options.UseBackColor = True
        Me.NameFCol.AppearanceCell.Options.UseTextOptions = True
        Me.NameFCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.NameFCol.Caption = "Название факультета"
        Me.NameFCol.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.NameFCol.FieldName = "Факультет"
        Me.NameFCol.Name = "NameFCol"
        Me.NameFCol.Visible = True
        Me.NameFCol.VisibleIndex = 1
        Me.NameFCol.Width = 380
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.AcceptsReturn = False
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        '
        'SocrFCol
        '
        Me.SocrFCol.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SocrFCol.AppearanceCell.Options.UseBackColor = True
        Me.SocrFCol.AppearanceCell.Options.UseTextOptions = True
        Me.SocrFCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SocrFCol.AppearanceHeader.Options.UseTextOptions = True
        Me.SocrFCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SocrFCol.Caption = "Сокращение"
        Me.SocrFCol.FieldName = "Сокращение"
        Me.SocrFCol.Name = "SocrFCol"
        Me.SocrFCol.OptionsColumn.FixedWidth = True
        Me.SocrFCol.Visible = True
        Me.SocrFCol.VisibleIndex = 2
        Me.SocrFCol.Width = 100
        '
        'FTypeCol
        '
        Me.FTypeCol.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FTypeCol.AppearanceCell.Options.UseBackColor = True
        Me.FTypeCol.AppearanceCell.Options.UseTextOptions = True
        Me.FTypeCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.FTypeCol.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.FTypeCol.AppearanceHeader.Options.UseTextOptions = True
        Me.FTypeCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.FTypeCol.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.FTypeCol.Caption = "Тип"
        Me.FTypeCol.ColumnEdit = Me.RepositoryItemComboBox1
        Me.FTypeCol.FieldName = "Тип"
        Me.FTypeCol.Name = "FTypeCol"
        Me.FTypeCol.Visible = True
        Me.FTypeCol.VisibleIndex = 3
        Me.FTypeCol.Width = 150
        '
        'RepositoryItemComboBox1
        '
        Me.RepositoryItemComboBox1.AutoHeight = False
        Me.RepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox1.Items.AddRange(New Object() {"Факультет", "Институт", "Отдел"})
        Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete.Image = My.Resources.Resources.clear_t
        Me.btnDelete.Location = New System.Drawing.Point(2, 481)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(55, 26)
        Me.btnDelete.TabIndex = 209
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.OK_Button)
        Me.Panel1.Controls.Add(Me.Cancel_Button)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 432)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(684, 29)
        Me.Panel1.TabIndex = 210
        '
        'DialogFacultyList
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(684, 461)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.GridFacultyControl)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogFacultyList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Редактор списка факультетов"
        CType(Me.GridFacultyControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridFaculty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GridFacultyControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridFaculty As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents NameFCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents NumberFCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SocrFCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents FTypeCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

End Class
