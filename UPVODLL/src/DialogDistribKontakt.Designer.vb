<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogDistribKontakt
    Inherits System.Windows.Forms.Form

    'Форма (Form) переопределяет метод Dispose для очистки списка компонентов.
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.GridControlKontAtt = New DevExpress.XtraGrid.GridControl
        Me.GridKontAtt = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.GridColumnSelect = New DevExpress.XtraGrid.Columns.GridColumn
        Me.RepositoryItemCheckEdit4 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
        Me.GridColumnVidKont = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumnHourse = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumnColumn = New DevExpress.XtraGrid.Columns.GridColumn
        Me.LookUpEditVZ_Add = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
        Me.GridColumnFrom = New DevExpress.XtraGrid.Columns.GridColumn
        Me.LookUpEditVZ_Del = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
        Me.chbNullValue = New System.Windows.Forms.CheckBox
        Me.ProgressBar1 = New DevExpress.XtraEditors.ProgressBarControl
        Me.lblComment = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.nCourse = New System.Windows.Forms.NumericUpDown
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.GridControlKontAtt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridKontAtt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEditVZ_Add, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEditVZ_Del, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProgressBar1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nCourse, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(332, 260)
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
        'GridControlKontAtt
        '
        Me.GridControlKontAtt.Location = New System.Drawing.Point(12, 35)
        Me.GridControlKontAtt.MainView = Me.GridKontAtt
        Me.GridControlKontAtt.Name = "GridControlKontAtt"
        Me.GridControlKontAtt.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit4, Me.LookUpEditVZ_Add, Me.LookUpEditVZ_Del})
        Me.GridControlKontAtt.Size = New System.Drawing.Size(465, 172)
        Me.GridControlKontAtt.TabIndex = 22
        Me.GridControlKontAtt.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridKontAtt})
        '
        'GridKontAtt
        '
        Me.GridKontAtt.Appearance.FocusedRow.BackColor = System.Drawing.Color.White
        Me.GridKontAtt.Appearance.FocusedRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GridKontAtt.Appearance.FocusedRow.Options.UseBackColor = True
        Me.GridKontAtt.Appearance.FocusedRow.Options.UseBorderColor = True
        Me.GridKontAtt.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridKontAtt.Appearance.HeaderPanel.Options.UseFont = True
        Me.GridKontAtt.Appearance.HeaderPanel.Options.UseTextOptions = True
        Me.GridKontAtt.Appearance.HeaderPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridKontAtt.Appearance.HeaderPanel.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridKontAtt.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumnSelect, Me.GridColumnVidKont, Me.GridColumnHourse, Me.GridColumnColumn, Me.GridColumnFrom})
        Me.GridKontAtt.GridControl = Me.GridControlKontAtt
        Me.GridKontAtt.Name = "GridKontAtt"
        Me.GridKontAtt.OptionsView.ShowGroupPanel = False
        '
        'GridColumnSelect
        '
        Me.GridColumnSelect.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumnSelect.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumnSelect.Caption = "-"
        Me.GridColumnSelect.ColumnEdit = Me.RepositoryItemCheckEdit4
        Me.GridColumnSelect.FieldName = "IsSelect"
        Me.GridColumnSelect.Name = "GridColumnSelect"
        Me.GridColumnSelect.OptionsColumn.FixedWidth = True
        Me.GridColumnSelect.Visible = True
        Me.GridColumnSelect.VisibleIndex = 0
        Me.GridColumnSelect.Width = 25
        '
        'RepositoryItemCheckEdit4
        '
        Me.RepositoryItemCheckEdit4.AutoHeight = False
        Me.RepositoryItemCheckEdit4.Name = "RepositoryItemCheckEdit4"
        '
        'GridColumnVidKont
        '
        Me.GridColumnVidKont.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumnVidKont.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumnVidKont.Caption = "Вид работ"
        Me.GridColumnVidKont.FieldName = "Name"
        Me.GridColumnVidKont.Name = "GridColumnVidKont"
        Me.GridColumnVidKont.OptionsColumn.AllowEdit = False
        Me.GridColumnVidKont.Visible = True
        Me.GridColumnVidKont.VisibleIndex = 1
        Me.GridColumnVidKont.Width = 175
        '
        'GridColumnHourse
        '
        Me.GridColumnHourse.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.GridColumnHourse.AppearanceCell.Options.UseBackColor = True
        Me.GridColumnHourse.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumnHourse.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumnHourse.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumnHourse.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumnHourse.Caption = "Часы"
        Me.GridColumnHourse.FieldName = "Hours"
        Me.GridColumnHourse.Name = "GridColumnHourse"
        Me.GridColumnHourse.OptionsColumn.FixedWidth = True
        Me.GridColumnHourse.UnboundType = DevExpress.Data.UnboundColumnType.[Integer]
        Me.GridColumnHourse.Visible = True
        Me.GridColumnHourse.VisibleIndex = 2
        Me.GridColumnHourse.Width = 50
        '
        'GridColumnColumn
        '
        Me.GridColumnColumn.Caption = "Добавить в столбец"
        Me.GridColumnColumn.ColumnEdit = Me.LookUpEditVZ_Add
        Me.GridColumnColumn.FieldName = "ID_VZ_Add"
        Me.GridColumnColumn.Name = "GridColumnColumn"
        Me.GridColumnColumn.Visible = True
        Me.GridColumnColumn.VisibleIndex = 3
        Me.GridColumnColumn.Width = 130
        '
        'LookUpEditVZ_Add
        '
        Me.LookUpEditVZ_Add.AutoHeight = False
        Me.LookUpEditVZ_Add.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEditVZ_Add.Name = "LookUpEditVZ_Add"
        Me.LookUpEditVZ_Add.ShowHeader = False
        Me.LookUpEditVZ_Add.ShowLines = False
        '
        'GridColumnFrom
        '
        Me.GridColumnFrom.Caption = "Вычитать из"
        Me.GridColumnFrom.ColumnEdit = Me.LookUpEditVZ_Del
        Me.GridColumnFrom.FieldName = "ID_VZ_Del"
        Me.GridColumnFrom.Name = "GridColumnFrom"
        Me.GridColumnFrom.Visible = True
        Me.GridColumnFrom.VisibleIndex = 4
        Me.GridColumnFrom.Width = 80
        '
        'LookUpEditVZ_Del
        '
        Me.LookUpEditVZ_Del.AutoHeight = False
        Me.LookUpEditVZ_Del.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEditVZ_Del.Name = "LookUpEditVZ_Del"
        Me.LookUpEditVZ_Del.ShowFooter = False
        Me.LookUpEditVZ_Del.ShowHeader = False
        '
        'chbNullValue
        '
        Me.chbNullValue.AutoSize = True
        Me.chbNullValue.Location = New System.Drawing.Point(15, 213)
        Me.chbNullValue.Name = "chbNullValue"
        Me.chbNullValue.Size = New System.Drawing.Size(354, 17)
        Me.chbNullValue.TabIndex = 23
        Me.chbNullValue.Text = "Обнулять предварительно указанные в распределении столбцы"
        Me.chbNullValue.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 262)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(318, 26)
        Me.ProgressBar1.TabIndex = 24
        '
        'lblComment
        '
        Me.lblComment.BackColor = System.Drawing.Color.Azure
        Me.lblComment.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblComment.ForeColor = System.Drawing.Color.Red
        Me.lblComment.Location = New System.Drawing.Point(12, 210)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(465, 49)
        Me.lblComment.TabIndex = 25
        Me.lblComment.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(14, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(303, 13)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Распределение производить, начиная с указанного курса"
        '
        'nCourse
        '
        Me.nCourse.Location = New System.Drawing.Point(320, 10)
        Me.nCourse.Maximum = New Decimal(New Integer() {7, 0, 0, 0})
        Me.nCourse.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nCourse.Name = "nCourse"
        Me.nCourse.Size = New System.Drawing.Size(32, 20)
        Me.nCourse.TabIndex = 27
        Me.nCourse.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'DialogDistribKontakt
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(490, 295)
        Me.Controls.Add(Me.nCourse)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chbNullValue)
        Me.Controls.Add(Me.lblComment)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.GridControlKontAtt)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogDistribKontakt"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Распределение часов контактной работы (аттестация) по дисциплинам"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.GridControlKontAtt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridKontAtt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEditVZ_Add, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEditVZ_Del, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProgressBar1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nCourse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GridControlKontAtt As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridKontAtt As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumnSelect As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEdit4 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents GridColumnVidKont As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnHourse As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnFrom As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents LookUpEditVZ_Add As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents LookUpEditVZ_Del As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents chbNullValue As System.Windows.Forms.CheckBox
    Friend WithEvents ProgressBar1 As DevExpress.XtraEditors.ProgressBarControl
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nCourse As System.Windows.Forms.NumericUpDown

End Class
