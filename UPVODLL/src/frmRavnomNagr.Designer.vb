<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRavnomNagr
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
        Dim XyDiagram1 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram
        Dim Series3 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series
        Dim SideBySideBarSeriesLabel1 As DevExpress.XtraCharts.SideBySideBarSeriesLabel = New DevExpress.XtraCharts.SideBySideBarSeriesLabel
        Dim Series4 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series
        Dim SideBySideBarSeriesLabel3 As DevExpress.XtraCharts.SideBySideBarSeriesLabel = New DevExpress.XtraCharts.SideBySideBarSeriesLabel
        Dim SideBySideBarSeriesLabel4 As DevExpress.XtraCharts.SideBySideBarSeriesLabel = New DevExpress.XtraCharts.SideBySideBarSeriesLabel
        Dim XyDiagram2 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram
        Dim Series5 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series
        Dim StackedBarSeriesLabel1 As DevExpress.XtraCharts.StackedBarSeriesLabel = New DevExpress.XtraCharts.StackedBarSeriesLabel
        Dim StackedBarSeriesView1 As DevExpress.XtraCharts.StackedBarSeriesView = New DevExpress.XtraCharts.StackedBarSeriesView
        Dim Series6 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series
        Dim StackedBarSeriesLabel3 As DevExpress.XtraCharts.StackedBarSeriesLabel = New DevExpress.XtraCharts.StackedBarSeriesLabel
        Dim StackedBarSeriesView2 As DevExpress.XtraCharts.StackedBarSeriesView = New DevExpress.XtraCharts.StackedBarSeriesView
        Dim Series7 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series
        Dim StackedBarSeriesLabel4 As DevExpress.XtraCharts.StackedBarSeriesLabel = New DevExpress.XtraCharts.StackedBarSeriesLabel
        Dim StackedBarSeriesView3 As DevExpress.XtraCharts.StackedBarSeriesView = New DevExpress.XtraCharts.StackedBarSeriesView
        Dim StackedBarSeriesLabel5 As DevExpress.XtraCharts.StackedBarSeriesLabel = New DevExpress.XtraCharts.StackedBarSeriesLabel
        Dim StackedBarSeriesView4 As DevExpress.XtraCharts.StackedBarSeriesView = New DevExpress.XtraCharts.StackedBarSeriesView
        Dim XyDiagram3 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram
        Dim Series8 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series
        Dim StackedBarSeriesLabel6 As DevExpress.XtraCharts.StackedBarSeriesLabel = New DevExpress.XtraCharts.StackedBarSeriesLabel
        Dim StackedBarSeriesView5 As DevExpress.XtraCharts.StackedBarSeriesView = New DevExpress.XtraCharts.StackedBarSeriesView
        Dim Series9 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series
        Dim StackedBarSeriesLabel7 As DevExpress.XtraCharts.StackedBarSeriesLabel = New DevExpress.XtraCharts.StackedBarSeriesLabel
        Dim StackedBarSeriesView6 As DevExpress.XtraCharts.StackedBarSeriesView = New DevExpress.XtraCharts.StackedBarSeriesView
        Dim StackedBarSeriesLabel8 As DevExpress.XtraCharts.StackedBarSeriesLabel = New DevExpress.XtraCharts.StackedBarSeriesLabel
        Dim StackedBarSeriesView7 As DevExpress.XtraCharts.StackedBarSeriesView = New DevExpress.XtraCharts.StackedBarSeriesView
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRavnomNagr))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.ChartControlDPO = New DevExpress.XtraCharts.ChartControl
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.ChartControlKotakt = New DevExpress.XtraCharts.ChartControl
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.rbKRandKP = New System.Windows.Forms.RadioButton
        Me.rbExPlusZach = New System.Windows.Forms.RadioButton
        Me.rbZach = New System.Windows.Forms.RadioButton
        Me.rbEx = New System.Windows.Forms.RadioButton
        Me.ChartControlFormContr = New DevExpress.XtraCharts.ChartControl
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.ChartControlDPO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SideBySideBarSeriesLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SideBySideBarSeriesLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SideBySideBarSeriesLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.ChartControlKotakt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(StackedBarSeriesLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(StackedBarSeriesView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(StackedBarSeriesLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(StackedBarSeriesView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(StackedBarSeriesLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(StackedBarSeriesView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(StackedBarSeriesLabel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(StackedBarSeriesView4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.ChartControlFormContr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(StackedBarSeriesLabel6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(StackedBarSeriesView5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(StackedBarSeriesLabel7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(StackedBarSeriesView6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(StackedBarSeriesLabel8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(StackedBarSeriesView7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(584, 562)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ChartControlDPO)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(576, 536)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Нагрузка"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ChartControlDPO
        '
        Me.ChartControlDPO.BackColor = System.Drawing.SystemColors.Info
        XyDiagram1.AxisX.Range.ScrollingRange.SideMarginsEnabled = True
        XyDiagram1.AxisX.Range.SideMarginsEnabled = True
        XyDiagram1.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram1.AxisY.Range.ScrollingRange.SideMarginsEnabled = True
        XyDiagram1.AxisY.Range.SideMarginsEnabled = True
        XyDiagram1.AxisY.VisibleInPanesSerializable = "-1"
        Me.ChartControlDPO.Diagram = XyDiagram1
        Me.ChartControlDPO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChartControlDPO.Legend.AlignmentHorizontal = DevExpress.XtraCharts.LegendAlignmentHorizontal.Left
        Me.ChartControlDPO.Legend.AlignmentVertical = DevExpress.XtraCharts.LegendAlignmentVertical.TopOutside
        Me.ChartControlDPO.Legend.BackColor = System.Drawing.SystemColors.Info
        Me.ChartControlDPO.Legend.Margins.Top = 0
        Me.ChartControlDPO.Location = New System.Drawing.Point(3, 3)
        Me.ChartControlDPO.Name = "ChartControlDPO"
        Me.ChartControlDPO.Padding.Bottom = 10
        Me.ChartControlDPO.Padding.Left = 10
        Me.ChartControlDPO.Padding.Right = 10
        Me.ChartControlDPO.Padding.Top = 10
        Me.ChartControlDPO.PaletteName = "Office"
        SideBySideBarSeriesLabel1.LineVisible = True
        Series3.Label = SideBySideBarSeriesLabel1
        Series3.Name = "нагрузка в семестре"
        Series3.ShowInLegend = False
        SideBySideBarSeriesLabel3.LineVisible = True
        Series4.Label = SideBySideBarSeriesLabel3
        Series4.Name = "Series 2"
        Series4.Visible = False
        Me.ChartControlDPO.SeriesSerializable = New DevExpress.XtraCharts.Series() {Series3, Series4}
        SideBySideBarSeriesLabel4.LineVisible = True
        Me.ChartControlDPO.SeriesTemplate.Label = SideBySideBarSeriesLabel4
        Me.ChartControlDPO.Size = New System.Drawing.Size(570, 530)
        Me.ChartControlDPO.TabIndex = 1
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.ChartControlKotakt)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(576, 536)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Контактная работа"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'ChartControlKotakt
        '
        Me.ChartControlKotakt.AppearanceName = "The Trees"
        Me.ChartControlKotakt.AutoLayoutSettingsEnabled = False
        XyDiagram2.AxisX.Range.ScrollingRange.SideMarginsEnabled = True
        XyDiagram2.AxisX.Range.SideMarginsEnabled = True
        XyDiagram2.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram2.AxisY.Range.ScrollingRange.SideMarginsEnabled = True
        XyDiagram2.AxisY.Range.SideMarginsEnabled = True
        XyDiagram2.AxisY.VisibleInPanesSerializable = "-1"
        Me.ChartControlKotakt.Diagram = XyDiagram2
        Me.ChartControlKotakt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChartControlKotakt.Legend.AlignmentHorizontal = DevExpress.XtraCharts.LegendAlignmentHorizontal.Left
        Me.ChartControlKotakt.Legend.AlignmentVertical = DevExpress.XtraCharts.LegendAlignmentVertical.TopOutside
        Me.ChartControlKotakt.Location = New System.Drawing.Point(3, 3)
        Me.ChartControlKotakt.Name = "ChartControlKotakt"
        Me.ChartControlKotakt.PaletteRepository.Add("Palette 1", New DevExpress.XtraCharts.Palette("Palette 1", DevExpress.XtraCharts.PaletteScaleMode.Repeat, New DevExpress.XtraCharts.PaletteEntry() {New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(198, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(198, Byte), Integer))), New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(58, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(105, Byte), Integer))), New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(133, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(89, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(162, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(121, Byte), Integer))), New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(143, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(255, Byte), Integer))), New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(65, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(104, Byte), Integer))), New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(145, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(209, Byte), Integer))), New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(172, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))), New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(85, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(219, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(238, Byte), Integer))), New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(161, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(160, Byte), Integer))), New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(126, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(145, Byte), Integer)))}))
        Series5.Label = StackedBarSeriesLabel1
        Series5.Name = "Теор. обуч."
        Series5.View = StackedBarSeriesView1
        Series6.Label = StackedBarSeriesLabel3
        Series6.Name = "Эл. курсы по ф.к."
        Series6.View = StackedBarSeriesView2
        Series7.Label = StackedBarSeriesLabel4
        Series7.Name = "Факультативы"
        Series7.View = StackedBarSeriesView3
        Me.ChartControlKotakt.SeriesSerializable = New DevExpress.XtraCharts.Series() {Series5, Series6, Series7}
        Me.ChartControlKotakt.SeriesTemplate.Label = StackedBarSeriesLabel5
        Me.ChartControlKotakt.SeriesTemplate.View = StackedBarSeriesView4
        Me.ChartControlKotakt.Size = New System.Drawing.Size(570, 530)
        Me.ChartControlKotakt.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Panel1)
        Me.TabPage2.Controls.Add(Me.ChartControlFormContr)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(576, 536)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Формы контроля"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Info
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.rbKRandKP)
        Me.Panel1.Controls.Add(Me.rbExPlusZach)
        Me.Panel1.Controls.Add(Me.rbZach)
        Me.Panel1.Controls.Add(Me.rbEx)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(570, 30)
        Me.Panel1.TabIndex = 6
        '
        'rbKRandKP
        '
        Me.rbKRandKP.AutoSize = True
        Me.rbKRandKP.Location = New System.Drawing.Point(347, 7)
        Me.rbKRandKP.Name = "rbKRandKP"
        Me.rbKRandKP.Size = New System.Drawing.Size(170, 17)
        Me.rbKRandKP.TabIndex = 3
        Me.rbKRandKP.TabStop = True
        Me.rbKRandKP.Text = "Курcовые работы и проекты"
        Me.rbKRandKP.UseVisualStyleBackColor = True
        '
        'rbExPlusZach
        '
        Me.rbExPlusZach.AutoSize = True
        Me.rbExPlusZach.Location = New System.Drawing.Point(195, 7)
        Me.rbExPlusZach.Name = "rbExPlusZach"
        Me.rbExPlusZach.Size = New System.Drawing.Size(126, 17)
        Me.rbExPlusZach.TabIndex = 2
        Me.rbExPlusZach.TabStop = True
        Me.rbExPlusZach.Text = "Экзамены + зачеты"
        Me.rbExPlusZach.UseVisualStyleBackColor = True
        '
        'rbZach
        '
        Me.rbZach.AutoSize = True
        Me.rbZach.Location = New System.Drawing.Point(113, 7)
        Me.rbZach.Name = "rbZach"
        Me.rbZach.Size = New System.Drawing.Size(62, 17)
        Me.rbZach.TabIndex = 1
        Me.rbZach.Text = "Зачеты"
        Me.rbZach.UseVisualStyleBackColor = True
        '
        'rbEx
        '
        Me.rbEx.AutoSize = True
        Me.rbEx.Checked = True
        Me.rbEx.Location = New System.Drawing.Point(15, 7)
        Me.rbEx.Name = "rbEx"
        Me.rbEx.Size = New System.Drawing.Size(78, 17)
        Me.rbEx.TabIndex = 0
        Me.rbEx.TabStop = True
        Me.rbEx.Text = "Экзамены"
        Me.rbEx.UseVisualStyleBackColor = True
        '
        'ChartControlFormContr
        '
        Me.ChartControlFormContr.BackColor = System.Drawing.SystemColors.Info
        XyDiagram3.AxisX.Range.ScrollingRange.SideMarginsEnabled = True
        XyDiagram3.AxisX.Range.SideMarginsEnabled = True
        XyDiagram3.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram3.AxisY.Range.ScrollingRange.SideMarginsEnabled = True
        XyDiagram3.AxisY.Range.SideMarginsEnabled = True
        XyDiagram3.AxisY.VisibleInPanesSerializable = "-1"
        Me.ChartControlFormContr.Diagram = XyDiagram3
        Me.ChartControlFormContr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChartControlFormContr.Legend.AlignmentHorizontal = DevExpress.XtraCharts.LegendAlignmentHorizontal.Left
        Me.ChartControlFormContr.Legend.AlignmentVertical = DevExpress.XtraCharts.LegendAlignmentVertical.TopOutside
        Me.ChartControlFormContr.Legend.BackColor = System.Drawing.SystemColors.Info
        Me.ChartControlFormContr.Legend.Margins.Top = 30
        Me.ChartControlFormContr.Location = New System.Drawing.Point(3, 3)
        Me.ChartControlFormContr.Name = "ChartControlFormContr"
        Series8.Label = StackedBarSeriesLabel6
        Series8.Name = "Количество экзаменов"
        Series8.View = StackedBarSeriesView5
        Series9.Label = StackedBarSeriesLabel7
        Series9.Name = "Количество зачетов"
        Series9.View = StackedBarSeriesView6
        Me.ChartControlFormContr.SeriesSerializable = New DevExpress.XtraCharts.Series() {Series8, Series9}
        Me.ChartControlFormContr.SeriesTemplate.Label = StackedBarSeriesLabel8
        Me.ChartControlFormContr.SeriesTemplate.View = StackedBarSeriesView7
        Me.ChartControlFormContr.Size = New System.Drawing.Size(570, 530)
        Me.ChartControlFormContr.TabIndex = 5
        '
        'frmRavnomNagr
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(584, 562)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(600, 600)
        Me.Name = "frmRavnomNagr"
        Me.Text = "Диаграммы плана"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(XyDiagram1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(SideBySideBarSeriesLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(SideBySideBarSeriesLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(SideBySideBarSeriesLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChartControlDPO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(XyDiagram2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(StackedBarSeriesLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(StackedBarSeriesView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(StackedBarSeriesLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(StackedBarSeriesView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(StackedBarSeriesLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(StackedBarSeriesView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(StackedBarSeriesLabel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(StackedBarSeriesView4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChartControlKotakt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(XyDiagram3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(StackedBarSeriesLabel6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(StackedBarSeriesView5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(StackedBarSeriesLabel7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(StackedBarSeriesView6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(StackedBarSeriesLabel8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(StackedBarSeriesView7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChartControlFormContr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents ChartControlDPO As DevExpress.XtraCharts.ChartControl
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents ChartControlFormContr As DevExpress.XtraCharts.ChartControl
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rbKRandKP As System.Windows.Forms.RadioButton
    Friend WithEvents rbExPlusZach As System.Windows.Forms.RadioButton
    Friend WithEvents rbZach As System.Windows.Forms.RadioButton
    Friend WithEvents rbEx As System.Windows.Forms.RadioButton
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents ChartControlKotakt As DevExpress.XtraCharts.ChartControl
End Class
