<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucPivotTbl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucPivotTbl))
        Me.BarManagerSvod = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.bsiTypeViewSvod = New DevExpress.XtraBars.BarSubItem()
        Me.bbiViewMinMaxBlocks = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiViewOnlyMinBlocks = New DevExpress.XtraBars.BarButtonItem()
        Me.bchkVisibleMaxGIA = New DevExpress.XtraBars.BarCheckItem()
        Me.bchkVisibleMaxFacul = New DevExpress.XtraBars.BarCheckItem()
        Me.bchkShowPrPrepPercent = New DevExpress.XtraBars.BarCheckItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem()
        Me.chkHinWforCourses = New DevExpress.XtraBars.BarCheckItem()
        Me.chkUsePlSettings = New DevExpress.XtraBars.BarCheckItem()
        Me.chkShowZETSes = New DevExpress.XtraBars.BarCheckItem()
        Me.BarEditItem1 = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemTextEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.BarEditItem2 = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemRadioGroup2 = New DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup()
        Me.rgDetailView = New DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup()
        Me.rgBlockView = New DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup()
        Me.gridPivotTbl = New FlexCell.Grid()
        CType(Me.BarManagerSvod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemRadioGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rgDetailView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rgBlockView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarManagerSvod
        '
        Me.BarManagerSvod.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2})
        Me.BarManagerSvod.DockControls.Add(Me.barDockControlTop)
        Me.BarManagerSvod.DockControls.Add(Me.barDockControlBottom)
        Me.BarManagerSvod.DockControls.Add(Me.barDockControlLeft)
        Me.BarManagerSvod.DockControls.Add(Me.barDockControlRight)
        Me.BarManagerSvod.Form = Me
        Me.BarManagerSvod.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarSubItem1, Me.chkHinWforCourses, Me.chkUsePlSettings, Me.chkShowZETSes, Me.BarEditItem1, Me.BarEditItem2, Me.bsiTypeViewSvod, Me.bbiViewMinMaxBlocks, Me.bbiViewOnlyMinBlocks, Me.bchkVisibleMaxGIA, Me.bchkVisibleMaxFacul, Me.bchkShowPrPrepPercent})
        Me.BarManagerSvod.MaxItemId = 35
        CType(Me.BarManagerSvod, DevExpress.XtraEditors.Container.ComponentEditorContainer).RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.rgDetailView, Me.RepositoryItemTextEdit3, Me.RepositoryItemRadioGroup2, Me.rgBlockView})
        '
        'Bar2
        '
        Me.Bar2.BarName = "Custom 3"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bsiTypeViewSvod), New DevExpress.XtraBars.LinkPersistInfo(Me.bchkVisibleMaxGIA), New DevExpress.XtraBars.LinkPersistInfo(Me.bchkVisibleMaxFacul), New DevExpress.XtraBars.LinkPersistInfo(Me.bchkShowPrPrepPercent)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Custom 3"
        '
        'bsiTypeViewSvod
        '
        Me.bsiTypeViewSvod.Caption = "Вид"
        Me.bsiTypeViewSvod.Id = 29
        Me.bsiTypeViewSvod.ImageOptions.Image = My.Resources.Resources.Свод_Вид_1
        Me.bsiTypeViewSvod.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbiViewMinMaxBlocks), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiViewOnlyMinBlocks)})
        Me.bsiTypeViewSvod.Name = "bsiTypeViewSvod"
        Me.bsiTypeViewSvod.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'bbiViewMinMaxBlocks
        '
        Me.bbiViewMinMaxBlocks.Caption = "Отображать по блокам минимальное и максимальное значение"
        Me.bbiViewMinMaxBlocks.Id = 30
        Me.bbiViewMinMaxBlocks.ImageOptions.Image = My.Resources.Resources.Свод_Вид_1
        Me.bbiViewMinMaxBlocks.Name = "bbiViewMinMaxBlocks"
        Me.bbiViewMinMaxBlocks.Tag = 0
        '
        'bbiViewOnlyMinBlocks
        '
        Me.bbiViewOnlyMinBlocks.Caption = "Отображать по блокам только минимальное значение"
        Me.bbiViewOnlyMinBlocks.Id = 31
        Me.bbiViewOnlyMinBlocks.ImageOptions.Image = My.Resources.Resources.Свод_Вид_3
        Me.bbiViewOnlyMinBlocks.Name = "bbiViewOnlyMinBlocks"
        Me.bbiViewOnlyMinBlocks.Tag = 1
        '
        'bchkVisibleMaxGIA
        '
        Me.bchkVisibleMaxGIA.Caption = "Отображать максимальное значение по блоку ГИА"
        Me.bchkVisibleMaxGIA.Id = 32
        Me.bchkVisibleMaxGIA.ImageOptions.Image = My.Resources.Resources.grayR
        Me.bchkVisibleMaxGIA.Name = "bchkVisibleMaxGIA"
        Me.bchkVisibleMaxGIA.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'bchkVisibleMaxFacul
        '
        Me.bchkVisibleMaxFacul.Caption = "Отображать максимальное значение для факультативов"
        Me.bchkVisibleMaxFacul.Id = 33
        Me.bchkVisibleMaxFacul.ImageOptions.Image = My.Resources.Resources.grayR
        Me.bchkVisibleMaxFacul.Name = "bchkVisibleMaxFacul"
        Me.bchkVisibleMaxFacul.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'bchkShowPrPrepPercent
        '
        Me.bchkShowPrPrepPercent.Caption = "Показать объем практической подготовки"
        Me.bchkShowPrPrepPercent.Id = 34
        Me.bchkShowPrPrepPercent.ImageOptions.Image = My.Resources.Resources.grayR
        Me.bchkShowPrPrepPercent.Name = "bchkShowPrPrepPercent"
        Me.bchkShowPrPrepPercent.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManagerSvod
        Me.barDockControlTop.Size = New System.Drawing.Size(1245, 31)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 449)
        Me.barDockControlBottom.Manager = Me.BarManagerSvod
        Me.barDockControlBottom.Size = New System.Drawing.Size(1245, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 31)
        Me.barDockControlLeft.Manager = Me.BarManagerSvod
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 418)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1245, 31)
        Me.barDockControlRight.Manager = Me.BarManagerSvod
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 418)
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
        Me.chkHinWforCourses.ImageOptions.Image = My.Resources.Resources.grayR
        Me.chkHinWforCourses.Name = "chkHinWforCourses"
        '
        'chkUsePlSettings
        '
        Me.chkUsePlSettings.Caption = "Учитывать настройки вида плана"
        Me.chkUsePlSettings.Id = 11
        Me.chkUsePlSettings.ImageOptions.Image = My.Resources.Resources.grayR
        Me.chkUsePlSettings.Name = "chkUsePlSettings"
        '
        'chkShowZETSes
        '
        Me.chkShowZETSes.Caption = "Отображать з.е. по сессиям"
        Me.chkShowZETSes.Id = 12
        Me.chkShowZETSes.ImageOptions.Image = My.Resources.Resources.grayR
        Me.chkShowZETSes.Name = "chkShowZETSes"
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
        'rgDetailView
        '
        Me.rgDetailView.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.rgDetailView.EditValueChangedDelay = 1
        Me.rgDetailView.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(True, "Детально"), New DevExpress.XtraEditors.Controls.RadioGroupItem(False, "Только компетенции")})
        Me.rgDetailView.Name = "rgDetailView"
        '
        'rgBlockView
        '
        Me.rgBlockView.EditValueChangedDelay = 1
        Me.rgBlockView.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(0, "Детально"), New DevExpress.XtraEditors.Controls.RadioGroupItem(1, "Только компетенции"), New DevExpress.XtraEditors.Controls.RadioGroupItem(2, "Не отображать ничего")})
        Me.rgBlockView.Name = "rgBlockView"
        Me.rgBlockView.NullText = "0"
        '
        'gridPivotTbl
        '
        Me.gridPivotTbl.AllowUserResizing = FlexCell.ResizeEnum.None
        Me.gridPivotTbl.BackColorBkg = System.Drawing.Color.Transparent
        Me.gridPivotTbl.BackColorFixed = System.Drawing.Color.White
        Me.gridPivotTbl.BackColorFixedSel = System.Drawing.Color.Moccasin
        Me.gridPivotTbl.BackColorSel = System.Drawing.Color.Transparent
        Me.gridPivotTbl.BorderStyle = FlexCell.BorderStyleEnum.None
        Me.gridPivotTbl.CellBorderColorFixed = System.Drawing.Color.RosyBrown
        Me.gridPivotTbl.CheckedImage = CType(resources.GetObject("gridPivotTbl.CheckedImage"), System.Drawing.Bitmap)
        Me.gridPivotTbl.DefaultFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gridPivotTbl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridPivotTbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridPivotTbl.GridColor = System.Drawing.Color.White
        Me.gridPivotTbl.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.gridPivotTbl.Location = New System.Drawing.Point(0, 31)
        Me.gridPivotTbl.Name = "gridPivotTbl"
        Me.gridPivotTbl.Size = New System.Drawing.Size(1245, 418)
        Me.gridPivotTbl.TabIndex = 6
        Me.gridPivotTbl.UncheckedImage = CType(resources.GetObject("gridPivotTbl.UncheckedImage"), System.Drawing.Bitmap)
        '
        'ucPivotTbl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gridPivotTbl)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "ucPivotTbl"
        Me.Size = New System.Drawing.Size(1245, 449)
        CType(Me.BarManagerSvod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemRadioGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rgDetailView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rgBlockView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents BarManagerSvod As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents bsiTypeViewSvod As DevExpress.XtraBars.BarSubItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarSubItem1 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents chkHinWforCourses As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents chkUsePlSettings As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents chkShowZETSes As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BarEditItem1 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemTextEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents BarEditItem2 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemRadioGroup2 As DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup
    Friend WithEvents rgDetailView As DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup
    Friend WithEvents rgBlockView As DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup
    Friend WithEvents bbiViewMinMaxBlocks As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiViewOnlyMinBlocks As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents gridPivotTbl As FlexCell.Grid
    Friend WithEvents bchkVisibleMaxGIA As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents bchkVisibleMaxFacul As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents bchkShowPrPrepPercent As DevExpress.XtraBars.BarCheckItem
End Class
