Partial Class frnMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart14()

        Dim StyleFormatCondition17 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim StyleFormatCondition18 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim StyleFormatCondition19 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim StyleFormatCondition20 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()

        Me.mSpecNameEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mSpecNameEdit.EditValue = ""
        Me.mSpecNameEdit.Location = New System.Drawing.Point(0, 20)
        Me.mSpecNameEdit.Name = "mSpecNameEdit"
        Me.mSpecNameEdit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.mSpecNameEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.mSpecNameEdit.Properties.Appearance.Options.UseBackColor = True
        Me.mSpecNameEdit.Properties.Appearance.Options.UseFont = True
        Me.mSpecNameEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.mSpecNameEdit.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mSpecNameEdit.Size = New System.Drawing.Size(1035, 65)
        Me.mSpecNameEdit.TabIndex = 254
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblSpec, DevExpress.Utils.DefaultBoolean.[Default])
        Me.lblSpec.BackColor = System.Drawing.Color.Transparent
        Me.lblSpec.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblSpec.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblSpec.ForeColor = System.Drawing.Color.Black
        Me.lblSpec.Location = New System.Drawing.Point(0, 0)
        Me.lblSpec.Name = "lblSpec"
        Me.lblSpec.Size = New System.Drawing.Size(1035, 20)
        Me.lblSpec.TabIndex = 11
        Me.lblSpec.Text = "Реквизиты ОП"
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.pTitMilitary, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tlpTitle.SetColumnSpan(Me.pTitMilitary, 2)
        Me.pTitMilitary.Controls.Add(Me.meMilSpecialisation)
        Me.pTitMilitary.Controls.Add(Me.meMilSpec)
        Me.pTitMilitary.Controls.Add(Me.meMilPrednaz)
        Me.pTitMilitary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pTitMilitary.Location = New System.Drawing.Point(3, 494)
        Me.pTitMilitary.Name = "pTitMilitary"
        Me.pTitMilitary.Size = New System.Drawing.Size(1035, 140)
        Me.pTitMilitary.TabIndex = 296
        Me.pTitMilitary.Visible = False
        Me.meMilSpecialisation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.meMilSpecialisation.EditValue = ""
        Me.meMilSpecialisation.Location = New System.Drawing.Point(0, 40)
        Me.meMilSpecialisation.Name = "meMilSpecialisation"
        Me.meMilSpecialisation.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.meMilSpecialisation.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.meMilSpecialisation.Properties.Appearance.Options.UseBackColor = True
        Me.meMilSpecialisation.Properties.Appearance.Options.UseFont = True
        Me.meMilSpecialisation.Properties.NullValuePrompt = "Здесь Вы можете указать военную специализацию"
        Me.meMilSpecialisation.Properties.NullValuePromptShowForEmptyValue = True
        Me.meMilSpecialisation.Size = New System.Drawing.Size(1035, 40)
        Me.meMilSpecialisation.TabIndex = 256
        Me.meMilSpecialisation.ToolTip = "Военная специализация"
        Me.meMilSpec.Dock = System.Windows.Forms.DockStyle.Top
        Me.meMilSpec.EditValue = ""
        Me.meMilSpec.Location = New System.Drawing.Point(0, 0)
        Me.meMilSpec.Name = "meMilSpec"
        Me.meMilSpec.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.meMilSpec.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.meMilSpec.Properties.Appearance.Options.UseBackColor = True
        Me.meMilSpec.Properties.Appearance.Options.UseFont = True
        Me.meMilSpec.Properties.NullText = "Военная специальность"
        Me.meMilSpec.Properties.NullValuePrompt = "Здесь Вы можете указать военную специальность"
        Me.meMilSpec.Properties.NullValuePromptShowForEmptyValue = True
        Me.meMilSpec.Size = New System.Drawing.Size(1035, 40)
        Me.meMilSpec.TabIndex = 255
        Me.meMilSpec.ToolTip = "Военная специальность"
        Me.meMilPrednaz.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.meMilPrednaz.EditValue = ""
        Me.meMilPrednaz.Location = New System.Drawing.Point(0, 80)
        Me.meMilPrednaz.Name = "meMilPrednaz"
        Me.meMilPrednaz.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.meMilPrednaz.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.meMilPrednaz.Properties.Appearance.Options.UseBackColor = True
        Me.meMilPrednaz.Properties.Appearance.Options.UseFont = True
        Me.meMilPrednaz.Properties.NullValuePrompt = "Здесь Вы можете указать предназначение выпускников"
        Me.meMilPrednaz.Properties.NullValuePromptShowForEmptyValue = True
        Me.meMilPrednaz.Size = New System.Drawing.Size(1035, 60)
        Me.meMilPrednaz.TabIndex = 257
        Me.meMilPrednaz.ToolTip = "Предназначение выпускников"
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.TabMain, DevExpress.Utils.DefaultBoolean.[Default])
        Me.TabMain.Controls.Add(Me.tpTitle)
        Me.TabMain.Controls.Add(Me.tpGYP)
        Me.TabMain.Controls.Add(Me.tpNewPlan)
        Me.TabMain.Controls.Add(Me.tpCompetence)
        Me.TabMain.Controls.Add(Me.tpKP)
        Me.TabMain.Controls.Add(Me.tpPractices)
        Me.TabMain.Controls.Add(Me.tpIGA)
        Me.TabMain.Controls.Add(Me.tpSpec)
        Me.TabMain.Controls.Add(Me.tpPerezachet)
        Me.TabMain.Controls.Add(Me.tpPrPreparing)
        Me.TabMain.Controls.Add(Me.tpCourse)
        Me.TabMain.Controls.Add(Me.tpPivotTbl)
        Me.TabMain.Controls.Add(Me.tpDC)
        Me.TabMain.Controls.Add(Me.tpNorms)
        Me.TabMain.Controls.Add(Me.tpKaf)
        Me.TabMain.Controls.Add(Me.tpNote)
        Me.TabMain.Controls.Add(Me.tpAuds)
        Me.TabMain.Controls.Add(Me.tpOPStructure)
        Me.TabMain.Controls.Add(Me.tpNIRAsp)
        Me.TabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.TabMain.Location = New System.Drawing.Point(0, 69)
        Me.TabMain.Name = "TabMain"
        Me.TabMain.Padding = New System.Drawing.Point(10, 4)
        Me.TabMain.SelectedIndex = 0
        Me.TabMain.Size = New System.Drawing.Size(1008, 615)
        Me.TabMain.TabIndex = 47
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.tpPerezachet, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tpPerezachet.Controls.Add(Me.SplitContainer3)
        Me.tpPerezachet.Controls.Add(Me.tsReduce)
        Me.tpPerezachet.Location = New System.Drawing.Point(4, 26)
        Me.tpPerezachet.Name = "tpPerezachet"
        Me.tpPerezachet.Size = New System.Drawing.Size(1000, 585)
        Me.tpPerezachet.TabIndex = 25
        Me.tpPerezachet.Text = "Переаттестация"
        Me.tpPerezachet.UseVisualStyleBackColor = True
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.SplitContainer3, DevExpress.Utils.DefaultBoolean.[Default])
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer3.IsSplitterFixed = True
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 28)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.SplitContainer3.Panel1, DevExpress.Utils.DefaultBoolean.[Default])
        Me.SplitContainer3.Panel1.Controls.Add(Me.txtKontRItogo)
        Me.SplitContainer3.Panel1.Controls.Add(Me.ReduceGridControl)
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.SplitContainer3.Panel2, DevExpress.Utils.DefaultBoolean.[Default])
        Me.SplitContainer3.Panel2.Controls.Add(Me.Panel8)
        Me.SplitContainer3.Panel2.Controls.Add(Me.mInfoPereattEdit)
        Me.SplitContainer3.Size = New System.Drawing.Size(1000, 557)
        Me.SplitContainer3.SplitterDistance = 833
        Me.SplitContainer3.TabIndex = 256
        Me.txtKontRItogo.Location = New System.Drawing.Point(8, 514)
        Me.txtKontRItogo.Name = "txtKontRItogo"
        Me.txtKontRItogo.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtKontRItogo.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtKontRItogo.Properties.Appearance.Options.UseBackColor = True
        Me.txtKontRItogo.Properties.Appearance.Options.UseFont = True
        Me.txtKontRItogo.Properties.Appearance.Options.UseTextOptions = True
        Me.txtKontRItogo.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.txtKontRItogo.Properties.AutoHeight = False
        Me.txtKontRItogo.Properties.Mask.EditMask = "#####.##"
        Me.txtKontRItogo.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtKontRItogo.Properties.MaxLength = 8
        Me.txtKontRItogo.Size = New System.Drawing.Size(51, 21)
        Me.txtKontRItogo.TabIndex = 269
        Me.txtKontRItogo.Visible = False
        Me.ReduceGridControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ReduceGridControl.Location = New System.Drawing.Point(0, 0)
        Me.ReduceGridControl.MainView = Me.GridViewReduce
        Me.ReduceGridControl.Name = "ReduceGridControl"
        Me.ReduceGridControl.Size = New System.Drawing.Size(833, 557)
        Me.ReduceGridControl.TabIndex = 8
        Me.ReduceGridControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewReduce})
        Me.GridViewReduce.Appearance.BandPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridViewReduce.Appearance.BandPanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.GridViewReduce.Appearance.BandPanel.BorderColor = System.Drawing.Color.Black
        Me.GridViewReduce.Appearance.BandPanel.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.GridViewReduce.Appearance.BandPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridViewReduce.Appearance.BandPanel.Options.UseBackColor = True
        Me.GridViewReduce.Appearance.BandPanel.Options.UseBorderColor = True
        Me.GridViewReduce.Appearance.BandPanel.Options.UseFont = True
        Me.GridViewReduce.Appearance.BandPanel.Options.UseTextOptions = True
        Me.GridViewReduce.Appearance.BandPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridViewReduce.Appearance.BandPanel.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridViewReduce.Appearance.BandPanelBackground.BorderColor = System.Drawing.Color.Black
        Me.GridViewReduce.Appearance.BandPanelBackground.Options.UseBorderColor = True
        Me.GridViewReduce.Appearance.Empty.BackColor = System.Drawing.Color.White
        Me.GridViewReduce.Appearance.Empty.Options.UseBackColor = True
        Me.GridViewReduce.Appearance.FixedLine.BackColor = System.Drawing.Color.Black
        Me.GridViewReduce.Appearance.FixedLine.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridViewReduce.Appearance.FixedLine.Options.UseBackColor = True
        Me.GridViewReduce.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.GridViewReduce.Appearance.FocusedCell.BorderColor = System.Drawing.Color.MediumBlue
        Me.GridViewReduce.Appearance.FocusedCell.Options.UseBackColor = True
        Me.GridViewReduce.Appearance.FocusedCell.Options.UseBorderColor = True
        Me.GridViewReduce.Appearance.FocusedCell.Options.UseFont = True
        Me.GridViewReduce.Appearance.FocusedCell.Options.UseTextOptions = True
        Me.GridViewReduce.Appearance.FocusedCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridViewReduce.Appearance.FocusedCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridViewReduce.Appearance.FooterPanel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GridViewReduce.Appearance.FooterPanel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridViewReduce.Appearance.FooterPanel.Options.UseBackColor = True
        Me.GridViewReduce.Appearance.FooterPanel.Options.UseFont = True
        Me.GridViewReduce.Appearance.FooterPanel.Options.UseTextOptions = True
        Me.GridViewReduce.Appearance.FooterPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridViewReduce.Appearance.GroupFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GridViewReduce.Appearance.GroupFooter.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GridViewReduce.Appearance.GroupFooter.Options.UseBackColor = True
        Me.GridViewReduce.Appearance.GroupFooter.Options.UseFont = True
        Me.GridViewReduce.Appearance.GroupFooter.Options.UseTextOptions = True
        Me.GridViewReduce.Appearance.GroupFooter.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridViewReduce.Appearance.GroupPanel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GridViewReduce.Appearance.GroupPanel.BorderColor = System.Drawing.Color.Black
        Me.GridViewReduce.Appearance.GroupPanel.ForeColor = System.Drawing.Color.Black
        Me.GridViewReduce.Appearance.GroupPanel.Options.UseBackColor = True
        Me.GridViewReduce.Appearance.GroupPanel.Options.UseBorderColor = True
        Me.GridViewReduce.Appearance.GroupPanel.Options.UseForeColor = True
        Me.GridViewReduce.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.GridViewReduce.Appearance.GroupRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridViewReduce.Appearance.GroupRow.BorderColor = System.Drawing.Color.Black
        Me.GridViewReduce.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.GridViewReduce.Appearance.GroupRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridViewReduce.Appearance.GroupRow.Options.UseBackColor = True
        Me.GridViewReduce.Appearance.GroupRow.Options.UseBorderColor = True
        Me.GridViewReduce.Appearance.GroupRow.Options.UseFont = True
        Me.GridViewReduce.Appearance.GroupRow.Options.UseForeColor = True
        Me.GridViewReduce.Appearance.GroupRow.Options.UseTextOptions = True
        Me.GridViewReduce.Appearance.GroupRow.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridViewReduce.Appearance.HeaderPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridViewReduce.Appearance.HeaderPanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.GridViewReduce.Appearance.HeaderPanel.BorderColor = System.Drawing.Color.Black
        Me.GridViewReduce.Appearance.HeaderPanel.Font = New System.Drawing.Font("Times New Roman", 9.0!)
        Me.GridViewReduce.Appearance.HeaderPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridViewReduce.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.GridViewReduce.Appearance.HeaderPanel.Options.UseBorderColor = True
        Me.GridViewReduce.Appearance.HeaderPanel.Options.UseFont = True
        Me.GridViewReduce.Appearance.HeaderPanel.Options.UseTextOptions = True
        Me.GridViewReduce.Appearance.HeaderPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridViewReduce.Appearance.HeaderPanel.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridViewReduce.Appearance.HeaderPanelBackground.BorderColor = System.Drawing.Color.Black
        Me.GridViewReduce.Appearance.HeaderPanelBackground.Options.UseBorderColor = True
        Me.GridViewReduce.Appearance.HorzLine.BackColor = System.Drawing.Color.Black
        Me.GridViewReduce.Appearance.HorzLine.Options.UseBackColor = True
        Me.GridViewReduce.Appearance.Preview.BorderColor = System.Drawing.Color.Black
        Me.GridViewReduce.Appearance.Preview.Options.UseBorderColor = True
        Me.GridViewReduce.Appearance.Preview.Options.UseTextOptions = True
        Me.GridViewReduce.Appearance.Preview.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridViewReduce.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.GridViewReduce.Appearance.Row.BorderColor = System.Drawing.Color.Black
        Me.GridViewReduce.Appearance.Row.Options.UseBackColor = True
        Me.GridViewReduce.Appearance.Row.Options.UseBorderColor = True
        Me.GridViewReduce.Appearance.Row.Options.UseFont = True
        Me.GridViewReduce.Appearance.VertLine.BackColor = System.Drawing.Color.Black
        Me.GridViewReduce.Appearance.VertLine.Options.UseBackColor = True
        Me.GridViewReduce.AppearancePrint.BandPanel.BackColor = System.Drawing.Color.White
        Me.GridViewReduce.AppearancePrint.BandPanel.BorderColor = System.Drawing.Color.Black
        Me.GridViewReduce.AppearancePrint.BandPanel.Options.UseBackColor = True
        Me.GridViewReduce.AppearancePrint.BandPanel.Options.UseBorderColor = True
        Me.GridViewReduce.AppearancePrint.BandPanel.Options.UseTextOptions = True
        Me.GridViewReduce.AppearancePrint.BandPanel.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridViewReduce.AppearancePrint.FooterPanel.BackColor = System.Drawing.Color.White
        Me.GridViewReduce.AppearancePrint.FooterPanel.Options.UseBackColor = True
        Me.GridViewReduce.AppearancePrint.FooterPanel.Options.UseTextOptions = True
        Me.GridViewReduce.AppearancePrint.FooterPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridViewReduce.AppearancePrint.GroupFooter.BackColor = System.Drawing.Color.White
        Me.GridViewReduce.AppearancePrint.GroupFooter.Options.UseBackColor = True
        Me.GridViewReduce.AppearancePrint.GroupRow.BackColor = System.Drawing.Color.White
        Me.GridViewReduce.AppearancePrint.GroupRow.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GridViewReduce.AppearancePrint.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.GridViewReduce.AppearancePrint.GroupRow.Options.UseBackColor = True
        Me.GridViewReduce.AppearancePrint.GroupRow.Options.UseFont = True
        Me.GridViewReduce.AppearancePrint.GroupRow.Options.UseForeColor = True
        Me.GridViewReduce.AppearancePrint.GroupRow.Options.UseTextOptions = True
        Me.GridViewReduce.AppearancePrint.GroupRow.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridViewReduce.AppearancePrint.HeaderPanel.BackColor = System.Drawing.Color.White
        Me.GridViewReduce.AppearancePrint.HeaderPanel.BorderColor = System.Drawing.Color.Black
        Me.GridViewReduce.AppearancePrint.HeaderPanel.Options.UseBackColor = True
        Me.GridViewReduce.AppearancePrint.HeaderPanel.Options.UseBorderColor = True
        Me.GridViewReduce.AppearancePrint.HeaderPanel.Options.UseTextOptions = True
        Me.GridViewReduce.AppearancePrint.HeaderPanel.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridViewReduce.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black
        Me.GridViewReduce.AppearancePrint.Lines.BorderColor = System.Drawing.Color.Black
        Me.GridViewReduce.AppearancePrint.Lines.Options.UseBackColor = True
        Me.GridViewReduce.AppearancePrint.Lines.Options.UseBorderColor = True
        Me.GridViewReduce.AppearancePrint.Preview.BackColor = System.Drawing.Color.White
        Me.GridViewReduce.AppearancePrint.Preview.Options.UseBackColor = True
        Me.GridViewReduce.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.GridViewReduce.AppearancePrint.Row.Options.UseBackColor = True
        Me.GridViewReduce.AppearancePrint.Row.Options.UseTextOptions = True
        Me.GridViewReduce.AppearancePrint.Row.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridViewReduce.AppearancePrint.Row.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridViewReduce.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.GridBand9, Me.CheckBand, Me.IndexBand, Me.NameBand, Me.BlockBand, Me.GridBand10, Me.ControlBand, Me.ZETBand, Me.IsPereattBand, Me.PereattBand, Me.GridBand21, Me.GridBand22, Me.ControlTypeBand, Me.SessionBand, Me.TypePereattBand, Me.MarkBand, Me.DelBand, Me.OriginImBand})
        Me.GridViewReduce.ColumnPanelRowHeight = 40
        Me.GridViewReduce.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.BandedGridColumn9, Me.BandedGridColumn13, Me.BandedGridColumn34, Me.BandedGridColumn35, Me.BandedGridColumn36, Me.BandedGridColumn37, Me.BandedGridColumn10, Me.BandedGridColumn11, Me.BandedGridColumn14, Me.BandedGridColumn15, Me.ImestrGridCol, Me.BandedGridColumn17, Me.BandedGridColumn16, Me.BandedGridColumn18, Me.BandedGridColumn19, Me.BandedGridColumn20, Me.BandedGridColumn21, Me.BandedGridColumn22, Me.BandedGridColumn23, Me.BandedGridColumn24, Me.BandedGridColumn25, Me.BandedGridColumn27, Me.BandedGridColumn31, Me.BandedGridColumn26, Me.BandedGridColumn30, Me.BandedGridColumn32, Me.BandedGridColumn45, Me.BandedGridColumn48, Me.BandedGridColumn47, Me.BandedGridColumn46, Me.BandedGridColumn28, Me.OrigImGridCol, Me.BandedGridColumn12})
        Me.GridViewReduce.FixedLineWidth = 1
        StyleFormatCondition17.Appearance.BackColor = System.Drawing.Color.Tomato
        StyleFormatCondition17.Appearance.Options.UseBackColor = True
        StyleFormatCondition17.Appearance.Options.UseTextOptions = True
        StyleFormatCondition17.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        StyleFormatCondition17.Column = Me.BandedGridColumn27
        StyleFormatCondition17.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression
        StyleFormatCondition17.Expression = "[ZETFact] != [ZETExp]"
        StyleFormatCondition18.Appearance.BackColor = System.Drawing.Color.Silver
        StyleFormatCondition18.Appearance.Options.UseBackColor = True
        StyleFormatCondition18.Appearance.Options.UseTextOptions = True
        StyleFormatCondition18.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        StyleFormatCondition18.Column = Me.BandedGridColumn27
        StyleFormatCondition18.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression
        StyleFormatCondition18.Expression = "[ZETFact] == [ZETExp]"
        StyleFormatCondition19.Appearance.BackColor = System.Drawing.Color.Tomato
        StyleFormatCondition19.Appearance.Options.UseBackColor = True
        StyleFormatCondition19.Appearance.Options.UseTextOptions = True
        StyleFormatCondition19.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        StyleFormatCondition19.Column = Me.grMainVDCol
        StyleFormatCondition19.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression
        StyleFormatCondition19.Expression = "[HPlanItogo] != [HoursItogo]"
        StyleFormatCondition20.Appearance.BackColor = System.Drawing.Color.Silver
        StyleFormatCondition20.Appearance.Options.UseBackColor = True
        StyleFormatCondition20.Appearance.Options.UseTextOptions = True
        StyleFormatCondition20.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        StyleFormatCondition20.Column = Me.grMainVDCol
        StyleFormatCondition20.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression
        StyleFormatCondition20.Expression = "[HPlanItogo] == [HoursItogo]"
        Me.GridViewReduce.FormatConditions.AddRange(New DevExpress.XtraGrid.StyleFormatCondition() {StyleFormatCondition17, StyleFormatCondition18, StyleFormatCondition19, StyleFormatCondition20})
        Me.GridViewReduce.GridControl = Me.ReduceGridControl
        Me.GridViewReduce.HorzScrollStep = 5
        Me.GridViewReduce.Images = Me.ImageList1
        Me.GridViewReduce.Name = "GridViewReduce"
        Me.GridViewReduce.OptionsBehavior.AutoExpandAllGroups = True
        Me.GridViewReduce.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseUp
        Me.GridViewReduce.OptionsBehavior.KeepFocusedRowOnUpdate = False
        Me.GridViewReduce.OptionsCustomization.AllowBandMoving = False
        Me.GridViewReduce.OptionsCustomization.AllowSort = False
        Me.GridViewReduce.OptionsDetail.ShowDetailTabs = False
        Me.GridViewReduce.OptionsPrint.AutoWidth = False
        Me.GridViewReduce.OptionsPrint.ExpandAllDetails = True
        Me.GridViewReduce.OptionsPrint.PrintDetails = True
        Me.GridViewReduce.OptionsPrint.PrintGroupFooter = False
        Me.GridViewReduce.OptionsPrint.ShowPrintExportProgress = False
        Me.GridViewReduce.OptionsPrint.SplitCellPreviewAcrossPages = True
        Me.GridViewReduce.OptionsSelection.MultiSelect = True
        Me.GridViewReduce.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect
        Me.GridViewReduce.OptionsView.AutoCalcPreviewLineCount = True
        Me.GridViewReduce.OptionsView.ColumnAutoWidth = False
        Me.GridViewReduce.OptionsView.RowAutoHeight = True
        Me.GridViewReduce.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.GridViewReduce.OptionsView.ShowFooter = True
        Me.GridViewReduce.OptionsView.ShowGroupPanel = False
        Me.GridViewReduce.OptionsView.ShowIndicator = False
        Me.GridViewReduce.RowHeight = 18
        Me.GridViewReduce.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.BandedGridColumn13, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.BandedGridColumn37, DevExpress.Data.ColumnSortOrder.Descending)})
        Me.GridBand9.Caption = "gridBand7"
        Me.GridBand9.Columns.Add(Me.BandedGridColumn9)
        Me.GridBand9.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.GridBand9.MinWidth = 20
        Me.GridBand9.Name = "GridBand9"
        Me.GridBand9.Visible = False
        Me.GridBand9.VisibleIndex = -1
        Me.GridBand9.Width = 75
        Me.BandedGridColumn9.Caption = "IDProfil"
        Me.BandedGridColumn9.FieldName = "IDProfil"
        Me.BandedGridColumn9.Name = "BandedGridColumn9"
        Me.BandedGridColumn9.OptionsColumn.FixedWidth = True
        Me.CheckBand.AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", 9.0!)
        Me.CheckBand.AppearanceHeader.Options.UseFont = True
        Me.CheckBand.Caption = "-"
        Me.CheckBand.Columns.Add(Me.BandedGridColumn10)
        Me.CheckBand.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.CheckBand.MinWidth = 20
        Me.CheckBand.Name = "CheckBand"
        Me.CheckBand.OptionsBand.FixedWidth = True
        Me.CheckBand.VisibleIndex = 0
        Me.CheckBand.Width = 52
        Me.BandedGridColumn10.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn10.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.BandedGridColumn10.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BandedGridColumn10.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn10.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn10.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn10.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn10.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn10.Caption = "Считать в плане"
        Me.BandedGridColumn10.FieldName = "IsSelect"
        Me.BandedGridColumn10.Name = "BandedGridColumn10"
        Me.BandedGridColumn10.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn10.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.BandedGridColumn10.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn10.UnboundType = DevExpress.Data.UnboundColumnType.[Object]
        Me.BandedGridColumn10.Visible = True
        Me.BandedGridColumn10.Width = 52
        Me.IndexBand.AppearanceHeader.BorderColor = System.Drawing.Color.Black
        Me.IndexBand.AppearanceHeader.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold)
        Me.IndexBand.AppearanceHeader.Options.UseBorderColor = True
        Me.IndexBand.AppearanceHeader.Options.UseFont = True
        Me.IndexBand.Caption = "-"
        Me.IndexBand.Columns.Add(Me.BandedGridColumn13)
        Me.IndexBand.Columns.Add(Me.BandedGridColumn11)
        Me.IndexBand.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.IndexBand.MinWidth = 50
        Me.IndexBand.Name = "IndexBand"
        Me.IndexBand.OptionsBand.FixedWidth = True
        Me.IndexBand.VisibleIndex = 1
        Me.IndexBand.Width = 75
        Me.BandedGridColumn13.Caption = "Порядок"
        Me.BandedGridColumn13.FieldName = "PNumber"
        Me.BandedGridColumn13.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.Value
        Me.BandedGridColumn13.Name = "BandedGridColumn13"
        Me.BandedGridColumn13.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.BandedGridColumn13.Width = 33
        Me.BandedGridColumn11.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BandedGridColumn11.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn11.Caption = "Индекс"
        Me.BandedGridColumn11.FieldName = "Index"
        Me.BandedGridColumn11.Name = "BandedGridColumn11"
        Me.BandedGridColumn11.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn11.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.BandedGridColumn11.Visible = True
        Me.NameBand.AppearanceHeader.BorderColor = System.Drawing.Color.Black
        Me.NameBand.AppearanceHeader.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold)
        Me.NameBand.AppearanceHeader.Options.UseBorderColor = True
        Me.NameBand.AppearanceHeader.Options.UseFont = True
        Me.NameBand.AppearanceHeader.Options.UseTextOptions = True
        Me.NameBand.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.NameBand.Caption = "-"
        Me.NameBand.Columns.Add(Me.BandedGridColumn14)
        Me.NameBand.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.NameBand.MinWidth = 200
        Me.NameBand.Name = "NameBand"
        Me.NameBand.OptionsBand.FixedWidth = True
        Me.NameBand.VisibleIndex = 2
        Me.NameBand.Width = 200
        Me.BandedGridColumn14.AppearanceCell.Options.HighPriority = True
        Me.BandedGridColumn14.AppearanceCell.Options.UseFont = True
        Me.BandedGridColumn14.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn14.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.BandedGridColumn14.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn14.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn14.AppearanceHeader.BorderColor = System.Drawing.Color.Black
        Me.BandedGridColumn14.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BandedGridColumn14.AppearanceHeader.Options.UseBorderColor = True
        Me.BandedGridColumn14.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn14.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn14.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn14.Caption = "Наименование"
        Me.BandedGridColumn14.FieldName = "Name"
        Me.BandedGridColumn14.Name = "BandedGridColumn14"
        Me.BandedGridColumn14.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn14.Visible = True
        Me.BandedGridColumn14.Width = 200
        Me.BlockBand.AppearanceHeader.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold)
        Me.BlockBand.AppearanceHeader.Options.UseFont = True
        Me.BlockBand.AppearanceHeader.Options.UseTextOptions = True
        Me.BlockBand.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BlockBand.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BlockBand.Caption = "-"
        Me.BlockBand.Columns.Add(Me.BandedGridColumn15)
        Me.BlockBand.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.BlockBand.MinWidth = 40
        Me.BlockBand.Name = "BlockBand"
        Me.BlockBand.OptionsBand.FixedWidth = True
        Me.BlockBand.RowCount = 2
        Me.BlockBand.VisibleIndex = 3
        Me.BlockBand.Width = 40
        Me.BandedGridColumn15.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BandedGridColumn15.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn15.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn15.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn15.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn15.Caption = "Блок/ часть"
        Me.BandedGridColumn15.ColumnEdit = Me.RepositoryItemLookUpEditBlock
        Me.BandedGridColumn15.FieldName = "IDPart"
        Me.BandedGridColumn15.Name = "BandedGridColumn15"
        Me.BandedGridColumn15.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn15.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn15.OptionsFilter.AllowAutoFilter = False
        Me.BandedGridColumn15.OptionsFilter.AllowFilter = False
        Me.BandedGridColumn15.Visible = True
        Me.BandedGridColumn15.Width = 40
        Me.GridBand10.Caption = "-"
        Me.GridBand10.Columns.Add(Me.ImestrGridCol)
        Me.GridBand10.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.GridBand10.Name = "GridBand10"
        Me.GridBand10.VisibleIndex = 4
        Me.GridBand10.Width = 75
        Me.ImestrGridCol.AppearanceCell.Options.UseTextOptions = True
        Me.ImestrGridCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ImestrGridCol.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ImestrGridCol.AppearanceHeader.Options.UseFont = True
        Me.ImestrGridCol.AppearanceHeader.Options.UseTextOptions = True
        Me.ImestrGridCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ImestrGridCol.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.ImestrGridCol.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.ImestrGridCol.Caption = "Семестр/ Курс"
        Me.ImestrGridCol.FieldName = "Imestr"
        Me.ImestrGridCol.Name = "ImestrGridCol"
        Me.ImestrGridCol.OptionsColumn.AllowEdit = False
        Me.ImestrGridCol.Visible = True
        Me.ControlBand.AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold)
        Me.ControlBand.AppearanceHeader.Options.UseFont = True
        Me.ControlBand.AppearanceHeader.Options.UseTextOptions = True
        Me.ControlBand.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ControlBand.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.ControlBand.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.ControlBand.Caption = "Формы промежуточной аттестации"
        Me.ControlBand.Columns.Add(Me.BandedGridColumn16)
        Me.ControlBand.Columns.Add(Me.BandedGridColumn17)
        Me.ControlBand.Columns.Add(Me.BandedGridColumn18)
        Me.ControlBand.Columns.Add(Me.BandedGridColumn19)
        Me.ControlBand.Columns.Add(Me.BandedGridColumn20)
        Me.ControlBand.Columns.Add(Me.BandedGridColumn21)
        Me.ControlBand.Columns.Add(Me.BandedGridColumn22)
        Me.ControlBand.Columns.Add(Me.BandedGridColumn23)
        Me.ControlBand.Columns.Add(Me.BandedGridColumn24)
        Me.ControlBand.Columns.Add(Me.BandedGridColumn25)
        Me.ControlBand.MinWidth = 20
        Me.ControlBand.Name = "ControlBand"
        Me.ControlBand.ToolTip = "Формы промежуточной аттестации"
        Me.ControlBand.VisibleIndex = 5
        Me.ControlBand.Width = 350
        Me.BandedGridColumn16.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn16.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn16.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn16.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.BandedGridColumn16.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn16.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn16.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn16.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn16.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn16.Caption = "Экзамен"
        Me.BandedGridColumn16.FieldName = "Ex"
        Me.BandedGridColumn16.Name = "BandedGridColumn16"
        Me.BandedGridColumn16.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn16.Visible = True
        Me.BandedGridColumn16.Width = 35
        Me.BandedGridColumn17.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn17.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn17.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn17.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.BandedGridColumn17.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn17.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn17.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn17.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn17.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
    End Sub

End Class
