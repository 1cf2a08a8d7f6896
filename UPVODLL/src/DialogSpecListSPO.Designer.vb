<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogSpecListSPO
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogSpecListSPO))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GridSpecControl = New DevExpress.XtraGrid.GridControl()
        Me.GridSpec = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.SpecCodeCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SpecNameCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.clType = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SpecSrokYCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SpecSrokMCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.UcSearchMini1 = New UPVODLL.ucSearchMini()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.GridSpecControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridSpec, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(580, 443)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.Color.Transparent
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.BackColor = System.Drawing.Color.Transparent
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Отмена"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'btnEdit
        '
        Me.btnEdit.BackColor = System.Drawing.Color.Transparent
        Me.btnEdit.Image = Global.UPVODLL.My.Resources.Resources.edit16
        Me.btnEdit.Location = New System.Drawing.Point(353, 566)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(55, 26)
        Me.btnEdit.TabIndex = 204
        Me.btnEdit.UseVisualStyleBackColor = False
        Me.btnEdit.Visible = False
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.Color.Transparent
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.Location = New System.Drawing.Point(293, 566)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(55, 26)
        Me.btnAdd.TabIndex = 203
        Me.btnAdd.UseVisualStyleBackColor = False
        Me.btnAdd.Visible = False
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.Location = New System.Drawing.Point(413, 566)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(55, 26)
        Me.btnDelete.TabIndex = 202
        Me.btnDelete.UseVisualStyleBackColor = False
        Me.btnDelete.Visible = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.OrangeRed
        Me.Label1.Location = New System.Drawing.Point(2, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(642, 22)
        Me.Label1.TabIndex = 205
        Me.Label1.Text = "компетенции не найдены."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(2, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(642, 32)
        Me.Label2.TabIndex = 206
        Me.Label2.Text = "Выберите подходящую специальность (направление) или введите другой шифр специаль" &
    "ности в листе Титул и повторите загрузку компетенций. Либо сообщите разработчик" &
    "ам об отсутствии нужных компетенций."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GridSpecControl
        '
        Me.GridSpecControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridSpecControl.Location = New System.Drawing.Point(0, 0)
        Me.GridSpecControl.MainView = Me.GridSpec
        Me.GridSpecControl.Name = "GridSpecControl"
        Me.GridSpecControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEdit1})
        Me.GridSpecControl.Size = New System.Drawing.Size(730, 440)
        Me.GridSpecControl.TabIndex = 208
        Me.GridSpecControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridSpec})
        '
        'GridSpec
        '
        Me.GridSpec.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridSpec.Appearance.HeaderPanel.Options.UseFont = True
        Me.GridSpec.ColumnPanelRowHeight = 40
        Me.GridSpec.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.SpecCodeCol, Me.SpecNameCol, Me.clType, Me.SpecSrokYCol, Me.SpecSrokMCol, Me.GridColumn1, Me.GridColumn2})
        Me.GridSpec.GridControl = Me.GridSpecControl
        Me.GridSpec.Name = "GridSpec"
        Me.GridSpec.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridSpec.OptionsBehavior.Editable = False
        Me.GridSpec.OptionsNavigation.AutoFocusNewRow = True
        Me.GridSpec.OptionsNavigation.EnterMoveNextColumn = True
        Me.GridSpec.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridSpec.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.GridSpec.OptionsView.RowAutoHeight = True
        Me.GridSpec.OptionsView.ShowAutoFilterRow = True
        Me.GridSpec.OptionsView.ShowDetailButtons = False
        Me.GridSpec.OptionsView.ShowGroupPanel = False
        Me.GridSpec.OptionsView.ShowIndicator = False
        Me.GridSpec.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.SpecCodeCol, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'SpecCodeCol
        '
        Me.SpecCodeCol.AppearanceCell.BackColor = System.Drawing.Color.LemonChiffon
        Me.SpecCodeCol.AppearanceCell.Options.UseBackColor = True
        Me.SpecCodeCol.AppearanceCell.Options.UseTextOptions = True
        Me.SpecCodeCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SpecCodeCol.AppearanceHeader.Options.UseTextOptions = True
        Me.SpecCodeCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SpecCodeCol.Caption = "Код"
        Me.SpecCodeCol.FieldName = "ШифрСпец"
        Me.SpecCodeCol.Name = "SpecCodeCol"
        Me.SpecCodeCol.OptionsColumn.FixedWidth = True
        Me.SpecCodeCol.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.SpecCodeCol.Visible = True
        Me.SpecCodeCol.VisibleIndex = 0
        Me.SpecCodeCol.Width = 90
        '
        'SpecNameCol
        '
        Me.SpecNameCol.AppearanceCell.Options.UseTextOptions = True
        Me.SpecNameCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.SpecNameCol.AppearanceHeader.Options.UseTextOptions = True
        Me.SpecNameCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SpecNameCol.Caption = "Наименование"
        Me.SpecNameCol.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.SpecNameCol.FieldName = "НазваниеСпец"
        Me.SpecNameCol.Name = "SpecNameCol"
        Me.SpecNameCol.Visible = True
        Me.SpecNameCol.VisibleIndex = 1
        Me.SpecNameCol.Width = 540
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        '
        'clType
        '
        Me.clType.AppearanceHeader.Options.UseTextOptions = True
        Me.clType.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clType.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.clType.Caption = "Программа подготовки"
        Me.clType.FieldName = "База"
        Me.clType.Name = "clType"
        Me.clType.OptionsColumn.AllowEdit = False
        Me.clType.Visible = True
        Me.clType.VisibleIndex = 2
        Me.clType.Width = 100
        '
        'SpecSrokYCol
        '
        Me.SpecSrokYCol.AppearanceCell.Options.UseTextOptions = True
        Me.SpecSrokYCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SpecSrokYCol.AppearanceHeader.Options.UseTextOptions = True
        Me.SpecSrokYCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SpecSrokYCol.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.SpecSrokYCol.Caption = "Срок (лет)"
        Me.SpecSrokYCol.FieldName = "СрокЛет"
        Me.SpecSrokYCol.Name = "SpecSrokYCol"
        Me.SpecSrokYCol.OptionsColumn.FixedWidth = True
        Me.SpecSrokYCol.Width = 40
        '
        'SpecSrokMCol
        '
        Me.SpecSrokMCol.AppearanceCell.Options.UseTextOptions = True
        Me.SpecSrokMCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SpecSrokMCol.AppearanceHeader.Options.UseTextOptions = True
        Me.SpecSrokMCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SpecSrokMCol.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.SpecSrokMCol.Caption = "Срок (мес)"
        Me.SpecSrokMCol.FieldName = "СрокМес"
        Me.SpecSrokMCol.Name = "SpecSrokMCol"
        Me.SpecSrokMCol.OptionsColumn.FixedWidth = True
        Me.SpecSrokMCol.Width = 40
        '
        'GridColumn1
        '
        Me.GridColumn1.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn1.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridColumn1.Caption = "Док номер"
        Me.GridColumn1.FieldName = "ДокНомер"
        Me.GridColumn1.Name = "GridColumn1"
        Me.GridColumn1.Visible = True
        Me.GridColumn1.VisibleIndex = 3
        '
        'GridColumn2
        '
        Me.GridColumn2.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn2.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridColumn2.Caption = "Док дата"
        Me.GridColumn2.FieldName = "ДокДата"
        Me.GridColumn2.Name = "GridColumn2"
        Me.GridColumn2.Visible = True
        Me.GridColumn2.VisibleIndex = 4
        '
        'UcSearchMini1
        '
        Me.UcSearchMini1.Location = New System.Drawing.Point(5, 567)
        Me.UcSearchMini1.Name = "UcSearchMini1"
        Me.UcSearchMini1.Size = New System.Drawing.Size(465, 27)
        Me.UcSearchMini1.TabIndex = 207
        Me.UcSearchMini1.Visible = False
        '
        'DialogSpecListSPO
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(730, 475)
        Me.Controls.Add(Me.GridSpecControl)
        Me.Controls.Add(Me.UcSearchMini1)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogSpecListSPO"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Перечень специальностей/профессий"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.GridSpecControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridSpec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GridSpecControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridSpec As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents SpecCodeCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SpecNameCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents SpecSrokYCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SpecSrokMCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents UcSearchMini1 As UPVODLL.ucSearchMini
    Friend WithEvents clType As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn2 As DevExpress.XtraGrid.Columns.GridColumn
End Class
