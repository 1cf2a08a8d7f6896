<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogInstituteList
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GridInstituteControl = New DevExpress.XtraGrid.GridControl()
        Me.GridInstitute = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.NameFCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.SocrFCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.MainFCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.GridInstituteControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridInstitute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(487, 481)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "ОК"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Отмена"
        '
        'GridInstituteControl
        '
        Me.GridInstituteControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridInstituteControl.Location = New System.Drawing.Point(2, 3)
        Me.GridInstituteControl.MainView = Me.GridInstitute
        Me.GridInstituteControl.Name = "GridInstituteControl"
        Me.GridInstituteControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEdit1})
        Me.GridInstituteControl.Size = New System.Drawing.Size(631, 472)
        Me.GridInstituteControl.TabIndex = 208
        Me.GridInstituteControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridInstitute})
        '
        'GridInstitute
        '
        Me.GridInstitute.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridInstitute.Appearance.HeaderPanel.Options.UseFont = True
        Me.GridInstitute.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.NameFCol, Me.SocrFCol, Me.MainFCol})
        Me.GridInstitute.GridControl = Me.GridInstituteControl
        Me.GridInstitute.Name = "GridInstitute"
        Me.GridInstitute.OptionsNavigation.AutoFocusNewRow = True
        Me.GridInstitute.OptionsNavigation.EnterMoveNextColumn = True
        Me.GridInstitute.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridInstitute.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.GridInstitute.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridInstitute.OptionsView.RowAutoHeight = True
        Me.GridInstitute.OptionsView.ShowDetailButtons = False
        Me.GridInstitute.OptionsView.ShowGroupPanel = False
        '
        'NameFCol
        '
        Me.NameFCol.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NameFCol.AppearanceCell.Options.UseBackColor = True
        Me.NameFCol.AppearanceCell.Options.UseTextOptions = True
        Me.NameFCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.NameFCol.Caption = "Название подразделения"
        Me.NameFCol.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.NameFCol.FieldName = "Полное_название"
        Me.NameFCol.Name = "NameFCol"
        Me.NameFCol.Visible = True
        Me.NameFCol.VisibleIndex = 0
        Me.NameFCol.Width = 493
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
        Me.SocrFCol.FieldName = "Краткое_Название"
        Me.SocrFCol.Name = "SocrFCol"
        Me.SocrFCol.OptionsColumn.FixedWidth = True
        Me.SocrFCol.Visible = True
        Me.SocrFCol.VisibleIndex = 1
        Me.SocrFCol.Width = 100
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete.Image = My.Resources.Resources.clear_t
        Me.btnDelete.Location = New System.Drawing.Point(2, 481)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(55, 26)
        Me.btnDelete.TabIndex = 210
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'MainFCol
        '
        Me.MainFCol.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MainFCol.AppearanceCell.Options.UseBackColor = True
        Me.MainFCol.AppearanceCell.Options.UseTextOptions = True
        Me.MainFCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.MainFCol.AppearanceHeader.Options.UseTextOptions = True
        Me.MainFCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.MainFCol.Caption = "Головное"
        Me.MainFCol.FieldName = "Головное_учреждение"
        Me.MainFCol.Name = "MainFCol"
        Me.MainFCol.UnboundType = DevExpress.Data.UnboundColumnType.[Boolean]
        Me.MainFCol.Visible = True
        Me.MainFCol.VisibleIndex = 2
        '
        'DialogInstituteList
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(638, 513)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.GridInstituteControl)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogInstituteList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Редактор списка подразделений"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.GridInstituteControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridInstitute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GridInstituteControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridInstitute As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents NameFCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents SocrFCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents MainFCol As DevExpress.XtraGrid.Columns.GridColumn

End Class
