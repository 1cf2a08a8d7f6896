<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrPreparingHours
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrPreparingHours))
        Me.bOK = New System.Windows.Forms.Button()
        Me.bCancel = New System.Windows.Forms.Button()
        Me.GroupBoxDisc = New System.Windows.Forms.GroupBox()
        Me.rbtFixedHoursPrPrepDisc = New System.Windows.Forms.RadioButton()
        Me.rbtPercentPrPrepDisc = New System.Windows.Forms.RadioButton()
        Me.GridControlDiscPrPreparing = New DevExpress.XtraGrid.GridControl()
        Me.GridDiscPrPreparing = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.richSelectEdit = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.rispPercentEdit = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.GridColumn10 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.chkIsDiscHasPK = New DevExpress.XtraEditors.CheckEdit()
        Me.GroupBoxPract = New System.Windows.Forms.GroupBox()
        Me.rbtFixedHoursPrPrepPract = New System.Windows.Forms.RadioButton()
        Me.rbtPercentPrPrepPract = New System.Windows.Forms.RadioButton()
        Me.GridControlPractPrPreparing = New DevExpress.XtraGrid.GridControl()
        Me.GridPractPrPreparing = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn4 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.GridColumn5 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn6 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemSpinEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.GridColumn11 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.chkIsPractHasPK = New DevExpress.XtraEditors.CheckEdit()
        Me.GroupBoxGIA = New System.Windows.Forms.GroupBox()
        Me.rbtFixedHoursPrPrepGIA = New System.Windows.Forms.RadioButton()
        Me.rbtPercentPrPrepGIA = New System.Windows.Forms.RadioButton()
        Me.GridControlGIAPrPreparing = New DevExpress.XtraGrid.GridControl()
        Me.GridGIAPrPreparing = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn7 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.GridColumn8 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn9 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemSpinEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.GridColumn12 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.chkIsGIAHasPK = New DevExpress.XtraEditors.CheckEdit()
        Me.GroupBoxNIR = New System.Windows.Forms.GroupBox()
        Me.rbtFixedHoursNIRPrepPract = New System.Windows.Forms.RadioButton()
        Me.rbtPercentPrPrepNIR = New System.Windows.Forms.RadioButton()
        Me.GridControlNIRPrPreparing = New DevExpress.XtraGrid.GridControl()
        Me.GridNIRPrPreparing = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn13 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.GridColumn14 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn15 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemSpinEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.GridColumn16 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.chkIsNIRHasPK = New DevExpress.XtraEditors.CheckEdit()
        Me.chkRoundToInt = New DevExpress.XtraEditors.CheckEdit()
        Me.GroupBoxDisc.SuspendLayout()
        CType(Me.GridControlDiscPrPreparing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridDiscPrPreparing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.richSelectEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rispPercentEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsDiscHasPK.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxPract.SuspendLayout()
        CType(Me.GridControlPractPrPreparing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridPractPrPreparing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsPractHasPK.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxGIA.SuspendLayout()
        CType(Me.GridControlGIAPrPreparing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridGIAPrPreparing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemSpinEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsGIAHasPK.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxNIR.SuspendLayout()
        CType(Me.GridControlNIRPrPreparing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridNIRPrPreparing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemSpinEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsNIRHasPK.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkRoundToInt.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bOK
        '
        Me.bOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.bOK.Location = New System.Drawing.Point(547, 547)
        Me.bOK.Name = "bOK"
        Me.bOK.Size = New System.Drawing.Size(75, 25)
        Me.bOK.TabIndex = 7
        Me.bOK.Text = "ОК"
        Me.bOK.UseVisualStyleBackColor = True
        '
        'bCancel
        '
        Me.bCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bCancel.Location = New System.Drawing.Point(628, 547)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(75, 25)
        Me.bCancel.TabIndex = 6
        Me.bCancel.Text = "Отмена"
        Me.bCancel.UseVisualStyleBackColor = True
        '
        'GroupBoxDisc
        '
        Me.GroupBoxDisc.Controls.Add(Me.rbtFixedHoursPrPrepDisc)
        Me.GroupBoxDisc.Controls.Add(Me.rbtPercentPrPrepDisc)
        Me.GroupBoxDisc.Controls.Add(Me.GridControlDiscPrPreparing)
        Me.GroupBoxDisc.Controls.Add(Me.chkIsDiscHasPK)
        Me.GroupBoxDisc.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBoxDisc.Location = New System.Drawing.Point(4, 4)
        Me.GroupBoxDisc.Name = "GroupBoxDisc"
        Me.GroupBoxDisc.Size = New System.Drawing.Size(350, 266)
        Me.GroupBoxDisc.TabIndex = 12
        Me.GroupBoxDisc.TabStop = False
        Me.GroupBoxDisc.Text = "Дисциплины"
        '
        'rbtFixedHoursPrPrepDisc
        '
        Me.rbtFixedHoursPrPrepDisc.AutoSize = True
        Me.rbtFixedHoursPrPrepDisc.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtFixedHoursPrPrepDisc.Location = New System.Drawing.Point(8, 67)
        Me.rbtFixedHoursPrPrepDisc.Name = "rbtFixedHoursPrPrepDisc"
        Me.rbtFixedHoursPrPrepDisc.Size = New System.Drawing.Size(248, 18)
        Me.rbtFixedHoursPrPrepDisc.TabIndex = 16
        Me.rbtFixedHoursPrPrepDisc.Text = "Выделять фиксированное число часов"
        Me.rbtFixedHoursPrPrepDisc.UseVisualStyleBackColor = True
        '
        'rbtPercentPrPrepDisc
        '
        Me.rbtPercentPrPrepDisc.AutoSize = True
        Me.rbtPercentPrPrepDisc.Checked = True
        Me.rbtPercentPrPrepDisc.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtPercentPrPrepDisc.Location = New System.Drawing.Point(8, 45)
        Me.rbtPercentPrPrepDisc.Name = "rbtPercentPrPrepDisc"
        Me.rbtPercentPrPrepDisc.Size = New System.Drawing.Size(149, 18)
        Me.rbtPercentPrPrepDisc.TabIndex = 15
        Me.rbtPercentPrPrepDisc.TabStop = True
        Me.rbtPercentPrPrepDisc.Text = "Выделять % от часов"
        Me.rbtPercentPrPrepDisc.UseVisualStyleBackColor = True
        '
        'GridControlDiscPrPreparing
        '
        Me.GridControlDiscPrPreparing.Location = New System.Drawing.Point(8, 90)
        Me.GridControlDiscPrPreparing.MainView = Me.GridDiscPrPreparing
        Me.GridControlDiscPrPreparing.Name = "GridControlDiscPrPreparing"
        Me.GridControlDiscPrPreparing.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.richSelectEdit, Me.rispPercentEdit})
        Me.GridControlDiscPrPreparing.Size = New System.Drawing.Size(336, 172)
        Me.GridControlDiscPrPreparing.TabIndex = 14
        Me.GridControlDiscPrPreparing.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridDiscPrPreparing})
        '
        'GridDiscPrPreparing
        '
        Me.GridDiscPrPreparing.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.GridDiscPrPreparing.Appearance.FocusedCell.Options.UseBackColor = True
        Me.GridDiscPrPreparing.Appearance.FocusedRow.BackColor = System.Drawing.Color.White
        Me.GridDiscPrPreparing.Appearance.FocusedRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GridDiscPrPreparing.Appearance.FocusedRow.Options.UseBackColor = True
        Me.GridDiscPrPreparing.Appearance.FocusedRow.Options.UseBorderColor = True
        Me.GridDiscPrPreparing.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridDiscPrPreparing.Appearance.HeaderPanel.Options.UseFont = True
        Me.GridDiscPrPreparing.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn1, Me.GridColumn2, Me.GridColumn3, Me.GridColumn10})
        Me.GridDiscPrPreparing.GridControl = Me.GridControlDiscPrPreparing
        Me.GridDiscPrPreparing.Name = "GridDiscPrPreparing"
        Me.GridDiscPrPreparing.OptionsView.ShowGroupPanel = False
        '
        'GridColumn1
        '
        Me.GridColumn1.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn1.Caption = "-"
        Me.GridColumn1.ColumnEdit = Me.richSelectEdit
        Me.GridColumn1.FieldName = "IsSelect"
        Me.GridColumn1.Name = "GridColumn1"
        Me.GridColumn1.OptionsColumn.FixedWidth = True
        Me.GridColumn1.Visible = True
        Me.GridColumn1.VisibleIndex = 0
        Me.GridColumn1.Width = 25
        '
        'richSelectEdit
        '
        Me.richSelectEdit.AutoHeight = False
        Me.richSelectEdit.Name = "richSelectEdit"
        '
        'GridColumn2
        '
        Me.GridColumn2.Caption = "Вид работ"
        Me.GridColumn2.FieldName = "Name"
        Me.GridColumn2.Name = "GridColumn2"
        Me.GridColumn2.OptionsColumn.AllowEdit = False
        Me.GridColumn2.Visible = True
        Me.GridColumn2.VisibleIndex = 1
        Me.GridColumn2.Width = 180
        '
        'GridColumn3
        '
        Me.GridColumn3.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn3.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn3.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn3.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn3.Caption = "%"
        Me.GridColumn3.ColumnEdit = Me.rispPercentEdit
        Me.GridColumn3.FieldName = "PrPreparingPercent"
        Me.GridColumn3.Name = "GridColumn3"
        Me.GridColumn3.OptionsColumn.FixedWidth = True
        Me.GridColumn3.Visible = True
        Me.GridColumn3.VisibleIndex = 2
        Me.GridColumn3.Width = 50
        '
        'rispPercentEdit
        '
        Me.rispPercentEdit.AutoHeight = False
        Me.rispPercentEdit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.rispPercentEdit.Mask.EditMask = "P0"
        Me.rispPercentEdit.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.rispPercentEdit.Name = "rispPercentEdit"
        '
        'GridColumn10
        '
        Me.GridColumn10.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn10.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn10.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn10.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn10.Caption = "Часы"
        Me.GridColumn10.FieldName = "PrPreparingHours"
        Me.GridColumn10.Name = "GridColumn10"
        Me.GridColumn10.OptionsColumn.FixedWidth = True
        Me.GridColumn10.UnboundType = DevExpress.Data.UnboundColumnType.Decimal
        Me.GridColumn10.Width = 50
        '
        'chkIsDiscHasPK
        '
        Me.chkIsDiscHasPK.Location = New System.Drawing.Point(6, 15)
        Me.chkIsDiscHasPK.Name = "chkIsDiscHasPK"
        Me.chkIsDiscHasPK.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkIsDiscHasPK.Properties.Appearance.Options.UseFont = True
        Me.chkIsDiscHasPK.Properties.Appearance.Options.UseTextOptions = True
        Me.chkIsDiscHasPK.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkIsDiscHasPK.Properties.AutoHeight = False
        Me.chkIsDiscHasPK.Properties.Caption = "только при наличии у дисциплины компетенций ПК"
        Me.chkIsDiscHasPK.Size = New System.Drawing.Size(337, 26)
        Me.chkIsDiscHasPK.TabIndex = 11
        '
        'GroupBoxPract
        '
        Me.GroupBoxPract.Controls.Add(Me.rbtFixedHoursPrPrepPract)
        Me.GroupBoxPract.Controls.Add(Me.rbtPercentPrPrepPract)
        Me.GroupBoxPract.Controls.Add(Me.GridControlPractPrPreparing)
        Me.GroupBoxPract.Controls.Add(Me.chkIsPractHasPK)
        Me.GroupBoxPract.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBoxPract.Location = New System.Drawing.Point(360, 4)
        Me.GroupBoxPract.Name = "GroupBoxPract"
        Me.GroupBoxPract.Size = New System.Drawing.Size(350, 266)
        Me.GroupBoxPract.TabIndex = 13
        Me.GroupBoxPract.TabStop = False
        Me.GroupBoxPract.Text = "Практики"
        '
        'rbtFixedHoursPrPrepPract
        '
        Me.rbtFixedHoursPrPrepPract.AutoSize = True
        Me.rbtFixedHoursPrPrepPract.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtFixedHoursPrPrepPract.Location = New System.Drawing.Point(8, 67)
        Me.rbtFixedHoursPrPrepPract.Name = "rbtFixedHoursPrPrepPract"
        Me.rbtFixedHoursPrPrepPract.Size = New System.Drawing.Size(248, 18)
        Me.rbtFixedHoursPrPrepPract.TabIndex = 18
        Me.rbtFixedHoursPrPrepPract.Text = "Выделять фиксированное число часов"
        Me.rbtFixedHoursPrPrepPract.UseVisualStyleBackColor = True
        '
        'rbtPercentPrPrepPract
        '
        Me.rbtPercentPrPrepPract.AutoSize = True
        Me.rbtPercentPrPrepPract.Checked = True
        Me.rbtPercentPrPrepPract.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtPercentPrPrepPract.Location = New System.Drawing.Point(8, 45)
        Me.rbtPercentPrPrepPract.Name = "rbtPercentPrPrepPract"
        Me.rbtPercentPrPrepPract.Size = New System.Drawing.Size(149, 18)
        Me.rbtPercentPrPrepPract.TabIndex = 17
        Me.rbtPercentPrPrepPract.TabStop = True
        Me.rbtPercentPrPrepPract.Text = "Выделять % от часов"
        Me.rbtPercentPrPrepPract.UseVisualStyleBackColor = True
        '
        'GridControlPractPrPreparing
        '
        Me.GridControlPractPrPreparing.Location = New System.Drawing.Point(8, 90)
        Me.GridControlPractPrPreparing.MainView = Me.GridPractPrPreparing
        Me.GridControlPractPrPreparing.Name = "GridControlPractPrPreparing"
        Me.GridControlPractPrPreparing.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit1, Me.RepositoryItemSpinEdit1})
        Me.GridControlPractPrPreparing.Size = New System.Drawing.Size(336, 172)
        Me.GridControlPractPrPreparing.TabIndex = 14
        Me.GridControlPractPrPreparing.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridPractPrPreparing})
        '
        'GridPractPrPreparing
        '
        Me.GridPractPrPreparing.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.GridPractPrPreparing.Appearance.FocusedCell.Options.UseBackColor = True
        Me.GridPractPrPreparing.Appearance.FocusedRow.BackColor = System.Drawing.Color.White
        Me.GridPractPrPreparing.Appearance.FocusedRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GridPractPrPreparing.Appearance.FocusedRow.Options.UseBackColor = True
        Me.GridPractPrPreparing.Appearance.FocusedRow.Options.UseBorderColor = True
        Me.GridPractPrPreparing.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridPractPrPreparing.Appearance.HeaderPanel.Options.UseFont = True
        Me.GridPractPrPreparing.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn4, Me.GridColumn5, Me.GridColumn6, Me.GridColumn11})
        Me.GridPractPrPreparing.GridControl = Me.GridControlPractPrPreparing
        Me.GridPractPrPreparing.Name = "GridPractPrPreparing"
        Me.GridPractPrPreparing.OptionsView.ShowGroupPanel = False
        '
        'GridColumn4
        '
        Me.GridColumn4.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn4.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn4.Caption = "-"
        Me.GridColumn4.ColumnEdit = Me.RepositoryItemCheckEdit1
        Me.GridColumn4.FieldName = "IsSelect"
        Me.GridColumn4.Name = "GridColumn4"
        Me.GridColumn4.OptionsColumn.FixedWidth = True
        Me.GridColumn4.Visible = True
        Me.GridColumn4.VisibleIndex = 0
        Me.GridColumn4.Width = 25
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'GridColumn5
        '
        Me.GridColumn5.Caption = "Вид работ"
        Me.GridColumn5.FieldName = "Name"
        Me.GridColumn5.Name = "GridColumn5"
        Me.GridColumn5.OptionsColumn.AllowEdit = False
        Me.GridColumn5.Visible = True
        Me.GridColumn5.VisibleIndex = 1
        Me.GridColumn5.Width = 180
        '
        'GridColumn6
        '
        Me.GridColumn6.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn6.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn6.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn6.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn6.Caption = "%"
        Me.GridColumn6.ColumnEdit = Me.RepositoryItemSpinEdit1
        Me.GridColumn6.FieldName = "PrPreparingPercent"
        Me.GridColumn6.Name = "GridColumn6"
        Me.GridColumn6.OptionsColumn.FixedWidth = True
        Me.GridColumn6.Visible = True
        Me.GridColumn6.VisibleIndex = 2
        Me.GridColumn6.Width = 50
        '
        'RepositoryItemSpinEdit1
        '
        Me.RepositoryItemSpinEdit1.AutoHeight = False
        Me.RepositoryItemSpinEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemSpinEdit1.Mask.EditMask = "P0"
        Me.RepositoryItemSpinEdit1.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.RepositoryItemSpinEdit1.Name = "RepositoryItemSpinEdit1"
        '
        'GridColumn11
        '
        Me.GridColumn11.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn11.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn11.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn11.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn11.Caption = "Часы"
        Me.GridColumn11.FieldName = "PrPreparingHours"
        Me.GridColumn11.Name = "GridColumn11"
        Me.GridColumn11.OptionsColumn.FixedWidth = True
        Me.GridColumn11.UnboundType = DevExpress.Data.UnboundColumnType.Decimal
        Me.GridColumn11.Width = 50
        '
        'chkIsPractHasPK
        '
        Me.chkIsPractHasPK.Location = New System.Drawing.Point(6, 18)
        Me.chkIsPractHasPK.Name = "chkIsPractHasPK"
        Me.chkIsPractHasPK.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkIsPractHasPK.Properties.Appearance.Options.UseFont = True
        Me.chkIsPractHasPK.Properties.Appearance.Options.UseTextOptions = True
        Me.chkIsPractHasPK.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkIsPractHasPK.Properties.AutoHeight = False
        Me.chkIsPractHasPK.Properties.Caption = "только при наличии у практики компетенций ПК"
        Me.chkIsPractHasPK.Size = New System.Drawing.Size(337, 26)
        Me.chkIsPractHasPK.TabIndex = 11
        '
        'GroupBoxGIA
        '
        Me.GroupBoxGIA.Controls.Add(Me.rbtFixedHoursPrPrepGIA)
        Me.GroupBoxGIA.Controls.Add(Me.rbtPercentPrPrepGIA)
        Me.GroupBoxGIA.Controls.Add(Me.GridControlGIAPrPreparing)
        Me.GroupBoxGIA.Controls.Add(Me.chkIsGIAHasPK)
        Me.GroupBoxGIA.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBoxGIA.Location = New System.Drawing.Point(4, 273)
        Me.GroupBoxGIA.Name = "GroupBoxGIA"
        Me.GroupBoxGIA.Size = New System.Drawing.Size(350, 266)
        Me.GroupBoxGIA.TabIndex = 14
        Me.GroupBoxGIA.TabStop = False
        Me.GroupBoxGIA.Text = "ГИА"
        '
        'rbtFixedHoursPrPrepGIA
        '
        Me.rbtFixedHoursPrPrepGIA.AutoSize = True
        Me.rbtFixedHoursPrPrepGIA.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtFixedHoursPrPrepGIA.Location = New System.Drawing.Point(8, 67)
        Me.rbtFixedHoursPrPrepGIA.Name = "rbtFixedHoursPrPrepGIA"
        Me.rbtFixedHoursPrPrepGIA.Size = New System.Drawing.Size(248, 18)
        Me.rbtFixedHoursPrPrepGIA.TabIndex = 18
        Me.rbtFixedHoursPrPrepGIA.Text = "Выделять фиксированное число часов"
        Me.rbtFixedHoursPrPrepGIA.UseVisualStyleBackColor = True
        '
        'rbtPercentPrPrepGIA
        '
        Me.rbtPercentPrPrepGIA.AutoSize = True
        Me.rbtPercentPrPrepGIA.Checked = True
        Me.rbtPercentPrPrepGIA.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtPercentPrPrepGIA.Location = New System.Drawing.Point(8, 45)
        Me.rbtPercentPrPrepGIA.Name = "rbtPercentPrPrepGIA"
        Me.rbtPercentPrPrepGIA.Size = New System.Drawing.Size(149, 18)
        Me.rbtPercentPrPrepGIA.TabIndex = 17
        Me.rbtPercentPrPrepGIA.TabStop = True
        Me.rbtPercentPrPrepGIA.Text = "Выделять % от часов"
        Me.rbtPercentPrPrepGIA.UseVisualStyleBackColor = True
        '
        'GridControlGIAPrPreparing
        '
        Me.GridControlGIAPrPreparing.Location = New System.Drawing.Point(8, 90)
        Me.GridControlGIAPrPreparing.MainView = Me.GridGIAPrPreparing
        Me.GridControlGIAPrPreparing.Name = "GridControlGIAPrPreparing"
        Me.GridControlGIAPrPreparing.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit2, Me.RepositoryItemSpinEdit2})
        Me.GridControlGIAPrPreparing.Size = New System.Drawing.Size(336, 172)
        Me.GridControlGIAPrPreparing.TabIndex = 14
        Me.GridControlGIAPrPreparing.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridGIAPrPreparing})
        '
        'GridGIAPrPreparing
        '
        Me.GridGIAPrPreparing.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.GridGIAPrPreparing.Appearance.FocusedCell.Options.UseBackColor = True
        Me.GridGIAPrPreparing.Appearance.FocusedRow.BackColor = System.Drawing.Color.White
        Me.GridGIAPrPreparing.Appearance.FocusedRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GridGIAPrPreparing.Appearance.FocusedRow.Options.UseBackColor = True
        Me.GridGIAPrPreparing.Appearance.FocusedRow.Options.UseBorderColor = True
        Me.GridGIAPrPreparing.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridGIAPrPreparing.Appearance.HeaderPanel.Options.UseFont = True
        Me.GridGIAPrPreparing.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn7, Me.GridColumn8, Me.GridColumn9, Me.GridColumn12})
        Me.GridGIAPrPreparing.GridControl = Me.GridControlGIAPrPreparing
        Me.GridGIAPrPreparing.Name = "GridGIAPrPreparing"
        Me.GridGIAPrPreparing.OptionsView.ShowGroupPanel = False
        '
        'GridColumn7
        '
        Me.GridColumn7.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn7.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn7.Caption = "-"
        Me.GridColumn7.ColumnEdit = Me.RepositoryItemCheckEdit2
        Me.GridColumn7.FieldName = "IsSelect"
        Me.GridColumn7.Name = "GridColumn7"
        Me.GridColumn7.OptionsColumn.FixedWidth = True
        Me.GridColumn7.Visible = True
        Me.GridColumn7.VisibleIndex = 0
        Me.GridColumn7.Width = 25
        '
        'RepositoryItemCheckEdit2
        '
        Me.RepositoryItemCheckEdit2.AutoHeight = False
        Me.RepositoryItemCheckEdit2.Name = "RepositoryItemCheckEdit2"
        '
        'GridColumn8
        '
        Me.GridColumn8.Caption = "Вид работ"
        Me.GridColumn8.FieldName = "Name"
        Me.GridColumn8.Name = "GridColumn8"
        Me.GridColumn8.OptionsColumn.AllowEdit = False
        Me.GridColumn8.Visible = True
        Me.GridColumn8.VisibleIndex = 1
        Me.GridColumn8.Width = 180
        '
        'GridColumn9
        '
        Me.GridColumn9.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn9.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn9.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn9.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn9.Caption = "%"
        Me.GridColumn9.ColumnEdit = Me.RepositoryItemSpinEdit2
        Me.GridColumn9.FieldName = "PrPreparingPercent"
        Me.GridColumn9.Name = "GridColumn9"
        Me.GridColumn9.OptionsColumn.FixedWidth = True
        Me.GridColumn9.Visible = True
        Me.GridColumn9.VisibleIndex = 2
        Me.GridColumn9.Width = 50
        '
        'RepositoryItemSpinEdit2
        '
        Me.RepositoryItemSpinEdit2.AutoHeight = False
        Me.RepositoryItemSpinEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemSpinEdit2.Mask.EditMask = "P0"
        Me.RepositoryItemSpinEdit2.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.RepositoryItemSpinEdit2.Name = "RepositoryItemSpinEdit2"
        '
        'GridColumn12
        '
        Me.GridColumn12.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn12.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn12.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn12.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn12.Caption = "Часы"
        Me.GridColumn12.FieldName = "PrPreparingHours"
        Me.GridColumn12.Name = "GridColumn12"
        Me.GridColumn12.OptionsColumn.FixedWidth = True
        Me.GridColumn12.UnboundType = DevExpress.Data.UnboundColumnType.Decimal
        Me.GridColumn12.Width = 50
        '
        'chkIsGIAHasPK
        '
        Me.chkIsGIAHasPK.Location = New System.Drawing.Point(6, 18)
        Me.chkIsGIAHasPK.Name = "chkIsGIAHasPK"
        Me.chkIsGIAHasPK.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkIsGIAHasPK.Properties.Appearance.Options.UseFont = True
        Me.chkIsGIAHasPK.Properties.Appearance.Options.UseTextOptions = True
        Me.chkIsGIAHasPK.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkIsGIAHasPK.Properties.AutoHeight = False
        Me.chkIsGIAHasPK.Properties.Caption = "только при наличии у ГИА компетенций ПК"
        Me.chkIsGIAHasPK.Size = New System.Drawing.Size(337, 26)
        Me.chkIsGIAHasPK.TabIndex = 11
        '
        'GroupBoxNIR
        '
        Me.GroupBoxNIR.Controls.Add(Me.rbtFixedHoursNIRPrepPract)
        Me.GroupBoxNIR.Controls.Add(Me.rbtPercentPrPrepNIR)
        Me.GroupBoxNIR.Controls.Add(Me.GridControlNIRPrPreparing)
        Me.GroupBoxNIR.Controls.Add(Me.chkIsNIRHasPK)
        Me.GroupBoxNIR.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBoxNIR.Location = New System.Drawing.Point(360, 273)
        Me.GroupBoxNIR.Name = "GroupBoxNIR"
        Me.GroupBoxNIR.Size = New System.Drawing.Size(350, 266)
        Me.GroupBoxNIR.TabIndex = 15
        Me.GroupBoxNIR.TabStop = False
        Me.GroupBoxNIR.Text = "Научно-исследовательская работа"
        '
        'rbtFixedHoursNIRPrepPract
        '
        Me.rbtFixedHoursNIRPrepPract.AutoSize = True
        Me.rbtFixedHoursNIRPrepPract.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtFixedHoursNIRPrepPract.Location = New System.Drawing.Point(8, 67)
        Me.rbtFixedHoursNIRPrepPract.Name = "rbtFixedHoursNIRPrepPract"
        Me.rbtFixedHoursNIRPrepPract.Size = New System.Drawing.Size(248, 18)
        Me.rbtFixedHoursNIRPrepPract.TabIndex = 18
        Me.rbtFixedHoursNIRPrepPract.Text = "Выделять фиксированное число часов"
        Me.rbtFixedHoursNIRPrepPract.UseVisualStyleBackColor = True
        '
        'rbtPercentPrPrepNIR
        '
        Me.rbtPercentPrPrepNIR.AutoSize = True
        Me.rbtPercentPrPrepNIR.Checked = True
        Me.rbtPercentPrPrepNIR.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtPercentPrPrepNIR.Location = New System.Drawing.Point(8, 45)
        Me.rbtPercentPrPrepNIR.Name = "rbtPercentPrPrepNIR"
        Me.rbtPercentPrPrepNIR.Size = New System.Drawing.Size(149, 18)
        Me.rbtPercentPrPrepNIR.TabIndex = 17
        Me.rbtPercentPrPrepNIR.TabStop = True
        Me.rbtPercentPrPrepNIR.Text = "Выделять % от часов"
        Me.rbtPercentPrPrepNIR.UseVisualStyleBackColor = True
        '
        'GridControlNIRPrPreparing
        '
        Me.GridControlNIRPrPreparing.Location = New System.Drawing.Point(8, 90)
        Me.GridControlNIRPrPreparing.MainView = Me.GridNIRPrPreparing
        Me.GridControlNIRPrPreparing.Name = "GridControlNIRPrPreparing"
        Me.GridControlNIRPrPreparing.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit3, Me.RepositoryItemSpinEdit3})
        Me.GridControlNIRPrPreparing.Size = New System.Drawing.Size(336, 172)
        Me.GridControlNIRPrPreparing.TabIndex = 14
        Me.GridControlNIRPrPreparing.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridNIRPrPreparing})
        '
        'GridNIRPrPreparing
        '
        Me.GridNIRPrPreparing.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.GridNIRPrPreparing.Appearance.FocusedCell.Options.UseBackColor = True
        Me.GridNIRPrPreparing.Appearance.FocusedRow.BackColor = System.Drawing.Color.White
        Me.GridNIRPrPreparing.Appearance.FocusedRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GridNIRPrPreparing.Appearance.FocusedRow.Options.UseBackColor = True
        Me.GridNIRPrPreparing.Appearance.FocusedRow.Options.UseBorderColor = True
        Me.GridNIRPrPreparing.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridNIRPrPreparing.Appearance.HeaderPanel.Options.UseFont = True
        Me.GridNIRPrPreparing.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn13, Me.GridColumn14, Me.GridColumn15, Me.GridColumn16})
        Me.GridNIRPrPreparing.GridControl = Me.GridControlNIRPrPreparing
        Me.GridNIRPrPreparing.Name = "GridNIRPrPreparing"
        Me.GridNIRPrPreparing.OptionsView.ShowGroupPanel = False
        '
        'GridColumn13
        '
        Me.GridColumn13.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn13.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn13.Caption = "-"
        Me.GridColumn13.ColumnEdit = Me.RepositoryItemCheckEdit3
        Me.GridColumn13.FieldName = "IsSelect"
        Me.GridColumn13.Name = "GridColumn13"
        Me.GridColumn13.OptionsColumn.FixedWidth = True
        Me.GridColumn13.Visible = True
        Me.GridColumn13.VisibleIndex = 0
        Me.GridColumn13.Width = 25
        '
        'RepositoryItemCheckEdit3
        '
        Me.RepositoryItemCheckEdit3.AutoHeight = False
        Me.RepositoryItemCheckEdit3.Name = "RepositoryItemCheckEdit3"
        '
        'GridColumn14
        '
        Me.GridColumn14.Caption = "Вид работ"
        Me.GridColumn14.FieldName = "Name"
        Me.GridColumn14.Name = "GridColumn14"
        Me.GridColumn14.OptionsColumn.AllowEdit = False
        Me.GridColumn14.Visible = True
        Me.GridColumn14.VisibleIndex = 1
        Me.GridColumn14.Width = 180
        '
        'GridColumn15
        '
        Me.GridColumn15.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn15.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn15.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn15.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn15.Caption = "%"
        Me.GridColumn15.ColumnEdit = Me.RepositoryItemSpinEdit3
        Me.GridColumn15.FieldName = "PrPreparingPercent"
        Me.GridColumn15.Name = "GridColumn15"
        Me.GridColumn15.OptionsColumn.FixedWidth = True
        Me.GridColumn15.Visible = True
        Me.GridColumn15.VisibleIndex = 2
        Me.GridColumn15.Width = 50
        '
        'RepositoryItemSpinEdit3
        '
        Me.RepositoryItemSpinEdit3.AutoHeight = False
        Me.RepositoryItemSpinEdit3.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemSpinEdit3.Mask.EditMask = "P0"
        Me.RepositoryItemSpinEdit3.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.RepositoryItemSpinEdit3.Name = "RepositoryItemSpinEdit3"
        '
        'GridColumn16
        '
        Me.GridColumn16.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn16.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn16.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn16.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn16.Caption = "Часы"
        Me.GridColumn16.FieldName = "PrPreparingHours"
        Me.GridColumn16.Name = "GridColumn16"
        Me.GridColumn16.OptionsColumn.FixedWidth = True
        Me.GridColumn16.UnboundType = DevExpress.Data.UnboundColumnType.Decimal
        Me.GridColumn16.Width = 50
        '
        'chkIsNIRHasPK
        '
        Me.chkIsNIRHasPK.Location = New System.Drawing.Point(6, 18)
        Me.chkIsNIRHasPK.Name = "chkIsNIRHasPK"
        Me.chkIsNIRHasPK.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkIsNIRHasPK.Properties.Appearance.Options.UseFont = True
        Me.chkIsNIRHasPK.Properties.Appearance.Options.UseTextOptions = True
        Me.chkIsNIRHasPK.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkIsNIRHasPK.Properties.AutoHeight = False
        Me.chkIsNIRHasPK.Properties.Caption = "только при наличии у НИР компетенций ПК"
        Me.chkIsNIRHasPK.Size = New System.Drawing.Size(337, 26)
        Me.chkIsNIRHasPK.TabIndex = 11
        '
        'chkRoundToInt
        '
        Me.chkRoundToInt.Location = New System.Drawing.Point(12, 546)
        Me.chkRoundToInt.Name = "chkRoundToInt"
        Me.chkRoundToInt.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkRoundToInt.Properties.Appearance.Options.UseFont = True
        Me.chkRoundToInt.Properties.Appearance.Options.UseTextOptions = True
        Me.chkRoundToInt.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkRoundToInt.Properties.AutoHeight = False
        Me.chkRoundToInt.Properties.Caption = "Округлять до целых значений"
        Me.chkRoundToInt.Size = New System.Drawing.Size(337, 26)
        Me.chkRoundToInt.TabIndex = 16
        '
        'frmPrPreparingHours
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(713, 580)
        Me.Controls.Add(Me.chkRoundToInt)
        Me.Controls.Add(Me.GroupBoxNIR)
        Me.Controls.Add(Me.GroupBoxGIA)
        Me.Controls.Add(Me.GroupBoxPract)
        Me.Controls.Add(Me.GroupBoxDisc)
        Me.Controls.Add(Me.bOK)
        Me.Controls.Add(Me.bCancel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPrPreparingHours"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Распределение часов практической подготовки"
        Me.GroupBoxDisc.ResumeLayout(False)
        Me.GroupBoxDisc.PerformLayout()
        CType(Me.GridControlDiscPrPreparing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridDiscPrPreparing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.richSelectEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rispPercentEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsDiscHasPK.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxPract.ResumeLayout(False)
        Me.GroupBoxPract.PerformLayout()
        CType(Me.GridControlPractPrPreparing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridPractPrPreparing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsPractHasPK.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxGIA.ResumeLayout(False)
        Me.GroupBoxGIA.PerformLayout()
        CType(Me.GridControlGIAPrPreparing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridGIAPrPreparing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemSpinEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsGIAHasPK.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxNIR.ResumeLayout(False)
        Me.GroupBoxNIR.PerformLayout()
        CType(Me.GridControlNIRPrPreparing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridNIRPrPreparing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemSpinEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsNIRHasPK.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkRoundToInt.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents bOK As System.Windows.Forms.Button
    Friend WithEvents bCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBoxDisc As System.Windows.Forms.GroupBox
    Friend WithEvents GridControlDiscPrPreparing As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridDiscPrPreparing As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents richSelectEdit As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents GridColumn2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents rispPercentEdit As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents chkIsDiscHasPK As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents GroupBoxPract As System.Windows.Forms.GroupBox
    Friend WithEvents GridControlPractPrPreparing As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridPractPrPreparing As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn4 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents GridColumn5 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn6 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemSpinEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents chkIsPractHasPK As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents GroupBoxGIA As System.Windows.Forms.GroupBox
    Friend WithEvents GridControlGIAPrPreparing As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridGIAPrPreparing As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn7 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents GridColumn8 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn9 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemSpinEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents chkIsGIAHasPK As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents rbtPercentPrPrepDisc As System.Windows.Forms.RadioButton
    Friend WithEvents rbtFixedHoursPrPrepDisc As System.Windows.Forms.RadioButton
    Friend WithEvents GridColumn10 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents rbtFixedHoursPrPrepPract As System.Windows.Forms.RadioButton
    Friend WithEvents rbtPercentPrPrepPract As System.Windows.Forms.RadioButton
    Friend WithEvents rbtFixedHoursPrPrepGIA As System.Windows.Forms.RadioButton
    Friend WithEvents rbtPercentPrPrepGIA As System.Windows.Forms.RadioButton
    Friend WithEvents GridColumn11 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn12 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GroupBoxNIR As System.Windows.Forms.GroupBox
    Friend WithEvents rbtFixedHoursNIRPrepPract As System.Windows.Forms.RadioButton
    Friend WithEvents rbtPercentPrPrepNIR As System.Windows.Forms.RadioButton
    Friend WithEvents GridControlNIRPrPreparing As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridNIRPrPreparing As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn13 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents GridColumn14 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn15 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemSpinEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents GridColumn16 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents chkIsNIRHasPK As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkRoundToInt As DevExpress.XtraEditors.CheckEdit
End Class
