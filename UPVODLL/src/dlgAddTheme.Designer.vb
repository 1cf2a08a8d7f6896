<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgAddTheme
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
        Me.txtPI = New System.Windows.Forms.TextBox()
        Me.txtTheme = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSem = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.gcPeriods = New DevExpress.XtraGrid.GridControl()
        Me.gvPeriods = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridView()
        Me.clCourse = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.clSemester = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.clZE = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.clHours = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.clBegin = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.clEnd = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.clResult = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.RepositoryItemCheckEdit4 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.RepositoryItemDateEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.bCancel = New System.Windows.Forms.Button()
        Me.bOK = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbAdd = New System.Windows.Forms.ToolStripButton()
        Me.tsbEdit = New System.Windows.Forms.ToolStripButton()
        Me.tsbDel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsmiShowTrud = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiShowSrok = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiShowResults = New System.Windows.Forms.ToolStripMenuItem()
        Me.gridBand3 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.GridBand2 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.bndTrud = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.bndZE = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.bndHours = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.bndSrok = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gridBand6 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gridBand7 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.bndResults = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        CType(Me.gcPeriods, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvPeriods, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtPI
        '
        Me.txtPI.BackColor = System.Drawing.Color.OldLace
        Me.txtPI.Location = New System.Drawing.Point(12, 25)
        Me.txtPI.Multiline = True
        Me.txtPI.Name = "txtPI"
        Me.txtPI.ReadOnly = True
        Me.txtPI.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPI.Size = New System.Drawing.Size(699, 55)
        Me.txtPI.TabIndex = 0
        '
        'txtTheme
        '
        Me.txtTheme.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTheme.Location = New System.Drawing.Point(13, 99)
        Me.txtTheme.Multiline = True
        Me.txtTheme.Name = "txtTheme"
        Me.txtTheme.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTheme.Size = New System.Drawing.Size(830, 86)
        Me.txtTheme.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 83)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Наименование"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Объект плана"
        '
        'txtSem
        '
        Me.txtSem.BackColor = System.Drawing.Color.OldLace
        Me.txtSem.Location = New System.Drawing.Point(717, 25)
        Me.txtSem.Multiline = True
        Me.txtSem.Name = "txtSem"
        Me.txtSem.ReadOnly = True
        Me.txtSem.Size = New System.Drawing.Size(126, 55)
        Me.txtSem.TabIndex = 4
        Me.txtSem.Tag = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(714, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(122, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Семестры проведения"
        '
        'gcPeriods
        '
        Me.gcPeriods.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcPeriods.Location = New System.Drawing.Point(3, 41)
        Me.gcPeriods.MainView = Me.gvPeriods
        Me.gcPeriods.Name = "gcPeriods"
        Me.gcPeriods.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit4, Me.RepositoryItemMemoEdit1, Me.RepositoryItemDateEdit1})
        Me.gcPeriods.Size = New System.Drawing.Size(824, 297)
        Me.gcPeriods.TabIndex = 23
        Me.gcPeriods.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvPeriods})
        '
        'gvPeriods
        '
        Me.gvPeriods.Appearance.FocusedRow.BackColor = System.Drawing.Color.White
        Me.gvPeriods.Appearance.FocusedRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.gvPeriods.Appearance.FocusedRow.Options.UseBackColor = True
        Me.gvPeriods.Appearance.FocusedRow.Options.UseBorderColor = True
        Me.gvPeriods.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gvPeriods.Appearance.HeaderPanel.Options.UseFont = True
        Me.gvPeriods.Appearance.HeaderPanel.Options.UseTextOptions = True
        Me.gvPeriods.Appearance.HeaderPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gvPeriods.Appearance.HeaderPanel.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gvPeriods.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.gridBand3, Me.GridBand2, Me.bndTrud, Me.bndSrok, Me.bndResults})
        Me.gvPeriods.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.clCourse, Me.clSemester, Me.clZE, Me.clHours, Me.clBegin, Me.clEnd, Me.clResult})
        Me.gvPeriods.GridControl = Me.gcPeriods
        Me.gvPeriods.Name = "gvPeriods"
        Me.gvPeriods.OptionsView.ColumnAutoWidth = False
        Me.gvPeriods.OptionsView.RowAutoHeight = True
        Me.gvPeriods.OptionsView.ShowColumnHeaders = False
        Me.gvPeriods.OptionsView.ShowGroupPanel = False
        '
        'clCourse
        '
        Me.clCourse.AppearanceCell.Options.UseTextOptions = True
        Me.clCourse.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clCourse.AppearanceHeader.Options.UseTextOptions = True
        Me.clCourse.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clCourse.Caption = "Курс"
        Me.clCourse.FieldName = "Курс"
        Me.clCourse.Name = "clCourse"
        Me.clCourse.OptionsColumn.AllowEdit = False
        Me.clCourse.OptionsColumn.FixedWidth = True
        Me.clCourse.Visible = True
        Me.clCourse.Width = 60
        '
        'clSemester
        '
        Me.clSemester.AppearanceCell.Options.UseTextOptions = True
        Me.clSemester.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clSemester.AppearanceHeader.Options.UseTextOptions = True
        Me.clSemester.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clSemester.Caption = "Семестр"
        Me.clSemester.FieldName = "Семестр"
        Me.clSemester.Name = "clSemester"
        Me.clSemester.OptionsColumn.AllowEdit = False
        Me.clSemester.OptionsColumn.FixedWidth = True
        Me.clSemester.Visible = True
        Me.clSemester.Width = 60
        '
        'clZE
        '
        Me.clZE.AppearanceCell.Options.UseTextOptions = True
        Me.clZE.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clZE.AppearanceHeader.Options.UseTextOptions = True
        Me.clZE.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clZE.Caption = "з.е."
        Me.clZE.FieldName = "ТрудоемкостьЗЕ"
        Me.clZE.Name = "clZE"
        Me.clZE.OptionsColumn.AllowEdit = False
        Me.clZE.OptionsColumn.FixedWidth = True
        Me.clZE.Visible = True
        Me.clZE.Width = 50
        '
        'clHours
        '
        Me.clHours.AppearanceCell.Options.UseTextOptions = True
        Me.clHours.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clHours.AppearanceHeader.Options.UseTextOptions = True
        Me.clHours.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clHours.Caption = "часов"
        Me.clHours.FieldName = "ТрудоемкостьЧасов"
        Me.clHours.Name = "clHours"
        Me.clHours.OptionsColumn.AllowEdit = False
        Me.clHours.OptionsColumn.FixedWidth = True
        Me.clHours.UnboundType = DevExpress.Data.UnboundColumnType.Integer
        Me.clHours.Visible = True
        Me.clHours.Width = 50
        '
        'clBegin
        '
        Me.clBegin.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.clBegin.AppearanceCell.Options.UseBackColor = True
        Me.clBegin.AppearanceCell.Options.UseTextOptions = True
        Me.clBegin.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clBegin.AppearanceHeader.Options.UseTextOptions = True
        Me.clBegin.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clBegin.Caption = "с"
        Me.clBegin.FieldName = "СрокС"
        Me.clBegin.Name = "clBegin"
        Me.clBegin.OptionsColumn.FixedWidth = True
        Me.clBegin.Visible = True
        Me.clBegin.Width = 80
        '
        'clEnd
        '
        Me.clEnd.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.clEnd.AppearanceCell.Options.UseBackColor = True
        Me.clEnd.AppearanceCell.Options.UseTextOptions = True
        Me.clEnd.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clEnd.AppearanceHeader.Options.UseTextOptions = True
        Me.clEnd.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clEnd.Caption = "по"
        Me.clEnd.FieldName = "СрокПо"
        Me.clEnd.Name = "clEnd"
        Me.clEnd.OptionsColumn.FixedWidth = True
        Me.clEnd.Visible = True
        Me.clEnd.Width = 80
        '
        'clResult
        '
        Me.clResult.Caption = "Результаты"
        Me.clResult.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.clResult.FieldName = "Результаты"
        Me.clResult.Name = "clResult"
        Me.clResult.OptionsColumn.AllowEdit = False
        Me.clResult.Visible = True
        Me.clResult.Width = 400
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        '
        'RepositoryItemCheckEdit4
        '
        Me.RepositoryItemCheckEdit4.AutoHeight = False
        Me.RepositoryItemCheckEdit4.Name = "RepositoryItemCheckEdit4"
        '
        'RepositoryItemDateEdit1
        '
        Me.RepositoryItemDateEdit1.AutoHeight = False
        Me.RepositoryItemDateEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        '
        '
        '
        Me.RepositoryItemDateEdit1.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit1.Name = "RepositoryItemDateEdit1"
        '
        'bCancel
        '
        Me.bCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bCancel.Location = New System.Drawing.Point(768, 538)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(75, 23)
        Me.bCancel.TabIndex = 25
        Me.bCancel.Text = "Отмена"
        Me.bCancel.UseVisualStyleBackColor = True
        '
        'bOK
        '
        Me.bOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.bOK.Location = New System.Drawing.Point(687, 538)
        Me.bOK.Name = "bOK"
        Me.bOK.Size = New System.Drawing.Size(75, 23)
        Me.bOK.TabIndex = 26
        Me.bOK.Text = "ОК"
        Me.bOK.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.gcPeriods)
        Me.GroupBox1.Controls.Add(Me.ToolStrip1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 191)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(830, 341)
        Me.GroupBox1.TabIndex = 29
        Me.GroupBox1.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbAdd, Me.tsbEdit, Me.tsbDel, Me.ToolStripSeparator1, Me.ToolStripDropDownButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 16)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(824, 25)
        Me.ToolStrip1.TabIndex = 24
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsbAdd
        '
        Me.tsbAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAdd.Image = My.Resources.Resources.Add_16x16
        Me.tsbAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAdd.Name = "tsbAdd"
        Me.tsbAdd.Size = New System.Drawing.Size(23, 22)
        Me.tsbAdd.Text = "Добавить период"
        '
        'tsbEdit
        '
        Me.tsbEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEdit.Image = My.Resources.Resources.edit16
        Me.tsbEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEdit.Name = "tsbEdit"
        Me.tsbEdit.Size = New System.Drawing.Size(23, 22)
        Me.tsbEdit.Text = "Изменить период"
        '
        'tsbDel
        '
        Me.tsbDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDel.Image = My.Resources.Resources.clear_t
        Me.tsbDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDel.Name = "tsbDel"
        Me.tsbDel.Size = New System.Drawing.Size(23, 22)
        Me.tsbDel.Text = "Удалить период"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiShowTrud, Me.tsmiShowSrok, Me.tsmiShowResults})
        Me.ToolStripDropDownButton1.Image = My.Resources.Resources.eye
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(40, 22)
        Me.ToolStripDropDownButton1.Text = "Вид"
        '
        'tsmiShowTrud
        '
        Me.tsmiShowTrud.CheckOnClick = True
        Me.tsmiShowTrud.Name = "tsmiShowTrud"
        Me.tsmiShowTrud.Size = New System.Drawing.Size(240, 22)
        Me.tsmiShowTrud.Text = "Показывать трудоемкость"
        '
        'tsmiShowSrok
        '
        Me.tsmiShowSrok.CheckOnClick = True
        Me.tsmiShowSrok.Name = "tsmiShowSrok"
        Me.tsmiShowSrok.Size = New System.Drawing.Size(240, 22)
        Me.tsmiShowSrok.Text = "Показывать сроки выпонения"
        '
        'tsmiShowResults
        '
        Me.tsmiShowResults.Name = "tsmiShowResults"
        Me.tsmiShowResults.Size = New System.Drawing.Size(240, 22)
        Me.tsmiShowResults.Text = "Показывать результаты"
        '
        'gridBand3
        '
        Me.gridBand3.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridBand3.AppearanceHeader.Options.UseFont = True
        Me.gridBand3.AppearanceHeader.Options.UseTextOptions = True
        Me.gridBand3.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridBand3.Caption = "Курс"
        Me.gridBand3.Columns.Add(Me.clCourse)
        Me.gridBand3.Name = "gridBand3"
        Me.gridBand3.VisibleIndex = 0
        Me.gridBand3.Width = 60
        '
        'GridBand2
        '
        Me.GridBand2.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridBand2.AppearanceHeader.Options.UseFont = True
        Me.GridBand2.AppearanceHeader.Options.UseTextOptions = True
        Me.GridBand2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridBand2.Caption = "Семестр"
        Me.GridBand2.Columns.Add(Me.clSemester)
        Me.GridBand2.Name = "GridBand2"
        Me.GridBand2.VisibleIndex = 1
        Me.GridBand2.Width = 60
        '
        'bndTrud
        '
        Me.bndTrud.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.bndTrud.AppearanceHeader.Options.UseFont = True
        Me.bndTrud.AppearanceHeader.Options.UseTextOptions = True
        Me.bndTrud.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.bndTrud.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.bndTrud.Caption = "Трудоемкость"
        Me.bndTrud.Children.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.bndZE, Me.bndHours})
        Me.bndTrud.Name = "bndTrud"
        Me.bndTrud.VisibleIndex = 2
        Me.bndTrud.Width = 100
        '
        'bndZE
        '
        Me.bndZE.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.bndZE.AppearanceHeader.Options.UseFont = True
        Me.bndZE.AppearanceHeader.Options.UseTextOptions = True
        Me.bndZE.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.bndZE.Caption = "з.е."
        Me.bndZE.Columns.Add(Me.clZE)
        Me.bndZE.Name = "bndZE"
        Me.bndZE.VisibleIndex = 0
        Me.bndZE.Width = 50
        '
        'bndHours
        '
        Me.bndHours.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.bndHours.AppearanceHeader.Options.UseFont = True
        Me.bndHours.AppearanceHeader.Options.UseTextOptions = True
        Me.bndHours.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.bndHours.Caption = "часов"
        Me.bndHours.Columns.Add(Me.clHours)
        Me.bndHours.Name = "bndHours"
        Me.bndHours.VisibleIndex = 1
        Me.bndHours.Width = 50
        '
        'bndSrok
        '
        Me.bndSrok.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.bndSrok.AppearanceHeader.Options.UseFont = True
        Me.bndSrok.AppearanceHeader.Options.UseTextOptions = True
        Me.bndSrok.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.bndSrok.Caption = "сроки выполнения"
        Me.bndSrok.Children.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.gridBand6, Me.gridBand7})
        Me.bndSrok.Name = "bndSrok"
        Me.bndSrok.VisibleIndex = 3
        Me.bndSrok.Width = 160
        '
        'gridBand6
        '
        Me.gridBand6.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridBand6.AppearanceHeader.Options.UseFont = True
        Me.gridBand6.AppearanceHeader.Options.UseTextOptions = True
        Me.gridBand6.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridBand6.Caption = "с"
        Me.gridBand6.Columns.Add(Me.clBegin)
        Me.gridBand6.Name = "gridBand6"
        Me.gridBand6.VisibleIndex = 0
        Me.gridBand6.Width = 80
        '
        'gridBand7
        '
        Me.gridBand7.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridBand7.AppearanceHeader.Options.UseFont = True
        Me.gridBand7.AppearanceHeader.Options.UseTextOptions = True
        Me.gridBand7.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridBand7.Caption = "по"
        Me.gridBand7.Columns.Add(Me.clEnd)
        Me.gridBand7.Name = "gridBand7"
        Me.gridBand7.VisibleIndex = 1
        Me.gridBand7.Width = 80
        '
        'bndResults
        '
        Me.bndResults.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.bndResults.AppearanceHeader.Options.UseFont = True
        Me.bndResults.Caption = "Результаты"
        Me.bndResults.Columns.Add(Me.clResult)
        Me.bndResults.Name = "bndResults"
        Me.bndResults.VisibleIndex = 4
        Me.bndResults.Width = 400
        '
        'dlgAddTheme
        '
        Me.AcceptButton = Me.bOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.bCancel
        Me.ClientSize = New System.Drawing.Size(855, 573)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.bOK)
        Me.Controls.Add(Me.bCancel)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtSem)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtTheme)
        Me.Controls.Add(Me.txtPI)
        Me.MinimumSize = New System.Drawing.Size(871, 612)
        Me.Name = "dlgAddTheme"
        Me.Text = "Добавить тему"
        CType(Me.gcPeriods, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvPeriods, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtPI As System.Windows.Forms.TextBox
    Friend WithEvents txtTheme As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSem As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents gcPeriods As DevExpress.XtraGrid.GridControl
    Friend WithEvents RepositoryItemCheckEdit4 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents gvPeriods As DevExpress.XtraGrid.Views.BandedGrid.BandedGridView
    Friend WithEvents clCourse As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents clSemester As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents clHours As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents clBegin As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents clEnd As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents clResult As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents bCancel As System.Windows.Forms.Button
    Friend WithEvents bOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsmiShowTrud As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiShowSrok As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents clZE As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents tsmiShowResults As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RepositoryItemDateEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents gridBand3 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents GridBand2 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents bndTrud As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents bndZE As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents bndHours As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents bndSrok As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand6 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand7 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents bndResults As DevExpress.XtraGrid.Views.BandedGrid.GridBand
End Class
