<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportDisc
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportDisc))
        Me.txtPath = New System.Windows.Forms.TextBox()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.txtInfo = New System.Windows.Forms.TextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsmiSlctAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSlctVar = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbRemAll = New System.Windows.Forms.ToolStripButton()
        Me.tsbInverSlct = New System.Windows.Forms.ToolStripButton()
        Me.chkOnlyName = New System.Windows.Forms.CheckBox()
        Me.TreeListImportObj = New DevExpress.XtraTreeList.TreeList()
        Me.IDCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.IDParentCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.IDBlockCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TypeObjCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.LevelNumCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.IsSelectCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.PNumCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.IndexCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.NameCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.ZETCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.HoursCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.KafCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pbAlt = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pbMod = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RadioGroup1 = New DevExpress.XtraEditors.RadioGroup()
        Me.ProgressBarControl1 = New DevExpress.XtraEditors.ProgressBarControl()
        Me.lblProc = New System.Windows.Forms.Label()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem5 = New DevExpress.XtraBars.BarButtonItem()
        Me.lblComment = New System.Windows.Forms.Label()
        Me.btnOpenFromDB = New System.Windows.Forms.Button()
        Me.chkImportPereatt = New System.Windows.Forms.CheckBox()
        Me.ToolStrip3.SuspendLayout()
        CType(Me.TreeListImportObj, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.pbAlt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioGroup1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProgressBarControl1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtPath
        '
        Me.txtPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPath.Location = New System.Drawing.Point(12, 3)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.ReadOnly = True
        Me.txtPath.Size = New System.Drawing.Size(693, 20)
        Me.txtPath.TabIndex = 1
        Me.txtPath.Text = "Выберите план --->"
        Me.txtPath.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnOpen
        '
        Me.btnOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpen.BackgroundImage = My.Resources.Resources.folder_open
        Me.btnOpen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnOpen.Location = New System.Drawing.Point(708, 1)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(23, 23)
        Me.btnOpen.TabIndex = 0
        Me.btnOpen.UseVisualStyleBackColor = True
        '
        'txtInfo
        '
        Me.txtInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInfo.BackColor = System.Drawing.SystemColors.Control
        Me.txtInfo.Location = New System.Drawing.Point(11, 27)
        Me.txtInfo.Multiline = True
        Me.txtInfo.Name = "txtInfo"
        Me.txtInfo.ReadOnly = True
        Me.txtInfo.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtInfo.Size = New System.Drawing.Size(743, 60)
        Me.txtInfo.TabIndex = 2
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(680, 561)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Отмена"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(599, 561)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "ОК"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'ToolStrip3
        '
        Me.ToolStrip3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToolStrip3.AutoSize = False
        Me.ToolStrip3.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip3.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButton1, Me.tsbRemAll, Me.tsbInverSlct})
        Me.ToolStrip3.Location = New System.Drawing.Point(9, 137)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(301, 25)
        Me.ToolStrip3.TabIndex = 27
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSlctAll, Me.tsmiSlctVar})
        Me.ToolStripDropDownButton1.Image = My.Resources.Resources.show
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(83, 22)
        Me.ToolStripDropDownButton1.Text = "Выбрать"
        '
        'tsmiSlctAll
        '
        Me.tsmiSlctAll.Image = My.Resources.Resources.show
        Me.tsmiSlctAll.Name = "tsmiSlctAll"
        Me.tsmiSlctAll.Size = New System.Drawing.Size(230, 22)
        Me.tsmiSlctAll.Text = "Выбрать всё"
        '
        'tsmiSlctVar
        '
        Me.tsmiSlctVar.Image = My.Resources.Resources.showV
        Me.tsmiSlctVar.Name = "tsmiSlctVar"
        Me.tsmiSlctVar.Size = New System.Drawing.Size(230, 22)
        Me.tsmiSlctVar.Text = "Выбрать вариативную часть"
        '
        'tsbRemAll
        '
        Me.tsbRemAll.Image = My.Resources.Resources.hide
        Me.tsbRemAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRemAll.Name = "tsbRemAll"
        Me.tsbRemAll.Size = New System.Drawing.Size(80, 22)
        Me.tsbRemAll.Text = "Снять всё"
        Me.tsbRemAll.ToolTipText = "Снять всё"
        '
        'tsbInverSlct
        '
        Me.tsbInverSlct.Image = CType(resources.GetObject("tsbInverSlct.Image"), System.Drawing.Image)
        Me.tsbInverSlct.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbInverSlct.Name = "tsbInverSlct"
        Me.tsbInverSlct.Size = New System.Drawing.Size(111, 22)
        Me.tsbInverSlct.Text = "Инвертировать"
        Me.tsbInverSlct.ToolTipText = "Инвертировать выделение"
        '
        'chkOnlyName
        '
        Me.chkOnlyName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkOnlyName.AutoSize = True
        Me.chkOnlyName.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chkOnlyName.Location = New System.Drawing.Point(507, 140)
        Me.chkOnlyName.Name = "chkOnlyName"
        Me.chkOnlyName.Size = New System.Drawing.Size(248, 19)
        Me.chkOnlyName.TabIndex = 28
        Me.chkOnlyName.Text = "Не переносить часы и формы контроля"
        Me.chkOnlyName.UseVisualStyleBackColor = True
        '
        'TreeListImportObj
        '
        Me.TreeListImportObj.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeListImportObj.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.IDCol, Me.IDParentCol, Me.IDBlockCol, Me.TypeObjCol, Me.LevelNumCol, Me.IsSelectCol, Me.PNumCol, Me.IndexCol, Me.NameCol, Me.ZETCol, Me.HoursCol, Me.KafCol})
        Me.TreeListImportObj.Cursor = System.Windows.Forms.Cursors.Default
        Me.TreeListImportObj.Location = New System.Drawing.Point(12, 165)
        Me.TreeListImportObj.Name = "TreeListImportObj"
        Me.TreeListImportObj.OptionsView.ShowCheckBoxes = True
        Me.TreeListImportObj.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit1})
        Me.TreeListImportObj.Size = New System.Drawing.Size(743, 359)
        Me.TreeListImportObj.TabIndex = 33
        Me.TreeListImportObj.ToolTipController = Me.ToolTipController1
        Me.TreeListImportObj.TreeLevelWidth = 20
        '
        'IDCol
        '
        Me.IDCol.Caption = "Код"
        Me.IDCol.FieldName = "Код"
        Me.IDCol.Name = "IDCol"
        '
        'IDParentCol
        '
        Me.IDParentCol.Caption = "КодРодителя"
        Me.IDParentCol.FieldName = "КодРодителя"
        Me.IDParentCol.Name = "IDParentCol"
        '
        'IDBlockCol
        '
        Me.IDBlockCol.Caption = "КодБлока"
        Me.IDBlockCol.FieldName = "КодБлока"
        Me.IDBlockCol.Name = "IDBlockCol"
        '
        'TypeObjCol
        '
        Me.TypeObjCol.Caption = "ТипОбъекта"
        Me.TypeObjCol.FieldName = "ТипОбъекта"
        Me.TypeObjCol.Name = "TypeObjCol"
        '
        'LevelNumCol
        '
        Me.LevelNumCol.Caption = "УровеньВложения"
        Me.LevelNumCol.FieldName = "УровеньВложения"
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
        Me.IsSelectCol.FieldName = "СчитатьВПлане"
        Me.IsSelectCol.Name = "IsSelectCol"
        Me.IsSelectCol.OptionsColumn.FixedWidth = True
        Me.IsSelectCol.Width = 40
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.Appearance.Options.UseTextOptions = True
        Me.RepositoryItemCheckEdit1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        Me.RepositoryItemCheckEdit1.RadioGroupIndex = 1
        '
        'PNumCol
        '
        Me.PNumCol.Caption = "Порядковый номер"
        Me.PNumCol.FieldName = "Порядок"
        Me.PNumCol.Name = "PNumCol"
        '
        'IndexCol
        '
        Me.IndexCol.AppearanceHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.IndexCol.AppearanceHeader.Options.UseFont = True
        Me.IndexCol.AppearanceHeader.Options.UseTextOptions = True
        Me.IndexCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.IndexCol.Caption = "Индекс"
        Me.IndexCol.FieldName = "ДисциплинаКод"
        Me.IndexCol.MinWidth = 70
        Me.IndexCol.Name = "IndexCol"
        Me.IndexCol.OptionsColumn.AllowEdit = False
        Me.IndexCol.OptionsColumn.FixedWidth = True
        Me.IndexCol.Visible = True
        Me.IndexCol.VisibleIndex = 0
        Me.IndexCol.Width = 120
        '
        'NameCol
        '
        Me.NameCol.AppearanceHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.NameCol.AppearanceHeader.Options.UseFont = True
        Me.NameCol.AppearanceHeader.Options.UseTextOptions = True
        Me.NameCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.NameCol.Caption = "Название"
        Me.NameCol.FieldName = "Дисциплина"
        Me.NameCol.Name = "NameCol"
        Me.NameCol.OptionsColumn.AllowEdit = False
        Me.NameCol.Visible = True
        Me.NameCol.VisibleIndex = 1
        Me.NameCol.Width = 580
        '
        'ZETCol
        '
        Me.ZETCol.AppearanceCell.Options.UseTextOptions = True
        Me.ZETCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ZETCol.AppearanceHeader.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ZETCol.AppearanceHeader.Options.UseFont = True
        Me.ZETCol.AppearanceHeader.Options.UseTextOptions = True
        Me.ZETCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ZETCol.Caption = "з.е."
        Me.ZETCol.FieldName = "ЗЕТФакт"
        Me.ZETCol.Name = "ZETCol"
        Me.ZETCol.OptionsColumn.FixedWidth = True
        Me.ZETCol.Visible = True
        Me.ZETCol.VisibleIndex = 2
        Me.ZETCol.Width = 30
        '
        'HoursCol
        '
        Me.HoursCol.AppearanceCell.Options.UseTextOptions = True
        Me.HoursCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.HoursCol.AppearanceHeader.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.HoursCol.AppearanceHeader.Options.UseFont = True
        Me.HoursCol.AppearanceHeader.Options.UseTextOptions = True
        Me.HoursCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.HoursCol.Caption = "Часов"
        Me.HoursCol.FieldName = "ЧасовПоПлану"
        Me.HoursCol.Name = "HoursCol"
        Me.HoursCol.OptionsColumn.FixedWidth = True
        Me.HoursCol.Visible = True
        Me.HoursCol.VisibleIndex = 3
        Me.HoursCol.Width = 40
        '
        'KafCol
        '
        Me.KafCol.AppearanceCell.Options.UseTextOptions = True
        Me.KafCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.KafCol.AppearanceHeader.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.KafCol.AppearanceHeader.Options.UseFont = True
        Me.KafCol.AppearanceHeader.Options.UseTextOptions = True
        Me.KafCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.KafCol.Caption = "Каф"
        Me.KafCol.FieldName = "Каф"
        Me.KafCol.Name = "KafCol"
        Me.KafCol.OptionsColumn.FixedWidth = True
        Me.KafCol.Visible = True
        Me.KafCol.VisibleIndex = 4
        Me.KafCol.Width = 30
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.pbAlt)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.pbMod)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(536, 530)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(219, 26)
        Me.Panel1.TabIndex = 34
        '
        'pbAlt
        '
        Me.pbAlt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbAlt.Location = New System.Drawing.Point(91, 5)
        Me.pbAlt.Name = "pbAlt"
        Me.pbAlt.Size = New System.Drawing.Size(16, 16)
        Me.pbAlt.TabIndex = 36
        Me.pbAlt.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(113, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 13)
        Me.Label2.TabIndex = 35
        Me.Label2.Text = "- выборные блоки"
        '
        'pbMod
        '
        Me.pbMod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbMod.Location = New System.Drawing.Point(4, 5)
        Me.pbMod.Name = "pbMod"
        Me.pbMod.Size = New System.Drawing.Size(16, 16)
        Me.pbMod.TabIndex = 34
        Me.pbMod.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(26, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "- модули"
        '
        'RadioGroup1
        '
        Me.RadioGroup1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioGroup1.Location = New System.Drawing.Point(11, 91)
        Me.RadioGroup1.Name = "RadioGroup1"
        Me.RadioGroup1.Size = New System.Drawing.Size(742, 43)
        Me.RadioGroup1.TabIndex = 35
        Me.RadioGroup1.Visible = False
        '
        'ProgressBarControl1
        '
        Me.ProgressBarControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBarControl1.Location = New System.Drawing.Point(11, 561)
        Me.ProgressBarControl1.Name = "ProgressBarControl1"
        Me.ProgressBarControl1.Properties.Appearance.BackColor = System.Drawing.Color.Snow
        Me.ProgressBarControl1.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.ProgressBarControl1.Size = New System.Drawing.Size(522, 23)
        Me.ProgressBarControl1.TabIndex = 36
        '
        'lblProc
        '
        Me.lblProc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProc.BackColor = System.Drawing.Color.Snow
        Me.lblProc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblProc.ForeColor = System.Drawing.Color.Blue
        Me.lblProc.Location = New System.Drawing.Point(498, 535)
        Me.lblProc.Name = "lblProc"
        Me.lblProc.Size = New System.Drawing.Size(35, 23)
        Me.lblProc.TabIndex = 37
        Me.lblProc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BarManager1
        '
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem3, Me.BarButtonItem4, Me.BarButtonItem5})
        Me.BarManager1.MaxItemId = 6
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(767, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 589)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(767, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 589)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(767, 0)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 589)
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.Caption = "Выбрать всё"
        Me.BarButtonItem3.Id = 3
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'BarButtonItem4
        '
        Me.BarButtonItem4.Caption = "Снять всё"
        Me.BarButtonItem4.Id = 4
        Me.BarButtonItem4.Name = "BarButtonItem4"
        '
        'BarButtonItem5
        '
        Me.BarButtonItem5.Caption = "Инвертировать"
        Me.BarButtonItem5.Id = 5
        Me.BarButtonItem5.Name = "BarButtonItem5"
        '
        'lblComment
        '
        Me.lblComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblComment.BackColor = System.Drawing.Color.Snow
        Me.lblComment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblComment.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblComment.ForeColor = System.Drawing.Color.Blue
        Me.lblComment.Location = New System.Drawing.Point(12, 535)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(477, 23)
        Me.lblComment.TabIndex = 42
        '
        'btnOpenFromDB
        '
        Me.btnOpenFromDB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenFromDB.BackgroundImage = My.Resources.Resources.database
        Me.btnOpenFromDB.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnOpenFromDB.Location = New System.Drawing.Point(732, 1)
        Me.btnOpenFromDB.Name = "btnOpenFromDB"
        Me.btnOpenFromDB.Size = New System.Drawing.Size(23, 23)
        Me.btnOpenFromDB.TabIndex = 47
        Me.btnOpenFromDB.UseVisualStyleBackColor = True
        '
        'chkImportPereatt
        '
        Me.chkImportPereatt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkImportPereatt.AutoSize = True
        Me.chkImportPereatt.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chkImportPereatt.Location = New System.Drawing.Point(317, 140)
        Me.chkImportPereatt.Name = "chkImportPereatt"
        Me.chkImportPereatt.Size = New System.Drawing.Size(184, 19)
        Me.chkImportPereatt.TabIndex = 52
        Me.chkImportPereatt.Text = "Переносить переаттестацию"
        Me.chkImportPereatt.UseVisualStyleBackColor = True
        Me.chkImportPereatt.Visible = False
        '
        'frmImportDisc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(767, 589)
        Me.Controls.Add(Me.chkImportPereatt)
        Me.Controls.Add(Me.btnOpenFromDB)
        Me.Controls.Add(Me.lblComment)
        Me.Controls.Add(Me.lblProc)
        Me.Controls.Add(Me.ProgressBarControl1)
        Me.Controls.Add(Me.RadioGroup1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TreeListImportObj)
        Me.Controls.Add(Me.chkOnlyName)
        Me.Controls.Add(Me.ToolStrip3)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.txtInfo)
        Me.Controls.Add(Me.btnOpen)
        Me.Controls.Add(Me.txtPath)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmImportDisc"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Импорт дисциплин/практик"
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        CType(Me.TreeListImportObj, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.pbAlt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioGroup1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProgressBarControl1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents txtInfo As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbRemAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbInverSlct As System.Windows.Forms.ToolStripButton
    Friend WithEvents chkOnlyName As System.Windows.Forms.CheckBox
    Friend WithEvents TreeListImportObj As DevExpress.XtraTreeList.TreeList
    Friend WithEvents IDCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents IDParentCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents LevelNumCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents IsSelectCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents IndexCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents NameCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents IDBlockCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TypeObjCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents ZETCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents HoursCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents KafCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pbAlt As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pbMod As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RadioGroup1 As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents ProgressBarControl1 As DevExpress.XtraEditors.ProgressBarControl
    Friend WithEvents lblProc As System.Windows.Forms.Label
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents BarButtonItem3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem4 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem5 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents btnOpenFromDB As System.Windows.Forms.Button
    Friend WithEvents PNumCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsmiSlctAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSlctVar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkImportPereatt As System.Windows.Forms.CheckBox
End Class
