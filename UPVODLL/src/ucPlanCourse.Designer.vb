<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucPlanCourse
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucPlanCourse))
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.mcmbC = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.subView = New DevExpress.XtraBars.BarSubItem()
        Me.chkHinWforCourses = New DevExpress.XtraBars.BarCheckItem()
        Me.chkUsePlSettings = New DevExpress.XtraBars.BarCheckItem()
        Me.chkShowZETSes = New DevExpress.XtraBars.BarCheckItem()
        Me.grView = New DevExpress.XtraBars.BarEditItem()
        Me.mrgView = New DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup()
        Me.bchkVisibleKafName = New DevExpress.XtraBars.BarCheckItem()
        Me.mchkHours = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemCheckedComboBoxEditH = New DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit()
        Me.mtxtFIO = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.RepositoryItemCheckedComboBoxEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit()
        Me.BarEditItem2 = New DevExpress.XtraBars.BarEditItem()
        Me.gridСoursePivotTbl = New FlexCell.Grid()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mrgView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckedComboBoxEditH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckedComboBoxEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Bar3
        '
        Me.Bar3.BarName = "Custom 3"
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Me.Bar3.OptionsBar.UseWholeRow = True
        Me.Bar3.Text = "Custom 3"
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.mcmbC, Me.subView, Me.grView, Me.mtxtFIO, Me.BarSubItem1, Me.chkHinWforCourses, Me.chkUsePlSettings, Me.chkShowZETSes, Me.bchkVisibleKafName, Me.mchkHours})
        Me.BarManager1.MaxItemId = 16
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemComboBox1, Me.mrgView, Me.RepositoryItemTextEdit1, Me.RepositoryItemCheckEdit1, Me.RepositoryItemCheckedComboBoxEditH, Me.RepositoryItemCheckedComboBoxEdit2})
        '
        'Bar2
        '
        Me.Bar2.BarName = "Custom 3"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.mcmbC, True), New DevExpress.XtraBars.LinkPersistInfo(Me.subView, True), New DevExpress.XtraBars.LinkPersistInfo(Me.grView), New DevExpress.XtraBars.LinkPersistInfo(Me.bchkVisibleKafName, True), New DevExpress.XtraBars.LinkPersistInfo(Me.mchkHours, True), New DevExpress.XtraBars.LinkPersistInfo(Me.mtxtFIO, True)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Custom 3"
        '
        'mcmbC
        '
        Me.mcmbC.Caption = "КУРС"
        Me.mcmbC.Edit = Me.RepositoryItemComboBox1
        Me.mcmbC.EditValue = 1
        Me.mcmbC.Id = 0
        Me.mcmbC.Name = "mcmbC"
        Me.mcmbC.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        '
        'RepositoryItemComboBox1
        '
        Me.RepositoryItemComboBox1.AutoHeight = False
        Me.RepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        Me.RepositoryItemComboBox1.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'subView
        '
        Me.subView.Caption = "ВИД"
        Me.subView.Id = 1
        Me.subView.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.chkHinWforCourses), New DevExpress.XtraBars.LinkPersistInfo(Me.chkUsePlSettings), New DevExpress.XtraBars.LinkPersistInfo(Me.chkShowZETSes)})
        Me.subView.Name = "subView"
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
        'grView
        '
        Me.grView.Caption = "Режим отображения информации"
        Me.grView.Edit = Me.mrgView
        Me.grView.EditValue = True
        Me.grView.EditWidth = 168
        Me.grView.Id = 3
        Me.grView.Name = "grView"
        '
        'mrgView
        '
        Me.mrgView.EditValueChangedDelay = 1
        Me.mrgView.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(True, "Подробно"), New DevExpress.XtraEditors.Controls.RadioGroupItem(False, "Кратко")})
        Me.mrgView.Name = "mrgView"
        '
        'bchkVisibleKafName
        '
        Me.bchkVisibleKafName.Caption = "Показать название кафедр"
        Me.bchkVisibleKafName.Id = 13
        Me.bchkVisibleKafName.ImageOptions.Image = My.Resources.Resources.grayR
        Me.bchkVisibleKafName.Name = "bchkVisibleKafName"
        Me.bchkVisibleKafName.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'mchkHours
        '
        Me.mchkHours.Caption = "Показать часы"
        Me.mchkHours.Edit = Me.RepositoryItemCheckedComboBoxEditH
        Me.mchkHours.EditWidth = 200
        Me.mchkHours.Id = 14
        Me.mchkHours.Name = "mchkHours"
        Me.mchkHours.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        '
        'RepositoryItemCheckedComboBoxEditH
        '
        Me.RepositoryItemCheckedComboBoxEditH.AutoHeight = False
        Me.RepositoryItemCheckedComboBoxEditH.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemCheckedComboBoxEditH.EditValueType = DevExpress.XtraEditors.Repository.EditValueTypeCollection.List
        Me.RepositoryItemCheckedComboBoxEditH.Name = "RepositoryItemCheckedComboBoxEditH"
        Me.RepositoryItemCheckedComboBoxEditH.SeparatorChar = ";"c
        Me.RepositoryItemCheckedComboBoxEditH.SynchronizeEditValueWithCheckedItems = False
        '
        'mtxtFIO
        '
        Me.mtxtFIO.Caption = "ФИО студента"
        Me.mtxtFIO.Edit = Me.RepositoryItemTextEdit1
        Me.mtxtFIO.EditValue = ""
        Me.mtxtFIO.EditWidth = 350
        Me.mtxtFIO.Id = 4
        Me.mtxtFIO.Name = "mtxtFIO"
        Me.mtxtFIO.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.Appearance.BackColor = System.Drawing.Color.Honeydew
        Me.RepositoryItemTextEdit1.Appearance.Options.UseBackColor = True
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(805, 31)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 652)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(805, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 31)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 621)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(805, 31)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 621)
        '
        'BarSubItem1
        '
        Me.BarSubItem1.Caption = "BarSubItem1"
        Me.BarSubItem1.Id = 9
        Me.BarSubItem1.Name = "BarSubItem1"
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'RepositoryItemCheckedComboBoxEdit2
        '
        Me.RepositoryItemCheckedComboBoxEdit2.AutoHeight = False
        Me.RepositoryItemCheckedComboBoxEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemCheckedComboBoxEdit2.Name = "RepositoryItemCheckedComboBoxEdit2"
        '
        'BarEditItem2
        '
        Me.BarEditItem2.Caption = "КУРС"
        Me.BarEditItem2.Edit = Nothing
        Me.BarEditItem2.EditWidth = 75
        Me.BarEditItem2.Id = 108
        Me.BarEditItem2.Name = "BarEditItem2"
        Me.BarEditItem2.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        '
        'gridСoursePivotTbl
        '
        Me.gridСoursePivotTbl.AllowUserResizing = FlexCell.ResizeEnum.resizeRowsColumns
        Me.gridСoursePivotTbl.BackColorBkg = System.Drawing.Color.Transparent
        Me.gridСoursePivotTbl.BackColorFixed = System.Drawing.Color.White
        Me.gridСoursePivotTbl.BackColorFixedSel = System.Drawing.Color.Moccasin
        Me.gridСoursePivotTbl.BackColorSel = System.Drawing.Color.Transparent
        Me.gridСoursePivotTbl.BorderStyle = FlexCell.BorderStyleEnum.FixedSingle
        Me.gridСoursePivotTbl.CellBorderColorFixed = System.Drawing.Color.RosyBrown
        Me.gridСoursePivotTbl.CheckedImage = CType(resources.GetObject("gridСoursePivotTbl.CheckedImage"), System.Drawing.Bitmap)
        Me.gridСoursePivotTbl.DefaultFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gridСoursePivotTbl.DefaultRowHeight = CType(20, Short)
        Me.gridСoursePivotTbl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridСoursePivotTbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridСoursePivotTbl.GridColor = System.Drawing.Color.White
        Me.gridСoursePivotTbl.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.gridСoursePivotTbl.Location = New System.Drawing.Point(0, 31)
        Me.gridСoursePivotTbl.Name = "gridСoursePivotTbl"
        Me.gridСoursePivotTbl.Size = New System.Drawing.Size(805, 596)
        Me.gridСoursePivotTbl.TabIndex = 54
        Me.gridСoursePivotTbl.UncheckedImage = CType(resources.GetObject("gridСoursePivotTbl.UncheckedImage"), System.Drawing.Bitmap)
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label17)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 627)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(805, 25)
        Me.Panel3.TabIndex = 55
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(4, 4)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(632, 13)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "ТО* - Чистое ТО, без рассредоточенных практик и НИР; ТО - Недели ТО вместе с расс" & _
    "редоточенными практиками и НИР"
        '
        'ucPlanCourse
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gridСoursePivotTbl)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "ucPlanCourse"
        Me.Size = New System.Drawing.Size(805, 652)
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mrgView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckedComboBoxEditH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckedComboBoxEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents mcmbC As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents subView As DevExpress.XtraBars.BarSubItem
    Friend WithEvents grView As DevExpress.XtraBars.BarEditItem
    Friend WithEvents mrgView As DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup
    Friend WithEvents mtxtFIO As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents BarEditItem2 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents gridСoursePivotTbl As FlexCell.Grid
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents BarSubItem1 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents chkHinWforCourses As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents chkUsePlSettings As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents chkShowZETSes As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents bchkVisibleKafName As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents mchkHours As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemCheckedComboBoxEditH As DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RepositoryItemCheckedComboBoxEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit
End Class
