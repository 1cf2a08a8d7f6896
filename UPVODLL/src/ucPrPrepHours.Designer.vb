<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucPrPrepHours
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
        Dim StyleFormatCondition1 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim StyleFormatCondition2 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim StyleFormatCondition3 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim StyleFormatCondition4 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Me.BandedGridColumn64 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.bbiHideRowWithoutHours = New DevExpress.XtraBars.BarButtonItem()
        Me.mchkHours = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemCheckedComboBoxEditH = New DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.mrgView = New DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.RepositoryItemCheckedComboBoxEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit()
        Me.GridControlPrPrep = New DevExpress.XtraGrid.GridControl()
        Me.GridViewPrPrep = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridView()
        Me.GridBand1 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn47 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.grSelectBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn48 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.grIndexBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn49 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn50 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.grNameBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn51 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.grBlockBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn52 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.grImestrBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn53 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.grZETandHBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn54 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.GridBand15 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.GridBand16 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.GridBand20 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn72 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.grPrPreparingBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.grDistBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.grInterBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn89 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn90 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn91 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn92 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckedComboBoxEditH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mrgView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckedComboBoxEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlPrPrep, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewPrPrep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BandedGridColumn64
        '
        Me.BandedGridColumn64.AppearanceCell.Options.UseFont = True
        Me.BandedGridColumn64.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn64.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn64.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BandedGridColumn64.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn64.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn64.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn64.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn64.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn64.Caption = "з.е."
        Me.BandedGridColumn64.FieldName = "ZET"
        Me.BandedGridColumn64.Name = "BandedGridColumn64"
        Me.BandedGridColumn64.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn64.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.BandedGridColumn64.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn64.UnboundType = DevExpress.Data.UnboundColumnType.[Decimal]
        Me.BandedGridColumn64.Visible = True
        Me.BandedGridColumn64.Width = 45
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.mchkHours, Me.bbiHideRowWithoutHours})
        Me.BarManager1.MaxItemId = 19
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemComboBox1, Me.mrgView, Me.RepositoryItemTextEdit1, Me.RepositoryItemCheckEdit1, Me.RepositoryItemCheckedComboBoxEditH, Me.RepositoryItemCheckedComboBoxEdit2})
        '
        'Bar2
        '
        Me.Bar2.BarName = "Custom 3"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbiHideRowWithoutHours, True), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.Width, Me.mchkHours, "", True, True, True, 394)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Custom 3"
        '
        'bbiHideRowWithoutHours
        '
        Me.bbiHideRowWithoutHours.Caption = "Скрыть строки без часов"
        Me.bbiHideRowWithoutHours.Id = 18
        Me.bbiHideRowWithoutHours.ImageOptions.Image = Global.UPVODLL.My.Resources.Resources.uparrow
        Me.bbiHideRowWithoutHours.Name = "bbiHideRowWithoutHours"
        Me.bbiHideRowWithoutHours.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'mchkHours
        '
        Me.mchkHours.Caption = "Показать часы"
        Me.mchkHours.Edit = Me.RepositoryItemCheckedComboBoxEditH
        Me.mchkHours.EditWidth = 300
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
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(916, 31)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 636)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(916, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 31)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 605)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(916, 31)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 605)
        '
        'RepositoryItemComboBox1
        '
        Me.RepositoryItemComboBox1.AutoHeight = False
        Me.RepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        Me.RepositoryItemComboBox1.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'mrgView
        '
        Me.mrgView.EditValueChangedDelay = 1
        Me.mrgView.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(True, "Подробно"), New DevExpress.XtraEditors.Controls.RadioGroupItem(False, "Кратко")})
        Me.mrgView.Name = "mrgView"
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.Appearance.BackColor = System.Drawing.Color.Honeydew
        Me.RepositoryItemTextEdit1.Appearance.Options.UseBackColor = True
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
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
        'GridControlPrPrep
        '
        Me.GridControlPrPrep.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlPrPrep.Location = New System.Drawing.Point(0, 31)
        Me.GridControlPrPrep.MainView = Me.GridViewPrPrep
        Me.GridControlPrPrep.Name = "GridControlPrPrep"
        Me.GridControlPrPrep.Size = New System.Drawing.Size(916, 605)
        Me.GridControlPrPrep.TabIndex = 11
        Me.GridControlPrPrep.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewPrPrep})
        '
        'GridViewPrPrep
        '
        Me.GridViewPrPrep.Appearance.BandPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridViewPrPrep.Appearance.BandPanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.GridViewPrPrep.Appearance.BandPanel.BorderColor = System.Drawing.Color.Black
        Me.GridViewPrPrep.Appearance.BandPanel.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.GridViewPrPrep.Appearance.BandPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridViewPrPrep.Appearance.BandPanel.Options.UseBackColor = True
        Me.GridViewPrPrep.Appearance.BandPanel.Options.UseBorderColor = True
        Me.GridViewPrPrep.Appearance.BandPanel.Options.UseFont = True
        Me.GridViewPrPrep.Appearance.BandPanel.Options.UseTextOptions = True
        Me.GridViewPrPrep.Appearance.BandPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridViewPrPrep.Appearance.BandPanel.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridViewPrPrep.Appearance.BandPanelBackground.BorderColor = System.Drawing.Color.Black
        Me.GridViewPrPrep.Appearance.BandPanelBackground.Options.UseBorderColor = True
        Me.GridViewPrPrep.Appearance.Empty.BackColor = System.Drawing.Color.White
        Me.GridViewPrPrep.Appearance.Empty.Options.UseBackColor = True
        Me.GridViewPrPrep.Appearance.FixedLine.BackColor = System.Drawing.Color.Black
        Me.GridViewPrPrep.Appearance.FixedLine.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridViewPrPrep.Appearance.FixedLine.Options.UseBackColor = True
        Me.GridViewPrPrep.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.GridViewPrPrep.Appearance.FocusedCell.BorderColor = System.Drawing.Color.MediumBlue
        Me.GridViewPrPrep.Appearance.FocusedCell.Options.UseBackColor = True
        Me.GridViewPrPrep.Appearance.FocusedCell.Options.UseBorderColor = True
        Me.GridViewPrPrep.Appearance.FocusedCell.Options.UseFont = True
        Me.GridViewPrPrep.Appearance.FocusedCell.Options.UseTextOptions = True
        Me.GridViewPrPrep.Appearance.FocusedCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridViewPrPrep.Appearance.FocusedCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridViewPrPrep.Appearance.FooterPanel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GridViewPrPrep.Appearance.FooterPanel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridViewPrPrep.Appearance.FooterPanel.Options.UseBackColor = True
        Me.GridViewPrPrep.Appearance.FooterPanel.Options.UseFont = True
        Me.GridViewPrPrep.Appearance.FooterPanel.Options.UseTextOptions = True
        Me.GridViewPrPrep.Appearance.FooterPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridViewPrPrep.Appearance.GroupFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GridViewPrPrep.Appearance.GroupFooter.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GridViewPrPrep.Appearance.GroupFooter.Options.UseBackColor = True
        Me.GridViewPrPrep.Appearance.GroupFooter.Options.UseFont = True
        Me.GridViewPrPrep.Appearance.GroupFooter.Options.UseTextOptions = True
        Me.GridViewPrPrep.Appearance.GroupFooter.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridViewPrPrep.Appearance.GroupPanel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GridViewPrPrep.Appearance.GroupPanel.BorderColor = System.Drawing.Color.Black
        Me.GridViewPrPrep.Appearance.GroupPanel.ForeColor = System.Drawing.Color.Black
        Me.GridViewPrPrep.Appearance.GroupPanel.Options.UseBackColor = True
        Me.GridViewPrPrep.Appearance.GroupPanel.Options.UseBorderColor = True
        Me.GridViewPrPrep.Appearance.GroupPanel.Options.UseForeColor = True
        Me.GridViewPrPrep.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.GridViewPrPrep.Appearance.GroupRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridViewPrPrep.Appearance.GroupRow.BorderColor = System.Drawing.Color.Black
        Me.GridViewPrPrep.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.GridViewPrPrep.Appearance.GroupRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridViewPrPrep.Appearance.GroupRow.Options.UseBackColor = True
        Me.GridViewPrPrep.Appearance.GroupRow.Options.UseBorderColor = True
        Me.GridViewPrPrep.Appearance.GroupRow.Options.UseFont = True
        Me.GridViewPrPrep.Appearance.GroupRow.Options.UseForeColor = True
        Me.GridViewPrPrep.Appearance.GroupRow.Options.UseTextOptions = True
        Me.GridViewPrPrep.Appearance.GroupRow.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridViewPrPrep.Appearance.HeaderPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridViewPrPrep.Appearance.HeaderPanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.GridViewPrPrep.Appearance.HeaderPanel.BorderColor = System.Drawing.Color.Black
        Me.GridViewPrPrep.Appearance.HeaderPanel.Font = New System.Drawing.Font("Times New Roman", 9.0!)
        Me.GridViewPrPrep.Appearance.HeaderPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridViewPrPrep.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.GridViewPrPrep.Appearance.HeaderPanel.Options.UseBorderColor = True
        Me.GridViewPrPrep.Appearance.HeaderPanel.Options.UseFont = True
        Me.GridViewPrPrep.Appearance.HeaderPanel.Options.UseTextOptions = True
        Me.GridViewPrPrep.Appearance.HeaderPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridViewPrPrep.Appearance.HeaderPanel.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridViewPrPrep.Appearance.HeaderPanelBackground.BorderColor = System.Drawing.Color.Black
        Me.GridViewPrPrep.Appearance.HeaderPanelBackground.Options.UseBorderColor = True
        Me.GridViewPrPrep.Appearance.HorzLine.BackColor = System.Drawing.Color.Black
        Me.GridViewPrPrep.Appearance.HorzLine.Options.UseBackColor = True
        Me.GridViewPrPrep.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.GridViewPrPrep.Appearance.Row.BorderColor = System.Drawing.Color.Black
        Me.GridViewPrPrep.Appearance.Row.Options.UseBackColor = True
        Me.GridViewPrPrep.Appearance.Row.Options.UseBorderColor = True
        Me.GridViewPrPrep.Appearance.Row.Options.UseFont = True
        Me.GridViewPrPrep.Appearance.VertLine.BackColor = System.Drawing.Color.Black
        Me.GridViewPrPrep.Appearance.VertLine.Options.UseBackColor = True
        Me.GridViewPrPrep.AppearancePrint.BandPanel.BackColor = System.Drawing.Color.White
        Me.GridViewPrPrep.AppearancePrint.BandPanel.BorderColor = System.Drawing.Color.Black
        Me.GridViewPrPrep.AppearancePrint.BandPanel.Options.UseBackColor = True
        Me.GridViewPrPrep.AppearancePrint.BandPanel.Options.UseBorderColor = True
        Me.GridViewPrPrep.AppearancePrint.BandPanel.Options.UseTextOptions = True
        Me.GridViewPrPrep.AppearancePrint.BandPanel.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridViewPrPrep.AppearancePrint.FooterPanel.BackColor = System.Drawing.Color.White
        Me.GridViewPrPrep.AppearancePrint.FooterPanel.Options.UseBackColor = True
        Me.GridViewPrPrep.AppearancePrint.FooterPanel.Options.UseTextOptions = True
        Me.GridViewPrPrep.AppearancePrint.FooterPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridViewPrPrep.AppearancePrint.GroupFooter.BackColor = System.Drawing.Color.White
        Me.GridViewPrPrep.AppearancePrint.GroupFooter.Options.UseBackColor = True
        Me.GridViewPrPrep.AppearancePrint.GroupRow.BackColor = System.Drawing.Color.White
        Me.GridViewPrPrep.AppearancePrint.GroupRow.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GridViewPrPrep.AppearancePrint.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.GridViewPrPrep.AppearancePrint.GroupRow.Options.UseBackColor = True
        Me.GridViewPrPrep.AppearancePrint.GroupRow.Options.UseFont = True
        Me.GridViewPrPrep.AppearancePrint.GroupRow.Options.UseForeColor = True
        Me.GridViewPrPrep.AppearancePrint.GroupRow.Options.UseTextOptions = True
        Me.GridViewPrPrep.AppearancePrint.GroupRow.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridViewPrPrep.AppearancePrint.HeaderPanel.BackColor = System.Drawing.Color.White
        Me.GridViewPrPrep.AppearancePrint.HeaderPanel.BorderColor = System.Drawing.Color.Black
        Me.GridViewPrPrep.AppearancePrint.HeaderPanel.Options.UseBackColor = True
        Me.GridViewPrPrep.AppearancePrint.HeaderPanel.Options.UseBorderColor = True
        Me.GridViewPrPrep.AppearancePrint.HeaderPanel.Options.UseTextOptions = True
        Me.GridViewPrPrep.AppearancePrint.HeaderPanel.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridViewPrPrep.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black
        Me.GridViewPrPrep.AppearancePrint.Lines.BorderColor = System.Drawing.Color.Black
        Me.GridViewPrPrep.AppearancePrint.Lines.Options.UseBackColor = True
        Me.GridViewPrPrep.AppearancePrint.Lines.Options.UseBorderColor = True
        Me.GridViewPrPrep.AppearancePrint.Preview.BackColor = System.Drawing.Color.White
        Me.GridViewPrPrep.AppearancePrint.Preview.Options.UseBackColor = True
        Me.GridViewPrPrep.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.GridViewPrPrep.AppearancePrint.Row.Options.UseBackColor = True
        Me.GridViewPrPrep.AppearancePrint.Row.Options.UseTextOptions = True
        Me.GridViewPrPrep.AppearancePrint.Row.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridViewPrPrep.AppearancePrint.Row.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridViewPrPrep.BandPanelRowHeight = 40
        Me.GridViewPrPrep.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.GridBand1, Me.grSelectBand, Me.grIndexBand, Me.grNameBand, Me.grBlockBand, Me.grImestrBand, Me.grZETandHBand, Me.GridBand15, Me.GridBand16, Me.GridBand20, Me.grPrPreparingBand, Me.grDistBand, Me.grInterBand})
        Me.GridViewPrPrep.ColumnPanelRowHeight = 40
        Me.GridViewPrPrep.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.BandedGridColumn47, Me.BandedGridColumn49, Me.BandedGridColumn89, Me.BandedGridColumn90, Me.BandedGridColumn91, Me.BandedGridColumn92, Me.BandedGridColumn48, Me.BandedGridColumn50, Me.BandedGridColumn51, Me.BandedGridColumn52, Me.BandedGridColumn53, Me.BandedGridColumn64, Me.BandedGridColumn54, Me.BandedGridColumn72})
        Me.GridViewPrPrep.FixedLineWidth = 1
        StyleFormatCondition1.Appearance.BackColor = System.Drawing.Color.Tomato
        StyleFormatCondition1.Appearance.Options.UseBackColor = True
        StyleFormatCondition1.Appearance.Options.UseTextOptions = True
        StyleFormatCondition1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        StyleFormatCondition1.Column = Me.BandedGridColumn64
        StyleFormatCondition1.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression
        StyleFormatCondition1.Expression = "[ZETFact] != [ZETExp]"
        StyleFormatCondition2.Appearance.BackColor = System.Drawing.Color.Silver
        StyleFormatCondition2.Appearance.Options.UseBackColor = True
        StyleFormatCondition2.Appearance.Options.UseTextOptions = True
        StyleFormatCondition2.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        StyleFormatCondition2.Column = Me.BandedGridColumn64
        StyleFormatCondition2.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression
        StyleFormatCondition2.Expression = "[ZETFact] == [ZETExp]"
        StyleFormatCondition3.Appearance.BackColor = System.Drawing.Color.Tomato
        StyleFormatCondition3.Appearance.Options.UseBackColor = True
        StyleFormatCondition3.Appearance.Options.UseTextOptions = True
        StyleFormatCondition3.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        StyleFormatCondition3.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression
        StyleFormatCondition3.Expression = "[HPlanItogo] != [HoursItogo]"
        StyleFormatCondition4.Appearance.BackColor = System.Drawing.Color.Silver
        StyleFormatCondition4.Appearance.Options.UseBackColor = True
        StyleFormatCondition4.Appearance.Options.UseTextOptions = True
        StyleFormatCondition4.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        StyleFormatCondition4.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression
        StyleFormatCondition4.Expression = "[HPlanItogo] == [HoursItogo]"
        Me.GridViewPrPrep.FormatConditions.AddRange(New DevExpress.XtraGrid.StyleFormatCondition() {StyleFormatCondition1, StyleFormatCondition2, StyleFormatCondition3, StyleFormatCondition4})
        Me.GridViewPrPrep.GridControl = Me.GridControlPrPrep
        Me.GridViewPrPrep.GroupFormat = "[#image]{1} {2}"
        Me.GridViewPrPrep.HorzScrollStep = 5
        Me.GridViewPrPrep.Name = "GridViewPrPrep"
        Me.GridViewPrPrep.OptionsBehavior.AutoExpandAllGroups = True
        Me.GridViewPrPrep.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseUp
        Me.GridViewPrPrep.OptionsBehavior.KeepFocusedRowOnUpdate = False
        Me.GridViewPrPrep.OptionsCustomization.AllowBandMoving = False
        Me.GridViewPrPrep.OptionsCustomization.AllowSort = False
        Me.GridViewPrPrep.OptionsDetail.ShowDetailTabs = False
        Me.GridViewPrPrep.OptionsPrint.AutoWidth = False
        Me.GridViewPrPrep.OptionsPrint.ExpandAllDetails = True
        Me.GridViewPrPrep.OptionsPrint.PrintDetails = True
        Me.GridViewPrPrep.OptionsPrint.PrintGroupFooter = False
        Me.GridViewPrPrep.OptionsPrint.ShowPrintExportProgress = False
        Me.GridViewPrPrep.OptionsPrint.SplitCellPreviewAcrossPages = True
        Me.GridViewPrPrep.OptionsSelection.MultiSelect = True
        Me.GridViewPrPrep.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect
        Me.GridViewPrPrep.OptionsView.AutoCalcPreviewLineCount = True
        Me.GridViewPrPrep.OptionsView.ColumnAutoWidth = False
        Me.GridViewPrPrep.OptionsView.RowAutoHeight = True
        Me.GridViewPrPrep.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.GridViewPrPrep.OptionsView.ShowFooter = True
        Me.GridViewPrPrep.OptionsView.ShowGroupPanel = False
        Me.GridViewPrPrep.OptionsView.ShowIndicator = False
        Me.GridViewPrPrep.RowHeight = 18
        Me.GridViewPrPrep.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.BandedGridColumn49, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.BandedGridColumn92, DevExpress.Data.ColumnSortOrder.Descending)})
        '
        'GridBand1
        '
        Me.GridBand1.Caption = "gridBand7"
        Me.GridBand1.Columns.Add(Me.BandedGridColumn47)
        Me.GridBand1.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.GridBand1.MinWidth = 20
        Me.GridBand1.Name = "GridBand1"
        Me.GridBand1.Visible = False
        Me.GridBand1.VisibleIndex = -1
        Me.GridBand1.Width = 75
        '
        'BandedGridColumn47
        '
        Me.BandedGridColumn47.Caption = "IDProfil"
        Me.BandedGridColumn47.FieldName = "IDProfil"
        Me.BandedGridColumn47.Name = "BandedGridColumn47"
        Me.BandedGridColumn47.OptionsColumn.FixedWidth = True
        '
        'grSelectBand
        '
        Me.grSelectBand.AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", 9.0!)
        Me.grSelectBand.AppearanceHeader.Options.UseFont = True
        Me.grSelectBand.Caption = "-"
        Me.grSelectBand.Columns.Add(Me.BandedGridColumn48)
        Me.grSelectBand.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.grSelectBand.MinWidth = 20
        Me.grSelectBand.Name = "grSelectBand"
        Me.grSelectBand.OptionsBand.FixedWidth = True
        Me.grSelectBand.VisibleIndex = 0
        Me.grSelectBand.Width = 53
        '
        'BandedGridColumn48
        '
        Me.BandedGridColumn48.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn48.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn48.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BandedGridColumn48.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn48.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn48.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn48.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn48.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn48.Caption = "Считать в плане"
        Me.BandedGridColumn48.FieldName = "IsSelect"
        Me.BandedGridColumn48.Name = "BandedGridColumn48"
        Me.BandedGridColumn48.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn48.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.BandedGridColumn48.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn48.UnboundType = DevExpress.Data.UnboundColumnType.[Boolean]
        Me.BandedGridColumn48.Visible = True
        Me.BandedGridColumn48.Width = 53
        '
        'grIndexBand
        '
        Me.grIndexBand.AppearanceHeader.BorderColor = System.Drawing.Color.Black
        Me.grIndexBand.AppearanceHeader.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold)
        Me.grIndexBand.AppearanceHeader.Options.UseBorderColor = True
        Me.grIndexBand.AppearanceHeader.Options.UseFont = True
        Me.grIndexBand.Caption = "-"
        Me.grIndexBand.Columns.Add(Me.BandedGridColumn49)
        Me.grIndexBand.Columns.Add(Me.BandedGridColumn50)
        Me.grIndexBand.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.grIndexBand.MinWidth = 50
        Me.grIndexBand.Name = "grIndexBand"
        Me.grIndexBand.OptionsBand.FixedWidth = True
        Me.grIndexBand.VisibleIndex = 1
        Me.grIndexBand.Width = 75
        '
        'BandedGridColumn49
        '
        Me.BandedGridColumn49.Caption = "Порядок"
        Me.BandedGridColumn49.FieldName = "PNumber"
        Me.BandedGridColumn49.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.Value
        Me.BandedGridColumn49.Name = "BandedGridColumn49"
        Me.BandedGridColumn49.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.BandedGridColumn49.Width = 33
        '
        'BandedGridColumn50
        '
        Me.BandedGridColumn50.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BandedGridColumn50.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn50.Caption = "Индекс"
        Me.BandedGridColumn50.FieldName = "Index"
        Me.BandedGridColumn50.Name = "BandedGridColumn50"
        Me.BandedGridColumn50.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn50.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.BandedGridColumn50.Visible = True
        '
        'grNameBand
        '
        Me.grNameBand.AppearanceHeader.BorderColor = System.Drawing.Color.Black
        Me.grNameBand.AppearanceHeader.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold)
        Me.grNameBand.AppearanceHeader.Options.UseBorderColor = True
        Me.grNameBand.AppearanceHeader.Options.UseFont = True
        Me.grNameBand.AppearanceHeader.Options.UseTextOptions = True
        Me.grNameBand.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.grNameBand.Caption = "-"
        Me.grNameBand.Columns.Add(Me.BandedGridColumn51)
        Me.grNameBand.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.grNameBand.MinWidth = 200
        Me.grNameBand.Name = "grNameBand"
        Me.grNameBand.OptionsBand.FixedWidth = True
        Me.grNameBand.VisibleIndex = 2
        Me.grNameBand.Width = 200
        '
        'BandedGridColumn51
        '
        Me.BandedGridColumn51.AppearanceCell.Options.HighPriority = True
        Me.BandedGridColumn51.AppearanceCell.Options.UseFont = True
        Me.BandedGridColumn51.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn51.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.BandedGridColumn51.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn51.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn51.AppearanceHeader.BorderColor = System.Drawing.Color.Black
        Me.BandedGridColumn51.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BandedGridColumn51.AppearanceHeader.Options.UseBorderColor = True
        Me.BandedGridColumn51.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn51.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn51.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn51.Caption = "Наименование"
        Me.BandedGridColumn51.FieldName = "Name"
        Me.BandedGridColumn51.Name = "BandedGridColumn51"
        Me.BandedGridColumn51.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn51.Visible = True
        Me.BandedGridColumn51.Width = 200
        '
        'grBlockBand
        '
        Me.grBlockBand.AppearanceHeader.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold)
        Me.grBlockBand.AppearanceHeader.Options.UseFont = True
        Me.grBlockBand.AppearanceHeader.Options.UseTextOptions = True
        Me.grBlockBand.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.grBlockBand.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.grBlockBand.Caption = "-"
        Me.grBlockBand.Columns.Add(Me.BandedGridColumn52)
        Me.grBlockBand.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.grBlockBand.MinWidth = 40
        Me.grBlockBand.Name = "grBlockBand"
        Me.grBlockBand.OptionsBand.FixedWidth = True
        Me.grBlockBand.RowCount = 2
        Me.grBlockBand.VisibleIndex = 3
        Me.grBlockBand.Width = 40
        '
        'BandedGridColumn52
        '
        Me.BandedGridColumn52.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BandedGridColumn52.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn52.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn52.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn52.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn52.Caption = "Блок/ часть"
        Me.BandedGridColumn52.FieldName = "IDPart"
        Me.BandedGridColumn52.Name = "BandedGridColumn52"
        Me.BandedGridColumn52.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn52.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn52.OptionsFilter.AllowAutoFilter = False
        Me.BandedGridColumn52.OptionsFilter.AllowFilter = False
        Me.BandedGridColumn52.Visible = True
        Me.BandedGridColumn52.Width = 40
        '
        'grImestrBand
        '
        Me.grImestrBand.Caption = "-"
        Me.grImestrBand.Columns.Add(Me.BandedGridColumn53)
        Me.grImestrBand.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.grImestrBand.Name = "grImestrBand"
        Me.grImestrBand.VisibleIndex = 4
        Me.grImestrBand.Width = 75
        '
        'BandedGridColumn53
        '
        Me.BandedGridColumn53.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn53.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn53.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BandedGridColumn53.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn53.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn53.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn53.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn53.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn53.Caption = "Семестр/ Курс"
        Me.BandedGridColumn53.FieldName = "Imestr"
        Me.BandedGridColumn53.Name = "BandedGridColumn53"
        Me.BandedGridColumn53.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn53.Visible = True
        '
        'grZETandHBand
        '
        Me.grZETandHBand.AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold)
        Me.grZETandHBand.AppearanceHeader.Options.UseFont = True
        Me.grZETandHBand.AppearanceHeader.Options.UseTextOptions = True
        Me.grZETandHBand.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.grZETandHBand.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.grZETandHBand.Caption = "Общий объем в семестре"
        Me.grZETandHBand.Columns.Add(Me.BandedGridColumn64)
        Me.grZETandHBand.Columns.Add(Me.BandedGridColumn54)
        Me.grZETandHBand.MinWidth = 90
        Me.grZETandHBand.Name = "grZETandHBand"
        Me.grZETandHBand.OptionsBand.FixedWidth = True
        Me.grZETandHBand.VisibleIndex = 5
        Me.grZETandHBand.Width = 90
        '
        'BandedGridColumn54
        '
        Me.BandedGridColumn54.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn54.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn54.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.BandedGridColumn54.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn54.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn54.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn54.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn54.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn54.Caption = "Часов"
        Me.BandedGridColumn54.FieldName = "Hours"
        Me.BandedGridColumn54.Name = "BandedGridColumn54"
        Me.BandedGridColumn54.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn54.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.BandedGridColumn54.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn54.Visible = True
        Me.BandedGridColumn54.Width = 45
        '
        'GridBand15
        '
        Me.GridBand15.AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold)
        Me.GridBand15.AppearanceHeader.Options.UseFont = True
        Me.GridBand15.AppearanceHeader.Options.UseTextOptions = True
        Me.GridBand15.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridBand15.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridBand15.Caption = "Подлежит изучению"
        Me.GridBand15.MinWidth = 20
        Me.GridBand15.Name = "GridBand15"
        Me.GridBand15.OptionsBand.FixedWidth = True
        Me.GridBand15.Visible = False
        Me.GridBand15.VisibleIndex = -1
        Me.GridBand15.Width = 80
        '
        'GridBand16
        '
        Me.GridBand16.Caption = "ID"
        Me.GridBand16.MinWidth = 20
        Me.GridBand16.Name = "GridBand16"
        Me.GridBand16.Visible = False
        Me.GridBand16.VisibleIndex = -1
        Me.GridBand16.Width = 75
        '
        'GridBand20
        '
        Me.GridBand20.AppearanceHeader.Options.UseTextOptions = True
        Me.GridBand20.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridBand20.Caption = "-"
        Me.GridBand20.Columns.Add(Me.BandedGridColumn72)
        Me.GridBand20.MinWidth = 25
        Me.GridBand20.Name = "GridBand20"
        Me.GridBand20.Visible = False
        Me.GridBand20.VisibleIndex = -1
        Me.GridBand20.Width = 25
        '
        'BandedGridColumn72
        '
        Me.BandedGridColumn72.Caption = "BandedGridColumn12"
        Me.BandedGridColumn72.FieldName = "IsDelete"
        Me.BandedGridColumn72.ImageOptions.Alignment = System.Drawing.StringAlignment.Center
        Me.BandedGridColumn72.ImageOptions.ImageIndex = 1
        Me.BandedGridColumn72.Name = "BandedGridColumn72"
        Me.BandedGridColumn72.Width = 25
        '
        'grPrPreparingBand
        '
        Me.grPrPreparingBand.AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold)
        Me.grPrPreparingBand.AppearanceHeader.Options.UseFont = True
        Me.grPrPreparingBand.AppearanceHeader.Options.UseTextOptions = True
        Me.grPrPreparingBand.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.grPrPreparingBand.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.grPrPreparingBand.Caption = "Объем практической подготовки (акад. час)"
        Me.grPrPreparingBand.Name = "grPrPreparingBand"
        Me.grPrPreparingBand.OptionsBand.FixedWidth = True
        Me.grPrPreparingBand.VisibleIndex = 6
        Me.grPrPreparingBand.Width = 200
        '
        'grDistBand
        '
        Me.grDistBand.AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold)
        Me.grDistBand.AppearanceHeader.Options.UseFont = True
        Me.grDistBand.AppearanceHeader.Options.UseTextOptions = True
        Me.grDistBand.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.grDistBand.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.grDistBand.Caption = "Объем электронных часов (акад. час)"
        Me.grDistBand.Name = "grDistBand"
        Me.grDistBand.VisibleIndex = 7
        Me.grDistBand.Width = 200
        '
        'grInterBand
        '
        Me.grInterBand.AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold)
        Me.grInterBand.AppearanceHeader.Options.UseFont = True
        Me.grInterBand.AppearanceHeader.Options.UseTextOptions = True
        Me.grInterBand.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.grInterBand.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.grInterBand.Caption = "Объем интерактивных часов (акад. час)"
        Me.grInterBand.Name = "grInterBand"
        Me.grInterBand.VisibleIndex = 8
        Me.grInterBand.Width = 200
        '
        'BandedGridColumn89
        '
        Me.BandedGridColumn89.AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", 9.0!)
        Me.BandedGridColumn89.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn89.Caption = "Блок"
        Me.BandedGridColumn89.FieldName = "IDBlock"
        Me.BandedGridColumn89.Name = "BandedGridColumn89"
        '
        'BandedGridColumn90
        '
        Me.BandedGridColumn90.Caption = "Часть"
        Me.BandedGridColumn90.FieldName = "PartName"
        Me.BandedGridColumn90.Name = "BandedGridColumn90"
        '
        'BandedGridColumn91
        '
        Me.BandedGridColumn91.Caption = "BandedGridColumn1"
        Me.BandedGridColumn91.FieldName = "VidObject"
        Me.BandedGridColumn91.Name = "BandedGridColumn91"
        '
        'BandedGridColumn92
        '
        Me.BandedGridColumn92.Caption = "IsNotEmpty"
        Me.BandedGridColumn92.FieldName = "IsNotEmpty"
        Me.BandedGridColumn92.Name = "BandedGridColumn92"
        Me.BandedGridColumn92.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        '
        'ucPrPrepHours
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GridControlPrPrep)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "ucPrPrepHours"
        Me.Size = New System.Drawing.Size(916, 636)
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckedComboBoxEditH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mrgView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckedComboBoxEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlPrPrep, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewPrPrep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents mchkHours As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemCheckedComboBoxEditH As DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents mrgView As DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RepositoryItemCheckedComboBoxEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit
    Friend WithEvents bbiHideRowWithoutHours As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridControlPrPrep As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewPrPrep As DevExpress.XtraGrid.Views.BandedGrid.BandedGridView
    Friend WithEvents BandedGridColumn47 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BandedGridColumn48 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BandedGridColumn49 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BandedGridColumn50 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BandedGridColumn51 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BandedGridColumn52 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BandedGridColumn53 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BandedGridColumn64 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BandedGridColumn54 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BandedGridColumn72 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BandedGridColumn89 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BandedGridColumn90 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BandedGridColumn91 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BandedGridColumn92 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents GridBand1 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents grSelectBand As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents grIndexBand As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents grNameBand As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents grBlockBand As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents grImestrBand As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents grZETandHBand As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents GridBand15 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents GridBand16 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents GridBand20 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents grPrPreparingBand As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents grDistBand As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents grInterBand As DevExpress.XtraGrid.Views.BandedGrid.GridBand
End Class
