<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgAttComis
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgAttComis))
        Me.gbAttComis = New System.Windows.Forms.GroupBox()
        Me.gcSigns = New DevExpress.XtraGrid.GridControl()
        Me.gvSigns = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.clApprove = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.clPost = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.lookUpPost = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.clFIO = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.lookUpFIO = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.clZvan = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemLookUpEditZvan = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.clOrg = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemLookUpEdit5 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.clDateUtv = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemDateEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.clDel = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.bEditor = New System.Windows.Forms.Button()
        Me.pNumProtokol = New System.Windows.Forms.Panel()
        Me.DateOrderEdit = New DevExpress.XtraEditors.DateEdit()
        Me.lblDateOrder = New System.Windows.Forms.Label()
        Me.txtNumOrder = New DevExpress.XtraEditors.TextEdit()
        Me.lblNumOrder = New System.Windows.Forms.Label()
        Me.btnImportComis = New System.Windows.Forms.Button()
        Me.bOK = New System.Windows.Forms.Button()
        Me.gbAttComis.SuspendLayout()
        CType(Me.gcSigns, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvSigns, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lookUpPost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lookUpFIO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEditZvan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.pNumProtokol.SuspendLayout()
        CType(Me.DateOrderEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateOrderEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNumOrder.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbAttComis
        '
        Me.gbAttComis.BackColor = System.Drawing.Color.Transparent
        Me.gbAttComis.Controls.Add(Me.gcSigns)
        Me.gbAttComis.Controls.Add(Me.Panel1)
        Me.gbAttComis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbAttComis.Location = New System.Drawing.Point(0, 5)
        Me.gbAttComis.MinimumSize = New System.Drawing.Size(400, 199)
        Me.gbAttComis.Name = "gbAttComis"
        Me.gbAttComis.Size = New System.Drawing.Size(768, 439)
        Me.gbAttComis.TabIndex = 239
        Me.gbAttComis.TabStop = False
        Me.gbAttComis.Text = "ЧЛЕНЫ КОМИССИИ"
        '
        'gcSigns
        '
        Me.gcSigns.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcSigns.Location = New System.Drawing.Point(3, 16)
        Me.gcSigns.MainView = Me.gvSigns
        Me.gcSigns.Name = "gcSigns"
        Me.gcSigns.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit1, Me.lookUpFIO, Me.lookUpPost, Me.RepositoryItemMemoEdit1, Me.RepositoryItemLookUpEditZvan, Me.RepositoryItemLookUpEdit5, Me.RepositoryItemDateEdit1})
        Me.gcSigns.Size = New System.Drawing.Size(762, 350)
        Me.gcSigns.TabIndex = 284
        Me.gcSigns.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvSigns})
        '
        'gvSigns
        '
        Me.gvSigns.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.clApprove, Me.clPost, Me.clFIO, Me.clZvan, Me.clOrg, Me.clDateUtv, Me.clDel})
        Me.gvSigns.GridControl = Me.gcSigns
        Me.gvSigns.Images = Me.ImageList1
        Me.gvSigns.Name = "gvSigns"
        Me.gvSigns.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown
        Me.gvSigns.OptionsFilter.AllowFilterEditor = False
        Me.gvSigns.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.gvSigns.OptionsView.RowAutoHeight = True
        Me.gvSigns.OptionsView.ShowGroupPanel = False
        Me.gvSigns.OptionsView.ShowIndicator = False
        '
        'clApprove
        '
        Me.clApprove.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.clApprove.AppearanceCell.Options.UseBackColor = True
        Me.clApprove.AppearanceCell.Options.UseTextOptions = True
        Me.clApprove.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clApprove.AppearanceHeader.Options.UseTextOptions = True
        Me.clApprove.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clApprove.Caption = "Утвердил"
        Me.clApprove.ColumnEdit = Me.RepositoryItemCheckEdit1
        Me.clApprove.FieldName = "Утвердил"
        Me.clApprove.Name = "clApprove"
        Me.clApprove.OptionsColumn.FixedWidth = True
        Me.clApprove.Visible = True
        Me.clApprove.VisibleIndex = 0
        Me.clApprove.Width = 70
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'clPost
        '
        Me.clPost.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.clPost.AppearanceCell.Options.UseBackColor = True
        Me.clPost.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.clPost.AppearanceHeader.Options.UseFont = True
        Me.clPost.Caption = "Должность"
        Me.clPost.ColumnEdit = Me.lookUpPost
        Me.clPost.FieldName = "КодДолжЛица"
        Me.clPost.MinWidth = 175
        Me.clPost.Name = "clPost"
        Me.clPost.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.clPost.OptionsColumn.FixedWidth = True
        Me.clPost.OptionsFilter.AllowAutoFilter = False
        Me.clPost.OptionsFilter.AllowFilter = False
        Me.clPost.Visible = True
        Me.clPost.VisibleIndex = 1
        Me.clPost.Width = 200
        '
        'lookUpPost
        '
        Me.lookUpPost.AutoHeight = False
        Me.lookUpPost.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFit
        Me.lookUpPost.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookUpPost.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Должность", "Должность", 40, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("ФИО", "ФИО", 80, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Звание", "Звание", 80, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Организация", "Организация", 80, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.lookUpPost.Name = "lookUpPost"
        Me.lookUpPost.NullText = ""
        Me.lookUpPost.NullValuePrompt = "[добавить]"
        Me.lookUpPost.NullValuePromptShowForEmptyValue = True
        Me.lookUpPost.ShowFooter = False
        Me.lookUpPost.ShowHeader = False
        Me.lookUpPost.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        '
        'clFIO
        '
        Me.clFIO.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.clFIO.AppearanceCell.Options.UseBackColor = True
        Me.clFIO.Caption = "ФИО"
        Me.clFIO.ColumnEdit = Me.lookUpFIO
        Me.clFIO.FieldName = "КодДолжЛица"
        Me.clFIO.MinWidth = 175
        Me.clFIO.Name = "clFIO"
        Me.clFIO.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.clFIO.OptionsFilter.AllowAutoFilter = False
        Me.clFIO.OptionsFilter.AllowFilter = False
        Me.clFIO.Visible = True
        Me.clFIO.VisibleIndex = 2
        Me.clFIO.Width = 175
        '
        'lookUpFIO
        '
        Me.lookUpFIO.AutoHeight = False
        Me.lookUpFIO.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFit
        Me.lookUpFIO.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookUpFIO.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Должность", "Должность", 40, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("ФИО", "ФИО", 80, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Звание", "Звание", 80, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Организация", "Организация", 80, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.lookUpFIO.Name = "lookUpFIO"
        Me.lookUpFIO.NullText = ""
        Me.lookUpFIO.NullValuePrompt = "[добавить]"
        Me.lookUpFIO.NullValuePromptShowForEmptyValue = True
        Me.lookUpFIO.ShowFooter = False
        Me.lookUpFIO.ShowHeader = False
        Me.lookUpFIO.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        '
        'clZvan
        '
        Me.clZvan.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.clZvan.AppearanceCell.Options.UseBackColor = True
        Me.clZvan.Caption = "Звание"
        Me.clZvan.ColumnEdit = Me.RepositoryItemLookUpEditZvan
        Me.clZvan.FieldName = "КодДолжЛица"
        Me.clZvan.Name = "clZvan"
        Me.clZvan.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.clZvan.OptionsColumn.FixedWidth = True
        Me.clZvan.Visible = True
        Me.clZvan.VisibleIndex = 3
        Me.clZvan.Width = 100
        '
        'RepositoryItemLookUpEditZvan
        '
        Me.RepositoryItemLookUpEditZvan.AutoHeight = False
        Me.RepositoryItemLookUpEditZvan.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFit
        Me.RepositoryItemLookUpEditZvan.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEditZvan.Name = "RepositoryItemLookUpEditZvan"
        Me.RepositoryItemLookUpEditZvan.NullText = ""
        Me.RepositoryItemLookUpEditZvan.ShowFooter = False
        Me.RepositoryItemLookUpEditZvan.ShowHeader = False
        '
        'clOrg
        '
        Me.clOrg.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.clOrg.AppearanceCell.Options.UseBackColor = True
        Me.clOrg.Caption = "Организация"
        Me.clOrg.ColumnEdit = Me.RepositoryItemLookUpEdit5
        Me.clOrg.FieldName = "Организация"
        Me.clOrg.Name = "clOrg"
        Me.clOrg.OptionsColumn.AllowEdit = False
        Me.clOrg.OptionsColumn.FixedWidth = True
        Me.clOrg.Visible = True
        Me.clOrg.VisibleIndex = 4
        Me.clOrg.Width = 80
        '
        'RepositoryItemLookUpEdit5
        '
        Me.RepositoryItemLookUpEdit5.AutoHeight = False
        Me.RepositoryItemLookUpEdit5.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEdit5.Name = "RepositoryItemLookUpEdit5"
        Me.RepositoryItemLookUpEdit5.NullText = ""
        '
        'clDateUtv
        '
        Me.clDateUtv.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.clDateUtv.AppearanceCell.Options.UseBackColor = True
        Me.clDateUtv.AppearanceCell.Options.UseTextOptions = True
        Me.clDateUtv.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clDateUtv.Caption = "Дата утверждения"
        Me.clDateUtv.ColumnEdit = Me.RepositoryItemDateEdit1
        Me.clDateUtv.FieldName = "Дата"
        Me.clDateUtv.Name = "clDateUtv"
        Me.clDateUtv.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.clDateUtv.OptionsColumn.FixedWidth = True
        Me.clDateUtv.Visible = True
        Me.clDateUtv.VisibleIndex = 5
        Me.clDateUtv.Width = 105
        '
        'RepositoryItemDateEdit1
        '
        Me.RepositoryItemDateEdit1.AutoHeight = False
        Me.RepositoryItemDateEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit1.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit1.Name = "RepositoryItemDateEdit1"
        '
        'clDel
        '
        Me.clDel.Caption = "x"
        Me.clDel.FieldName = "Delete"
        Me.clDel.ImageOptions.Alignment = System.Drawing.StringAlignment.Center
        Me.clDel.ImageOptions.ImageIndex = 0
        Me.clDel.Name = "clDel"
        Me.clDel.OptionsColumn.AllowEdit = False
        Me.clDel.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.clDel.OptionsColumn.FixedWidth = True
        Me.clDel.OptionsColumn.ShowCaption = False
        Me.clDel.ToolTip = "Удалить"
        Me.clDel.Visible = True
        Me.clDel.VisibleIndex = 6
        Me.clDel.Width = 20
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "cross.png")
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.bEditor)
        Me.Panel1.Controls.Add(Me.pNumProtokol)
        Me.Panel1.Controls.Add(Me.btnImportComis)
        Me.Panel1.Controls.Add(Me.bOK)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(3, 366)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(762, 70)
        Me.Panel1.TabIndex = 280
        '
        'bEditor
        '
        Me.bEditor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bEditor.Location = New System.Drawing.Point(6, 41)
        Me.bEditor.Name = "bEditor"
        Me.bEditor.Size = New System.Drawing.Size(174, 23)
        Me.bEditor.TabIndex = 283
        Me.bEditor.Text = "Редактор должностных лиц"
        Me.bEditor.UseVisualStyleBackColor = True
        '
        'pNumProtokol
        '
        Me.pNumProtokol.Controls.Add(Me.DateOrderEdit)
        Me.pNumProtokol.Controls.Add(Me.lblDateOrder)
        Me.pNumProtokol.Controls.Add(Me.txtNumOrder)
        Me.pNumProtokol.Controls.Add(Me.lblNumOrder)
        Me.pNumProtokol.Dock = System.Windows.Forms.DockStyle.Top
        Me.pNumProtokol.Location = New System.Drawing.Point(0, 0)
        Me.pNumProtokol.Name = "pNumProtokol"
        Me.pNumProtokol.Size = New System.Drawing.Size(762, 35)
        Me.pNumProtokol.TabIndex = 282
        Me.pNumProtokol.Visible = False
        '
        'DateOrderEdit
        '
        Me.DateOrderEdit.EditValue = Nothing
        Me.DateOrderEdit.Location = New System.Drawing.Point(96, 5)
        Me.DateOrderEdit.Name = "DateOrderEdit"
        Me.DateOrderEdit.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.DateOrderEdit.Properties.Appearance.Options.UseFont = True
        Me.DateOrderEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateOrderEdit.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.DateOrderEdit.Size = New System.Drawing.Size(150, 22)
        Me.DateOrderEdit.TabIndex = 287
        '
        'lblDateOrder
        '
        Me.lblDateOrder.AutoSize = True
        Me.lblDateOrder.Location = New System.Drawing.Point(3, 10)
        Me.lblDateOrder.Name = "lblDateOrder"
        Me.lblDateOrder.Size = New System.Drawing.Size(84, 13)
        Me.lblDateOrder.TabIndex = 286
        Me.lblDateOrder.Text = "Дата приказа: "
        '
        'txtNumOrder
        '
        Me.txtNumOrder.EditValue = ""
        Me.txtNumOrder.Location = New System.Drawing.Point(361, 7)
        Me.txtNumOrder.Name = "txtNumOrder"
        Me.txtNumOrder.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.txtNumOrder.Properties.Appearance.Options.UseFont = True
        Me.txtNumOrder.Size = New System.Drawing.Size(150, 22)
        Me.txtNumOrder.TabIndex = 285
        '
        'lblNumOrder
        '
        Me.lblNumOrder.AutoSize = True
        Me.lblNumOrder.Location = New System.Drawing.Point(261, 10)
        Me.lblNumOrder.Name = "lblNumOrder"
        Me.lblNumOrder.Size = New System.Drawing.Size(92, 13)
        Me.lblNumOrder.TabIndex = 17
        Me.lblNumOrder.Text = "Номер приказа: "
        '
        'btnImportComis
        '
        Me.btnImportComis.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnImportComis.Location = New System.Drawing.Point(448, 41)
        Me.btnImportComis.Name = "btnImportComis"
        Me.btnImportComis.Size = New System.Drawing.Size(227, 23)
        Me.btnImportComis.TabIndex = 1
        Me.btnImportComis.Text = "Импорт комиссии из другого плана"
        Me.btnImportComis.UseVisualStyleBackColor = True
        '
        'bOK
        '
        Me.bOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.bOK.Location = New System.Drawing.Point(681, 41)
        Me.bOK.Name = "bOK"
        Me.bOK.Size = New System.Drawing.Size(75, 23)
        Me.bOK.TabIndex = 0
        Me.bOK.Text = "OK"
        Me.bOK.UseVisualStyleBackColor = True
        '
        'dlgAttComis
        '
        Me.AcceptButton = Me.bOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(768, 444)
        Me.Controls.Add(Me.gbAttComis)
        Me.Name = "dlgAttComis"
        Me.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Text = "Аттестационная комиссия"
        Me.gbAttComis.ResumeLayout(False)
        CType(Me.gcSigns, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvSigns, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lookUpPost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lookUpFIO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEditZvan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.pNumProtokol.ResumeLayout(False)
        Me.pNumProtokol.PerformLayout()
        CType(Me.DateOrderEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateOrderEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNumOrder.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbAttComis As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents bOK As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnImportComis As System.Windows.Forms.Button
    Friend WithEvents pNumProtokol As System.Windows.Forms.Panel
    Friend WithEvents DateOrderEdit As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblDateOrder As System.Windows.Forms.Label
    Friend WithEvents txtNumOrder As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblNumOrder As System.Windows.Forms.Label
    Friend WithEvents gcSigns As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvSigns As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents clApprove As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents clPost As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents lookUpPost As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents clFIO As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents lookUpFIO As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents clZvan As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemLookUpEditZvan As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents clOrg As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents clDateUtv As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemDateEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents clDel As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents RepositoryItemLookUpEdit5 As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents bEditor As System.Windows.Forms.Button
End Class
