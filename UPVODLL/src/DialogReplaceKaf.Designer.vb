<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogReplaceKaf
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
        Me.repLookUpEditKaf = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.sContainer = New System.Windows.Forms.SplitContainer()
        Me.ucSelectFilesReplaceKaf = New ucSelectFiles()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.grbCompareKaf = New System.Windows.Forms.GroupBox()
        Me.chkCompareName = New System.Windows.Forms.CheckBox()
        Me.chkCompareNum = New System.Windows.Forms.CheckBox()
        Me.chkReplaceListKaf = New System.Windows.Forms.CheckBox()
        Me.rbtWithoutLinkKaf = New System.Windows.Forms.RadioButton()
        Me.rbtWithLinkKaf = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.chkReplaceKafThisPlan = New System.Windows.Forms.CheckBox()
        Me.gcReplaceKaf = New DevExpress.XtraGrid.GridControl()
        Me.GridReplaceKaf = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.chkReplaceKaf = New System.Windows.Forms.CheckBox()
        CType(Me.repLookUpEditKaf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.sContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.sContainer.Panel1.SuspendLayout()
        Me.sContainer.Panel2.SuspendLayout()
        Me.sContainer.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.grbCompareKaf.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.gcReplaceKaf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridReplaceKaf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'repLookUpEditKaf
        '
        Me.repLookUpEditKaf.AutoHeight = False
        Me.repLookUpEditKaf.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.repLookUpEditKaf.Name = "repLookUpEditKaf"
        Me.repLookUpEditKaf.NullText = "[...]"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(527, 422)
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
        'sContainer
        '
        Me.sContainer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sContainer.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.sContainer.Location = New System.Drawing.Point(1, 1)
        Me.sContainer.Name = "sContainer"
        Me.sContainer.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'sContainer.Panel1
        '
        Me.sContainer.Panel1.Controls.Add(Me.ucSelectFilesReplaceKaf)
        '
        'sContainer.Panel2
        '
        Me.sContainer.Panel2.Controls.Add(Me.TableLayoutPanel3)
        Me.sContainer.Size = New System.Drawing.Size(673, 416)
        Me.sContainer.SplitterDistance = 142
        Me.sContainer.TabIndex = 17
        '
        'ucSelectFilesReplaceKaf
        '
        Me.ucSelectFilesReplaceKaf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucSelectFilesReplaceKaf.Location = New System.Drawing.Point(0, 0)
        Me.ucSelectFilesReplaceKaf.Name = "ucSelectFilesReplaceKaf"
        Me.ucSelectFilesReplaceKaf.Size = New System.Drawing.Size(673, 142)
        Me.ucSelectFilesReplaceKaf.TabIndex = 0
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel2, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 95.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(673, 270)
        Me.TableLayoutPanel3.TabIndex = 12
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.grbCompareKaf)
        Me.Panel1.Controls.Add(Me.chkReplaceListKaf)
        Me.Panel1.Controls.Add(Me.rbtWithoutLinkKaf)
        Me.Panel1.Controls.Add(Me.rbtWithLinkKaf)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(667, 89)
        Me.Panel1.TabIndex = 13
        '
        'grbCompareKaf
        '
        Me.grbCompareKaf.Controls.Add(Me.chkCompareName)
        Me.grbCompareKaf.Controls.Add(Me.chkCompareNum)
        Me.grbCompareKaf.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.grbCompareKaf.Location = New System.Drawing.Point(364, 10)
        Me.grbCompareKaf.Name = "grbCompareKaf"
        Me.grbCompareKaf.Size = New System.Drawing.Size(296, 72)
        Me.grbCompareKaf.TabIndex = 13
        Me.grbCompareKaf.TabStop = False
        Me.grbCompareKaf.Text = "Сопоставлять кафедры"
        Me.grbCompareKaf.Visible = False
        '
        'chkCompareName
        '
        Me.chkCompareName.AutoSize = True
        Me.chkCompareName.Checked = True
        Me.chkCompareName.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCompareName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCompareName.Location = New System.Drawing.Point(6, 47)
        Me.chkCompareName.Name = "chkCompareName"
        Me.chkCompareName.Size = New System.Drawing.Size(145, 20)
        Me.chkCompareName.TabIndex = 14
        Me.chkCompareName.Text = "по наименованию"
        Me.chkCompareName.UseVisualStyleBackColor = True
        '
        'chkCompareNum
        '
        Me.chkCompareNum.AutoSize = True
        Me.chkCompareNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCompareNum.Location = New System.Drawing.Point(6, 21)
        Me.chkCompareNum.Name = "chkCompareNum"
        Me.chkCompareNum.Size = New System.Drawing.Size(95, 20)
        Me.chkCompareNum.TabIndex = 13
        Me.chkCompareNum.Text = "по номеру"
        Me.chkCompareNum.UseVisualStyleBackColor = True
        '
        'chkReplaceListKaf
        '
        Me.chkReplaceListKaf.AutoSize = True
        Me.chkReplaceListKaf.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkReplaceListKaf.Location = New System.Drawing.Point(6, 10)
        Me.chkReplaceListKaf.Name = "chkReplaceListKaf"
        Me.chkReplaceListKaf.Size = New System.Drawing.Size(327, 20)
        Me.chkReplaceListKaf.TabIndex = 12
        Me.chkReplaceListKaf.Text = "Заменить список кафедр в выбранных планах"
        Me.chkReplaceListKaf.UseVisualStyleBackColor = True
        '
        'rbtWithoutLinkKaf
        '
        Me.rbtWithoutLinkKaf.AutoSize = True
        Me.rbtWithoutLinkKaf.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtWithoutLinkKaf.Location = New System.Drawing.Point(6, 36)
        Me.rbtWithoutLinkKaf.Name = "rbtWithoutLinkKaf"
        Me.rbtWithoutLinkKaf.Size = New System.Drawing.Size(219, 20)
        Me.rbtWithoutLinkKaf.TabIndex = 10
        Me.rbtWithoutLinkKaf.Text = "без сохранения закреплений"
        Me.rbtWithoutLinkKaf.UseVisualStyleBackColor = True
        '
        'rbtWithLinkKaf
        '
        Me.rbtWithLinkKaf.AutoSize = True
        Me.rbtWithLinkKaf.Checked = True
        Me.rbtWithLinkKaf.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtWithLinkKaf.Location = New System.Drawing.Point(6, 62)
        Me.rbtWithLinkKaf.Name = "rbtWithLinkKaf"
        Me.rbtWithLinkKaf.Size = New System.Drawing.Size(212, 20)
        Me.rbtWithLinkKaf.TabIndex = 11
        Me.rbtWithLinkKaf.TabStop = True
        Me.rbtWithLinkKaf.Text = "с сохранением закреплений"
        Me.rbtWithLinkKaf.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.chkReplaceKafThisPlan)
        Me.Panel2.Controls.Add(Me.gcReplaceKaf)
        Me.Panel2.Controls.Add(Me.chkReplaceKaf)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 98)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(667, 169)
        Me.Panel2.TabIndex = 14
        '
        'chkReplaceKafThisPlan
        '
        Me.chkReplaceKafThisPlan.AutoSize = True
        Me.chkReplaceKafThisPlan.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkReplaceKafThisPlan.Location = New System.Drawing.Point(522, 8)
        Me.chkReplaceKafThisPlan.Name = "chkReplaceKafThisPlan"
        Me.chkReplaceKafThisPlan.Size = New System.Drawing.Size(140, 20)
        Me.chkReplaceKafThisPlan.TabIndex = 15
        Me.chkReplaceKafThisPlan.Text = " в текущем плане"
        Me.chkReplaceKafThisPlan.UseVisualStyleBackColor = True
        Me.chkReplaceKafThisPlan.Visible = False
        '
        'gcReplaceKaf
        '
        Me.gcReplaceKaf.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gcReplaceKaf.Location = New System.Drawing.Point(3, 34)
        Me.gcReplaceKaf.MainView = Me.GridReplaceKaf
        Me.gcReplaceKaf.Name = "gcReplaceKaf"
        Me.gcReplaceKaf.Size = New System.Drawing.Size(659, 132)
        Me.gcReplaceKaf.TabIndex = 14
        Me.gcReplaceKaf.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridReplaceKaf})
        '
        'GridReplaceKaf
        '
        Me.GridReplaceKaf.ColumnPanelRowHeight = 35
        Me.GridReplaceKaf.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn1, Me.GridColumn2, Me.GridColumn3})
        Me.GridReplaceKaf.GridControl = Me.gcReplaceKaf
        Me.GridReplaceKaf.Name = "GridReplaceKaf"
        Me.GridReplaceKaf.OptionsView.RowAutoHeight = True
        Me.GridReplaceKaf.OptionsView.ShowGroupPanel = False
        '
        'GridColumn1
        '
        Me.GridColumn1.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridColumn1.AppearanceHeader.Options.UseFont = True
        Me.GridColumn1.Caption = "Заменяемая кафедра"
        Me.GridColumn1.ColumnEdit = Me.repLookUpEditKaf
        Me.GridColumn1.FieldName = "OldIdKaf"
        Me.GridColumn1.Name = "GridColumn1"
        Me.GridColumn1.OptionsColumn.FixedWidth = True
        Me.GridColumn1.Visible = True
        Me.GridColumn1.VisibleIndex = 0
        Me.GridColumn1.Width = 320
        '
        'GridColumn2
        '
        Me.GridColumn2.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridColumn2.AppearanceHeader.Options.UseFont = True
        Me.GridColumn2.Caption = "Новая кафедра"
        Me.GridColumn2.ColumnEdit = Me.repLookUpEditKaf
        Me.GridColumn2.FieldName = "NewIdKaf"
        Me.GridColumn2.Name = "GridColumn2"
        Me.GridColumn2.OptionsColumn.FixedWidth = True
        Me.GridColumn2.Visible = True
        Me.GridColumn2.VisibleIndex = 1
        Me.GridColumn2.Width = 320
        '
        'GridColumn3
        '
        Me.GridColumn3.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn3.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn3.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridColumn3.AppearanceHeader.Options.UseFont = True
        Me.GridColumn3.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn3.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.GridColumn3.Caption = "Применить для дисциплин"
        Me.GridColumn3.FieldName = "HPlanAudPercent"
        Me.GridColumn3.Name = "GridColumn3"
        Me.GridColumn3.Width = 201
        '
        'chkReplaceKaf
        '
        Me.chkReplaceKaf.AutoSize = True
        Me.chkReplaceKaf.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkReplaceKaf.Location = New System.Drawing.Point(6, 8)
        Me.chkReplaceKaf.Name = "chkReplaceKaf"
        Me.chkReplaceKaf.Size = New System.Drawing.Size(487, 20)
        Me.chkReplaceKaf.TabIndex = 13
        Me.chkReplaceKaf.Text = "Выполнить закрепление элементов выбранных планов за кафедрами"
        Me.chkReplaceKaf.UseVisualStyleBackColor = True
        '
        'DialogReplaceKaf
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(677, 460)
        Me.Controls.Add(Me.sContainer)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogReplaceKaf"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Мастер замены кафедр"
        CType(Me.repLookUpEditKaf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.sContainer.Panel1.ResumeLayout(False)
        Me.sContainer.Panel2.ResumeLayout(False)
        CType(Me.sContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.sContainer.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.grbCompareKaf.ResumeLayout(False)
        Me.grbCompareKaf.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.gcReplaceKaf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridReplaceKaf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents sContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents rbtWithoutLinkKaf As System.Windows.Forms.RadioButton
    Friend WithEvents rbtWithLinkKaf As System.Windows.Forms.RadioButton
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkReplaceListKaf As System.Windows.Forms.CheckBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents chkReplaceKaf As System.Windows.Forms.CheckBox
    Friend WithEvents gcReplaceKaf As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridReplaceKaf As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents grbCompareKaf As System.Windows.Forms.GroupBox
    Friend WithEvents chkCompareName As System.Windows.Forms.CheckBox
    Friend WithEvents chkCompareNum As System.Windows.Forms.CheckBox
    Friend WithEvents chkReplaceKafThisPlan As System.Windows.Forms.CheckBox
    Friend WithEvents repLookUpEditKaf As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents ucSelectFilesReplaceKaf As ucSelectFiles

End Class
