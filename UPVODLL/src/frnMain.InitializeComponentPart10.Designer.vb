Partial Class frnMain
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart10()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frnMain))
        Me.tsmiIndicatorMode1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiIndicatorMode1.Name = "tsmiIndicatorMode1"
        Me.tsmiIndicatorMode1.Size = New System.Drawing.Size(209, 26)
        Me.tsmiIndicatorMode1.Text = "Вид 2"
        Me.tsmiIndicatorMode1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsmiIndicatorMode2
        '
        Me.tsmiIndicatorMode2.Image = CType(resources.GetObject("tsmiIndicatorMode2.Image"), System.Drawing.Image)
        Me.tsmiIndicatorMode2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiIndicatorMode2.Name = "tsmiIndicatorMode2"
        Me.tsmiIndicatorMode2.Size = New System.Drawing.Size(209, 26)
        Me.tsmiIndicatorMode2.Text = "Вид 3"
        '
        'tsmiIndicatorMode3
        '
        Me.tsmiIndicatorMode3.Image = CType(resources.GetObject("tsmiIndicatorMode3.Image"), System.Drawing.Image)
        Me.tsmiIndicatorMode3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiIndicatorMode3.Name = "tsmiIndicatorMode3"
        Me.tsmiIndicatorMode3.Size = New System.Drawing.Size(209, 26)
        Me.tsmiIndicatorMode3.Text = "Вид 4"
        '
        'tsmiIndicatorMode4
        '
        Me.tsmiIndicatorMode4.Image = CType(resources.GetObject("tsmiIndicatorMode4.Image"), System.Drawing.Image)
        Me.tsmiIndicatorMode4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiIndicatorMode4.Name = "tsmiIndicatorMode4"
        Me.tsmiIndicatorMode4.Size = New System.Drawing.Size(209, 26)
        Me.tsmiIndicatorMode4.Text = "Вид 5"
        '
        'tsmiIndicatorMode6
        '
        Me.tsmiIndicatorMode6.Image = CType(resources.GetObject("tsmiIndicatorMode6.Image"), System.Drawing.Image)
        Me.tsmiIndicatorMode6.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiIndicatorMode6.Name = "tsmiIndicatorMode6"
        Me.tsmiIndicatorMode6.Size = New System.Drawing.Size(209, 26)
        Me.tsmiIndicatorMode6.Text = "Вид 6"
        '
        'tsmiIndicatorMode5
        '
        Me.tsmiIndicatorMode5.Image = CType(resources.GetObject("tsmiIndicatorMode5.Image"), System.Drawing.Image)
        Me.tsmiIndicatorMode5.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiIndicatorMode5.Name = "tsmiIndicatorMode5"
        Me.tsmiIndicatorMode5.Size = New System.Drawing.Size(209, 26)
        Me.tsmiIndicatorMode5.Text = "Редактируемый"
        '
        'tabpCmptDisc
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.tabpCmptDisc, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tabpCmptDisc.Controls.Add(Me.UcCmptDistr1)
        Me.tabpCmptDisc.Controls.Add(Me.gridCmpt)
        Me.tabpCmptDisc.Location = New System.Drawing.Point(4, 24)
        Me.tabpCmptDisc.Name = "tabpCmptDisc"
        Me.tabpCmptDisc.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpCmptDisc.Size = New System.Drawing.Size(992, 557)
        Me.tabpCmptDisc.TabIndex = 1
        Me.tabpCmptDisc.Text = "Распределение компетенций"
        Me.tabpCmptDisc.UseVisualStyleBackColor = True
        '
        'UcCmptDistr1
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.UcCmptDistr1, DevExpress.Utils.DefaultBoolean.[Default])
        Me.UcCmptDistr1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcCmptDistr1.Location = New System.Drawing.Point(3, 3)
        Me.UcCmptDistr1.Name = "UcCmptDistr1"
        Me.UcCmptDistr1.Size = New System.Drawing.Size(986, 551)
        Me.UcCmptDistr1.TabIndex = 245
        '
        'gridCmpt
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.gridCmpt, DevExpress.Utils.DefaultBoolean.[Default])
        Me.gridCmpt.AllowUserResizing = FlexCell.ResizeEnum.Disabled
        Me.gridCmpt.BackColorBkg = System.Drawing.Color.White
        Me.gridCmpt.BackColorFixed = System.Drawing.Color.White
        Me.gridCmpt.BackColorFixedSel = System.Drawing.Color.Moccasin
        Me.gridCmpt.BackColorSel = System.Drawing.Color.Transparent
        Me.gridCmpt.BoldFixedCell = False
        Me.gridCmpt.BorderStyle = FlexCell.BorderStyleEnum.None
        Me.gridCmpt.CellBorderColor = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.gridCmpt.CellBorderColorFixed = System.Drawing.Color.RosyBrown
        Me.gridCmpt.CheckedImage = CType(resources.GetObject("gridCmpt.CheckedImage"), System.Drawing.Bitmap)
        Me.gridCmpt.DisplayFocusRect = False
        Me.gridCmpt.DisplayRowArrow = True
        Me.gridCmpt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.gridCmpt.GridColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.gridCmpt.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.gridCmpt.Location = New System.Drawing.Point(3, 51)
        Me.gridCmpt.Name = "gridCmpt"
        Me.gridCmpt.Size = New System.Drawing.Size(178, 0)
        Me.gridCmpt.TabIndex = 1
        Me.gridCmpt.UncheckedImage = CType(resources.GetObject("gridCmpt.UncheckedImage"), System.Drawing.Bitmap)
        '
        'tabpCmptPS
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.tabpCmptPS, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tabpCmptPS.Controls.Add(Me.ucCmptPS1)
        Me.tabpCmptPS.Location = New System.Drawing.Point(4, 24)
        Me.tabpCmptPS.Name = "tabpCmptPS"
        Me.tabpCmptPS.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpCmptPS.Size = New System.Drawing.Size(992, 557)
        Me.tabpCmptPS.TabIndex = 2
        Me.tabpCmptPS.Text = "Профессиональные стандарты"
        Me.tabpCmptPS.UseVisualStyleBackColor = True
        '
        'ucCmptPS1
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.ucCmptPS1, DevExpress.Utils.DefaultBoolean.[Default])
        Me.ucCmptPS1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucCmptPS1.Location = New System.Drawing.Point(3, 3)
        Me.ucCmptPS1.Name = "ucCmptPS1"
        Me.ucCmptPS1.Size = New System.Drawing.Size(986, 551)
        Me.ucCmptPS1.TabIndex = 245
        '
        'tabpPSCmpt
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.tabpPSCmpt, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tabpPSCmpt.Controls.Add(Me.UcPSCmpt1)
        Me.tabpPSCmpt.Location = New System.Drawing.Point(4, 24)
        Me.tabpPSCmpt.Name = "tabpPSCmpt"
        Me.tabpPSCmpt.Size = New System.Drawing.Size(992, 557)
        Me.tabpPSCmpt.TabIndex = 3
        Me.tabpPSCmpt.Text = "Компетенции-Проф. стандарты"
        Me.tabpPSCmpt.UseVisualStyleBackColor = True
        '
        'UcPSCmpt1
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.UcPSCmpt1, DevExpress.Utils.DefaultBoolean.[Default])
        Me.UcPSCmpt1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcPSCmpt1.Location = New System.Drawing.Point(0, 0)
        Me.UcPSCmpt1.Name = "UcPSCmpt1"
        Me.UcPSCmpt1.Size = New System.Drawing.Size(992, 557)
        Me.UcPSCmpt1.TabIndex = 0
        '
        'tabpOrgRequire
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.tabpOrgRequire, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tabpOrgRequire.Controls.Add(Me.UcOrgRequirenments1)
        Me.tabpOrgRequire.Location = New System.Drawing.Point(4, 24)
        Me.tabpOrgRequire.Name = "tabpOrgRequire"
        Me.tabpOrgRequire.Size = New System.Drawing.Size(992, 557)
        Me.tabpOrgRequire.TabIndex = 4
        Me.tabpOrgRequire.Text = "Требования работодателей"
        Me.tabpOrgRequire.UseVisualStyleBackColor = True
        '
        'UcOrgRequirenments1
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.UcOrgRequirenments1, DevExpress.Utils.DefaultBoolean.[Default])
        Me.UcOrgRequirenments1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcOrgRequirenments1.Location = New System.Drawing.Point(0, 0)
        Me.UcOrgRequirenments1.Name = "UcOrgRequirenments1"
        Me.UcOrgRequirenments1.Size = New System.Drawing.Size(992, 557)
        Me.UcOrgRequirenments1.TabIndex = 0
        '
        'tabpWishesOfGraduates
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.tabpWishesOfGraduates, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tabpWishesOfGraduates.Controls.Add(Me.UcWishesOfGraduates1)
        Me.tabpWishesOfGraduates.Location = New System.Drawing.Point(4, 24)
        Me.tabpWishesOfGraduates.Name = "tabpWishesOfGraduates"
        Me.tabpWishesOfGraduates.Size = New System.Drawing.Size(992, 557)
        Me.tabpWishesOfGraduates.TabIndex = 5
        Me.tabpWishesOfGraduates.Text = "Пожелания выпускников"
        Me.tabpWishesOfGraduates.UseVisualStyleBackColor = True
        '
        'UcWishesOfGraduates1
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.UcWishesOfGraduates1, DevExpress.Utils.DefaultBoolean.[Default])
        Me.UcWishesOfGraduates1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcWishesOfGraduates1.Location = New System.Drawing.Point(0, 0)
        Me.UcWishesOfGraduates1.Name = "UcWishesOfGraduates1"
        Me.UcWishesOfGraduates1.Size = New System.Drawing.Size(992, 557)
        Me.UcWishesOfGraduates1.TabIndex = 0
        '
        'tsbtLoadInfoReduse
        '
        Me.tsbtLoadInfoReduse.Image = CType(resources.GetObject("tsbtLoadInfoReduse.Image"), System.Drawing.Image)
        Me.tsbtLoadInfoReduse.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtLoadInfoReduse.Name = "tsbtLoadInfoReduse"
        Me.tsbtLoadInfoReduse.Size = New System.Drawing.Size(286, 25)
        Me.tsbtLoadInfoReduse.Text = "Импортировать информацию из Плана"
        '
        'tsbtSaveInfoReduse
        '
        Me.tsbtSaveInfoReduse.Image = CType(resources.GetObject("tsbtSaveInfoReduse.Image"), System.Drawing.Image)
        Me.tsbtSaveInfoReduse.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtSaveInfoReduse.Name = "tsbtSaveInfoReduse"
        Me.tsbtSaveInfoReduse.Size = New System.Drawing.Size(274, 25)
        Me.tsbtSaveInfoReduse.Text = "Экспортировать информацию в План"
        '
        'tpNewPlan
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.tpNewPlan, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tpNewPlan.Controls.Add(Me.UcPlan1)
        Me.tpNewPlan.Location = New System.Drawing.Point(4, 26)
        Me.tpNewPlan.Name = "tpNewPlan"
        Me.tpNewPlan.Size = New System.Drawing.Size(1000, 585)
        Me.tpNewPlan.TabIndex = 24
        Me.tpNewPlan.Text = "План"
        Me.tpNewPlan.UseVisualStyleBackColor = True
        '
        'UcPlan1
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.UcPlan1, DevExpress.Utils.DefaultBoolean.[Default])
        Me.UcPlan1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcPlan1.Location = New System.Drawing.Point(0, 0)
        Me.UcPlan1.Name = "UcPlan1"
        Me.UcPlan1.Size = New System.Drawing.Size(1000, 585)
        Me.UcPlan1.TabIndex = 0
        '
        'GridBand29
        '
        Me.GridBand29.Caption = "Customer"
        Me.GridBand29.Children.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.GridBand30, Me.GridBand31, Me.GridBand32})
        Me.GridBand29.Name = "GridBand29"
        Me.GridBand29.VisibleIndex = -1
        Me.GridBand29.Width = 68
        '
        'GridBand30
        '
        Me.GridBand30.Caption = "Name"
        Me.GridBand30.Columns.Add(Me.BandedGridColumn73)
        Me.GridBand30.Columns.Add(Me.BandedGridColumn74)
        Me.GridBand30.Columns.Add(Me.BandedGridColumn75)
        Me.GridBand30.ImageOptions.ImageIndex = 2
        Me.GridBand30.Name = "GridBand30"
        Me.GridBand30.VisibleIndex = 0
        Me.GridBand30.Width = 28
        '
        'BandedGridColumn73
        '
        Me.BandedGridColumn73.Caption = "ID"
        Me.BandedGridColumn73.FieldName = "ID"
        Me.BandedGridColumn73.Name = "BandedGridColumn73"
        Me.BandedGridColumn73.Width = 47
        '
        'BandedGridColumn74
        '
        Me.BandedGridColumn74.Caption = "First Name"
        Me.BandedGridColumn74.FieldName = "FirstName"
        Me.BandedGridColumn74.Name = "BandedGridColumn74"
        Me.BandedGridColumn74.Visible = True
        Me.BandedGridColumn74.Width = 28
        '
        'BandedGridColumn75
        '
        Me.BandedGridColumn75.Caption = "Last Name"
        Me.BandedGridColumn75.FieldName = "LastName"
        Me.BandedGridColumn75.Name = "BandedGridColumn75"
        Me.BandedGridColumn75.Visible = True
        Me.BandedGridColumn75.Width = 28
        '
        'GridBand31
        '
        Me.GridBand31.Caption = "Company"
        Me.GridBand31.Columns.Add(Me.BandedGridColumn76)
        Me.GridBand31.Name = "GridBand31"
        Me.GridBand31.Visible = False
        Me.GridBand31.VisibleIndex = -1
        Me.GridBand31.Width = 108
        '
        'BandedGridColumn76
        '
        Me.BandedGridColumn76.AutoFillDown = True
        Me.BandedGridColumn76.Caption = "Company"
        Me.BandedGridColumn76.FieldName = "Company"
        Me.BandedGridColumn76.Name = "BandedGridColumn76"
        Me.BandedGridColumn76.Visible = True
        Me.BandedGridColumn76.Width = 108
        '
        'GridBand32
        '
        Me.GridBand32.Caption = "Address"
        Me.GridBand32.Columns.Add(Me.BandedGridColumn77)
        Me.GridBand32.Columns.Add(Me.BandedGridColumn78)
        Me.GridBand32.Columns.Add(Me.BandedGridColumn79)
        Me.GridBand32.Columns.Add(Me.BandedGridColumn80)
        Me.GridBand32.Name = "GridBand32"
        Me.GridBand32.VisibleIndex = 1
        Me.GridBand32.Width = 40
        '
        'BandedGridColumn77
        '
        Me.BandedGridColumn77.Caption = "Address"
        Me.BandedGridColumn77.FieldName = "Address"
        Me.BandedGridColumn77.ImageOptions.ImageIndex = 1
        Me.BandedGridColumn77.Name = "BandedGridColumn77"
        Me.BandedGridColumn77.Visible = True
        Me.BandedGridColumn77.Width = 40
        '
        'BandedGridColumn78
        '
        Me.BandedGridColumn78.Caption = "City"
        Me.BandedGridColumn78.FieldName = "City"
        Me.BandedGridColumn78.Name = "BandedGridColumn78"
        Me.BandedGridColumn78.Visible = True
        Me.BandedGridColumn78.Width = 20
        '
        'BandedGridColumn79
        '
        Me.BandedGridColumn79.Caption = "State"
        Me.BandedGridColumn79.FieldName = "State"
        Me.BandedGridColumn79.Name = "BandedGridColumn79"
        Me.BandedGridColumn79.Visible = True
        Me.BandedGridColumn79.Width = 20
        '
        'BandedGridColumn80
        '
        Me.BandedGridColumn80.Caption = "Zip Code"
        Me.BandedGridColumn80.FieldName = "ZipCode"
        Me.BandedGridColumn80.ImageOptions.ImageIndex = 5
        Me.BandedGridColumn80.Name = "BandedGridColumn80"
        Me.BandedGridColumn80.Width = 46
        '
        'GridBand33
        '
        Me.GridBand33.Caption = "Other"
        Me.GridBand33.Columns.Add(Me.BandedGridColumn81)
        Me.GridBand33.Columns.Add(Me.BandedGridColumn82)
        Me.GridBand33.Columns.Add(Me.BandedGridColumn83)
        Me.GridBand33.Columns.Add(Me.BandedGridColumn84)
        Me.GridBand33.ImageOptions.ImageIndex = 4
        Me.GridBand33.Name = "GridBand33"
        Me.GridBand33.Visible = False
        Me.GridBand33.VisibleIndex = -1
        Me.GridBand33.Width = 187
        '
        'BandedGridColumn81
        '
        Me.BandedGridColumn81.Caption = "Time"
        Me.BandedGridColumn81.FieldName = "Time"
        Me.BandedGridColumn81.ImageOptions.ImageIndex = 6
        Me.BandedGridColumn81.Name = "BandedGridColumn81"
        Me.BandedGridColumn81.Width = 109
        '
        'BandedGridColumn82
        '
        Me.BandedGridColumn82.Caption = "Customer"
        Me.BandedGridColumn82.FieldName = "Customer"
        Me.BandedGridColumn82.Name = "BandedGridColumn82"
        Me.BandedGridColumn82.Visible = True
        Me.BandedGridColumn82.Width = 78
        '
        'BandedGridColumn83
        '
        Me.BandedGridColumn83.Caption = "Home Phone"
        Me.BandedGridColumn83.FieldName = "HomePhone"
        Me.BandedGridColumn83.ImageOptions.ImageIndex = 0
        Me.BandedGridColumn83.Name = "BandedGridColumn83"
        Me.BandedGridColumn83.RowIndex = 1
        Me.BandedGridColumn83.Visible = True
        Me.BandedGridColumn83.Width = 187
        '
        'BandedGridColumn84
        '
        Me.BandedGridColumn84.Caption = "Fax Phone"
        Me.BandedGridColumn84.FieldName = "FaxPhone"
        Me.BandedGridColumn84.Name = "BandedGridColumn84"
        Me.BandedGridColumn84.RowIndex = 2
        Me.BandedGridColumn84.Width = 187
        '
        'GridBand34
        '
        Me.GridBand34.Caption = "Payment"
        Me.GridBand34.Columns.Add(Me.BandedGridColumn85)
        Me.GridBand34.Columns.Add(Me.BandedGridColumn86)
        Me.GridBand34.Columns.Add(Me.BandedGridColumn87)
        Me.GridBand34.Columns.Add(Me.BandedGridColumn88)
        Me.GridBand34.ImageOptions.ImageIndex = 3
        Me.GridBand34.Name = "GridBand34"
        Me.GridBand34.VisibleIndex = -1
        Me.GridBand34.Width = 314
        '
        'BandedGridColumn85
        '
        Me.BandedGridColumn85.Caption = "Purchase Date"
        Me.BandedGridColumn85.FieldName = "PurchaseDate"
        Me.BandedGridColumn85.Name = "BandedGridColumn85"
        Me.BandedGridColumn85.Visible = True
        Me.BandedGridColumn85.Width = 314
        '
        'BandedGridColumn86
        '
        Me.BandedGridColumn86.Caption = "Payment Type"
        Me.BandedGridColumn86.FieldName = "PaymentType"
        Me.BandedGridColumn86.Name = "BandedGridColumn86"
        Me.BandedGridColumn86.Visible = True
        Me.BandedGridColumn86.Width = 163
        '
        'BandedGridColumn87
        '
        Me.BandedGridColumn87.Caption = "Payment Amount"
        Me.BandedGridColumn87.DisplayFormat.FormatString = "c"
        Me.BandedGridColumn87.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.BandedGridColumn87.FieldName = "PaymentAmount"
        Me.BandedGridColumn87.Name = "BandedGridColumn87"
        Me.BandedGridColumn87.Visible = True
        Me.BandedGridColumn87.Width = 151
        '
        'BandedGridColumn88
        '
        Me.BandedGridColumn88.Caption = "Copies"
        Me.BandedGridColumn88.FieldName = "Copies"
        Me.BandedGridColumn88.Name = "BandedGridColumn88"
        Me.BandedGridColumn88.Width = 235
        '
        'GridBand37
        '
        Me.GridBand37.Caption = "Customer"
        Me.GridBand37.Children.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.GridBand38, Me.GridBand39, Me.GridBand40})
        Me.GridBand37.Name = "GridBand37"
        Me.GridBand37.VisibleIndex = -1
        Me.GridBand37.Width = 68
        '
        'GridBand38
        '
        Me.GridBand38.Caption = "Name"
        Me.GridBand38.Columns.Add(Me.BandedGridColumn115)
        Me.GridBand38.Columns.Add(Me.BandedGridColumn116)
        Me.GridBand38.Columns.Add(Me.BandedGridColumn117)
        Me.GridBand38.ImageOptions.ImageIndex = 2
        Me.GridBand38.Name = "GridBand38"
        Me.GridBand38.VisibleIndex = 0
        Me.GridBand38.Width = 28
        '
        'BandedGridColumn115
        '
        Me.BandedGridColumn115.Caption = "ID"
        Me.BandedGridColumn115.FieldName = "ID"
        Me.BandedGridColumn115.Name = "BandedGridColumn115"
        Me.BandedGridColumn115.Width = 47
        '
        'BandedGridColumn116
        '
        Me.BandedGridColumn116.Caption = "First Name"
        Me.BandedGridColumn116.FieldName = "FirstName"
        Me.BandedGridColumn116.Name = "BandedGridColumn116"
        Me.BandedGridColumn116.Visible = True
        Me.BandedGridColumn116.Width = 28
        '
        'BandedGridColumn117
        '
        Me.BandedGridColumn117.Caption = "Last Name"
        Me.BandedGridColumn117.FieldName = "LastName"
        Me.BandedGridColumn117.Name = "BandedGridColumn117"
        Me.BandedGridColumn117.Visible = True
        Me.BandedGridColumn117.Width = 28
        '
        'GridBand39
        '
        Me.GridBand39.Caption = "Company"
        Me.GridBand39.Columns.Add(Me.BandedGridColumn118)
        Me.GridBand39.Name = "GridBand39"
        Me.GridBand39.Visible = False
        Me.GridBand39.VisibleIndex = -1
        Me.GridBand39.Width = 108
        '
        'BandedGridColumn118
        '
        Me.BandedGridColumn118.AutoFillDown = True
        Me.BandedGridColumn118.Caption = "Company"
        Me.BandedGridColumn118.FieldName = "Company"
        Me.BandedGridColumn118.Name = "BandedGridColumn118"
        Me.BandedGridColumn118.Visible = True
        Me.BandedGridColumn118.Width = 108
        '
        'GridBand40
        '
        Me.GridBand40.Caption = "Address"
        Me.GridBand40.Columns.Add(Me.BandedGridColumn119)
        Me.GridBand40.Columns.Add(Me.BandedGridColumn120)
        Me.GridBand40.Columns.Add(Me.BandedGridColumn121)
        Me.GridBand40.Columns.Add(Me.BandedGridColumn122)
        Me.GridBand40.Name = "GridBand40"
        Me.GridBand40.VisibleIndex = 1
        Me.GridBand40.Width = 40
        '
        'BandedGridColumn119
        '
        Me.BandedGridColumn119.Caption = "Address"
        Me.BandedGridColumn119.FieldName = "Address"
        Me.BandedGridColumn119.ImageOptions.ImageIndex = 1
        Me.BandedGridColumn119.Name = "BandedGridColumn119"
        Me.BandedGridColumn119.Visible = True
        Me.BandedGridColumn119.Width = 40
        '
        'BandedGridColumn120
        '
        Me.BandedGridColumn120.Caption = "City"
        Me.BandedGridColumn120.FieldName = "City"
        Me.BandedGridColumn120.Name = "BandedGridColumn120"
        Me.BandedGridColumn120.Visible = True
        Me.BandedGridColumn120.Width = 20
        '
        'BandedGridColumn121
        '
        Me.BandedGridColumn121.Caption = "State"
        Me.BandedGridColumn121.FieldName = "State"
        Me.BandedGridColumn121.Name = "BandedGridColumn121"
        Me.BandedGridColumn121.Visible = True
        Me.BandedGridColumn121.Width = 20
        '
        'BandedGridColumn122
        '
        Me.BandedGridColumn122.Caption = "Zip Code"
        Me.BandedGridColumn122.FieldName = "ZipCode"
        Me.BandedGridColumn122.ImageOptions.ImageIndex = 5
        Me.BandedGridColumn122.Name = "BandedGridColumn122"
        Me.BandedGridColumn122.Width = 46
        '
        'GridBand41
        '
        Me.GridBand41.Caption = "Other"
        Me.GridBand41.Columns.Add(Me.BandedGridColumn123)
        Me.GridBand41.Columns.Add(Me.BandedGridColumn124)
        Me.GridBand41.Columns.Add(Me.BandedGridColumn125)
        Me.GridBand41.Columns.Add(Me.BandedGridColumn126)
        Me.GridBand41.ImageOptions.ImageIndex = 4
        Me.GridBand41.Name = "GridBand41"
        Me.GridBand41.Visible = False
        Me.GridBand41.VisibleIndex = -1
        Me.GridBand41.Width = 187
        '
        'BandedGridColumn123
        '
        Me.BandedGridColumn123.Caption = "Time"
        Me.BandedGridColumn123.FieldName = "Time"
        Me.BandedGridColumn123.ImageOptions.ImageIndex = 6
        Me.BandedGridColumn123.Name = "BandedGridColumn123"
        Me.BandedGridColumn123.Width = 109
        '
        'BandedGridColumn124
        '
        Me.BandedGridColumn124.Caption = "Customer"
        Me.BandedGridColumn124.FieldName = "Customer"
        Me.BandedGridColumn124.Name = "BandedGridColumn124"
        Me.BandedGridColumn124.Visible = True
        Me.BandedGridColumn124.Width = 78
        '
        'BandedGridColumn125
        '
        Me.BandedGridColumn125.Caption = "Home Phone"
        Me.BandedGridColumn125.FieldName = "HomePhone"
        Me.BandedGridColumn125.ImageOptions.ImageIndex = 0
        Me.BandedGridColumn125.Name = "BandedGridColumn125"
        Me.BandedGridColumn125.RowIndex = 1
        Me.BandedGridColumn125.Visible = True
        Me.BandedGridColumn125.Width = 187
        '
        'BandedGridColumn126
        '
        Me.BandedGridColumn126.Caption = "Fax Phone"
        Me.BandedGridColumn126.FieldName = "FaxPhone"
        Me.BandedGridColumn126.Name = "BandedGridColumn126"
        Me.BandedGridColumn126.RowIndex = 2
        Me.BandedGridColumn126.Width = 187
        '
        'GridBand42
        '
        Me.GridBand42.Caption = "Payment"
        Me.GridBand42.Columns.Add(Me.BandedGridColumn127)
        Me.GridBand42.Columns.Add(Me.BandedGridColumn128)
        Me.GridBand42.Columns.Add(Me.BandedGridColumn129)
        Me.GridBand42.Columns.Add(Me.BandedGridColumn130)
        Me.GridBand42.ImageOptions.ImageIndex = 3
        Me.GridBand42.Name = "GridBand42"
        Me.GridBand42.VisibleIndex = -1
        Me.GridBand42.Width = 314
        '
        'BandedGridColumn127
        '
        Me.BandedGridColumn127.Caption = "Purchase Date"
        Me.BandedGridColumn127.FieldName = "PurchaseDate"
        Me.BandedGridColumn127.Name = "BandedGridColumn127"
        Me.BandedGridColumn127.Visible = True
        Me.BandedGridColumn127.Width = 314
        '
        'BandedGridColumn128
        '
        Me.BandedGridColumn128.Caption = "Payment Type"
        Me.BandedGridColumn128.FieldName = "PaymentType"
        Me.BandedGridColumn128.Name = "BandedGridColumn128"
        Me.BandedGridColumn128.Visible = True
        Me.BandedGridColumn128.Width = 163
        '
        'BandedGridColumn129
        '
        Me.BandedGridColumn129.Caption = "Payment Amount"
        Me.BandedGridColumn129.DisplayFormat.FormatString = "c"
        Me.BandedGridColumn129.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.BandedGridColumn129.FieldName = "PaymentAmount"
        Me.BandedGridColumn129.Name = "BandedGridColumn129"
        Me.BandedGridColumn129.Visible = True
        Me.BandedGridColumn129.Width = 151
        '
        'BandedGridColumn130
        '
        Me.BandedGridColumn130.Caption = "Copies"
        Me.BandedGridColumn130.FieldName = "Copies"
        Me.BandedGridColumn130.Name = "BandedGridColumn130"
        Me.BandedGridColumn130.Width = 235
        '
        'flpNews
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.flpNews, DevExpress.Utils.DefaultBoolean.[Default])
        Me.flpNews.AutoScroll = True
        Me.flpNews.BackColor = System.Drawing.Color.Ivory
        Me.flpNews.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.flpNews.Controls.Add(Me.Panel7)
        Me.flpNews.Dock = System.Windows.Forms.DockStyle.Right
        Me.flpNews.Location = New System.Drawing.Point(1003, 69)
        Me.flpNews.Name = "flpNews"
        Me.flpNews.Size = New System.Drawing.Size(5, 615)
        Me.flpNews.TabIndex = 255
        Me.flpNews.Visible = False
        '
        'Panel7
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Panel7, DevExpress.Utils.DefaultBoolean.[Default])
        Me.Panel7.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.bNewsClose)
        Me.Panel7.Controls.Add(Me.lblTitle)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(3, 3)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(450, 26)
        Me.Panel7.TabIndex = 6
        '
        'bNewsClose
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.bNewsClose, DevExpress.Utils.DefaultBoolean.[Default])
        Me.bNewsClose.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bNewsClose.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.bNewsClose.BackgroundImage = CType(resources.GetObject("bNewsClose.BackgroundImage"), System.Drawing.Image)
        Me.bNewsClose.FlatAppearance.BorderSize = 0
        Me.bNewsClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bNewsClose.Location = New System.Drawing.Point(428, 4)
        Me.bNewsClose.Name = "bNewsClose"
        Me.bNewsClose.Size = New System.Drawing.Size(16, 16)
        Me.bNewsClose.TabIndex = 5
        Me.bNewsClose.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblTitle, DevExpress.Utils.DefaultBoolean.[Default])
        Me.lblTitle.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Blue
        Me.lblTitle.Location = New System.Drawing.Point(3, 4)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(424, 15)
        Me.lblTitle.TabIndex = 4
        Me.lblTitle.Text = "Новости"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tpGYP
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.tpGYP, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tpGYP.BackColor = System.Drawing.Color.White
        Me.tpGYP.Controls.Add(Me.SplitContainerGYP)
        Me.tpGYP.ForeColor = System.Drawing.Color.Black
        Me.tpGYP.Location = New System.Drawing.Point(4, 26)
        Me.tpGYP.Name = "tpGYP"
        Me.tpGYP.Padding = New System.Windows.Forms.Padding(3)
        Me.tpGYP.Size = New System.Drawing.Size(1000, 585)
        Me.tpGYP.TabIndex = 1
        Me.tpGYP.Text = "График"
        Me.tpGYP.UseVisualStyleBackColor = True
        '
        'SplitContainerGYP
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.SplitContainerGYP, DevExpress.Utils.DefaultBoolean.[Default])
        Me.SplitContainerGYP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerGYP.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainerGYP.Name = "SplitContainerGYP"
        Me.SplitContainerGYP.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerGYP.Panel1
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.SplitContainerGYP.Panel1, DevExpress.Utils.DefaultBoolean.[Default])
        Me.SplitContainerGYP.Panel1.AutoScroll = True
        Me.SplitContainerGYP.Panel1.AutoScrollMinSize = New System.Drawing.Size(0, 225)
        Me.SplitContainerGYP.Panel1.Controls.Add(Me.SplitContainerGYP3)
        Me.SplitContainerGYP.Panel1.Controls.Add(Me.Panel6)
        Me.SplitContainerGYP.Panel1.Controls.Add(Me.gridGypPrint)
        '
        'SplitContainerGYP.Panel2
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.SplitContainerGYP.Panel2, DevExpress.Utils.DefaultBoolean.[Default])
        Me.SplitContainerGYP.Panel2.Controls.Add(Me.SplitContainerGYP2)
        Me.SplitContainerGYP.Size = New System.Drawing.Size(994, 579)
        Me.SplitContainerGYP.SplitterDistance = 232
        Me.SplitContainerGYP.TabIndex = 47
        '
        'SplitContainerGYP3
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.SplitContainerGYP3, DevExpress.Utils.DefaultBoolean.[Default])
        Me.SplitContainerGYP3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerGYP3.Location = New System.Drawing.Point(182, 0)
        Me.SplitContainerGYP3.Name = "SplitContainerGYP3"
        Me.SplitContainerGYP3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerGYP3.Panel1
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.SplitContainerGYP3.Panel1, DevExpress.Utils.DefaultBoolean.[Default])
        Me.SplitContainerGYP3.Panel1.Controls.Add(Me.gridGYP)
        Me.SplitContainerGYP3.Panel1MinSize = 45
        '
        'SplitContainerGYP3.Panel2
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.SplitContainerGYP3.Panel2, DevExpress.Utils.DefaultBoolean.[Default])
        Me.SplitContainerGYP3.Panel2.Controls.Add(Me.gridGYPSession)
        Me.SplitContainerGYP3.Panel2MinSize = 45
        Me.SplitContainerGYP3.Size = New System.Drawing.Size(812, 232)
        Me.SplitContainerGYP3.SplitterDistance = 60
        Me.SplitContainerGYP3.TabIndex = 47
        '
        'gridGYP
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.gridGYP, DevExpress.Utils.DefaultBoolean.[Default])
        Me.gridGYP.AllowUserResizing = FlexCell.ResizeEnum.Disabled
        Me.gridGYP.BackColorBkg = System.Drawing.Color.Transparent
        Me.gridGYP.BackColorFixed = System.Drawing.Color.WhiteSmoke
        Me.gridGYP.BackColorFixedSel = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.gridGYP.BackColorSel = System.Drawing.Color.Transparent
        Me.gridGYP.BoldFixedCell = False
        Me.gridGYP.BorderColor = System.Drawing.Color.DarkGray
        Me.gridGYP.BorderStyle = FlexCell.BorderStyleEnum.FixedSingle
        Me.gridGYP.CellBorderColor = System.Drawing.Color.DodgerBlue
        Me.gridGYP.CellBorderColorFixed = System.Drawing.Color.RosyBrown
        Me.gridGYP.CheckedImage = CType(resources.GetObject("gridGYP.CheckedImage"), System.Drawing.Bitmap)
        Me.gridGYP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridGYP.DrawMode = FlexCell.DrawModeEnum.OwnerDraw
        Me.gridGYP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.gridGYP.GridColor = System.Drawing.Color.DarkGray
        Me.gridGYP.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.gridGYP.Location = New System.Drawing.Point(0, 0)
        Me.gridGYP.Name = "gridGYP"
        Me.gridGYP.Size = New System.Drawing.Size(812, 60)
        Me.gridGYP.TabIndex = 1
        Me.gridGYP.UncheckedImage = CType(resources.GetObject("gridGYP.UncheckedImage"), System.Drawing.Bitmap)
        '
        'gridGYPSession
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.gridGYPSession, DevExpress.Utils.DefaultBoolean.[Default])
        Me.gridGYPSession.AllowUserResizing = FlexCell.ResizeEnum.Disabled
        Me.gridGYPSession.BackColorBkg = System.Drawing.Color.Transparent
        Me.gridGYPSession.BackColorFixed = System.Drawing.Color.WhiteSmoke
        Me.gridGYPSession.BackColorFixedSel = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.gridGYPSession.BackColorSel = System.Drawing.Color.Transparent
        Me.gridGYPSession.BoldFixedCell = False
        Me.gridGYPSession.BorderColor = System.Drawing.Color.DarkGray
        Me.gridGYPSession.BorderStyle = FlexCell.BorderStyleEnum.FixedSingle
        Me.gridGYPSession.CellBorderColor = System.Drawing.Color.Gray
        Me.gridGYPSession.CellBorderColorFixed = System.Drawing.Color.RosyBrown
        Me.gridGYPSession.CheckedImage = CType(resources.GetObject("gridGYPSession.CheckedImage"), System.Drawing.Bitmap)
        Me.gridGYPSession.DefaultFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gridGYPSession.DisplayFocusRect = False
        Me.gridGYPSession.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridGYPSession.DrawMode = FlexCell.DrawModeEnum.OwnerDraw
        Me.gridGYPSession.EnterKeyMoveTo = FlexCell.MoveToEnum.Right
        Me.gridGYPSession.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.gridGYPSession.GridColor = System.Drawing.Color.DimGray
        Me.gridGYPSession.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.gridGYPSession.Location = New System.Drawing.Point(0, 0)
        Me.gridGYPSession.Margin = New System.Windows.Forms.Padding(5)
        Me.gridGYPSession.Name = "gridGYPSession"
        Me.gridGYPSession.Size = New System.Drawing.Size(812, 168)
        Me.gridGYPSession.TabIndex = 46
        Me.gridGYPSession.UncheckedImage = CType(resources.GetObject("gridGYPSession.UncheckedImage"), System.Drawing.Bitmap)
        '
        'Panel6
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Panel6, DevExpress.Utils.DefaultBoolean.[Default])
        Me.Panel6.Controls.Add(Me.GroupBoxVisibleCourseGYP)
        Me.Panel6.Controls.Add(Me.GroupBoxIMestersBegins)
        Me.Panel6.Controls.Add(Me.tsGYPSym)
        Me.Panel6.Controls.Add(Me.tsGYPmain)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(182, 232)
        Me.Panel6.TabIndex = 46
        '
        'GroupBoxVisibleCourseGYP
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.GroupBoxVisibleCourseGYP, DevExpress.Utils.DefaultBoolean.[Default])
        Me.GroupBoxVisibleCourseGYP.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBoxVisibleCourseGYP.Controls.Add(Me.lblUchYears)
        Me.GroupBoxVisibleCourseGYP.Controls.Add(Me.cmbVisibleCourseGYP)
        Me.GroupBoxVisibleCourseGYP.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBoxVisibleCourseGYP.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBoxVisibleCourseGYP.ForeColor = System.Drawing.Color.MediumBlue
        Me.GroupBoxVisibleCourseGYP.Location = New System.Drawing.Point(0, 234)
        Me.GroupBoxVisibleCourseGYP.Name = "GroupBoxVisibleCourseGYP"
        Me.GroupBoxVisibleCourseGYP.Size = New System.Drawing.Size(182, 49)
        Me.GroupBoxVisibleCourseGYP.TabIndex = 46
        Me.GroupBoxVisibleCourseGYP.TabStop = False
        Me.GroupBoxVisibleCourseGYP.Text = "Показать курс"
        '
        'lblUchYears
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblUchYears, DevExpress.Utils.DefaultBoolean.[Default])
        Me.lblUchYears.AutoSize = True
        Me.lblUchYears.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblUchYears.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblUchYears.Location = New System.Drawing.Point(90, 22)
        Me.lblUchYears.Name = "lblUchYears"
        Me.lblUchYears.Size = New System.Drawing.Size(67, 14)
        Me.lblUchYears.TabIndex = 1
        Me.lblUchYears.Text = "2020-2021"
        '
        'cmbVisibleCourseGYP
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.cmbVisibleCourseGYP, DevExpress.Utils.DefaultBoolean.[Default])
        Me.cmbVisibleCourseGYP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVisibleCourseGYP.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbVisibleCourseGYP.FormattingEnabled = True
        Me.cmbVisibleCourseGYP.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cmbVisibleCourseGYP.Location = New System.Drawing.Point(14, 19)
        Me.cmbVisibleCourseGYP.Name = "cmbVisibleCourseGYP"
        Me.cmbVisibleCourseGYP.Size = New System.Drawing.Size(64, 22)
        Me.cmbVisibleCourseGYP.TabIndex = 0
        '
        'GroupBoxIMestersBegins
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.GroupBoxIMestersBegins, DevExpress.Utils.DefaultBoolean.[Default])
        Me.GroupBoxIMestersBegins.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBoxIMestersBegins.Controls.Add(Me.GroupBoxDateGYP)
        Me.GroupBoxIMestersBegins.Controls.Add(Me.lblCourse)
        Me.GroupBoxIMestersBegins.Controls.Add(Me.cboCourse)
        Me.GroupBoxIMestersBegins.Controls.Add(Me.cboNMestr)
        Me.GroupBoxIMestersBegins.Controls.Add(Me.lblNMestr)
        Me.GroupBoxIMestersBegins.Controls.Add(Me.groupPultSem)
        Me.GroupBoxIMestersBegins.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBoxIMestersBegins.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBoxIMestersBegins.ForeColor = System.Drawing.Color.MediumBlue
        Me.GroupBoxIMestersBegins.Location = New System.Drawing.Point(0, 126)
        Me.GroupBoxIMestersBegins.Name = "GroupBoxIMestersBegins"
        Me.GroupBoxIMestersBegins.Size = New System.Drawing.Size(182, 108)
        Me.GroupBoxIMestersBegins.TabIndex = 36
        Me.GroupBoxIMestersBegins.TabStop = False
        Me.GroupBoxIMestersBegins.Text = "Начала периодов"
        '
        'GroupBoxDateGYP
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.GroupBoxDateGYP, DevExpress.Utils.DefaultBoolean.[Default])
        Me.GroupBoxDateGYP.Controls.Add(Me.StartImDateEdit)
        Me.GroupBoxDateGYP.Controls.Add(Me.EndImDateEdit)
        Me.GroupBoxDateGYP.Location = New System.Drawing.Point(1, 61)
        Me.GroupBoxDateGYP.Name = "GroupBoxDateGYP"
        Me.GroupBoxDateGYP.Size = New System.Drawing.Size(178, 38)
        Me.GroupBoxDateGYP.TabIndex = 47
        Me.GroupBoxDateGYP.TabStop = False
        '
        'StartImDateEdit
        '
        Me.StartImDateEdit.EditValue = New Date(2023, 11, 21, 0, 0, 0, 0)
        Me.StartImDateEdit.Location = New System.Drawing.Point(13, 13)
        Me.StartImDateEdit.MenuManager = Me.BarManagerMainMenu
        Me.StartImDateEdit.Name = "StartImDateEdit"
        Me.StartImDateEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.StartImDateEdit.Properties.Appearance.Options.UseFont = True
        Me.StartImDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.StartImDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.StartImDateEdit.Size = New System.Drawing.Size(133, 20)
        Me.StartImDateEdit.TabIndex = 47
        '
        'EndImDateEdit
        '
        Me.EndImDateEdit.EditValue = New Date(2023, 11, 21, 0, 0, 0, 0)
        Me.EndImDateEdit.Location = New System.Drawing.Point(13, 39)
        Me.EndImDateEdit.MenuManager = Me.BarManagerMainMenu
        Me.EndImDateEdit.Name = "EndImDateEdit"
        Me.EndImDateEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.EndImDateEdit.Properties.Appearance.Options.UseFont = True
        Me.EndImDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.EndImDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.EndImDateEdit.Size = New System.Drawing.Size(133, 20)
        Me.EndImDateEdit.TabIndex = 53
        '
        'lblCourse
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblCourse, DevExpress.Utils.DefaultBoolean.[Default])
        Me.lblCourse.AutoSize = True
        Me.lblCourse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!)
        Me.lblCourse.ForeColor = System.Drawing.Color.Black
        Me.lblCourse.Location = New System.Drawing.Point(30, 18)
        Me.lblCourse.Name = "lblCourse"
        Me.lblCourse.Size = New System.Drawing.Size(33, 15)
        Me.lblCourse.TabIndex = 52
        Me.lblCourse.Text = "Курс"
        '
        'cboCourse
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.cboCourse, DevExpress.Utils.DefaultBoolean.[Default])
        Me.cboCourse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCourse.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cboCourse.ForeColor = System.Drawing.Color.Black
        Me.cboCourse.FormattingEnabled = True
        Me.cboCourse.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cboCourse.Location = New System.Drawing.Point(14, 36)
        Me.cboCourse.Name = "cboCourse"
        Me.cboCourse.Size = New System.Drawing.Size(64, 22)
        Me.cboCourse.TabIndex = 51
        '
        'cboNMestr
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.cboNMestr, DevExpress.Utils.DefaultBoolean.[Default])
        Me.cboNMestr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNMestr.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cboNMestr.ForeColor = System.Drawing.Color.Black
        Me.cboNMestr.FormattingEnabled = True
        Me.cboNMestr.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cboNMestr.Location = New System.Drawing.Point(82, 36)
        Me.cboNMestr.Name = "cboNMestr"
        Me.cboNMestr.Size = New System.Drawing.Size(65, 22)
        Me.cboNMestr.TabIndex = 50
        '
        'lblNMestr
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblNMestr, DevExpress.Utils.DefaultBoolean.[Default])
        Me.lblNMestr.AutoSize = True
        Me.lblNMestr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!)
        Me.lblNMestr.ForeColor = System.Drawing.Color.Black
        Me.lblNMestr.Location = New System.Drawing.Point(86, 18)
        Me.lblNMestr.Name = "lblNMestr"
        Me.lblNMestr.Size = New System.Drawing.Size(58, 15)
        Me.lblNMestr.TabIndex = 48
        Me.lblNMestr.Text = "Семестр"
        '
        'groupPultSem
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.groupPultSem, DevExpress.Utils.DefaultBoolean.[Default])
        Me.groupPultSem.BackColor = System.Drawing.Color.Transparent
        Me.groupPultSem.Controls.Add(Me.tsGYPNav)
        Me.groupPultSem.ForeColor = System.Drawing.Color.Black
        Me.groupPultSem.Location = New System.Drawing.Point(1, 61)
        Me.groupPultSem.Name = "groupPultSem"
        Me.groupPultSem.Size = New System.Drawing.Size(178, 43)
        Me.groupPultSem.TabIndex = 42
        Me.groupPultSem.TabStop = False
        '
        'tsGYPNav
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.tsGYPNav, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tsGYPNav.AutoSize = False
        Me.tsGYPNav.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsGYPNav.CanOverflow = False
        Me.tsGYPNav.Dock = System.Windows.Forms.DockStyle.None
        Me.tsGYPNav.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsGYPNav.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbIBBack2, Me.tsbIBBack, Me.ToolStripSeparator48, Me.tsbIBForward, Me.tsbIBForward2})
        Me.tsGYPNav.Location = New System.Drawing.Point(25, 10)
        Me.tsGYPNav.Name = "tsGYPNav"
        Me.tsGYPNav.Size = New System.Drawing.Size(119, 30)
        Me.tsGYPNav.TabIndex = 46
        Me.tsGYPNav.Text = "График: меню навигации"
        '
        'tsbIBBack2
        '
        Me.tsbIBBack2.AutoSize = False
        Me.tsbIBBack2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbIBBack2.Image = CType(resources.GetObject("tsbIBBack2.Image"), System.Drawing.Image)
        Me.tsbIBBack2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbIBBack2.Name = "tsbIBBack2"
        Me.tsbIBBack2.Size = New System.Drawing.Size(25, 25)
        Me.tsbIBBack2.Text = "Сдвинуть начало семестра влево на три позиции"
        '
        'tsbIBBack
        '
        Me.tsbIBBack.AutoSize = False
        Me.tsbIBBack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbIBBack.Image = CType(resources.GetObject("tsbIBBack.Image"), System.Drawing.Image)
        Me.tsbIBBack.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbIBBack.Name = "tsbIBBack"
        Me.tsbIBBack.Size = New System.Drawing.Size(25, 25)
        Me.tsbIBBack.Text = "Сдвинуть начало семестра влево на одну позицию"
        '
        'ToolStripSeparator48
        '
        Me.ToolStripSeparator48.AutoSize = False
        Me.ToolStripSeparator48.Name = "ToolStripSeparator48"
        Me.ToolStripSeparator48.Size = New System.Drawing.Size(6, 32)
        '
        'tsbIBForward
        '
        Me.tsbIBForward.AutoSize = False
        Me.tsbIBForward.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbIBForward.Image = CType(resources.GetObject("tsbIBForward.Image"), System.Drawing.Image)
        Me.tsbIBForward.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbIBForward.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbIBForward.Name = "tsbIBForward"
        Me.tsbIBForward.Size = New System.Drawing.Size(25, 25)
        Me.tsbIBForward.Text = "Сдвинуть начало семестра вправо на одну позицию"
        Me.tsbIBForward.ToolTipText = "Сдвинуть начало семестра вправо на одну позицию"
        '
        'tsbIBForward2
        '
        Me.tsbIBForward2.AutoSize = False
        Me.tsbIBForward2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbIBForward2.Image = CType(resources.GetObject("tsbIBForward2.Image"), System.Drawing.Image)
        Me.tsbIBForward2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbIBForward2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbIBForward2.Name = "tsbIBForward2"
        Me.tsbIBForward2.Size = New System.Drawing.Size(25, 25)
        Me.tsbIBForward2.Text = "Сдвинуть начало семестра вправо на три позиции"
        '
        'tsGYPSym
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.tsGYPSym, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tsGYPSym.AutoSize = False
        Me.tsGYPSym.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsGYPSym.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbGYPSymT, Me.tsbGYPSymPole, Me.tsbGYPSymEx, Me.tsbGYPSymYPr, Me.tsbGYPSymNPr, Me.tsbGYPSymPr, Me.tsbGYPSymPrD, Me.tsbGYPSymPAtt, Me.tsbGYPSymPVKR, Me.tsbGYPSymVKR, Me.tsbGYPSymPGosEx, Me.tsbGYPSymGosEx, Me.tsbGYPSymK, Me.tsbGYPSymPzd, Me.tsbGYPSymRez, Me.tsbGYPSymNone, Me.tsbGYPSymA, Me.tsbPerezachteno, Me.tsbDistObuch, Me.tsbHideDifPr, Me.tsddHideDiffPr, Me.tsbShowDifPr, Me.tsddShowDifPr, Me.ToolStripSeparator32, Me.tsbSpecifications, Me.tsbHelpGYP})
        Me.tsGYPSym.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
    End Sub
End Class
