<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucListDisc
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucListDisc))
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.tsbSlctAll = New System.Windows.Forms.ToolStripButton()
        Me.tsbSlctVar = New System.Windows.Forms.ToolStripButton()
        Me.tsbRemAll = New System.Windows.Forms.ToolStripButton()
        Me.tsbInverSlct = New System.Windows.Forms.ToolStripButton()
        Me.tList = New DevExpress.XtraTreeList.TreeList()
        Me.IDCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.IDParentCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.IDBlockCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TypeObjCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.LevelNumCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.IsSelectCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.IndexCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.NameCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.ZETCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.HoursCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.KafCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.PNumberCol = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem5 = New DevExpress.XtraBars.BarButtonItem()
        Me.ToolStrip3.SuspendLayout()
        CType(Me.tList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip3
        '
        Me.ToolStrip3.AutoSize = False
        Me.ToolStrip3.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSlctAll, Me.tsbSlctVar, Me.tsbRemAll, Me.tsbInverSlct})
        Me.ToolStrip3.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(690, 25)
        Me.ToolStrip3.TabIndex = 27
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'tsbSlctAll
        '
        Me.tsbSlctAll.Image = My.Resources.Resources.show
        Me.tsbSlctAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSlctAll.Name = "tsbSlctAll"
        Me.tsbSlctAll.Size = New System.Drawing.Size(95, 22)
        Me.tsbSlctAll.Text = "Выбрать всё"
        Me.tsbSlctAll.ToolTipText = "Выбрать всё"
        '
        'tsbSlctVar
        '
        Me.tsbSlctVar.Image = My.Resources.Resources.showV
        Me.tsbSlctVar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSlctVar.Name = "tsbSlctVar"
        Me.tsbSlctVar.Size = New System.Drawing.Size(183, 22)
        Me.tsbSlctVar.Text = "Выбрать вариативную часть"
        Me.tsbSlctVar.ToolTipText = "Выбрать вариативную часть"
        '
        'tsbRemAll
        '
        Me.tsbRemAll.Image = My.Resources.Resources.hide
        Me.tsbRemAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRemAll.Name = "tsbRemAll"
        Me.tsbRemAll.Size = New System.Drawing.Size(80, 22)
        Me.tsbRemAll.Text = "Снять всё"
        Me.tsbRemAll.ToolTipText = "Снять всё"
        '
        'tsbInverSlct
        '
        Me.tsbInverSlct.Image = CType(resources.GetObject("tsbInverSlct.Image"), System.Drawing.Image)
        Me.tsbInverSlct.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbInverSlct.Name = "tsbInverSlct"
        Me.tsbInverSlct.Size = New System.Drawing.Size(111, 22)
        Me.tsbInverSlct.Text = "Инвертировать"
        Me.tsbInverSlct.ToolTipText = "Инвертировать выделение"
        '
        'tList
        '
        Me.tList.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.IDCol, Me.IDParentCol, Me.IDBlockCol, Me.TypeObjCol, Me.LevelNumCol, Me.IsSelectCol, Me.IndexCol, Me.NameCol, Me.ZETCol, Me.HoursCol, Me.KafCol, Me.PNumberCol})
        Me.tList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tList.Location = New System.Drawing.Point(0, 25)
        Me.tList.Name = "tList"
        Me.tList.OptionsView.ShowCheckBoxes = True
        Me.tList.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit1})
        Me.tList.Size = New System.Drawing.Size(690, 485)
        Me.tList.TabIndex = 33
        Me.tList.ToolTipController = Me.ToolTipController1
        Me.tList.TreeLevelWidth = 20
        '
        'IDCol
        '
        Me.IDCol.Caption = "Код"
        Me.IDCol.FieldName = "Код"
        Me.IDCol.Name = "IDCol"
        '
        'IDParentCol
        '
        Me.IDParentCol.Caption = "КодРодителя"
        Me.IDParentCol.FieldName = "КодРодителя"
        Me.IDParentCol.Name = "IDParentCol"
        '
        'IDBlockCol
        '
        Me.IDBlockCol.Caption = "КодБлока"
        Me.IDBlockCol.FieldName = "КодБлока"
        Me.IDBlockCol.Name = "IDBlockCol"
        '
        'TypeObjCol
        '
        Me.TypeObjCol.Caption = "ТипОбъекта"
        Me.TypeObjCol.FieldName = "ТипОбъекта"
        Me.TypeObjCol.Name = "TypeObjCol"
        '
        'LevelNumCol
        '
        Me.LevelNumCol.Caption = "УровеньВложения"
        Me.LevelNumCol.FieldName = "УровеньВложения"
        Me.LevelNumCol.Name = "LevelNumCol"
        '
        'IsSelectCol
        '
        Me.IsSelectCol.AppearanceCell.Options.UseTextOptions = True
        Me.IsSelectCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.IsSelectCol.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.IsSelectCol.AppearanceHeader.Options.UseFont = True
        Me.IsSelectCol.AppearanceHeader.Options.UseTextOptions = True
        Me.IsSelectCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.IsSelectCol.Caption = "-"
        Me.IsSelectCol.ColumnEdit = Me.RepositoryItemCheckEdit1
        Me.IsSelectCol.FieldName = "СчитатьВПлане"
        Me.IsSelectCol.Name = "IsSelectCol"
        Me.IsSelectCol.OptionsColumn.FixedWidth = True
        Me.IsSelectCol.Width = 40
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.Appearance.Options.UseTextOptions = True
        Me.RepositoryItemCheckEdit1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        Me.RepositoryItemCheckEdit1.RadioGroupIndex = 1
        '
        'IndexCol
        '
        Me.IndexCol.AppearanceHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.IndexCol.AppearanceHeader.Options.UseFont = True
        Me.IndexCol.AppearanceHeader.Options.UseTextOptions = True
        Me.IndexCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.IndexCol.Caption = "Индекс"
        Me.IndexCol.FieldName = "ДисциплинаКод"
        Me.IndexCol.MinWidth = 70
        Me.IndexCol.Name = "IndexCol"
        Me.IndexCol.OptionsColumn.AllowEdit = False
        Me.IndexCol.OptionsColumn.FixedWidth = True
        Me.IndexCol.Visible = True
        Me.IndexCol.VisibleIndex = 0
        Me.IndexCol.Width = 120
        '
        'NameCol
        '
        Me.NameCol.AppearanceHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.NameCol.AppearanceHeader.Options.UseFont = True
        Me.NameCol.AppearanceHeader.Options.UseTextOptions = True
        Me.NameCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.NameCol.Caption = "Название"
        Me.NameCol.FieldName = "Дисциплина"
        Me.NameCol.Name = "NameCol"
        Me.NameCol.OptionsColumn.AllowEdit = False
        Me.NameCol.Visible = True
        Me.NameCol.VisibleIndex = 1
        Me.NameCol.Width = 580
        '
        'ZETCol
        '
        Me.ZETCol.AppearanceCell.Options.UseTextOptions = True
        Me.ZETCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ZETCol.AppearanceHeader.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ZETCol.AppearanceHeader.Options.UseFont = True
        Me.ZETCol.AppearanceHeader.Options.UseTextOptions = True
        Me.ZETCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ZETCol.Caption = "з.е."
        Me.ZETCol.FieldName = "ЗЕТФакт"
        Me.ZETCol.Name = "ZETCol"
        Me.ZETCol.OptionsColumn.FixedWidth = True
        Me.ZETCol.Visible = True
        Me.ZETCol.VisibleIndex = 2
        Me.ZETCol.Width = 30
        '
        'HoursCol
        '
        Me.HoursCol.AppearanceCell.Options.UseTextOptions = True
        Me.HoursCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.HoursCol.AppearanceHeader.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.HoursCol.AppearanceHeader.Options.UseFont = True
        Me.HoursCol.AppearanceHeader.Options.UseTextOptions = True
        Me.HoursCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.HoursCol.Caption = "Часов"
        Me.HoursCol.FieldName = "ЧасовПоПлану"
        Me.HoursCol.Name = "HoursCol"
        Me.HoursCol.OptionsColumn.FixedWidth = True
        Me.HoursCol.Visible = True
        Me.HoursCol.VisibleIndex = 3
        Me.HoursCol.Width = 40
        '
        'KafCol
        '
        Me.KafCol.AppearanceCell.Options.UseTextOptions = True
        Me.KafCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.KafCol.AppearanceHeader.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.KafCol.AppearanceHeader.Options.UseFont = True
        Me.KafCol.AppearanceHeader.Options.UseTextOptions = True
        Me.KafCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.KafCol.Caption = "Каф"
        Me.KafCol.FieldName = "Каф"
        Me.KafCol.Name = "KafCol"
        Me.KafCol.OptionsColumn.FixedWidth = True
        Me.KafCol.Visible = True
        Me.KafCol.VisibleIndex = 4
        Me.KafCol.Width = 30
        '
        'PNumberCol
        '
        Me.PNumberCol.Caption = "Порядок"
        Me.PNumberCol.FieldName = "Порядок"
        Me.PNumberCol.Name = "PNumberCol"
        Me.PNumberCol.SortOrder = System.Windows.Forms.SortOrder.Ascending
        '
        'BarManager1
        '
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem3, Me.BarButtonItem4, Me.BarButtonItem5})
        Me.BarManager1.MaxItemId = 6
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(690, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 510)
        Me.barDockControlBottom.Size = New System.Drawing.Size(690, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 510)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(690, 0)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 510)
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.Caption = "Выбрать всё"
        Me.BarButtonItem3.Id = 3
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'BarButtonItem4
        '
        Me.BarButtonItem4.Caption = "Снять всё"
        Me.BarButtonItem4.Id = 4
        Me.BarButtonItem4.Name = "BarButtonItem4"
        '
        'BarButtonItem5
        '
        Me.BarButtonItem5.Caption = "Инвертировать"
        Me.BarButtonItem5.Id = 5
        Me.BarButtonItem5.Name = "BarButtonItem5"
        '
        'ucListDisc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tList)
        Me.Controls.Add(Me.ToolStrip3)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "ucListDisc"
        Me.Size = New System.Drawing.Size(690, 510)
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        CType(Me.tList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbSlctAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbRemAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbInverSlct As System.Windows.Forms.ToolStripButton
    Friend WithEvents tList As DevExpress.XtraTreeList.TreeList
    Friend WithEvents IDCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents IDParentCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents LevelNumCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents IsSelectCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents IndexCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents NameCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents IDBlockCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TypeObjCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents ZETCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents HoursCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents KafCol As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents BarButtonItem3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem4 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem5 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents tsbSlctVar As System.Windows.Forms.ToolStripButton
    Friend WithEvents PNumberCol As DevExpress.XtraTreeList.Columns.TreeListColumn

End Class
