<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogNewProfil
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogNewProfil))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridProfil = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIDPlan = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSelect = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEditSelectProfil = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.colName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPref = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ritxtProf = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ritxtShifr = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.btnDeleteProfil = New System.Windows.Forms.Button()
        Me.txtProfilHeader = New DevExpress.XtraEditors.TextEdit()
        Me.lblProfilHeader = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridProfil, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEditSelectProfil, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ritxtProf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ritxtShifr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProfilHeader.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(520, 326)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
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
        'GridControl1
        '
        Me.GridControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControl1.Location = New System.Drawing.Point(0, 36)
        Me.GridControl1.MainView = Me.GridProfil
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEditSelectProfil, Me.ritxtProf, Me.ritxtShifr})
        Me.GridControl1.Size = New System.Drawing.Size(678, 284)
        Me.GridControl1.TabIndex = 1
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridProfil})
        '
        'GridProfil
        '
        Me.GridProfil.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridProfil.Appearance.FocusedCell.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridProfil.Appearance.FocusedCell.Options.UseBackColor = True
        Me.GridProfil.Appearance.FocusedCell.Options.UseFont = True
        Me.GridProfil.ColumnPanelRowHeight = 35
        Me.GridProfil.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colID, Me.colIDPlan, Me.colSelect, Me.colName, Me.colPref, Me.GridColumn1})
        Me.GridProfil.GridControl = Me.GridControl1
        Me.GridProfil.Name = "GridProfil"
        Me.GridProfil.NewItemRowText = "Новый профиль"
        Me.GridProfil.OptionsDetail.EnableMasterViewMode = False
        Me.GridProfil.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridProfil.OptionsView.ShowDetailButtons = False
        Me.GridProfil.OptionsView.ShowGroupPanel = False
        Me.GridProfil.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.colID, DevExpress.Data.ColumnSortOrder.Descending)})
        '
        'colID
        '
        Me.colID.FieldName = "Код"
        Me.colID.Name = "colID"
        Me.colID.OptionsColumn.ReadOnly = True
        Me.colID.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        '
        'colIDPlan
        '
        Me.colIDPlan.FieldName = "КодПлана"
        Me.colIDPlan.Name = "colIDPlan"
        Me.colIDPlan.OptionsColumn.AllowEdit = False
        '
        'colSelect
        '
        Me.colSelect.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.colSelect.AppearanceCell.Options.UseBackColor = True
        Me.colSelect.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.colSelect.AppearanceHeader.Options.UseFont = True
        Me.colSelect.AppearanceHeader.Options.UseTextOptions = True
        Me.colSelect.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colSelect.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colSelect.Caption = "Реализуется в плане"
        Me.colSelect.ColumnEdit = Me.RepositoryItemCheckEditSelectProfil
        Me.colSelect.FieldName = "IsSelect"
        Me.colSelect.Name = "colSelect"
        Me.colSelect.OptionsColumn.FixedWidth = True
        Me.colSelect.Visible = True
        Me.colSelect.VisibleIndex = 0
        Me.colSelect.Width = 80
        '
        'RepositoryItemCheckEditSelectProfil
        '
        Me.RepositoryItemCheckEditSelectProfil.AutoHeight = False
        Me.RepositoryItemCheckEditSelectProfil.Name = "RepositoryItemCheckEditSelectProfil"
        '
        'colName
        '
        Me.colName.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.colName.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.colName.AppearanceCell.Options.UseBackColor = True
        Me.colName.AppearanceCell.Options.UseFont = True
        Me.colName.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.colName.AppearanceHeader.Options.UseFont = True
        Me.colName.AppearanceHeader.Options.UseTextOptions = True
        Me.colName.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colName.Caption = "Название профиля"
        Me.colName.FieldName = "Название"
        Me.colName.Name = "colName"
        Me.colName.Visible = True
        Me.colName.VisibleIndex = 1
        Me.colName.Width = 305
        '
        'colPref
        '
        Me.colPref.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.colPref.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.colPref.AppearanceCell.Options.UseBackColor = True
        Me.colPref.AppearanceCell.Options.UseFont = True
        Me.colPref.AppearanceCell.Options.UseTextOptions = True
        Me.colPref.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colPref.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.colPref.AppearanceHeader.Options.UseFont = True
        Me.colPref.AppearanceHeader.Options.UseTextOptions = True
        Me.colPref.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colPref.Caption = "Префикс"
        Me.colPref.ColumnEdit = Me.ritxtProf
        Me.colPref.FieldName = "Префикс"
        Me.colPref.Name = "colPref"
        Me.colPref.OptionsColumn.FixedWidth = True
        Me.colPref.Visible = True
        Me.colPref.VisibleIndex = 2
        Me.colPref.Width = 100
        '
        'ritxtProf
        '
        Me.ritxtProf.AutoHeight = False
        Me.ritxtProf.MaxLength = 20
        Me.ritxtProf.Name = "ritxtProf"
        '
        'GridColumn1
        '
        Me.GridColumn1.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridColumn1.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.GridColumn1.AppearanceCell.Options.UseBackColor = True
        Me.GridColumn1.AppearanceCell.Options.UseFont = True
        Me.GridColumn1.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn1.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn1.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.GridColumn1.AppearanceHeader.Options.UseFont = True
        Me.GridColumn1.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn1.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridColumn1.Caption = "Шифр (при необх.)"
        Me.GridColumn1.ColumnEdit = Me.ritxtShifr
        Me.GridColumn1.FieldName = "Шифр"
        Me.GridColumn1.Name = "GridColumn1"
        Me.GridColumn1.OptionsColumn.FixedWidth = True
        Me.GridColumn1.Width = 100
        '
        'ritxtShifr
        '
        Me.ritxtShifr.AutoHeight = False
        Me.ritxtShifr.MaxLength = 50
        Me.ritxtShifr.Name = "ritxtShifr"
        '
        'btnDeleteProfil
        '
        Me.btnDeleteProfil.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteProfil.Image = My.Resources.Resources.clear_t
        Me.btnDeleteProfil.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDeleteProfil.Location = New System.Drawing.Point(5, 329)
        Me.btnDeleteProfil.Name = "btnDeleteProfil"
        Me.btnDeleteProfil.Size = New System.Drawing.Size(78, 26)
        Me.btnDeleteProfil.TabIndex = 2
        Me.btnDeleteProfil.Text = "Удалить"
        Me.btnDeleteProfil.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDeleteProfil.UseVisualStyleBackColor = True
        '
        'txtProfilHeader
        '
        Me.txtProfilHeader.Location = New System.Drawing.Point(225, 7)
        Me.txtProfilHeader.Name = "txtProfilHeader"
        Me.txtProfilHeader.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtProfilHeader.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtProfilHeader.Properties.Appearance.ForeColor = System.Drawing.Color.Black
        Me.txtProfilHeader.Properties.Appearance.Options.UseBackColor = True
        Me.txtProfilHeader.Properties.Appearance.Options.UseFont = True
        Me.txtProfilHeader.Properties.Appearance.Options.UseForeColor = True
        Me.txtProfilHeader.Properties.Appearance.Options.UseTextOptions = True
        Me.txtProfilHeader.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.txtProfilHeader.Size = New System.Drawing.Size(450, 20)
        Me.txtProfilHeader.TabIndex = 48
        '
        'lblProfilHeader
        '
        Me.lblProfilHeader.AutoSize = True
        Me.lblProfilHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblProfilHeader.Location = New System.Drawing.Point(2, 9)
        Me.lblProfilHeader.Name = "lblProfilHeader"
        Me.lblProfilHeader.Size = New System.Drawing.Size(221, 16)
        Me.lblProfilHeader.TabIndex = 47
        Me.lblProfilHeader.Text = "Наименование вида программы:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Yellow
        Me.Label1.Location = New System.Drawing.Point(87, 336)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(329, 13)
        Me.Label1.TabIndex = 49
        Me.Label1.Text = "Профиль, которого нет в базе. Возможно, его нужно удалить..."
        '
        'DialogNewProfil
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(678, 361)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtProfilHeader)
        Me.Controls.Add(Me.lblProfilHeader)
        Me.Controls.Add(Me.btnDeleteProfil)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogNewProfil"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Добавить/указать профиль"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridProfil, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEditSelectProfil, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ritxtProf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ritxtShifr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProfilHeader.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridProfil As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIDPlan As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnDeleteProfil As System.Windows.Forms.Button
    Friend WithEvents colSelect As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEditSelectProfil As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents colPref As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ritxtProf As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents txtProfilHeader As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblProfilHeader As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ritxtShifr As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit

End Class
