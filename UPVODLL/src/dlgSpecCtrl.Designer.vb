<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgSpecCtrl
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkNoUseInNagr = New System.Windows.Forms.CheckBox()
        Me.bOK = New System.Windows.Forms.Button()
        Me.bCancel = New System.Windows.Forms.Button()
        Me.pData = New System.Windows.Forms.Panel()
        Me.TypeCxC = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.NumI = New System.Windows.Forms.NumericUpDown()
        Me.numC = New System.Windows.Forms.NumericUpDown()
        Me.lblI = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TypeCtrl = New DevExpress.XtraEditors.LookUpEdit()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pProfil = New System.Windows.Forms.Panel()
        Me.ProfilEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.tList = New DevExpress.XtraTreeList.TreeList()
        Me.IDCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.IDParentCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.IDBlockCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TypeObjCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.LevelNumCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.IsSelectCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.IndexCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.NameCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.ZETCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.HoursCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.KafCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbVisCtrl = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.sbUseFilter = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.pGIA = New System.Windows.Forms.Panel()
        Me.lookGIA = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkNotIncludeInSum = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        Me.pData.SuspendLayout()
        CType(Me.TypeCxC.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TypeCtrl.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pProfil.SuspendLayout()
        CType(Me.ProfilEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.pGIA.SuspendLayout()
        CType(Me.lookGIA.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkNotIncludeInSum)
        Me.Panel1.Controls.Add(Me.chkNoUseInNagr)
        Me.Panel1.Controls.Add(Me.bOK)
        Me.Panel1.Controls.Add(Me.bCancel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 506)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(768, 49)
        Me.Panel1.TabIndex = 0
        '
        'chkNoUseInNagr
        '
        Me.chkNoUseInNagr.AutoSize = True
        Me.chkNoUseInNagr.Location = New System.Drawing.Point(7, 3)
        Me.chkNoUseInNagr.Name = "chkNoUseInNagr"
        Me.chkNoUseInNagr.Size = New System.Drawing.Size(520, 17)
        Me.chkNoUseInNagr.TabIndex = 2
        Me.chkNoUseInNagr.Text = "Не учитывать указанные в плане формы контроля данного вида по закрепленным дисцип" & _
            "линам"
        Me.chkNoUseInNagr.UseVisualStyleBackColor = True
        '
        'bOK
        '
        Me.bOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.bOK.Location = New System.Drawing.Point(604, 19)
        Me.bOK.Name = "bOK"
        Me.bOK.Size = New System.Drawing.Size(75, 23)
        Me.bOK.TabIndex = 1
        Me.bOK.Text = "OK"
        Me.bOK.UseVisualStyleBackColor = True
        '
        'bCancel
        '
        Me.bCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bCancel.Location = New System.Drawing.Point(685, 19)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(75, 23)
        Me.bCancel.TabIndex = 0
        Me.bCancel.Text = "Отмена"
        Me.bCancel.UseVisualStyleBackColor = True
        '
        'pData
        '
        Me.pData.Controls.Add(Me.TypeCxC)
        Me.pData.Controls.Add(Me.Label4)
        Me.pData.Controls.Add(Me.txtName)
        Me.pData.Controls.Add(Me.NumI)
        Me.pData.Controls.Add(Me.numC)
        Me.pData.Controls.Add(Me.lblI)
        Me.pData.Controls.Add(Me.Label2)
        Me.pData.Controls.Add(Me.Label1)
        Me.pData.Controls.Add(Me.TypeCtrl)
        Me.pData.Dock = System.Windows.Forms.DockStyle.Top
        Me.pData.Location = New System.Drawing.Point(0, 32)
        Me.pData.Name = "pData"
        Me.pData.Size = New System.Drawing.Size(768, 76)
        Me.pData.TabIndex = 1
        '
        'TypeCxC
        '
        Me.TypeCxC.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TypeCxC.Location = New System.Drawing.Point(564, 8)
        Me.TypeCxC.Name = "TypeCxC"
        Me.TypeCxC.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.TypeCxC.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.TypeCxC.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TypeCxC.Properties.Appearance.Options.UseBackColor = True
        Me.TypeCxC.Properties.Appearance.Options.UseFont = True
        Me.TypeCxC.Properties.Appearance.Options.UseTextOptions = True
        Me.TypeCxC.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.TypeCxC.Properties.AppearanceDisabled.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TypeCxC.Properties.AppearanceDisabled.Options.UseFont = True
        Me.TypeCxC.Properties.AppearanceDropDown.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TypeCxC.Properties.AppearanceDropDown.Options.UseFont = True
        Me.TypeCxC.Properties.AppearanceDropDownHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TypeCxC.Properties.AppearanceDropDownHeader.Options.UseFont = True
        Me.TypeCxC.Properties.BestFitRowCount = 3
        Me.TypeCxC.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TypeCxC.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Код", "Код", 20, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Тип", "Тип", 180, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.TypeCxC.Properties.DropDownRows = 3
        Me.TypeCxC.Properties.NullText = ""
        Me.TypeCxC.Properties.ShowFooter = False
        Me.TypeCxC.Properties.ShowHeader = False
        Me.TypeCxC.Size = New System.Drawing.Size(200, 22)
        Me.TypeCxC.TabIndex = 269
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.Location = New System.Drawing.Point(530, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(28, 15)
        Me.Label4.TabIndex = 268
        Me.Label4.Text = "Тип"
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtName.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtName.ForeColor = System.Drawing.Color.SteelBlue
        Me.txtName.Location = New System.Drawing.Point(0, 33)
        Me.txtName.Multiline = True
        Me.txtName.Name = "txtName"
        Me.txtName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtName.Size = New System.Drawing.Size(768, 43)
        Me.txtName.TabIndex = 266
        Me.ToolTip1.SetToolTip(Me.txtName, "Наименование")
        '
        'NumI
        '
        Me.NumI.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.NumI.Location = New System.Drawing.Point(325, 10)
        Me.NumI.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.NumI.Name = "NumI"
        Me.NumI.Size = New System.Drawing.Size(52, 20)
        Me.NumI.TabIndex = 264
        '
        'numC
        '
        Me.numC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.numC.Location = New System.Drawing.Point(198, 10)
        Me.numC.Maximum = New Decimal(New Integer() {7, 0, 0, 0})
        Me.numC.Name = "numC"
        Me.numC.Size = New System.Drawing.Size(52, 20)
        Me.numC.TabIndex = 263
        '
        'lblI
        '
        Me.lblI.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblI.AutoSize = True
        Me.lblI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblI.Location = New System.Drawing.Point(259, 11)
        Me.lblI.Name = "lblI"
        Me.lblI.Size = New System.Drawing.Size(58, 15)
        Me.lblI.TabIndex = 262
        Me.lblI.Text = "Семестр"
        Me.lblI.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(159, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 15)
        Me.Label2.TabIndex = 261
        Me.Label2.Text = "Курс"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(3, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 15)
        Me.Label1.TabIndex = 260
        Me.Label1.Text = "Вид*"
        '
        'TypeCtrl
        '
        Me.TypeCtrl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TypeCtrl.Location = New System.Drawing.Point(39, 8)
        Me.TypeCtrl.Name = "TypeCtrl"
        Me.TypeCtrl.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.TypeCtrl.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.TypeCtrl.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TypeCtrl.Properties.Appearance.Options.UseBackColor = True
        Me.TypeCtrl.Properties.Appearance.Options.UseFont = True
        Me.TypeCtrl.Properties.Appearance.Options.UseTextOptions = True
        Me.TypeCtrl.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.TypeCtrl.Properties.AppearanceDisabled.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TypeCtrl.Properties.AppearanceDisabled.Options.UseFont = True
        Me.TypeCtrl.Properties.AppearanceDropDown.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TypeCtrl.Properties.AppearanceDropDown.Options.UseFont = True
        Me.TypeCtrl.Properties.AppearanceDropDownHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TypeCtrl.Properties.AppearanceDropDownHeader.Options.UseFont = True
        Me.TypeCtrl.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TypeCtrl.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Код", "Код", 20, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Аббревиатура", "Аббревиатура", 50, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Название", "Название", 200, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.TypeCtrl.Properties.NullText = ""
        Me.TypeCtrl.Properties.ShowFooter = False
        Me.TypeCtrl.Properties.ShowHeader = False
        Me.TypeCtrl.Properties.ShowLines = False
        Me.TypeCtrl.Size = New System.Drawing.Size(84, 22)
        Me.TypeCtrl.TabIndex = 259
        '
        'pProfil
        '
        Me.pProfil.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pProfil.Controls.Add(Me.ProfilEdit)
        Me.pProfil.Dock = System.Windows.Forms.DockStyle.Top
        Me.pProfil.Location = New System.Drawing.Point(0, 0)
        Me.pProfil.Name = "pProfil"
        Me.pProfil.Size = New System.Drawing.Size(768, 32)
        Me.pProfil.TabIndex = 3
        '
        'ProfilEdit
        '
        Me.ProfilEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProfilEdit.Location = New System.Drawing.Point(330, 4)
        Me.ProfilEdit.Name = "ProfilEdit"
        Me.ProfilEdit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.ProfilEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ProfilEdit.Properties.Appearance.ForeColor = System.Drawing.Color.Black
        Me.ProfilEdit.Properties.Appearance.Options.UseBackColor = True
        Me.ProfilEdit.Properties.Appearance.Options.UseFont = True
        Me.ProfilEdit.Properties.Appearance.Options.UseForeColor = True
        Me.ProfilEdit.Properties.AppearanceDisabled.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ProfilEdit.Properties.AppearanceDisabled.Options.UseFont = True
        Me.ProfilEdit.Properties.AppearanceDropDown.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ProfilEdit.Properties.AppearanceDropDown.Options.UseFont = True
        Me.ProfilEdit.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFit
        Me.ProfilEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ProfilEdit.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Название", "Name1")})
        Me.ProfilEdit.Properties.NullText = "[принадлежит всем профилям]"
        Me.ProfilEdit.Properties.ShowFooter = False
        Me.ProfilEdit.Properties.ShowHeader = False
        Me.ProfilEdit.Size = New System.Drawing.Size(433, 20)
        Me.ProfilEdit.TabIndex = 49
        Me.ProfilEdit.ToolTip = "* Чтобы отнести объект ко всем профилям, очистите поле Профиль (кнопка Delete)"
        '
        'tList
        '
        Me.tList.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.IDCol, Me.IDParentCol, Me.IDBlockCol, Me.TypeObjCol, Me.LevelNumCol, Me.IsSelectCol, Me.IndexCol, Me.NameCol, Me.ZETCol, Me.HoursCol, Me.KafCol})
        Me.tList.Cursor = System.Windows.Forms.Cursors.Default
        Me.tList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tList.Location = New System.Drawing.Point(0, 166)
        Me.tList.Name = "tList"
        Me.tList.OptionsView.ShowCheckBoxes = True
        Me.tList.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit1})
        Me.tList.Size = New System.Drawing.Size(768, 340)
        Me.tList.TabIndex = 34
        Me.tList.TreeLevelWidth = 20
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
        'IndexCol
        '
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
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbVisCtrl, Me.ToolStripSeparator1, Me.sbUseFilter, Me.ToolStripSeparator2})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 141)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(768, 25)
        Me.ToolStrip1.TabIndex = 35
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsbVisCtrl
        '
        Me.tsbVisCtrl.Image = My.Resources.Resources.show_table_row
        Me.tsbVisCtrl.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbVisCtrl.Name = "tsbVisCtrl"
        Me.tsbVisCtrl.Size = New System.Drawing.Size(190, 22)
        Me.tsbVisCtrl.Text = "Отобразить формы контроля"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'sbUseFilter
        '
        Me.sbUseFilter.Image = My.Resources.Resources.Filter
        Me.sbUseFilter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.sbUseFilter.Name = "sbUseFilter"
        Me.sbUseFilter.Size = New System.Drawing.Size(354, 22)
        Me.sbUseFilter.Text = "Включить фильтр по форме контроля и периоду обучения"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'pGIA
        '
        Me.pGIA.Controls.Add(Me.lookGIA)
        Me.pGIA.Controls.Add(Me.Label3)
        Me.pGIA.Dock = System.Windows.Forms.DockStyle.Top
        Me.pGIA.Location = New System.Drawing.Point(0, 108)
        Me.pGIA.Name = "pGIA"
        Me.pGIA.Size = New System.Drawing.Size(768, 33)
        Me.pGIA.TabIndex = 36
        Me.pGIA.Visible = False
        '
        'lookGIA
        '
        Me.lookGIA.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lookGIA.Location = New System.Drawing.Point(189, 6)
        Me.lookGIA.Name = "lookGIA"
        Me.lookGIA.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.lookGIA.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.lookGIA.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lookGIA.Properties.Appearance.ForeColor = System.Drawing.Color.Black
        Me.lookGIA.Properties.Appearance.Options.UseBackColor = True
        Me.lookGIA.Properties.Appearance.Options.UseFont = True
        Me.lookGIA.Properties.Appearance.Options.UseForeColor = True
        Me.lookGIA.Properties.AppearanceDisabled.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lookGIA.Properties.AppearanceDisabled.Options.UseFont = True
        Me.lookGIA.Properties.AppearanceDropDown.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lookGIA.Properties.AppearanceDropDown.Options.UseFont = True
        Me.lookGIA.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFit
        Me.lookGIA.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookGIA.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Название", "Name1")})
        Me.lookGIA.Properties.NullText = "[указать объект ГИА, включающий выбранные ниже компоненты плана (необязательно)]"
        Me.lookGIA.Properties.ShowFooter = False
        Me.lookGIA.Properties.ShowHeader = False
        Me.lookGIA.Size = New System.Drawing.Size(575, 20)
        Me.lookGIA.TabIndex = 50
        Me.lookGIA.ToolTip = "Для очистки значения нажмите Ctrl+Delete"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label3.Location = New System.Drawing.Point(4, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Относится к"
        '
        'chkNotIncludeInSum
        '
        Me.chkNotIncludeInSum.AutoSize = True
        Me.chkNotIncludeInSum.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.chkNotIncludeInSum.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkNotIncludeInSum.Location = New System.Drawing.Point(7, 26)
        Me.chkNotIncludeInSum.Name = "chkNotIncludeInSum"
        Me.chkNotIncludeInSum.Size = New System.Drawing.Size(216, 17)
        Me.chkNotIncludeInSum.TabIndex = 3
        Me.chkNotIncludeInSum.Text = "Не включать в сумму форм контроля"
        Me.chkNotIncludeInSum.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkNotIncludeInSum.UseVisualStyleBackColor = True
        '
        'dlgSpecCtrl
        '
        Me.AcceptButton = Me.bOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.bCancel
        Me.ClientSize = New System.Drawing.Size(768, 555)
        Me.Controls.Add(Me.tList)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pGIA)
        Me.Controls.Add(Me.pData)
        Me.Controls.Add(Me.pProfil)
        Me.Name = "dlgSpecCtrl"
        Me.Text = "Редактор специальных форм контроля"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pData.ResumeLayout(False)
        Me.pData.PerformLayout()
        CType(Me.TypeCxC.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TypeCtrl.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pProfil.ResumeLayout(False)
        CType(Me.ProfilEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.pGIA.ResumeLayout(False)
        Me.pGIA.PerformLayout()
        CType(Me.lookGIA.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pData As System.Windows.Forms.Panel
    Friend WithEvents bOK As System.Windows.Forms.Button
    Friend WithEvents bCancel As System.Windows.Forms.Button
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents NumI As System.Windows.Forms.NumericUpDown
    Friend WithEvents numC As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblI As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TypeCtrl As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents pProfil As System.Windows.Forms.Panel
    Friend WithEvents ProfilEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TypeCxC As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents chkNoUseInNagr As System.Windows.Forms.CheckBox
    Friend WithEvents tList As DevExpress.XtraTreeList.TreeList
    Friend WithEvents IDCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents IDParentCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents IDBlockCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TypeObjCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents LevelNumCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents IsSelectCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents IndexCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents NameCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents ZETCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents HoursCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents KafCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbVisCtrl As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents sbUseFilter As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents pGIA As System.Windows.Forms.Panel
    Friend WithEvents lookGIA As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkNotIncludeInSum As System.Windows.Forms.CheckBox
End Class
