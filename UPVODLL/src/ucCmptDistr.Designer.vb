<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucCmptDistr
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.bbSelByChildsContent = New DevExpress.XtraBars.BarButtonItem()
        Me.bchkKafVisible = New DevExpress.XtraBars.BarCheckItem()
        Me.bbViewCmpt = New DevExpress.XtraBars.BarEditItem()
        Me.rgDetailView = New DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup()
        Me.bbViewCmptBlock = New DevExpress.XtraBars.BarEditItem()
        Me.rgBlockView = New DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup()
        Me.bchkGIACmpt = New DevExpress.XtraBars.BarCheckItem()
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.BarEditItem1 = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemTextEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem()
        Me.chkHinWforCourses = New DevExpress.XtraBars.BarCheckItem()
        Me.chkUsePlSettings = New DevExpress.XtraBars.BarCheckItem()
        Me.chkShowZETSes = New DevExpress.XtraBars.BarCheckItem()
        Me.BarEditItem2 = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemRadioGroup2 = New DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.TreeListDisc = New DevExpress.XtraTreeList.TreeList()
        Me.KeyCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.KeyParentCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.IDCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.IDParentCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.IDPartCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.IDBlockCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.LevelCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.IndexCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.BlockCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.LookUpEditBlock = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.NameCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TasksCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.CmptCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.RepositoryItemRichTextEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemRichTextEdit()
        Me.KafCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.RepositoryItemMemoEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.bchkVDforProfMod = New DevExpress.XtraBars.BarCheckItem()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rgDetailView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rgBlockView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemRadioGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TreeListDisc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEditBlock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemRichTextEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2, Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.bbViewCmpt, Me.BarSubItem1, Me.chkHinWforCourses, Me.chkUsePlSettings, Me.chkShowZETSes, Me.BarEditItem1, Me.bbSelByChildsContent, Me.BarEditItem2, Me.bbViewCmptBlock, Me.bchkGIACmpt, Me.bchkKafVisible, Me.bchkVDforProfMod})
        Me.BarManager1.MaxItemId = 31
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.rgDetailView, Me.RepositoryItemTextEdit3, Me.RepositoryItemRadioGroup2, Me.rgBlockView})
        '
        'Bar2
        '
        Me.Bar2.BarName = "Custom 3"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbSelByChildsContent), New DevExpress.XtraBars.LinkPersistInfo(Me.bchkKafVisible), New DevExpress.XtraBars.LinkPersistInfo(Me.bbViewCmpt), New DevExpress.XtraBars.LinkPersistInfo(Me.bbViewCmptBlock), New DevExpress.XtraBars.LinkPersistInfo(Me.bchkGIACmpt), New DevExpress.XtraBars.LinkPersistInfo(Me.bchkVDforProfMod)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Custom 3"
        '
        'bbSelByChildsContent
        '
        Me.bbSelByChildsContent.Caption = "Уточнить компетенции родительских объектов"
        Me.bbSelByChildsContent.Id = 16
        Me.bbSelByChildsContent.ImageOptions.Image = Global.UPVODLL.My.Resources.Resources.checkedcombobox_edit
        Me.bbSelByChildsContent.ItemAppearance.Normal.Options.UseTextOptions = True
        Me.bbSelByChildsContent.ItemAppearance.Normal.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.bbSelByChildsContent.Name = "bbSelByChildsContent"
        Me.bbSelByChildsContent.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'bchkKafVisible
        '
        Me.bchkKafVisible.Caption = "Показать кафедры"
        Me.bchkKafVisible.Id = 29
        Me.bchkKafVisible.ImageOptions.Image = Global.UPVODLL.My.Resources.Resources.grayR
        Me.bchkKafVisible.Name = "bchkKafVisible"
        Me.bchkKafVisible.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'bbViewCmpt
        '
        Me.bbViewCmpt.Border = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.bbViewCmpt.Caption = "Режим отображения информации"
        Me.bbViewCmpt.Edit = Me.rgDetailView
        Me.bbViewCmpt.EditHeight = 36
        Me.bbViewCmpt.EditValue = True
        Me.bbViewCmpt.EditWidth = 141
        Me.bbViewCmpt.Id = 3
        Me.bbViewCmpt.ItemAppearance.Normal.Options.UseTextOptions = True
        Me.bbViewCmpt.ItemAppearance.Normal.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.bbViewCmpt.Name = "bbViewCmpt"
        Me.bbViewCmpt.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        '
        'rgDetailView
        '
        Me.rgDetailView.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.rgDetailView.EditValueChangedDelay = 1
        Me.rgDetailView.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(True, "Детально"), New DevExpress.XtraEditors.Controls.RadioGroupItem(False, "Только компетенции")})
        Me.rgDetailView.Name = "rgDetailView"
        '
        'bbViewCmptBlock
        '
        Me.bbViewCmptBlock.Caption = "Отображение информации блоков/частей"
        Me.bbViewCmptBlock.Edit = Me.rgBlockView
        Me.bbViewCmptBlock.EditHeight = 40
        Me.bbViewCmptBlock.EditValue = 0
        Me.bbViewCmptBlock.EditWidth = 329
        Me.bbViewCmptBlock.Id = 27
        Me.bbViewCmptBlock.ItemAppearance.Normal.Options.UseTextOptions = True
        Me.bbViewCmptBlock.ItemAppearance.Normal.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.bbViewCmptBlock.Name = "bbViewCmptBlock"
        Me.bbViewCmptBlock.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        '
        'rgBlockView
        '
        Me.rgBlockView.EditValueChangedDelay = 1
        Me.rgBlockView.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(0, "Детально"), New DevExpress.XtraEditors.Controls.RadioGroupItem(1, "Только компетенции"), New DevExpress.XtraEditors.Controls.RadioGroupItem(2, "Не отображать ничего")})
        Me.rgBlockView.Name = "rgBlockView"
        Me.rgBlockView.NullText = "0"
        '
        'bchkGIACmpt
        '
        Me.bchkGIACmpt.Caption = "Отображать для ГИА компетенции"
        Me.bchkGIACmpt.Id = 28
        Me.bchkGIACmpt.ImageOptions.Image = Global.UPVODLL.My.Resources.Resources.grayR
        Me.bchkGIACmpt.Name = "bchkGIACmpt"
        Me.bchkGIACmpt.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'Bar1
        '
        Me.Bar1.BarName = "Custom 2"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 1
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarEditItem1)})
        Me.Bar1.OptionsBar.AllowRename = True
        Me.Bar1.Text = "Custom 2"
        '
        'BarEditItem1
        '
        Me.BarEditItem1.AutoFillWidth = True
        Me.BarEditItem1.Caption = "BarEditItem1"
        Me.BarEditItem1.Edit = Me.RepositoryItemTextEdit3
        Me.BarEditItem1.EditValue = "ВНИМАНИЕ!!! Окно редактора вызывается двойным щелчком мыши в необходимой строке."
        Me.BarEditItem1.Id = 14
        Me.BarEditItem1.ItemAppearance.Normal.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BarEditItem1.ItemAppearance.Normal.Options.UseFont = True
        Me.BarEditItem1.Name = "BarEditItem1"
        '
        'RepositoryItemTextEdit3
        '
        Me.RepositoryItemTextEdit3.Appearance.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.RepositoryItemTextEdit3.Appearance.ForeColor = System.Drawing.Color.DarkBlue
        Me.RepositoryItemTextEdit3.Appearance.Options.UseFont = True
        Me.RepositoryItemTextEdit3.Appearance.Options.UseForeColor = True
        Me.RepositoryItemTextEdit3.AutoHeight = False
        Me.RepositoryItemTextEdit3.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RepositoryItemTextEdit3.Name = "RepositoryItemTextEdit3"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1896, 78)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 624)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1896, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 78)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 546)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1896, 78)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 546)
        '
        'BarSubItem1
        '
        Me.BarSubItem1.Caption = "BarSubItem1"
        Me.BarSubItem1.Id = 9
        Me.BarSubItem1.Name = "BarSubItem1"
        '
        'chkHinWforCourses
        '
        Me.chkHinWforCourses.Caption = "Отображать аудиторные как часы в неделю"
        Me.chkHinWforCourses.Id = 10
        Me.chkHinWforCourses.ImageOptions.Image = Global.UPVODLL.My.Resources.Resources.grayR
        Me.chkHinWforCourses.Name = "chkHinWforCourses"
        '
        'chkUsePlSettings
        '
        Me.chkUsePlSettings.Caption = "Учитывать настройки вида плана"
        Me.chkUsePlSettings.Id = 11
        Me.chkUsePlSettings.ImageOptions.Image = Global.UPVODLL.My.Resources.Resources.grayR
        Me.chkUsePlSettings.Name = "chkUsePlSettings"
        '
        'chkShowZETSes
        '
        Me.chkShowZETSes.Caption = "Отображать з.е. по сессиям"
        Me.chkShowZETSes.Id = 12
        Me.chkShowZETSes.ImageOptions.Image = Global.UPVODLL.My.Resources.Resources.grayR
        Me.chkShowZETSes.Name = "chkShowZETSes"
        '
        'BarEditItem2
        '
        Me.BarEditItem2.AutoFillWidth = True
        Me.BarEditItem2.Edit = Me.RepositoryItemRadioGroup2
        Me.BarEditItem2.EditHeight = 40
        Me.BarEditItem2.Id = 21
        Me.BarEditItem2.Name = "BarEditItem2"
        '
        'RepositoryItemRadioGroup2
        '
        Me.RepositoryItemRadioGroup2.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RepositoryItemRadioGroup2.Columns = 1
        Me.RepositoryItemRadioGroup2.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(True, "Детально"), New DevExpress.XtraEditors.Controls.RadioGroupItem(False, "Только компетенции")})
        Me.RepositoryItemRadioGroup2.Name = "RepositoryItemRadioGroup2"
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.Appearance.Options.UseTextOptions = True
        Me.RepositoryItemMemoEdit1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.RepositoryItemMemoEdit1.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.RepositoryItemMemoEdit1.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        '
        'TreeListDisc
        '
        Me.TreeListDisc.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TreeListDisc.Appearance.HeaderPanel.Options.UseFont = True
        Me.TreeListDisc.Appearance.HeaderPanel.Options.UseTextOptions = True
        Me.TreeListDisc.Appearance.HeaderPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.TreeListDisc.Appearance.HeaderPanel.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.TreeListDisc.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray
        Me.TreeListDisc.Appearance.HorzLine.Options.UseBackColor = True
        Me.TreeListDisc.Appearance.VertLine.BackColor = System.Drawing.Color.Gray
        Me.TreeListDisc.Appearance.VertLine.Options.UseBackColor = True
        Me.TreeListDisc.AppearancePrint.HeaderPanel.BackColor = System.Drawing.Color.White
        Me.TreeListDisc.AppearancePrint.HeaderPanel.Options.UseBackColor = True
        Me.TreeListDisc.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black
        Me.TreeListDisc.AppearancePrint.Lines.Options.UseBackColor = True
        Me.TreeListDisc.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.TreeListDisc.AppearancePrint.Row.Options.UseBackColor = True
        Me.TreeListDisc.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.KeyCol, Me.KeyParentCol, Me.IDCol, Me.IDParentCol, Me.IDPartCol, Me.IDBlockCol, Me.LevelCol, Me.IndexCol, Me.BlockCol, Me.NameCol, Me.TasksCol, Me.CmptCol, Me.KafCol})
        Me.TreeListDisc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeListDisc.Location = New System.Drawing.Point(0, 78)
        Me.TreeListDisc.Name = "TreeListDisc"
        Me.TreeListDisc.OptionsPrint.PrintAllNodes = True
        Me.TreeListDisc.OptionsPrint.PrintImages = False
        Me.TreeListDisc.OptionsPrint.PrintReportFooter = False
        Me.TreeListDisc.OptionsPrint.PrintTree = False
        Me.TreeListDisc.OptionsPrint.PrintTreeButtons = False
        Me.TreeListDisc.OptionsView.AutoCalcPreviewLineCount = True
        Me.TreeListDisc.OptionsView.BestFitNodes = DevExpress.XtraTreeList.TreeListBestFitNodes.Visible
        Me.TreeListDisc.OptionsView.ShowIndicator = False
        Me.TreeListDisc.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEdit1, Me.RepositoryItemMemoEdit3, Me.RepositoryItemRichTextEdit3, Me.LookUpEditBlock})
        Me.TreeListDisc.RowHeight = 20
        Me.TreeListDisc.Size = New System.Drawing.Size(1896, 546)
        Me.TreeListDisc.TabIndex = 245
        '
        'KeyCol
        '
        Me.KeyCol.Caption = "Key"
        Me.KeyCol.FieldName = "Key"
        Me.KeyCol.Name = "KeyCol"
        '
        'KeyParentCol
        '
        Me.KeyParentCol.Caption = "KeyParent"
        Me.KeyParentCol.FieldName = "KeyParent"
        Me.KeyParentCol.Name = "KeyParentCol"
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
        Me.IDParentCol.OptionsColumn.AllowEdit = False
        '
        'IDPartCol
        '
        Me.IDPartCol.Caption = "TreeListColumn2"
        Me.IDPartCol.FieldName = "IDPart"
        Me.IDPartCol.Name = "IDPartCol"
        '
        'IDBlockCol
        '
        Me.IDBlockCol.Caption = "TreeListColumn1"
        Me.IDBlockCol.FieldName = "IDBlock"
        Me.IDBlockCol.Name = "IDBlockCol"
        '
        'LevelCol
        '
        Me.LevelCol.Caption = "TreeListColumn1"
        Me.LevelCol.FieldName = "LevelNum"
        Me.LevelCol.Name = "LevelCol"
        '
        'IndexCol
        '
        Me.IndexCol.Caption = "Индекс"
        Me.IndexCol.FieldName = "Index"
        Me.IndexCol.Name = "IndexCol"
        Me.IndexCol.OptionsColumn.AllowEdit = False
        Me.IndexCol.OptionsColumn.FixedWidth = True
        Me.IndexCol.Visible = True
        Me.IndexCol.VisibleIndex = 0
        Me.IndexCol.Width = 150
        '
        'BlockCol
        '
        Me.BlockCol.AppearanceCell.Options.UseTextOptions = True
        Me.BlockCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BlockCol.AppearanceHeader.Options.UseTextOptions = True
        Me.BlockCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BlockCol.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BlockCol.Caption = "Блок/ часть"
        Me.BlockCol.ColumnEdit = Me.LookUpEditBlock
        Me.BlockCol.FieldName = "PartName"
        Me.BlockCol.Name = "BlockCol"
        Me.BlockCol.OptionsColumn.AllowEdit = False
        Me.BlockCol.OptionsColumn.FixedWidth = True
        Me.BlockCol.Width = 50
        '
        'LookUpEditBlock
        '
        Me.LookUpEditBlock.AutoHeight = False
        Me.LookUpEditBlock.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph)})
        Me.LookUpEditBlock.Name = "LookUpEditBlock"
        '
        'NameCol
        '
        Me.NameCol.AppearanceCell.Options.UseTextOptions = True
        Me.NameCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.NameCol.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.NameCol.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.NameCol.Caption = "Наименование"
        Me.NameCol.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.NameCol.FieldName = "Name"
        Me.NameCol.Name = "NameCol"
        Me.NameCol.OptionsColumn.AllowEdit = False
        Me.NameCol.OptionsColumn.FixedWidth = True
        Me.NameCol.Visible = True
        Me.NameCol.VisibleIndex = 1
        Me.NameCol.Width = 280
        '
        'TasksCol
        '
        Me.TasksCol.Caption = "Цели освоения дисциплины (модуля)"
        Me.TasksCol.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.TasksCol.FieldName = "Tasks"
        Me.TasksCol.Name = "TasksCol"
        Me.TasksCol.OptionsColumn.FixedWidth = True
        Me.TasksCol.Visible = True
        Me.TasksCol.VisibleIndex = 2
        Me.TasksCol.Width = 500
        '
        'CmptCol
        '
        Me.CmptCol.AppearanceCell.Options.UseTextOptions = True
        Me.CmptCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.CmptCol.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.CmptCol.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.CmptCol.Caption = "Формируемые компетенции"
        Me.CmptCol.ColumnEdit = Me.RepositoryItemRichTextEdit3
        Me.CmptCol.FieldName = "Cmpt"
        Me.CmptCol.Name = "CmptCol"
        Me.CmptCol.OptionsColumn.AllowEdit = False
        Me.CmptCol.Visible = True
        Me.CmptCol.VisibleIndex = 3
        Me.CmptCol.Width = 964
        '
        'RepositoryItemRichTextEdit3
        '
        Me.RepositoryItemRichTextEdit3.Appearance.Options.UseTextOptions = True
        Me.RepositoryItemRichTextEdit3.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.RepositoryItemRichTextEdit3.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.RepositoryItemRichTextEdit3.DocumentFormat = DevExpress.XtraRichEdit.DocumentFormat.Html
        Me.RepositoryItemRichTextEdit3.Name = "RepositoryItemRichTextEdit3"
        Me.RepositoryItemRichTextEdit3.ShowCaretInReadOnly = False
        '
        'KafCol
        '
        Me.KafCol.AppearanceCell.Options.UseTextOptions = True
        Me.KafCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.KafCol.AppearanceHeader.Options.UseTextOptions = True
        Me.KafCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.KafCol.Caption = "Каф"
        Me.KafCol.FieldName = "Kaf"
        Me.KafCol.Name = "KafCol"
        Me.KafCol.OptionsColumn.FixedWidth = True
        Me.KafCol.Width = 32
        '
        'RepositoryItemMemoEdit3
        '
        Me.RepositoryItemMemoEdit3.Name = "RepositoryItemMemoEdit3"
        '
        'bchkVDforProfMod
        '
        Me.bchkVDforProfMod.Caption = "Показать виды деятельности для проф.модулей"
        Me.bchkVDforProfMod.Id = 30
        Me.bchkVDforProfMod.ImageOptions.Image = Global.UPVODLL.My.Resources.Resources.grayR
        Me.bchkVDforProfMod.Name = "bchkVDforProfMod"
        Me.bchkVDforProfMod.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'ucCmptDistr
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TreeListDisc)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "ucCmptDistr"
        Me.Size = New System.Drawing.Size(1896, 624)
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rgDetailView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rgBlockView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemRadioGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TreeListDisc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEditBlock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemRichTextEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents chkHinWforCourses As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents chkUsePlSettings As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents chkShowZETSes As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents bbViewCmpt As DevExpress.XtraBars.BarEditItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarSubItem1 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents BarEditItem1 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemTextEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents TreeListDisc As DevExpress.XtraTreeList.TreeList
    Friend WithEvents KeyCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents KeyParentCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents IDCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents IDParentCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents IDPartCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents IDBlockCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents LevelCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents IndexCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents NameCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents CmptCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents RepositoryItemRichTextEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemRichTextEdit
    Friend WithEvents RepositoryItemMemoEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents bbSelByChildsContent As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents rgDetailView As DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup
    Friend WithEvents bchkNotCmptBlock As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BarEditItem2 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemRadioGroup2 As DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup
    Friend WithEvents bckhOnlyCmptBlock As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents bchkOnlyCmptGIA As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents bbViewCmptBlock As DevExpress.XtraBars.BarEditItem
    Friend WithEvents rgBlockView As DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup
    Friend WithEvents bchkGIACmpt As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BlockCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents LookUpEditBlock As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents bchkKafVisible As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents KafCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TasksCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents bchkVDforProfMod As DevExpress.XtraBars.BarCheckItem
End Class
