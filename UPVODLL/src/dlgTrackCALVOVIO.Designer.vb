<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgTrackCALVOVIO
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgTrackCALVOVIO))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GridControlTraks = New DevExpress.XtraGrid.GridControl()
        Me.GridTraks = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIDOOP = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSelect = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEditSelectProfil = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.colName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPref = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.ritxtProf = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.ritxtShifr = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.bsiLoadSign = New DevExpress.XtraBars.BarSubItem()
        Me.bbiLoadParam = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiLoadSignsFromPlan = New DevExpress.XtraBars.BarButtonItem()
        Me.BarManagerTracks = New DevExpress.XtraBars.BarManager()
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.bbiCheckTracks = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiPlanForTrack = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiShowDiscs = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiExportToExcel = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiInfoTrack = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.rgDetailView = New DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup()
        Me.RepositoryItemTextEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.RepositoryItemRadioGroup2 = New DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup()
        Me.rgBlockView = New DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup()
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.tlTracksList = New DevExpress.XtraTreeList.TreeList()
        Me.TreeListColumn11 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListColumn2 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListColumn3 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListColumn8 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.RepositoryItemMemoEdit10 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.TreeListColumn9 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.RepositoryItemMemoEdit9 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.RepositoryItemRichTextEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemRichTextEdit()
        Me.memoNote = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.GridControlTraks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridTraks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEditSelectProfil, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ritxtProf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ritxtShifr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManagerTracks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rgDetailView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemRadioGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rgBlockView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tlTracksList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemRichTextEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.memoNote, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(757, 456)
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
        'GridControlTraks
        '
        Me.GridControlTraks.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControlTraks.Location = New System.Drawing.Point(2, 37)
        Me.GridControlTraks.MainView = Me.GridTraks
        Me.GridControlTraks.Name = "GridControlTraks"
        Me.GridControlTraks.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEditSelectProfil, Me.ritxtProf, Me.ritxtShifr, Me.RepositoryItemMemoEdit1})
        Me.GridControlTraks.Size = New System.Drawing.Size(905, 413)
        Me.GridControlTraks.TabIndex = 2
        Me.GridControlTraks.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridTraks})
        '
        'GridTraks
        '
        Me.GridTraks.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridTraks.Appearance.FocusedCell.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridTraks.Appearance.FocusedCell.Options.UseBackColor = True
        Me.GridTraks.Appearance.FocusedCell.Options.UseFont = True
        Me.GridTraks.ColumnPanelRowHeight = 35
        Me.GridTraks.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colID, Me.colIDOOP, Me.colSelect, Me.colName, Me.colPref})
        Me.GridTraks.GridControl = Me.GridControlTraks
        Me.GridTraks.Name = "GridTraks"
        Me.GridTraks.OptionsDetail.EnableMasterViewMode = False
        Me.GridTraks.OptionsView.RowAutoHeight = True
        Me.GridTraks.OptionsView.ShowDetailButtons = False
        Me.GridTraks.OptionsView.ShowGroupPanel = False
        Me.GridTraks.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.colID, DevExpress.Data.ColumnSortOrder.Descending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.colName, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'colID
        '
        Me.colID.FieldName = "Код"
        Me.colID.Name = "colID"
        Me.colID.OptionsColumn.ReadOnly = True
        Me.colID.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        '
        'colIDOOP
        '
        Me.colIDOOP.FieldName = "КодООП"
        Me.colIDOOP.Name = "colIDOOP"
        Me.colIDOOP.OptionsColumn.AllowEdit = False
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
        Me.colSelect.Caption = "+"
        Me.colSelect.ColumnEdit = Me.RepositoryItemCheckEditSelectProfil
        Me.colSelect.FieldName = "IsSelect"
        Me.colSelect.Name = "colSelect"
        Me.colSelect.OptionsColumn.FixedWidth = True
        Me.colSelect.Visible = True
        Me.colSelect.VisibleIndex = 0
        Me.colSelect.Width = 30
        '
        'RepositoryItemCheckEditSelectProfil
        '
        Me.RepositoryItemCheckEditSelectProfil.AutoHeight = False
        Me.RepositoryItemCheckEditSelectProfil.Name = "RepositoryItemCheckEditSelectProfil"
        '
        'colName
        '
        Me.colName.AppearanceCell.BackColor = System.Drawing.Color.Honeydew
        Me.colName.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.colName.AppearanceCell.Options.UseBackColor = True
        Me.colName.AppearanceCell.Options.UseFont = True
        Me.colName.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.colName.AppearanceHeader.Options.UseFont = True
        Me.colName.AppearanceHeader.Options.UseTextOptions = True
        Me.colName.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colName.Caption = "Наименование трека"
        Me.colName.FieldName = "Наименование"
        Me.colName.Name = "colName"
        Me.colName.OptionsColumn.AllowEdit = False
        Me.colName.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colName.Visible = True
        Me.colName.VisibleIndex = 1
        Me.colName.Width = 150
        '
        'colPref
        '
        Me.colPref.AppearanceCell.BackColor = System.Drawing.Color.Honeydew
        Me.colPref.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.colPref.AppearanceCell.Options.UseBackColor = True
        Me.colPref.AppearanceCell.Options.UseFont = True
        Me.colPref.AppearanceCell.Options.UseTextOptions = True
        Me.colPref.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colPref.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.colPref.AppearanceHeader.Options.UseFont = True
        Me.colPref.AppearanceHeader.Options.UseTextOptions = True
        Me.colPref.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colPref.Caption = "Описание"
        Me.colPref.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.colPref.FieldName = "Функции"
        Me.colPref.Name = "colPref"
        Me.colPref.OptionsColumn.AllowEdit = False
        Me.colPref.Width = 461
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        '
        'ritxtProf
        '
        Me.ritxtProf.AutoHeight = False
        Me.ritxtProf.MaxLength = 20
        Me.ritxtProf.Name = "ritxtProf"
        '
        'ritxtShifr
        '
        Me.ritxtShifr.AutoHeight = False
        Me.ritxtShifr.MaxLength = 50
        Me.ritxtShifr.Name = "ritxtShifr"
        '
        'Bar2
        '
        Me.Bar2.BarName = "Custom 3"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Custom 3"
        '
        'bsiLoadSign
        '
        Me.bsiLoadSign.Caption = "Загрузить"
        Me.bsiLoadSign.Id = 39
        Me.bsiLoadSign.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbiLoadParam)})
        Me.bsiLoadSign.Name = "bsiLoadSign"
        '
        'bbiLoadParam
        '
        Me.bbiLoadParam.Caption = "Загрузить из файла параметров"
        Me.bbiLoadParam.Id = 40
        Me.bbiLoadParam.Name = "bbiLoadParam"
        Me.bbiLoadParam.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'bbiLoadSignsFromPlan
        '
        Me.bbiLoadSignsFromPlan.Caption = "Загрузить из файла учебного плана"
        Me.bbiLoadSignsFromPlan.Id = 41
        Me.bbiLoadSignsFromPlan.Name = "bbiLoadSignsFromPlan"
        Me.bbiLoadSignsFromPlan.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarManagerTracks
        '
        Me.BarManagerTracks.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManagerTracks.DockControls.Add(Me.barDockControlTop)
        Me.BarManagerTracks.DockControls.Add(Me.barDockControlBottom)
        Me.BarManagerTracks.DockControls.Add(Me.barDockControlLeft)
        Me.BarManagerTracks.DockControls.Add(Me.barDockControlRight)
        Me.BarManagerTracks.Form = Me
        Me.BarManagerTracks.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.bbiCheckTracks, Me.bbiPlanForTrack, Me.bbiShowDiscs, Me.bbiExportToExcel, Me.bbiInfoTrack})
        Me.BarManagerTracks.MaxItemId = 46
        Me.BarManagerTracks.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.rgDetailView, Me.RepositoryItemTextEdit3, Me.RepositoryItemRadioGroup2, Me.rgBlockView})
        '
        'Bar1
        '
        Me.Bar1.BarName = "Custom 3"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbiCheckTracks), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiPlanForTrack), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiShowDiscs), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiExportToExcel), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiInfoTrack)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.Text = "Custom 3"
        Me.Bar1.Visible = False
        '
        'bbiCheckTracks
        '
        Me.bbiCheckTracks.Caption = "Проверить реализацию треков"
        Me.bbiCheckTracks.Id = 37
        Me.bbiCheckTracks.ImageOptions.Image = My.Resources.Resources.check
        Me.bbiCheckTracks.Name = "bbiCheckTracks"
        Me.bbiCheckTracks.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'bbiPlanForTrack
        '
        Me.bbiPlanForTrack.Caption = "Сформировать план для выбранного трека"
        Me.bbiPlanForTrack.Id = 38
        Me.bbiPlanForTrack.ImageOptions.Image = My.Resources.Resources.ckeck_tracks
        Me.bbiPlanForTrack.Name = "bbiPlanForTrack"
        Me.bbiPlanForTrack.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'bbiShowDiscs
        '
        Me.bbiShowDiscs.Caption = "Показать дисциплины, закрепленные за треками"
        Me.bbiShowDiscs.Id = 43
        Me.bbiShowDiscs.ImageOptions.Image = My.Resources.Resources.Bottom
        Me.bbiShowDiscs.Name = "bbiShowDiscs"
        Me.bbiShowDiscs.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'bbiExportToExcel
        '
        Me.bbiExportToExcel.Caption = "Экспорт в Excel"
        Me.bbiExportToExcel.Id = 44
        Me.bbiExportToExcel.ImageOptions.Image = My.Resources.Resources.page_white_excel
        Me.bbiExportToExcel.Name = "bbiExportToExcel"
        Me.bbiExportToExcel.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.bbiExportToExcel.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'bbiInfoTrack
        '
        Me.bbiInfoTrack.Caption = "Информация о треке"
        Me.bbiInfoTrack.Id = 45
        Me.bbiInfoTrack.ImageOptions.Image = My.Resources.Resources.About
        Me.bbiInfoTrack.Name = "bbiInfoTrack"
        Me.bbiInfoTrack.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.bbiInfoTrack.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManagerTracks
        Me.barDockControlTop.Size = New System.Drawing.Size(908, 31)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 491)
        Me.barDockControlBottom.Manager = Me.BarManagerTracks
        Me.barDockControlBottom.Size = New System.Drawing.Size(908, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 31)
        Me.barDockControlLeft.Manager = Me.BarManagerTracks
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 460)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(908, 31)
        Me.barDockControlRight.Manager = Me.BarManagerTracks
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 460)
        '
        'rgDetailView
        '
        Me.rgDetailView.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.rgDetailView.EditValueChangedDelay = 1
        Me.rgDetailView.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(True, "Детально"), New DevExpress.XtraEditors.Controls.RadioGroupItem(False, "Только компетенции")})
        Me.rgDetailView.Name = "rgDetailView"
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
        'RepositoryItemRadioGroup2
        '
        Me.RepositoryItemRadioGroup2.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RepositoryItemRadioGroup2.Columns = 1
        Me.RepositoryItemRadioGroup2.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(True, "Детально"), New DevExpress.XtraEditors.Controls.RadioGroupItem(False, "Только компетенции")})
        Me.RepositoryItemRadioGroup2.Name = "RepositoryItemRadioGroup2"
        '
        'rgBlockView
        '
        Me.rgBlockView.EditValueChangedDelay = 1
        Me.rgBlockView.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(0, "Детально"), New DevExpress.XtraEditors.Controls.RadioGroupItem(1, "Только компетенции"), New DevExpress.XtraEditors.Controls.RadioGroupItem(2, "Не отображать ничего")})
        Me.rgBlockView.Name = "rgBlockView"
        Me.rgBlockView.NullText = "0"
        '
        'Bar3
        '
        Me.Bar3.BarName = "Пользовательская 3"
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 1
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar3.Text = "Пользовательская 3"
        '
        'tlTracksList
        '
        Me.tlTracksList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlTracksList.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.tlTracksList.Appearance.FocusedCell.Options.UseBackColor = True
        Me.tlTracksList.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tlTracksList.Appearance.HeaderPanel.Options.UseFont = True
        Me.tlTracksList.Appearance.HeaderPanel.Options.UseTextOptions = True
        Me.tlTracksList.Appearance.HeaderPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tlTracksList.Appearance.HeaderPanel.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.tlTracksList.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray
        Me.tlTracksList.Appearance.HorzLine.Options.UseBackColor = True
        Me.tlTracksList.Appearance.Row.BackColor = System.Drawing.Color.White
        Me.tlTracksList.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tlTracksList.Appearance.Row.Options.UseBackColor = True
        Me.tlTracksList.Appearance.Row.Options.UseFont = True
        Me.tlTracksList.Appearance.VertLine.BackColor = System.Drawing.Color.Gray
        Me.tlTracksList.Appearance.VertLine.Options.UseBackColor = True
        Me.tlTracksList.AppearancePrint.HeaderPanel.BackColor = System.Drawing.Color.White
        Me.tlTracksList.AppearancePrint.HeaderPanel.Options.UseBackColor = True
        Me.tlTracksList.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black
        Me.tlTracksList.AppearancePrint.Lines.Options.UseBackColor = True
        Me.tlTracksList.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.tlTracksList.AppearancePrint.Row.Options.UseBackColor = True
        Me.tlTracksList.ColumnPanelRowHeight = 35
        Me.tlTracksList.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.TreeListColumn11, Me.TreeListColumn2, Me.TreeListColumn3, Me.TreeListColumn8, Me.TreeListColumn9})
        Me.tlTracksList.Cursor = System.Windows.Forms.Cursors.Default
        Me.tlTracksList.Location = New System.Drawing.Point(2, 141)
        Me.tlTracksList.Name = "tlTracksList"
        Me.tlTracksList.OptionsBehavior.AllowExpandOnDblClick = False
        Me.tlTracksList.OptionsNavigation.AutoFocusNewNode = True
        Me.tlTracksList.OptionsNavigation.EnterMovesNextColumn = True
        Me.tlTracksList.OptionsPrint.PrintImages = False
        Me.tlTracksList.OptionsPrint.PrintReportFooter = False
        Me.tlTracksList.OptionsPrint.PrintTree = False
        Me.tlTracksList.OptionsPrint.PrintTreeButtons = False
        Me.tlTracksList.OptionsView.AutoCalcPreviewLineCount = True
        Me.tlTracksList.OptionsView.BestFitNodes = DevExpress.XtraTreeList.TreeListBestFitNodes.Visible
        Me.tlTracksList.OptionsView.ShowIndicator = False
        Me.tlTracksList.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEdit9, Me.RepositoryItemMemoEdit10, Me.RepositoryItemRichTextEdit2, Me.memoNote, Me.RepositoryItemCheckEdit1})
        Me.tlTracksList.RowHeight = 20
        Me.tlTracksList.Size = New System.Drawing.Size(905, 311)
        Me.tlTracksList.TabIndex = 246
        Me.tlTracksList.Visible = False
        '
        'TreeListColumn11
        '
        Me.TreeListColumn11.Caption = "Key"
        Me.TreeListColumn11.FieldName = "Key"
        Me.TreeListColumn11.Name = "TreeListColumn11"
        '
        'TreeListColumn2
        '
        Me.TreeListColumn2.Caption = "KeyParent"
        Me.TreeListColumn2.FieldName = "KeyParent"
        Me.TreeListColumn2.Name = "TreeListColumn2"
        '
        'TreeListColumn3
        '
        Me.TreeListColumn3.Caption = "Код"
        Me.TreeListColumn3.FieldName = "Код"
        Me.TreeListColumn3.Name = "TreeListColumn3"
        '
        'TreeListColumn8
        '
        Me.TreeListColumn8.AppearanceCell.Options.UseTextOptions = True
        Me.TreeListColumn8.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.TreeListColumn8.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.TreeListColumn8.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TreeListColumn8.AppearanceHeader.Options.UseFont = True
        Me.TreeListColumn8.Caption = "Наименование трека"
        Me.TreeListColumn8.ColumnEdit = Me.RepositoryItemMemoEdit10
        Me.TreeListColumn8.FieldName = "Наименование"
        Me.TreeListColumn8.MaxWidth = 150
        Me.TreeListColumn8.Name = "TreeListColumn8"
        Me.TreeListColumn8.OptionsColumn.AllowEdit = False
        Me.TreeListColumn8.OptionsColumn.FixedWidth = True
        Me.TreeListColumn8.Visible = True
        Me.TreeListColumn8.VisibleIndex = 0
        Me.TreeListColumn8.Width = 150
        '
        'RepositoryItemMemoEdit10
        '
        Me.RepositoryItemMemoEdit10.AcceptsReturn = False
        Me.RepositoryItemMemoEdit10.Appearance.Options.UseTextOptions = True
        Me.RepositoryItemMemoEdit10.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.RepositoryItemMemoEdit10.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.RepositoryItemMemoEdit10.Name = "RepositoryItemMemoEdit10"
        '
        'TreeListColumn9
        '
        Me.TreeListColumn9.AppearanceCell.Options.UseTextOptions = True
        Me.TreeListColumn9.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.TreeListColumn9.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.TreeListColumn9.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.TreeListColumn9.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TreeListColumn9.AppearanceHeader.Options.UseFont = True
        Me.TreeListColumn9.AppearanceHeader.Options.UseTextOptions = True
        Me.TreeListColumn9.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.TreeListColumn9.ColumnEdit = Me.RepositoryItemMemoEdit9
        Me.TreeListColumn9.Name = "TreeListColumn9"
        Me.TreeListColumn9.OptionsColumn.AllowEdit = False
        Me.TreeListColumn9.Visible = True
        Me.TreeListColumn9.VisibleIndex = 1
        Me.TreeListColumn9.Width = 477
        '
        'RepositoryItemMemoEdit9
        '
        Me.RepositoryItemMemoEdit9.AcceptsReturn = False
        Me.RepositoryItemMemoEdit9.Appearance.Options.UseTextOptions = True
        Me.RepositoryItemMemoEdit9.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.RepositoryItemMemoEdit9.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.RepositoryItemMemoEdit9.AppearanceReadOnly.Options.UseTextOptions = True
        Me.RepositoryItemMemoEdit9.AppearanceReadOnly.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.RepositoryItemMemoEdit9.Name = "RepositoryItemMemoEdit9"
        Me.RepositoryItemMemoEdit9.ScrollBars = System.Windows.Forms.ScrollBars.None
        '
        'RepositoryItemRichTextEdit2
        '
        Me.RepositoryItemRichTextEdit2.Appearance.Options.UseTextOptions = True
        Me.RepositoryItemRichTextEdit2.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.RepositoryItemRichTextEdit2.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.RepositoryItemRichTextEdit2.DocumentFormat = DevExpress.XtraRichEdit.DocumentFormat.Html
        Me.RepositoryItemRichTextEdit2.Name = "RepositoryItemRichTextEdit2"
        Me.RepositoryItemRichTextEdit2.OptionsVerticalScrollbar.Visibility = DevExpress.XtraRichEdit.RichEditScrollbarVisibility.Hidden
        Me.RepositoryItemRichTextEdit2.ShowCaretInReadOnly = False
        '
        'memoNote
        '
        Me.memoNote.AcceptsReturn = False
        Me.memoNote.Appearance.Options.UseTextOptions = True
        Me.memoNote.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.memoNote.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.memoNote.AppearanceDisabled.Options.UseTextOptions = True
        Me.memoNote.AppearanceDisabled.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.memoNote.AppearanceReadOnly.Options.UseTextOptions = True
        Me.memoNote.AppearanceReadOnly.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.memoNote.Name = "memoNote"
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'dlgTrackCALVOVIO
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(908, 491)
        Me.Controls.Add(Me.tlTracksList)
        Me.Controls.Add(Me.GridControlTraks)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgTrackCALVOVIO"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Закрепление за треками"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.GridControlTraks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridTraks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEditSelectProfil, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ritxtProf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ritxtShifr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManagerTracks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rgDetailView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemRadioGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rgBlockView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tlTracksList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemRichTextEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.memoNote, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GridControlTraks As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridTraks As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIDOOP As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSelect As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEditSelectProfil As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents colName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPref As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents ritxtProf As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents ritxtShifr As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents bsiLoadSign As DevExpress.XtraBars.BarSubItem
    Friend WithEvents bbiLoadParam As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiLoadSignsFromPlan As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarManagerTracks As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents bbiCheckTracks As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiPlanForTrack As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents rgDetailView As DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup
    Friend WithEvents RepositoryItemTextEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemRadioGroup2 As DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup
    Friend WithEvents rgBlockView As DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents tlTracksList As DevExpress.XtraTreeList.TreeList
    Friend WithEvents TreeListColumn11 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents TreeListColumn8 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents RepositoryItemMemoEdit10 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents TreeListColumn9 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents RepositoryItemMemoEdit9 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents RepositoryItemRichTextEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemRichTextEdit
    Friend WithEvents memoNote As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents TreeListColumn2 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TreeListColumn3 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents bbiShowDiscs As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiExportToExcel As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiInfoTrack As DevExpress.XtraBars.BarButtonItem
End Class
