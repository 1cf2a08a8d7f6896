<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogSpecList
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GridSpecControl = New DevExpress.XtraGrid.GridControl()
        Me.GridSpec = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.SpecCodeCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SpecNameCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.clLevel = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SpecSrokYCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SpecSrokMCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.clSource = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Panel1 = New System.Windows.Forms.Panel()
        CType(Me.GridSpecControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridSpec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.BackColor = System.Drawing.Color.Transparent
        Me.OK_Button.Location = New System.Drawing.Point(567, 5)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.BackColor = System.Drawing.Color.Transparent
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(640, 5)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Отмена"
        Me.Cancel_Button.UseVisualStyleBackColor = False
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
        Me.Label2.Text = "Выберите подходящую специальность (направление) или введите другой шифр специаль" & _
            "ности в листе Титул и повторите загрузку компетенций. Либо сообщите разработчик" & _
            "ам об отсутствии нужных компетенций."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GridSpecControl
        '
        Me.GridSpecControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridSpecControl.Location = New System.Drawing.Point(0, 0)
        Me.GridSpecControl.MainView = Me.GridSpec
        Me.GridSpecControl.Name = "GridSpecControl"
        Me.GridSpecControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEdit1})
        Me.GridSpecControl.Size = New System.Drawing.Size(713, 564)
        Me.GridSpecControl.TabIndex = 208
        Me.GridSpecControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridSpec})
        '
        'GridSpec
        '
        Me.GridSpec.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridSpec.Appearance.HeaderPanel.Options.UseFont = True
        Me.GridSpec.ColumnPanelRowHeight = 40
        Me.GridSpec.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.SpecCodeCol, Me.SpecNameCol, Me.clLevel, Me.SpecSrokYCol, Me.SpecSrokMCol, Me.clSource, Me.GridColumn2, Me.GridColumn3})
        Me.GridSpec.GridControl = Me.GridSpecControl
        Me.GridSpec.Name = "GridSpec"
        Me.GridSpec.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridSpec.OptionsNavigation.AutoFocusNewRow = True
        Me.GridSpec.OptionsNavigation.EnterMoveNextColumn = True
        Me.GridSpec.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridSpec.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.GridSpec.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridSpec.OptionsView.RowAutoHeight = True
        Me.GridSpec.OptionsView.ShowAutoFilterRow = True
        Me.GridSpec.OptionsView.ShowDetailButtons = False
        Me.GridSpec.OptionsView.ShowGroupPanel = False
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
        Me.SpecCodeCol.FieldName = "Шифр"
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
        Me.SpecNameCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.[Near]
        Me.SpecNameCol.AppearanceHeader.Options.UseTextOptions = True
        Me.SpecNameCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SpecNameCol.Caption = "Наименование"
        Me.SpecNameCol.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.SpecNameCol.FieldName = "Название"
        Me.SpecNameCol.Name = "SpecNameCol"
        Me.SpecNameCol.Visible = True
        Me.SpecNameCol.VisibleIndex = 1
        Me.SpecNameCol.Width = 325
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        '
        'clLevel
        '
        Me.clLevel.AppearanceHeader.Options.UseTextOptions = True
        Me.clLevel.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clLevel.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.clLevel.Caption = "Программа подготовки"
        Me.clLevel.FieldName = "ПрограммаПодготовки"
        Me.clLevel.Name = "clLevel"
        Me.clLevel.OptionsColumn.AllowEdit = False
        Me.clLevel.OptionsColumn.FixedWidth = True
        Me.clLevel.Visible = True
        Me.clLevel.VisibleIndex = 2
        Me.clLevel.Width = 90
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
        'clSource
        '
        Me.clSource.AppearanceCell.Options.UseTextOptions = True
        Me.clSource.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clSource.AppearanceHeader.Options.UseTextOptions = True
        Me.clSource.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clSource.Caption = "Источник"
        Me.clSource.FieldName = "NameSource"
        Me.clSource.Name = "clSource"
        Me.clSource.OptionsColumn.AllowEdit = False
        Me.clSource.OptionsColumn.FixedWidth = True
        Me.clSource.Visible = True
        Me.clSource.VisibleIndex = 3
        Me.clSource.Width = 50
        '
        'GridColumn2
        '
        Me.GridColumn2.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn2.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn2.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn2.Caption = "№ док."
        Me.GridColumn2.FieldName = "НомерДокумента"
        Me.GridColumn2.Name = "GridColumn2"
        Me.GridColumn2.OptionsColumn.AllowEdit = False
        Me.GridColumn2.OptionsColumn.FixedWidth = True
        Me.GridColumn2.Visible = True
        Me.GridColumn2.VisibleIndex = 4
        Me.GridColumn2.Width = 55
        '
        'GridColumn3
        '
        Me.GridColumn3.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn3.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn3.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn3.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn3.Caption = "Дата док."
        Me.GridColumn3.DisplayFormat.FormatString = "d"
        Me.GridColumn3.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.GridColumn3.FieldName = "ДатаДокумента"
        Me.GridColumn3.Name = "GridColumn3"
        Me.GridColumn3.OptionsColumn.AllowEdit = False
        Me.GridColumn3.OptionsColumn.FixedWidth = True
        Me.GridColumn3.Visible = True
        Me.GridColumn3.VisibleIndex = 5
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.OK_Button)
        Me.Panel1.Controls.Add(Me.Cancel_Button)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 564)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(713, 33)
        Me.Panel1.TabIndex = 209
        '
        'DialogSpecList
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(713, 597)
        Me.Controls.Add(Me.GridSpecControl)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogSpecList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Перечень специальностей (направлений)"
        CType(Me.GridSpecControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridSpec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GridSpecControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridSpec As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents SpecCodeCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SpecNameCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents SpecSrokYCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SpecSrokMCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents clLevel As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents clSource As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn3 As DevExpress.XtraGrid.Columns.GridColumn
End Class
