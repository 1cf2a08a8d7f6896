Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraCharts

Imports FastReport
Imports FastReport.Data
Imports FastReport.Dialog

Partial Class frnMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart17()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frnMain))
        Me.TextEdit1.Properties.Appearance.Options.UseTextOptions = True
        Me.TextEdit1.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.TextEdit1.Properties.AutoHeight = False
        Me.TextEdit1.Properties.Mask.EditMask = "\d{1,2}"
        Me.TextEdit1.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.TextEdit1.Properties.MaxLength = 2
        Me.TextEdit1.Properties.ValidateOnEnterKey = True
        Me.TextEdit1.Size = New System.Drawing.Size(51, 23)
        Me.TextEdit1.TabIndex = 215
        Me.TextEdit1.ToolTip = "Чтобы применить значение нажмите Enter"
        '
        'ToolStripButton18
        '
        Me.ToolStripButton18.Image = CType(resources.GetObject("ToolStripButton18.Image"), System.Drawing.Image)
        Me.ToolStripButton18.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton18.Name = "ToolStripButton18"
        Me.ToolStripButton18.Size = New System.Drawing.Size(286, 25)
        Me.ToolStripButton18.Text = "Импортировать информацию из Плана"
        '
        'ToolStripButton19
        '
        Me.ToolStripButton19.Image = CType(resources.GetObject("ToolStripButton19.Image"), System.Drawing.Image)
        Me.ToolStripButton19.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton19.Name = "ToolStripButton19"
        Me.ToolStripButton19.Size = New System.Drawing.Size(274, 25)
        Me.ToolStripButton19.Text = "Экспортировать информацию в План"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 28)
        '
        'ToolStripButton20
        '
        Me.ToolStripButton20.Image = CType(resources.GetObject("ToolStripButton20.Image"), System.Drawing.Image)
        Me.ToolStripButton20.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton20.Name = "ToolStripButton20"
        Me.ToolStripButton20.Size = New System.Drawing.Size(92, 25)
        Me.ToolStripButton20.Text = "Комиссия"
        Me.ToolStripButton20.ToolTipText = "Состав аттестационной комиссии"
        '
        'ToolStripButton21
        '
        Me.ToolStripButton21.Image = CType(resources.GetObject("ToolStripButton21.Image"), System.Drawing.Image)
        Me.ToolStripButton21.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton21.Name = "ToolStripButton21"
        Me.ToolStripButton21.Size = New System.Drawing.Size(92, 25)
        Me.ToolStripButton21.Text = "Протокол"
        Me.ToolStripButton21.ToolTipText = "Протокол заключения аттестационной комиссии"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 28)
        '
        'ToolStripButton22
        '
        Me.ToolStripButton22.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton22.Image = CType(resources.GetObject("ToolStripButton22.Image"), System.Drawing.Image)
        Me.ToolStripButton22.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton22.Name = "ToolStripButton22"
        Me.ToolStripButton22.Size = New System.Drawing.Size(23, 25)
        Me.ToolStripButton22.Text = "ToolStripButton2"
        Me.ToolStripButton22.ToolTipText = "Описание работы с вкладкой Переаттестация"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(6, 28)
        '
        'ToolStripLabel7
        '
        Me.ToolStripLabel7.IsLink = True
        Me.ToolStripLabel7.Name = "ToolStripLabel7"
        Me.ToolStripLabel7.Size = New System.Drawing.Size(127, 25)
        Me.ToolStripLabel7.Text = "Тестовая вкладка"
        Me.ToolStripLabel7.Visible = False
        '
        'ToolStripButton23
        '
        Me.ToolStripButton23.Image = CType(resources.GetObject("ToolStripButton23.Image"), System.Drawing.Image)
        Me.ToolStripButton23.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton23.Name = "ToolStripButton23"
        Me.ToolStripButton23.Size = New System.Drawing.Size(286, 25)
        Me.ToolStripButton23.Text = "Импортировать информацию из Плана"
        '
        'ToolStripButton24
        '
        Me.ToolStripButton24.Image = CType(resources.GetObject("ToolStripButton24.Image"), System.Drawing.Image)
        Me.ToolStripButton24.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton24.Name = "ToolStripButton24"
        Me.ToolStripButton24.Size = New System.Drawing.Size(274, 25)
        Me.ToolStripButton24.Text = "Экспортировать информацию в План"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(6, 28)
        '
        'ToolStripButton25
        '
        Me.ToolStripButton25.Image = CType(resources.GetObject("ToolStripButton25.Image"), System.Drawing.Image)
        Me.ToolStripButton25.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton25.Name = "ToolStripButton25"
        Me.ToolStripButton25.Size = New System.Drawing.Size(92, 25)
        Me.ToolStripButton25.Text = "Комиссия"
        Me.ToolStripButton25.ToolTipText = "Состав аттестационной комиссии"
        '
        'ToolStripButton26
        '
        Me.ToolStripButton26.Image = CType(resources.GetObject("ToolStripButton26.Image"), System.Drawing.Image)
        Me.ToolStripButton26.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton26.Name = "ToolStripButton26"
        Me.ToolStripButton26.Size = New System.Drawing.Size(92, 25)
        Me.ToolStripButton26.Text = "Протокол"
        Me.ToolStripButton26.ToolTipText = "Протокол заключения аттестационной комиссии"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(6, 28)
        '
        'ToolStripButton27
        '
        Me.ToolStripButton27.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton27.Image = CType(resources.GetObject("ToolStripButton27.Image"), System.Drawing.Image)
        Me.ToolStripButton27.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton27.Name = "ToolStripButton27"
        Me.ToolStripButton27.Size = New System.Drawing.Size(23, 25)
        Me.ToolStripButton27.Text = "ToolStripButton2"
        Me.ToolStripButton27.ToolTipText = "Описание работы с вкладкой Переаттестация"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(6, 28)
        '
        'ToolStripLabel8
        '
        Me.ToolStripLabel8.IsLink = True
        Me.ToolStripLabel8.Name = "ToolStripLabel8"
        Me.ToolStripLabel8.Size = New System.Drawing.Size(127, 25)
        Me.ToolStripLabel8.Text = "Тестовая вкладка"
        Me.ToolStripLabel8.Visible = False
        '
        'ToolStripButton28
        '
        Me.ToolStripButton28.Image = CType(resources.GetObject("ToolStripButton28.Image"), System.Drawing.Image)
        Me.ToolStripButton28.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton28.Name = "ToolStripButton28"
        Me.ToolStripButton28.Size = New System.Drawing.Size(427, 22)
        Me.ToolStripButton28.Text = "Скрыть дисциплины/практики/ГИА без часов практической подготовки"
        '
        'ToolStripButton29
        '
        Me.ToolStripButton29.Image = CType(resources.GetObject("ToolStripButton29.Image"), System.Drawing.Image)
        Me.ToolStripButton29.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton29.Name = "ToolStripButton29"
        Me.ToolStripButton29.Size = New System.Drawing.Size(427, 22)
        Me.ToolStripButton29.Text = "Скрыть дисциплины/практики/ГИА без часов практической подготовки"
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.Caption = "Преобразовать согласно ФГОС-5"
        Me.BarButtonItem3.Id = 138
        Me.BarButtonItem3.ImageOptions.Image = CType(resources.GetObject("BarButtonItem3.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'Bar4
        '
        Me.Bar4.BarName = "Custom 3"
        Me.Bar4.DockCol = 0
        Me.Bar4.DockRow = 0
        Me.Bar4.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar4.OptionsBar.AllowQuickCustomization = False
        Me.Bar4.OptionsBar.DrawDragBorder = False
        Me.Bar4.OptionsBar.UseWholeRow = True
        Me.Bar4.Text = "Custom 3"
        Me.Bar4.Visible = False
        '
        'bbiCheckTracks
        '
        Me.bbiCheckTracks.Caption = "Проверить реализацию треков"
        Me.bbiCheckTracks.Id = 37
        Me.bbiCheckTracks.ImageOptions.Image = CType(resources.GetObject("bbiCheckTracks.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiCheckTracks.Name = "bbiCheckTracks"
        Me.bbiCheckTracks.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'bbiPlanForTrack
        '
        Me.bbiPlanForTrack.Caption = "Сформировать план для выбранного трека"
        Me.bbiPlanForTrack.Id = 38
        Me.bbiPlanForTrack.ImageOptions.Image = CType(resources.GetObject("bbiPlanForTrack.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiPlanForTrack.Name = "bbiPlanForTrack"
        Me.bbiPlanForTrack.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'bbiShowDiscs
        '
        Me.bbiShowDiscs.Caption = "Показать дисциплины, закрепленные за треками"
        Me.bbiShowDiscs.Id = 43
        Me.bbiShowDiscs.ImageOptions.Image = CType(resources.GetObject("bbiShowDiscs.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiShowDiscs.Name = "bbiShowDiscs"
        Me.bbiShowDiscs.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'bbiExportToExcel
        '
        Me.bbiExportToExcel.Caption = "Экспорт в Excel"
        Me.bbiExportToExcel.Id = 44
        Me.bbiExportToExcel.ImageOptions.Image = CType(resources.GetObject("bbiExportToExcel.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiExportToExcel.Name = "bbiExportToExcel"
        Me.bbiExportToExcel.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.bbiExportToExcel.Visibility = DevExpress.XtraBars.BarItemVisibility.OnlyInCustomizing
        '
        'BarDockControl12
        '
        Me.BarDockControl12.CausesValidation = False
        Me.BarDockControl12.Dock = System.Windows.Forms.DockStyle.Right
        Me.BarDockControl12.Location = New System.Drawing.Point(1008, 69)
        Me.BarDockControl12.Manager = Nothing
        Me.BarDockControl12.Size = New System.Drawing.Size(0, 637)
        '
        'Bar6
        '
        Me.Bar6.BarName = "Custom 3"
        Me.Bar6.DockCol = 0
        Me.Bar6.DockRow = 0
        Me.Bar6.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar6.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbiCheckTracks), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiPlanForTrack), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiShowDiscs), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiExportToExcel)})
        Me.Bar6.OptionsBar.AllowQuickCustomization = False
        Me.Bar6.OptionsBar.DrawDragBorder = False
        Me.Bar6.OptionsBar.UseWholeRow = True
        Me.Bar6.Text = "Custom 3"
        Me.Bar6.Visible = False
        '
        'TextEdit2
        '
        Me.TextEdit2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEdit2.EditValue = ""
        Me.TextEdit2.EnterMoveNextControl = True
        Me.TextEdit2.Location = New System.Drawing.Point(498, 1)
        Me.TextEdit2.Name = "TextEdit2"
        Me.TextEdit2.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextEdit2.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextEdit2.Properties.Appearance.Options.UseBackColor = True
        Me.TextEdit2.Properties.Appearance.Options.UseFont = True
        Me.TextEdit2.Properties.Appearance.Options.UseTextOptions = True
        Me.TextEdit2.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.TextEdit2.Properties.AutoHeight = False
        Me.TextEdit2.Properties.Mask.EditMask = "\d{0,3}"
        Me.TextEdit2.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.TextEdit2.Properties.MaxLength = 3
        Me.TextEdit2.Properties.ValidateOnEnterKey = True
        Me.TextEdit2.Size = New System.Drawing.Size(51, 23)
        Me.TextEdit2.TabIndex = 278
        '
        'TextEdit3
        '
        Me.TextEdit3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEdit3.EditValue = ""
        Me.TextEdit3.EnterMoveNextControl = True
        Me.TextEdit3.Location = New System.Drawing.Point(498, 1)
        Me.TextEdit3.Name = "TextEdit3"
        Me.TextEdit3.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextEdit3.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextEdit3.Properties.Appearance.Options.UseBackColor = True
        Me.TextEdit3.Properties.Appearance.Options.UseFont = True
        Me.TextEdit3.Properties.Appearance.Options.UseTextOptions = True
        Me.TextEdit3.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.TextEdit3.Properties.AutoHeight = False
        Me.TextEdit3.Properties.Mask.EditMask = "\d{0,3}"
        Me.TextEdit3.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.TextEdit3.Properties.MaxLength = 3
        Me.TextEdit3.Properties.ValidateOnEnterKey = True
        Me.TextEdit3.Size = New System.Drawing.Size(51, 23)
        Me.TextEdit3.TabIndex = 278
        '
        'TextEdit4
        '
        Me.TextEdit4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEdit4.EditValue = ""
        Me.TextEdit4.EnterMoveNextControl = True
        Me.TextEdit4.Location = New System.Drawing.Point(495, 0)
        Me.TextEdit4.Name = "TextEdit4"
        Me.TextEdit4.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextEdit4.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextEdit4.Properties.Appearance.Options.UseBackColor = True
        Me.TextEdit4.Properties.Appearance.Options.UseFont = True
        Me.TextEdit4.Properties.Appearance.Options.UseTextOptions = True
        Me.TextEdit4.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.TextEdit4.Properties.AutoHeight = False
        Me.TextEdit4.Properties.Mask.EditMask = "\d{0,3}"
        Me.TextEdit4.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.TextEdit4.Properties.MaxLength = 3
        Me.TextEdit4.Properties.ValidateOnEnterKey = True
        Me.TextEdit4.Size = New System.Drawing.Size(51, 23)
        Me.TextEdit4.TabIndex = 279
        '
        'frnMain
        '
        DefaultToolTipController1.SetAllowHtmlText(Me, DevExpress.Utils.DefaultBoolean.[Default])
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.flpNews)
        Me.Controls.Add(Me.pPrint)
        Me.Controls.Add(Me.TabMain)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.BarDockControl12)
        Me.Controls.Add(Me.BarDockControl7)
        Me.Controls.Add(Me.BarDockControl8)
        Me.Controls.Add(Me.BarDockControl6)
        Me.Controls.Add(Me.BarDockControl5)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Controls.Add(Me.BarDockControl19)
        Me.Controls.Add(Me.BarDockControl20)
        Me.Controls.Add(Me.BarDockControl18)
        Me.Controls.Add(Me.BarDockControl17)
        Me.Controls.Add(Me.BarDockControl3)
        Me.Controls.Add(Me.BarDockControl4)
        Me.Controls.Add(Me.BarDockControl2)
        Me.Controls.Add(Me.BarDockControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frnMain"
        Me.Text = "Form1"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.gvSpecDisc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.memoSpecFKName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcSpec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvSpec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemImageEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridDistr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rimeDName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEditKafNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEditDays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlPractices, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridPractices, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rimeName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEditVidPr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridObject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlCmpt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridCompetence, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEditVD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemRichTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEditVD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEditBlock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEditVP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsSelectChkEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pPrint.ResumeLayout(False)
        Me.pPrint.PerformLayout()
        Me.menuComment.ResumeLayout(False)
        Me.StatusBar.ResumeLayout(False)
        Me.StatusBar.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.DSPlanMod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManagerMainMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemRadioGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemHyperLinkEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemHyperLinkEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemRadioGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemHyperLinkEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoExEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemHyperLinkEdit4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemRadioGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpNote.ResumeLayout(False)
        Me.tpKaf.ResumeLayout(False)
        Me.tpNorms.ResumeLayout(False)
        Me.GroupBoxELNENO.ResumeLayout(False)
        Me.GroupBoxELNENO.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.GridControlVZAtt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridVZAtt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEditTypeVZ, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbNorms_Ctrl.ResumeLayout(False)
        CType(Me.speNorm_HInZachO.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.speNorm_HInZach.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.speNorm_HInEx.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbNorms_Hours.ResumeLayout(False)
        Me.gbNorms_Hours.PerformLayout()
        CType(Me.NumericUpDownDay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbNorms_ZET.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pMaxKontHours.ResumeLayout(False)
        CType(Me.txtNorm_MaxKontInWeekEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pHinZET.ResumeLayout(False)
        CType(Me.txtNorm_HInZETEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pMinKontHours.ResumeLayout(False)
        CType(Me.txtNorm_MinKontInWeekEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pHinW_Ex.ResumeLayout(False)
        CType(Me.txtNorm_HInWeekExEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pHinW_TO.ResumeLayout(False)
        CType(Me.txtNorm_HInWeekEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pMinAudHours.ResumeLayout(False)
        CType(Me.txtNorm_MinAudInWeekEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pMaxAudHours.ResumeLayout(False)
        CType(Me.txtNorm_MaxAudInWeekEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDC.ResumeLayout(False)
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
        CType(Me.chbOptionViewDiagramm.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbViewDiagramm.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPivotTbl.ResumeLayout(False)
        Me.tpCourse.ResumeLayout(False)
        Me.tpSpec.ResumeLayout(False)
        Me.SplitSpec.Panel1.ResumeLayout(False)
        Me.SplitSpec.Panel1.PerformLayout()
        Me.SplitSpec.Panel2.ResumeLayout(False)
        Me.SplitSpec.Panel2.PerformLayout()
        CType(Me.SplitSpec, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitSpec.ResumeLayout(False)
        Me.tsSpec.ResumeLayout(False)
        Me.tsSpec.PerformLayout()
        CType(Me.gcSpecComis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvSpecComis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsSpecComis.ResumeLayout(False)
        Me.tsSpecComis.PerformLayout()
        Me.tpIGA.ResumeLayout(False)
        Me.TabIGA.ResumeLayout(False)
        Me.tpIGA_GAK.ResumeLayout(False)
        Me.tpIGA_GEK.ResumeLayout(False)
        Me.tpIGA_VEx.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.lookРукНаучПрог.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsIGA.ResumeLayout(False)
        Me.tsIGA.PerformLayout()
        Me.tpPractices.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.tpKP.ResumeLayout(False)
        CType(Me.gcKP_KR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvKP_KR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEditParent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEditKP_KR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEditKP_KR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEditKafN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpCompetence.ResumeLayout(False)
        Me.tabCmpt.ResumeLayout(False)
        Me.tabpCmptMng.ResumeLayout(False)
        CType(Me.tlCmptList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.memoSpecInd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.memoCriteria, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.memoNote, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemRichTextEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsCompList.ResumeLayout(False)
        Me.tsCompList.PerformLayout()
        Me.tabpCmptDisc.ResumeLayout(False)
        Me.tabpCmptPS.ResumeLayout(False)
        Me.tabpPSCmpt.ResumeLayout(False)
        Me.tabpOrgRequire.ResumeLayout(False)
        Me.tabpWishesOfGraduates.ResumeLayout(False)
        Me.tpNewPlan.ResumeLayout(False)
        Me.flpNews.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.tpGYP.ResumeLayout(False)
        Me.SplitContainerGYP.Panel1.ResumeLayout(False)
        Me.SplitContainerGYP.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerGYP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerGYP.ResumeLayout(False)
        Me.SplitContainerGYP3.Panel1.ResumeLayout(False)
        Me.SplitContainerGYP3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerGYP3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerGYP3.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.GroupBoxVisibleCourseGYP.ResumeLayout(False)
        Me.GroupBoxVisibleCourseGYP.PerformLayout()
        Me.GroupBoxIMestersBegins.ResumeLayout(False)
        Me.GroupBoxIMestersBegins.PerformLayout()
        Me.GroupBoxDateGYP.ResumeLayout(False)
        CType(Me.StartImDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartImDateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EndImDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EndImDateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupPultSem.ResumeLayout(False)
        Me.tsGYPNav.ResumeLayout(False)
        Me.tsGYPNav.PerformLayout()
        Me.tsGYPSym.ResumeLayout(False)
        Me.tsGYPSym.PerformLayout()
        Me.tsGYPmain.ResumeLayout(False)
        Me.tsGYPmain.PerformLayout()
        Me.SplitContainerGYP2.Panel1.ResumeLayout(False)
        Me.SplitContainerGYP2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerGYP2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerGYP2.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.grbGYPWeeksOrDays.ResumeLayout(False)
        Me.grbGYPWeeksOrDays.PerformLayout()
        Me.tpTitle.ResumeLayout(False)
        Me.tpTitle.PerformLayout()
        Me.tlpTitle.ResumeLayout(False)
        CType(Me.tListPS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelMilmenu.ResumeLayout(False)
        Me.panelMilmenu.PerformLayout()
        Me.PanelInfo.ResumeLayout(False)
        Me.PanelInfo.PerformLayout()
        Me.PanelYears.ResumeLayout(False)
        Me.PanelYears.PerformLayout()
        CType(Me.txtUchYearEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtYearBeginEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FormTypeEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpecCodeEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProgramEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelVDmenu.ResumeLayout(False)
        Me.panelVDmenu.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        CType(Me.txtEduTypeNew.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbSOOProfile.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BaseEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pStatus.ResumeLayout(False)
        Me.pStatus.PerformLayout()
        CType(Me.imcmbStatus.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lookMainInstitute.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFIO.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CodeKafEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mKafedraEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InstituteNameEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FacultyEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel10.ResumeLayout(False)
        Me.GroupBoxOST.ResumeLayout(False)
        Me.GroupBoxOST.PerformLayout()
        CType(Me.txtOSTRegNumEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OSTDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OSTDateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxOdobreno.ResumeLayout(False)
        Me.GroupBoxOdobreno.PerformLayout()
        CType(Me.RatifChangeDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RatifChangeDateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRatifProtokolChangeEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRatif.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRatifProtokolEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RatifDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RatifDateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcVD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvVD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEditNameVD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxTitleSigns.ResumeLayout(False)
        CType(Me.GridControlSigns, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridSigns, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEditDolgn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEditFIO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEditZvan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelPSmenu.ResumeLayout(False)
        Me.panelPSmenu.PerformLayout()
        Me.GroupBoxQualifSO.ResumeLayout(False)
        Me.GroupBoxQualifSO.PerformLayout()
        CType(Me.QualifEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pRequisite.ResumeLayout(False)
        CType(Me.mSpecNameEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pTitMilitary.ResumeLayout(False)
        CType(Me.meMilSpecialisation.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.meMilSpec.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.meMilPrednaz.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabMain.ResumeLayout(False)
        Me.tpPerezachet.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        CType(Me.txtKontRItogo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReduceGridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewReduce, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel8.ResumeLayout(False)
        CType(Me.mInfoPereattEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsReduce.ResumeLayout(False)
        Me.tsReduce.PerformLayout()
        Me.tpPrPreparing.ResumeLayout(False)
        Me.tpAuds.ResumeLayout(False)
        Me.tpOPStructure.ResumeLayout(False)
        Me.tpNIRAsp.ResumeLayout(False)
        CType(Me.RepositoryItemLookUpEditDolg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenuTabs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManagerTabs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.SpinEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.DateEdit1.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        CType(Me.DateEdit2.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox12.ResumeLayout(False)
        CType(Me.DateEdit3.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEdit3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox14.ResumeLayout(False)
        CType(Me.DateEdit4.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEdit4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mrgView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinEdit3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
