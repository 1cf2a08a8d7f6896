<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogMoveObject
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogMoveObject))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TreeListMoveObj = New DevExpress.XtraTreeList.TreeList()
        Me.IDCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.IDParentCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TableNameCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.LevelNumCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.IsSelectCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.IndexCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.NameCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.chkCopyAllInfo = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.TreeListMoveObj, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(536, 487)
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
        'TreeListMoveObj
        '
        Me.TreeListMoveObj.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeListMoveObj.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.IDCol, Me.IDParentCol, Me.TableNameCol, Me.LevelNumCol, Me.IsSelectCol, Me.IndexCol, Me.NameCol})
        Me.TreeListMoveObj.Location = New System.Drawing.Point(1, 1)
        Me.TreeListMoveObj.Name = "TreeListMoveObj"
        Me.TreeListMoveObj.OptionsView.ShowIndicator = False
        Me.TreeListMoveObj.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit1})
        Me.TreeListMoveObj.Size = New System.Drawing.Size(692, 480)
        Me.TreeListMoveObj.TabIndex = 1
        Me.TreeListMoveObj.TreeLevelWidth = 20
        '
        'IDCol
        '
        Me.IDCol.Caption = "ID"
        Me.IDCol.FieldName = "ID"
        Me.IDCol.Name = "IDCol"
        '
        'IDParentCol
        '
        Me.IDParentCol.Caption = "IDParent"
        Me.IDParentCol.FieldName = "IDParent"
        Me.IDParentCol.Name = "IDParentCol"
        '
        'TableNameCol
        '
        Me.TableNameCol.Caption = "TableName"
        Me.TableNameCol.FieldName = "TableName"
        Me.TableNameCol.Name = "TableNameCol"
        '
        'LevelNumCol
        '
        Me.LevelNumCol.Caption = "LevelNum"
        Me.LevelNumCol.FieldName = "LevelNum"
        Me.LevelNumCol.Name = "LevelNumCol"
        '
        'IsSelectCol
        '
        Me.IsSelectCol.AppearanceCell.Options.UseTextOptions = True
        Me.IsSelectCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.IsSelectCol.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.IsSelectCol.AppearanceHeader.Options.UseFont = True
        Me.IsSelectCol.AppearanceHeader.Options.UseTextOptions = True
        Me.IsSelectCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.IsSelectCol.Caption = "-"
        Me.IsSelectCol.ColumnEdit = Me.RepositoryItemCheckEdit1
        Me.IsSelectCol.FieldName = "IsSelect"
        Me.IsSelectCol.MinWidth = 30
        Me.IsSelectCol.Name = "IsSelectCol"
        Me.IsSelectCol.OptionsColumn.FixedWidth = True
        Me.IsSelectCol.Visible = True
        Me.IsSelectCol.VisibleIndex = 0
        Me.IsSelectCol.Width = 60
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.Appearance.Options.UseTextOptions = True
        Me.RepositoryItemCheckEdit1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        Me.RepositoryItemCheckEdit1.RadioGroupIndex = 1
        '
        'IndexCol
        '
        Me.IndexCol.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.IndexCol.AppearanceHeader.Options.UseFont = True
        Me.IndexCol.AppearanceHeader.Options.UseTextOptions = True
        Me.IndexCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.IndexCol.Caption = "Индекс"
        Me.IndexCol.FieldName = "Index"
        Me.IndexCol.MinWidth = 70
        Me.IndexCol.Name = "IndexCol"
        Me.IndexCol.OptionsColumn.AllowEdit = False
        Me.IndexCol.OptionsColumn.FixedWidth = True
        Me.IndexCol.Visible = True
        Me.IndexCol.VisibleIndex = 1
        Me.IndexCol.Width = 110
        '
        'NameCol
        '
        Me.NameCol.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.NameCol.AppearanceHeader.Options.UseFont = True
        Me.NameCol.AppearanceHeader.Options.UseTextOptions = True
        Me.NameCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.NameCol.Caption = "Название"
        Me.NameCol.FieldName = "Name"
        Me.NameCol.Name = "NameCol"
        Me.NameCol.OptionsColumn.AllowEdit = False
        Me.NameCol.Visible = True
        Me.NameCol.VisibleIndex = 2
        Me.NameCol.Width = 580
        '
        'chkCopyAllInfo
        '
        Me.chkCopyAllInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkCopyAllInfo.AutoSize = True
        Me.chkCopyAllInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCopyAllInfo.Location = New System.Drawing.Point(10, 492)
        Me.chkCopyAllInfo.Name = "chkCopyAllInfo"
        Me.chkCopyAllInfo.Size = New System.Drawing.Size(179, 20)
        Me.chkCopyAllInfo.TabIndex = 29
        Me.chkCopyAllInfo.Text = "Сделать полную копию"
        Me.chkCopyAllInfo.UseVisualStyleBackColor = True
        '
        'DialogMoveObject
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(694, 519)
        Me.Controls.Add(Me.chkCopyAllInfo)
        Me.Controls.Add(Me.TreeListMoveObj)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogMoveObject"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Укажите, куда необходимо переместить/cкопировать дисциплину/практику"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.TreeListMoveObj, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TreeListMoveObj As DevExpress.XtraTreeList.TreeList
    Friend WithEvents IsSelectCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents IndexCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents NameCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents IDCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents IDParentCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TableNameCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents LevelNumCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents chkCopyAllInfo As System.Windows.Forms.CheckBox

End Class
