Imports DevExpress.Utils
Imports DevExpress.XtraBars.Controls
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraTab.ViewInfo
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes
Imports System.ComponentModel
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraEditors.Controls

Partial Public Class frnMain
    Inherits System.Windows.Forms.Form

#Region "Components"

	<ComponentModel.Browsable(False)> Friend WithEvents BandedGridColumn17 As BandedGridColumn
	<ComponentModel.Browsable(False)> Friend WithEvents BandedGridColumn18 As BandedGridColumn
	<ComponentModel.Browsable(False)> Friend WithEvents BandedGridColumn19 As BandedGridColumn
	<ComponentModel.Browsable(False)> Friend WithEvents BandedGridColumn20 As BandedGridColumn
	<ComponentModel.Browsable(False)> Friend WithEvents BandedGridColumn21 As BandedGridColumn
	<ComponentModel.Browsable(False)> Friend WithEvents BandedGridColumn22 As BandedGridColumn
	<ComponentModel.Browsable(False)> Friend WithEvents BandedGridColumn23 As BandedGridColumn
	<ComponentModel.Browsable(False)> Friend WithEvents BandedGridColumn24 As BandedGridColumn
	<ComponentModel.Browsable(False)> Friend WithEvents BandedGridColumn25 As BandedGridColumn
	<ComponentModel.Browsable(False)> Friend WithEvents ZETBand As DevExpress.XtraGrid.Views.BandedGrid.GridBand
	<ComponentModel.Browsable(False)> Friend WithEvents BandedGridColumn31 As BandedGridColumn
	<ComponentModel.Browsable(False)> Friend WithEvents IsPereattBand As DevExpress.XtraGrid.Views.BandedGrid.GridBand
	<ComponentModel.Browsable(False)> Friend WithEvents BandedGridColumn26 As BandedGridColumn
	<ComponentModel.Browsable(False)> Friend WithEvents PereattBand As DevExpress.XtraGrid.Views.BandedGrid.GridBand
	<ComponentModel.Browsable(False)> Friend WithEvents ZETPereattBand As DevExpress.XtraGrid.Views.BandedGrid.GridBand
	<ComponentModel.Browsable(False)> Friend WithEvents BandedGridColumn30 As BandedGridColumn
	<ComponentModel.Browsable(False)> Friend WithEvents BandedGridColumn32 As BandedGridColumn
	<ComponentModel.Browsable(False)> Friend WithEvents CtrlPereattBand As DevExpress.XtraGrid.Views.BandedGrid.GridBand
	<ComponentModel.Browsable(False)> Friend WithEvents GridBand21 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
	<ComponentModel.Browsable(False)> Friend WithEvents GridBand22 As DevExpress.XtraGrid.Views.BandedGrid.GridBand

#End Region

#Region "Designer"

	<System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponentPart15()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frnMain))
        '
        'BandedGridColumn17
        '
        Me.BandedGridColumn17.Caption = "Зачет"
        Me.BandedGridColumn17.FieldName = "Zach"
        Me.BandedGridColumn17.Name = "BandedGridColumn17"
        Me.BandedGridColumn17.Visible = True
        Me.BandedGridColumn17.Width = 36
        '
        'BandedGridColumn18
        '
        Me.BandedGridColumn18.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn18.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn18.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn18.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.BandedGridColumn18.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn18.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn18.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn18.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn18.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn18.Caption = "Зач. с оц."
        Me.BandedGridColumn18.FieldName = "ZachO"
        Me.BandedGridColumn18.Name = "BandedGridColumn18"
        Me.BandedGridColumn18.Visible = True
        Me.BandedGridColumn18.Width = 36
        '
        'BandedGridColumn19
        '
        Me.BandedGridColumn19.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn19.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn19.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn19.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.BandedGridColumn19.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn19.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn19.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn19.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn19.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn19.Caption = "КП"
        Me.BandedGridColumn19.FieldName = "KP"
        Me.BandedGridColumn19.Name = "BandedGridColumn19"
        Me.BandedGridColumn19.Visible = True
        Me.BandedGridColumn19.Width = 35
        '
        'BandedGridColumn20
        '
        Me.BandedGridColumn20.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn20.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn20.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn20.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.BandedGridColumn20.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn20.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn20.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn20.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn20.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn20.Caption = "КР"
        Me.BandedGridColumn20.FieldName = "KR"
        Me.BandedGridColumn20.Name = "BandedGridColumn20"
        Me.BandedGridColumn20.Visible = True
        Me.BandedGridColumn20.Width = 35
        '
        'BandedGridColumn21
        '
        Me.BandedGridColumn21.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn21.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn21.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn21.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.BandedGridColumn21.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn21.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn21.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn21.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn21.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn21.Caption = "Контрольная"
        Me.BandedGridColumn21.FieldName = "Kontr"
        Me.BandedGridColumn21.Name = "BandedGridColumn21"
        Me.BandedGridColumn21.Visible = True
        Me.BandedGridColumn21.Width = 33
        '
        'BandedGridColumn22
        '
        Me.BandedGridColumn22.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn22.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn22.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn22.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.BandedGridColumn22.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn22.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn22.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn22.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn22.Caption = "Оценка"
        Me.BandedGridColumn22.FieldName = "Ocenka"
        Me.BandedGridColumn22.Name = "BandedGridColumn22"
        Me.BandedGridColumn22.Visible = True
        Me.BandedGridColumn22.Width = 34
        '
        'BandedGridColumn23
        '
        Me.BandedGridColumn23.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn23.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn23.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn23.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.BandedGridColumn23.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn23.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn23.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn23.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn23.Caption = "Реферат"
        Me.BandedGridColumn23.FieldName = "Ref"
        Me.BandedGridColumn23.Name = "BandedGridColumn23"
        Me.BandedGridColumn23.Visible = True
        Me.BandedGridColumn23.Width = 35
        '
        'BandedGridColumn24
        '
        Me.BandedGridColumn24.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn24.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn24.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn24.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.BandedGridColumn24.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn24.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn24.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn24.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn24.Caption = "Эссе"
        Me.BandedGridColumn24.FieldName = "Ecce"
        Me.BandedGridColumn24.Name = "BandedGridColumn24"
        Me.BandedGridColumn24.Visible = True
        Me.BandedGridColumn24.Width = 35
        '
        'BandedGridColumn25
        '
        Me.BandedGridColumn25.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn25.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn25.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn25.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.BandedGridColumn25.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn25.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn25.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn25.Caption = "РГР"
        Me.BandedGridColumn25.FieldName = "RGR"
        Me.BandedGridColumn25.Name = "BandedGridColumn25"
        Me.BandedGridColumn25.Visible = True
        Me.BandedGridColumn25.Width = 36
        '
        'ZETBand
        '
        Me.ZETBand.AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold)
        Me.ZETBand.AppearanceHeader.Options.UseFont = True
        Me.ZETBand.AppearanceHeader.Options.UseTextOptions = True
        Me.ZETBand.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ZETBand.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.ZETBand.Caption = "По плану"
        Me.ZETBand.Columns.Add(Me.BandedGridColumn27)
        Me.ZETBand.Columns.Add(Me.BandedGridColumn31)
        Me.ZETBand.MinWidth = 20
        Me.ZETBand.Name = "ZETBand"
        Me.ZETBand.OptionsBand.FixedWidth = True
        Me.ZETBand.VisibleIndex = 6
        Me.ZETBand.Width = 80
        '
        'BandedGridColumn31
        '
        Me.BandedGridColumn31.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn31.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn31.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.BandedGridColumn31.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn31.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn31.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn31.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn31.Caption = "Часов"
        Me.BandedGridColumn31.FieldName = "HoursItogo"
        Me.BandedGridColumn31.Name = "BandedGridColumn31"
        Me.BandedGridColumn31.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn31.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.BandedGridColumn31.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn31.Visible = True
        Me.BandedGridColumn31.Width = 40
        '
        'IsPereattBand
        '
        Me.IsPereattBand.AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold)
        Me.IsPereattBand.AppearanceHeader.Options.UseFont = True
        Me.IsPereattBand.Caption = "-"
        Me.IsPereattBand.Columns.Add(Me.BandedGridColumn26)
        Me.IsPereattBand.MinWidth = 40
        Me.IsPereattBand.Name = "IsPereattBand"
        Me.IsPereattBand.OptionsBand.FixedWidth = True
        Me.IsPereattBand.VisibleIndex = 7
        Me.IsPereattBand.Width = 120
        '
        'BandedGridColumn26
        '
        Me.BandedGridColumn26.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.BandedGridColumn26.AppearanceCell.Options.UseBackColor = True
        Me.BandedGridColumn26.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn26.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn26.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BandedGridColumn26.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn26.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn26.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn26.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn26.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn26.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn26.AutoFillDown = True
        Me.BandedGridColumn26.Caption = "Зачет результатов обучения"
        Me.BandedGridColumn26.FieldName = "PzType"
        Me.BandedGridColumn26.MinWidth = 75
        Me.BandedGridColumn26.Name = "BandedGridColumn26"
        Me.BandedGridColumn26.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.BandedGridColumn26.Visible = True
        Me.BandedGridColumn26.Width = 120
        '
        'PereattBand
        '
        Me.PereattBand.AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold)
        Me.PereattBand.AppearanceHeader.Options.UseFont = True
        Me.PereattBand.Caption = "Изучено и зачтено"
        Me.PereattBand.Children.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.ZETPereattBand, Me.CtrlPereattBand})
        Me.PereattBand.MinWidth = 20
        Me.PereattBand.Name = "PereattBand"
        Me.PereattBand.VisibleIndex = 8
        Me.PereattBand.Width = 120
        '
        'ZETPereattBand
        '
        Me.ZETPereattBand.Caption = "-"
        Me.ZETPereattBand.Columns.Add(Me.BandedGridColumn30)
        Me.ZETPereattBand.Columns.Add(Me.BandedGridColumn32)
        Me.ZETPereattBand.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.ZETPereattBand.Name = "ZETPereattBand"
        Me.ZETPereattBand.OptionsBand.FixedWidth = True
        Me.ZETPereattBand.VisibleIndex = 0
        Me.ZETPereattBand.Width = 80
        '
        'BandedGridColumn30
        '
        Me.BandedGridColumn30.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.BandedGridColumn30.AppearanceCell.Options.UseBackColor = True
        Me.BandedGridColumn30.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn30.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn30.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BandedGridColumn30.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn30.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn30.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn30.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn30.Caption = "з.е."
        Me.BandedGridColumn30.FieldName = "ZETPereatt"
        Me.BandedGridColumn30.Name = "BandedGridColumn30"
        Me.BandedGridColumn30.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.BandedGridColumn30.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn30.UnboundType = DevExpress.Data.UnboundColumnType.[Decimal]
        Me.BandedGridColumn30.Visible = True
        Me.BandedGridColumn30.Width = 40
        '
        'BandedGridColumn32
        '
        Me.BandedGridColumn32.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn32.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn32.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.BandedGridColumn32.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn32.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn32.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn32.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn32.Caption = "Часов"
        Me.BandedGridColumn32.FieldName = "HoursPereatt"
        Me.BandedGridColumn32.Name = "BandedGridColumn32"
        Me.BandedGridColumn32.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.BandedGridColumn32.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn32.Visible = True
        Me.BandedGridColumn32.Width = 40
        '
        'CtrlPereattBand
        '
        Me.CtrlPereattBand.AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold)
        Me.CtrlPereattBand.AppearanceHeader.Options.UseFont = True
        Me.CtrlPereattBand.Caption = "Формы пром.  атт."
        Me.CtrlPereattBand.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.CtrlPereattBand.Name = "CtrlPereattBand"
        Me.CtrlPereattBand.ToolTip = "Формы промежуточной аттестации"
        Me.CtrlPereattBand.VisibleIndex = 1
        Me.CtrlPereattBand.Width = 40
        '
        'GridBand21
        '
        Me.GridBand21.AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold)
        Me.GridBand21.AppearanceHeader.Options.UseFont = True
        Me.GridBand21.AppearanceHeader.Options.UseTextOptions = True
        Me.GridBand21.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridBand21.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridBand21.Caption = "Подлежит изучению"
        Me.GridBand21.MinWidth = 20
        Me.GridBand21.Name = "GridBand21"
        Me.GridBand21.OptionsBand.FixedWidth = True
        Me.GridBand21.Visible = False
        Me.GridBand21.VisibleIndex = -1
        Me.GridBand21.Width = 80
        '
        'GridBand22
        '
        Me.GridBand22.Caption = "ID"
        Me.GridBand22.MinWidth = 20
        Me.GridBand22.Name = "GridBand22"
        Me.GridBand22.Visible = False
        Me.GridBand22.VisibleIndex = -1
        Me.GridBand22.Width = 75
        '
        'ControlTypeBand
        '
        Me.ControlTypeBand.Caption = "-"
        Me.ControlTypeBand.Columns.Add(Me.BandedGridColumn45)
        Me.ControlTypeBand.Name = "ControlTypeBand"
        Me.ControlTypeBand.VisibleIndex = 9
        Me.ControlTypeBand.Width = 100
        '
        'BandedGridColumn45
        '
        Me.BandedGridColumn45.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn45.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn45.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BandedGridColumn45.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn45.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn45.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn45.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.Character
        Me.BandedGridColumn45.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn45.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn45.Caption = "Форма пром. атт."
        Me.BandedGridColumn45.FieldName = "ControlType"
        Me.BandedGridColumn45.Name = "BandedGridColumn45"
        Me.BandedGridColumn45.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn45.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.BandedGridColumn45.ToolTip = "Форма промежуточной аттестации"
        Me.BandedGridColumn45.Visible = True
        Me.BandedGridColumn45.Width = 100
        '
        'SessionBand
        '
        Me.SessionBand.Caption = "-"
        Me.SessionBand.Columns.Add(Me.BandedGridColumn47)
        Me.SessionBand.Name = "SessionBand"
        Me.SessionBand.Visible = False
        Me.SessionBand.VisibleIndex = -1
        Me.SessionBand.Width = 120
        '
        'BandedGridColumn47
        '
        Me.BandedGridColumn47.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn47.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn47.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.BandedGridColumn47.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn47.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn47.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn47.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn47.Caption = "Сессия"
        Me.BandedGridColumn47.FieldName = "SessionName"
        Me.BandedGridColumn47.Name = "BandedGridColumn47"
        Me.BandedGridColumn47.Visible = True
        Me.BandedGridColumn47.Width = 120
        '
        'TypePereattBand
        '
        Me.TypePereattBand.Caption = "-"
        Me.TypePereattBand.Columns.Add(Me.BandedGridColumn46)
        Me.TypePereattBand.Name = "TypePereattBand"
        Me.TypePereattBand.VisibleIndex = 10
        Me.TypePereattBand.Width = 120
        '
        'BandedGridColumn46
        '
        Me.BandedGridColumn46.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.BandedGridColumn46.AppearanceCell.Options.UseBackColor = True
        Me.BandedGridColumn46.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn46.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn46.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BandedGridColumn46.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn46.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn46.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn46.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn46.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn46.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn46.AutoFillDown = True
        Me.BandedGridColumn46.Caption = "Тип перезачета"
        Me.BandedGridColumn46.FieldName = "PzTypeControl"
        Me.BandedGridColumn46.Name = "BandedGridColumn46"
        Me.BandedGridColumn46.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.BandedGridColumn46.Visible = True
        Me.BandedGridColumn46.Width = 120
        '
        'MarkBand
        '
        Me.MarkBand.AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold)
        Me.MarkBand.AppearanceHeader.Options.UseFont = True
        Me.MarkBand.Caption = "-"
        Me.MarkBand.Columns.Add(Me.BandedGridColumn28)
        Me.MarkBand.MinWidth = 75
        Me.MarkBand.Name = "MarkBand"
        Me.MarkBand.VisibleIndex = 11
        Me.MarkBand.Width = 75
        '
        'BandedGridColumn28
        '
        Me.BandedGridColumn28.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.BandedGridColumn28.AppearanceCell.Options.UseBackColor = True
        Me.BandedGridColumn28.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn28.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn28.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BandedGridColumn28.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn28.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn28.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn28.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn28.Caption = "Оценка"
        Me.BandedGridColumn28.FieldName = "PzOcenka"
        Me.BandedGridColumn28.MinWidth = 75
        Me.BandedGridColumn28.Name = "BandedGridColumn28"
        Me.BandedGridColumn28.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.BandedGridColumn28.Visible = True
        '
        'DelBand
        '
        Me.DelBand.AppearanceHeader.Options.UseTextOptions = True
        Me.DelBand.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.DelBand.Caption = "-"
        Me.DelBand.Columns.Add(Me.BandedGridColumn12)
        Me.DelBand.MinWidth = 25
        Me.DelBand.Name = "DelBand"
        Me.DelBand.Visible = False
        Me.DelBand.VisibleIndex = -1
        Me.DelBand.Width = 25
        '
        'BandedGridColumn12
        '
        Me.BandedGridColumn12.Caption = "BandedGridColumn12"
        Me.BandedGridColumn12.FieldName = "IsDelete"
        Me.BandedGridColumn12.ImageOptions.Alignment = System.Drawing.StringAlignment.Center
        Me.BandedGridColumn12.ImageOptions.ImageIndex = 1
        Me.BandedGridColumn12.Name = "BandedGridColumn12"
        Me.BandedGridColumn12.Width = 25
        '
        'OriginImBand
        '
        Me.OriginImBand.Caption = "-"
        Me.OriginImBand.Columns.Add(Me.OrigImGridCol)
        Me.OriginImBand.Name = "OriginImBand"
        Me.OriginImBand.VisibleIndex = 12
        Me.OriginImBand.Width = 75
        '
        'OrigImGridCol
        '
        Me.OrigImGridCol.AppearanceCell.Options.UseTextOptions = True
        Me.OrigImGridCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.OrigImGridCol.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.OrigImGridCol.AppearanceHeader.Options.UseFont = True
        Me.OrigImGridCol.AppearanceHeader.Options.UseTextOptions = True
        Me.OrigImGridCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.OrigImGridCol.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.OrigImGridCol.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.OrigImGridCol.Caption = "Исходный семестр/ курс"
        Me.OrigImGridCol.FieldName = "OrigImestr"
        Me.OrigImGridCol.Name = "OrigImGridCol"
        Me.OrigImGridCol.Visible = True
        '
        'BandedGridColumn34
        '
        Me.BandedGridColumn34.AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", 9.0!)
        Me.BandedGridColumn34.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn34.Caption = "Блок"
        Me.BandedGridColumn34.FieldName = "BlockName"
        Me.BandedGridColumn34.Name = "BandedGridColumn34"
        '
        'BandedGridColumn35
        '
        Me.BandedGridColumn35.Caption = "Часть"
        Me.BandedGridColumn35.FieldName = "PartName"
        Me.BandedGridColumn35.Name = "BandedGridColumn35"
        '
        'BandedGridColumn36
        '
        Me.BandedGridColumn36.Caption = "BandedGridColumn1"
        Me.BandedGridColumn36.FieldName = "VidObject"
        Me.BandedGridColumn36.Name = "BandedGridColumn36"
        '
        'BandedGridColumn37
        '
        Me.BandedGridColumn37.Caption = "IsNotEmpty"
        Me.BandedGridColumn37.FieldName = "IsNotEmpty"
        Me.BandedGridColumn37.Name = "BandedGridColumn37"
        Me.BandedGridColumn37.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        '
        'BandedGridColumn48
        '
        Me.BandedGridColumn48.Caption = "Номер сессии"
        Me.BandedGridColumn48.FieldName = "Session"
        Me.BandedGridColumn48.Name = "BandedGridColumn48"
        '
        'Panel8
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Panel8, DevExpress.Utils.DefaultBoolean.[Default])
        Me.Panel8.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Controls.Add(Me.btnClose)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(0, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(163, 26)
        Me.Panel8.TabIndex = 7
        '
        'btnClose
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.btnClose, DevExpress.Utils.DefaultBoolean.[Default])
        Me.btnClose.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.FlatAppearance.BorderSize = 0
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Location = New System.Drawing.Point(142, 4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(16, 16)
        Me.btnClose.TabIndex = 5
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'mInfoPereattEdit
        '
        Me.mInfoPereattEdit.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mInfoPereattEdit.EditValue = resources.GetString("mInfoPereattEdit.EditValue")
        Me.mInfoPereattEdit.Location = New System.Drawing.Point(0, 27)
        Me.mInfoPereattEdit.MenuManager = Me.BarManagerMainMenu
        Me.mInfoPereattEdit.Name = "mInfoPereattEdit"
        Me.mInfoPereattEdit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.mInfoPereattEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.mInfoPereattEdit.Properties.Appearance.Options.UseBackColor = True
        Me.mInfoPereattEdit.Properties.Appearance.Options.UseFont = True
        Me.mInfoPereattEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.mInfoPereattEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.mInfoPereattEdit.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mInfoPereattEdit.Properties.ReadOnly = True
        Me.mInfoPereattEdit.Properties.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.mInfoPereattEdit.Size = New System.Drawing.Size(163, 532)
        Me.mInfoPereattEdit.TabIndex = 0
        '
        'tsReduce
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.tsReduce, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tsReduce.AutoSize = False
        Me.tsReduce.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsReduce.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.tsReduce.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbtLoadInfoReduse, Me.tsbtSaveInfoReduse, Me.tsbtNewIndivPlan, Me.ToolStripSeparator5, Me.tsbAttComis, Me.tsddbTypeReport, Me.tsbPereattReport, Me.ToolStripSeparator22, Me.tsbPreviousEdu, Me.tsbAddCaseForm, Me.ToolStripSeparator12, Me.tsbtHelpPereatt, Me.ToolStripSeparator6, Me.ToolStripLabel4, Me.tsbtHideSession, Me.tsbPereattNew})
        Me.tsReduce.Location = New System.Drawing.Point(0, 0)
        Me.tsReduce.Name = "tsReduce"
        Me.tsReduce.Size = New System.Drawing.Size(1000, 28)
        Me.tsReduce.TabIndex = 5
        Me.tsReduce.Text = "Меню Переаттестация"
        '
        'tsbtNewIndivPlan
        '
        Me.tsbtNewIndivPlan.Image = CType(resources.GetObject("tsbtNewIndivPlan.Image"), System.Drawing.Image)
        Me.tsbtNewIndivPlan.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtNewIndivPlan.Name = "tsbtNewIndivPlan"
        Me.tsbtNewIndivPlan.Size = New System.Drawing.Size(125, 25)
        Me.tsbtNewIndivPlan.Text = "Создание ИУП"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 28)
        '
        'tsbAttComis
        '
        Me.tsbAttComis.Image = CType(resources.GetObject("tsbAttComis.Image"), System.Drawing.Image)
        Me.tsbAttComis.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAttComis.Name = "tsbAttComis"
        Me.tsbAttComis.Size = New System.Drawing.Size(92, 25)
        Me.tsbAttComis.Text = "Комиссия"
        Me.tsbAttComis.ToolTipText = "Состав аттестационной комиссии"
        '
        'tsddbTypeReport
        '
        Me.tsddbTypeReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiOldTemplate, Me.tsmiNewTemplate})
        Me.tsddbTypeReport.Image = CType(resources.GetObject("tsddbTypeReport.Image"), System.Drawing.Image)
        Me.tsddbTypeReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsddbTypeReport.Name = "tsddbTypeReport"
        Me.tsddbTypeReport.Size = New System.Drawing.Size(136, 25)
        Me.tsddbTypeReport.Text = "Тип протокола"
        '
        'tsmiOldTemplate
        '
        Me.tsmiOldTemplate.Checked = True
        Me.tsmiOldTemplate.CheckOnClick = True
        Me.tsmiOldTemplate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsmiOldTemplate.Image = My.Resources.Resources.green_r
        Me.tsmiOldTemplate.Name = "tsmiOldTemplate"
        Me.tsmiOldTemplate.Size = New System.Drawing.Size(268, 22)
        Me.tsmiOldTemplate.Text = "по старому шаблону"
        '
        'tsmiNewTemplate
        '
        Me.tsmiNewTemplate.CheckOnClick = True
        Me.tsmiNewTemplate.Image = My.Resources.Resources.grayR
        Me.tsmiNewTemplate.Name = "tsmiNewTemplate"
        Me.tsmiNewTemplate.Size = New System.Drawing.Size(268, 22)
        Me.tsmiNewTemplate.Text = "по редактируемому шаблону"
        '
        'tsbPereattReport
        '
        Me.tsbPereattReport.Image = CType(resources.GetObject("tsbPereattReport.Image"), System.Drawing.Image)
        Me.tsbPereattReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPereattReport.Name = "tsbPereattReport"
        Me.tsbPereattReport.Size = New System.Drawing.Size(92, 21)
        Me.tsbPereattReport.Text = "Протокол"
        Me.tsbPereattReport.ToolTipText = "Протокол заключения аттестационной комиссии"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(6, 28)
        Me.ToolStripSeparator22.Visible = False
        '
        'tsbPreviousEdu
        '
        Me.tsbPreviousEdu.Image = CType(resources.GetObject("tsbPreviousEdu.Image"), System.Drawing.Image)
        Me.tsbPreviousEdu.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPreviousEdu.Name = "tsbPreviousEdu"
        Me.tsbPreviousEdu.Size = New System.Drawing.Size(190, 21)
        Me.tsbPreviousEdu.Text = "Информация о студенте"
        Me.tsbPreviousEdu.ToolTipText = "Заполнить информацию о предыдущем образовании"
        Me.tsbPreviousEdu.Visible = False
        '
        'tsbAddCaseForm
        '
        Me.tsbAddCaseForm.Image = CType(resources.GetObject("tsbAddCaseForm.Image"), System.Drawing.Image)
        Me.tsbAddCaseForm.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAddCaseForm.Name = "tsbAddCaseForm"
        Me.tsbAddCaseForm.Size = New System.Drawing.Size(164, 21)
        Me.tsbAddCaseForm.Text = "Падежные значения"
        Me.tsbAddCaseForm.Visible = False
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 28)
        '
        'tsbtHelpPereatt
        '
        Me.tsbtHelpPereatt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtHelpPereatt.Image = CType(resources.GetObject("tsbtHelpPereatt.Image"), System.Drawing.Image)
        Me.tsbtHelpPereatt.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtHelpPereatt.Name = "tsbtHelpPereatt"
        Me.tsbtHelpPereatt.Size = New System.Drawing.Size(23, 20)
        Me.tsbtHelpPereatt.Text = "ToolStripButton2"
        Me.tsbtHelpPereatt.ToolTipText = "Описание работы с вкладкой Переаттестация"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 28)
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.IsLink = True
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(127, 17)
        Me.ToolStripLabel4.Text = "Тестовая вкладка"
        Me.ToolStripLabel4.Visible = False
        '
        'tsbtHideSession
        '
        Me.tsbtHideSession.Image = CType(resources.GetObject("tsbtHideSession.Image"), System.Drawing.Image)
        Me.tsbtHideSession.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtHideSession.Name = "tsbtHideSession"
        Me.tsbtHideSession.Size = New System.Drawing.Size(125, 21)
        Me.tsbtHideSession.Text = "Скрыть сессии"
        '
        'tsbPereattNew
        '
        Me.tsbPereattNew.Image = My.Resources.Resources.help32
        Me.tsbPereattNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPereattNew.Name = "tsbPereattNew"
        Me.tsbPereattNew.Size = New System.Drawing.Size(106, 21)
        Me.tsbPereattNew.Text = "Инструкция"
        Me.tsbPereattNew.ToolTipText = "Инструкция по работе с обновленным протоколом аттестационной комиссии"
        '
        'tpPrPreparing
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.tpPrPreparing, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tpPrPreparing.Controls.Add(Me.UcPrPrepHours1)
        Me.tpPrPreparing.Location = New System.Drawing.Point(4, 26)
        Me.tpPrPreparing.Name = "tpPrPreparing"
        Me.tpPrPreparing.Size = New System.Drawing.Size(1000, 585)
        Me.tpPrPreparing.TabIndex = 27
        Me.tpPrPreparing.Text = "Практ. подготовка, эл. часы"
        Me.tpPrPreparing.UseVisualStyleBackColor = True
        '
        'UcPrPrepHours1
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.UcPrPrepHours1, DevExpress.Utils.DefaultBoolean.[Default])
        Me.UcPrPrepHours1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcPrPrepHours1.Location = New System.Drawing.Point(0, 0)
        Me.UcPrPrepHours1.Name = "UcPrPrepHours1"
        Me.UcPrPrepHours1.Size = New System.Drawing.Size(1000, 585)
        Me.UcPrPrepHours1.TabIndex = 0
        '
        'tpAuds
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.tpAuds, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tpAuds.Controls.Add(Me.UcAuds1)
        Me.tpAuds.Location = New System.Drawing.Point(4, 26)
        Me.tpAuds.Name = "tpAuds"
        Me.tpAuds.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAuds.Size = New System.Drawing.Size(1000, 585)
        Me.tpAuds.TabIndex = 26
        Me.tpAuds.Text = "Кабинеты"
        Me.tpAuds.UseVisualStyleBackColor = True
        '
        'UcAuds1
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.UcAuds1, DevExpress.Utils.DefaultBoolean.[Default])
        Me.UcAuds1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcAuds1.Location = New System.Drawing.Point(3, 3)
        Me.UcAuds1.Name = "UcAuds1"
        Me.UcAuds1.Size = New System.Drawing.Size(994, 579)
        Me.UcAuds1.TabIndex = 0
        '
        'tpOPStructure
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.tpOPStructure, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tpOPStructure.Controls.Add(Me.UcOOPStruct1)
        Me.tpOPStructure.Location = New System.Drawing.Point(4, 26)
        Me.tpOPStructure.Name = "tpOPStructure"
        Me.tpOPStructure.Padding = New System.Windows.Forms.Padding(3)
        Me.tpOPStructure.Size = New System.Drawing.Size(1000, 585)
        Me.tpOPStructure.TabIndex = 28
        Me.tpOPStructure.Text = "Структура ОП"
        Me.tpOPStructure.UseVisualStyleBackColor = True
        '
        'UcOOPStruct1
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.UcOOPStruct1, DevExpress.Utils.DefaultBoolean.[Default])
        Me.UcOOPStruct1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcOOPStruct1.Location = New System.Drawing.Point(3, 3)
        Me.UcOOPStruct1.Name = "UcOOPStruct1"
        Me.UcOOPStruct1.Size = New System.Drawing.Size(994, 579)
        Me.UcOOPStruct1.TabIndex = 0
        '
        'tpNIRAsp
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.tpNIRAsp, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tpNIRAsp.Controls.Add(Me.UcNIRAsp1)
        Me.tpNIRAsp.Location = New System.Drawing.Point(4, 26)
        Me.tpNIRAsp.Name = "tpNIRAsp"
        Me.tpNIRAsp.Padding = New System.Windows.Forms.Padding(3)
        Me.tpNIRAsp.Size = New System.Drawing.Size(1000, 585)
        Me.tpNIRAsp.TabIndex = 29
        Me.tpNIRAsp.Text = "План научной деятельности"
        Me.tpNIRAsp.UseVisualStyleBackColor = True
        '
        'UcNIRAsp1
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.UcNIRAsp1, DevExpress.Utils.DefaultBoolean.[Default])
        Me.UcNIRAsp1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcNIRAsp1.Location = New System.Drawing.Point(3, 3)
        Me.UcNIRAsp1.Name = "UcNIRAsp1"
        Me.UcNIRAsp1.Size = New System.Drawing.Size(994, 579)
        Me.UcNIRAsp1.TabIndex = 0
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 28)
        '
        'RepositoryItemLookUpEditDolg
        '
        Me.RepositoryItemLookUpEditDolg.Appearance.Options.UseTextOptions = True
        Me.RepositoryItemLookUpEditDolg.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.RepositoryItemLookUpEditDolg.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Ellipsis)})
        Me.RepositoryItemLookUpEditDolg.Name = "RepositoryItemLookUpEditDolg"
        Me.RepositoryItemLookUpEditDolg.NullText = ""
        '
        'BarManager1
        '
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.MaxItemId = 0
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1008, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 706)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1008, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 706)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1008, 0)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 706)
        '
        'Bar1
        '
        Me.Bar1.BarName = "Main menu"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
    End Sub

#End Region

End Class
