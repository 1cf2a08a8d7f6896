<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmElectInterHours
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmElectInterHours))
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.RepositoryItemSpinEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.bOK = New System.Windows.Forms.Button()
        Me.bCancel = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GridControlHInter = New DevExpress.XtraGrid.GridControl()
        Me.GridHInter = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn7 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.GridColumn8 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn9 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.chkHoursInterEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.GridControlPInter = New DevExpress.XtraGrid.GridControl()
        Me.GridPInter = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.richSelectEdit = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.rispPercentEdit = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.chkPercentInterEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.chkPhizInterEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.chkChetInterEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GridControlHElect = New DevExpress.XtraGrid.GridControl()
        Me.GridHElect = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn10 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEdit4 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.GridColumn11 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn12 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridControlPElect = New DevExpress.XtraGrid.GridControl()
        Me.GridPElect = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn4 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.GridColumn5 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn6 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemSpinEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.chkHoursElectEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.chkPercentElectEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.chkPhizElectEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.chkChetElectEdit = New DevExpress.XtraEditors.CheckEdit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.GridControlHInter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridHInter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHoursInterEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlPInter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridPInter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.richSelectEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rispPercentEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPercentInterEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPhizInterEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkChetInterEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.GridControlHElect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridHElect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlPElect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridPElect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemSpinEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHoursElectEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPercentElectEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPhizElectEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkChetElectEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'RepositoryItemSpinEdit1
        '
        Me.RepositoryItemSpinEdit1.AutoHeight = False
        Me.RepositoryItemSpinEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemSpinEdit1.Mask.EditMask = "P"
        Me.RepositoryItemSpinEdit1.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.RepositoryItemSpinEdit1.Name = "RepositoryItemSpinEdit1"
        '
        'bOK
        '
        Me.bOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.bOK.Location = New System.Drawing.Point(560, 541)
        Me.bOK.Name = "bOK"
        Me.bOK.Size = New System.Drawing.Size(75, 23)
        Me.bOK.TabIndex = 5
        Me.bOK.Text = "ОК"
        Me.bOK.UseVisualStyleBackColor = True
        '
        'bCancel
        '
        Me.bCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bCancel.Location = New System.Drawing.Point(641, 541)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(75, 23)
        Me.bCancel.TabIndex = 4
        Me.bCancel.Text = "Отмена"
        Me.bCancel.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GridControlHInter)
        Me.GroupBox1.Controls.Add(Me.chkHoursInterEdit)
        Me.GroupBox1.Controls.Add(Me.GridControlPInter)
        Me.GroupBox1.Controls.Add(Me.chkPercentInterEdit)
        Me.GroupBox1.Controls.Add(Me.chkPhizInterEdit)
        Me.GroupBox1.Controls.Add(Me.chkChetInterEdit)
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(350, 518)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Часы в интерактивной форме"
        '
        'GridControlHInter
        '
        Me.GridControlHInter.Location = New System.Drawing.Point(8, 339)
        Me.GridControlHInter.MainView = Me.GridHInter
        Me.GridControlHInter.Name = "GridControlHInter"
        Me.GridControlHInter.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit3})
        Me.GridControlHInter.Size = New System.Drawing.Size(336, 172)
        Me.GridControlHInter.TabIndex = 16
        Me.GridControlHInter.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridHInter})
        '
        'GridHInter
        '
        Me.GridHInter.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.GridHInter.Appearance.FocusedCell.Options.UseBackColor = True
        Me.GridHInter.Appearance.FocusedRow.BackColor = System.Drawing.Color.White
        Me.GridHInter.Appearance.FocusedRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GridHInter.Appearance.FocusedRow.Options.UseBackColor = True
        Me.GridHInter.Appearance.FocusedRow.Options.UseBorderColor = True
        Me.GridHInter.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridHInter.Appearance.HeaderPanel.Options.UseFont = True
        Me.GridHInter.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn7, Me.GridColumn8, Me.GridColumn9})
        Me.GridHInter.GridControl = Me.GridControlHInter
        Me.GridHInter.Name = "GridHInter"
        Me.GridHInter.OptionsView.ShowGroupPanel = False
        '
        'GridColumn7
        '
        Me.GridColumn7.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn7.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn7.Caption = "-"
        Me.GridColumn7.ColumnEdit = Me.RepositoryItemCheckEdit3
        Me.GridColumn7.FieldName = "IsSelect"
        Me.GridColumn7.Name = "GridColumn7"
        Me.GridColumn7.OptionsColumn.FixedWidth = True
        Me.GridColumn7.Visible = True
        Me.GridColumn7.VisibleIndex = 0
        Me.GridColumn7.Width = 25
        '
        'RepositoryItemCheckEdit3
        '
        Me.RepositoryItemCheckEdit3.AutoHeight = False
        Me.RepositoryItemCheckEdit3.Name = "RepositoryItemCheckEdit3"
        '
        'GridColumn8
        '
        Me.GridColumn8.Caption = "Вид работ"
        Me.GridColumn8.FieldName = "Name"
        Me.GridColumn8.Name = "GridColumn8"
        Me.GridColumn8.OptionsColumn.AllowEdit = False
        Me.GridColumn8.Visible = True
        Me.GridColumn8.VisibleIndex = 1
        Me.GridColumn8.Width = 218
        '
        'GridColumn9
        '
        Me.GridColumn9.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn9.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn9.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn9.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn9.Caption = "Часы"
        Me.GridColumn9.FieldName = "InterHours"
        Me.GridColumn9.Name = "GridColumn9"
        Me.GridColumn9.OptionsColumn.FixedWidth = True
        Me.GridColumn9.UnboundType = DevExpress.Data.UnboundColumnType.[Integer]
        Me.GridColumn9.Visible = True
        Me.GridColumn9.VisibleIndex = 2
        Me.GridColumn9.Width = 50
        '
        'chkHoursInterEdit
        '
        Me.chkHoursInterEdit.Location = New System.Drawing.Point(6, 300)
        Me.chkHoursInterEdit.Name = "chkHoursInterEdit"
        Me.chkHoursInterEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkHoursInterEdit.Properties.Appearance.Options.UseFont = True
        Me.chkHoursInterEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.chkHoursInterEdit.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkHoursInterEdit.Properties.Caption = "Выделять фиксированное число часов для контактных часов"
        Me.chkHoursInterEdit.Size = New System.Drawing.Size(339, 33)
        Me.chkHoursInterEdit.TabIndex = 15
        '
        'GridControlPInter
        '
        Me.GridControlPInter.Location = New System.Drawing.Point(8, 121)
        Me.GridControlPInter.MainView = Me.GridPInter
        Me.GridControlPInter.Name = "GridControlPInter"
        Me.GridControlPInter.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.richSelectEdit, Me.rispPercentEdit})
        Me.GridControlPInter.Size = New System.Drawing.Size(336, 172)
        Me.GridControlPInter.TabIndex = 14
        Me.GridControlPInter.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridPInter})
        '
        'GridPInter
        '
        Me.GridPInter.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.GridPInter.Appearance.FocusedCell.Options.UseBackColor = True
        Me.GridPInter.Appearance.FocusedRow.BackColor = System.Drawing.Color.White
        Me.GridPInter.Appearance.FocusedRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GridPInter.Appearance.FocusedRow.Options.UseBackColor = True
        Me.GridPInter.Appearance.FocusedRow.Options.UseBorderColor = True
        Me.GridPInter.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridPInter.Appearance.HeaderPanel.Options.UseFont = True
        Me.GridPInter.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn1, Me.GridColumn2, Me.GridColumn3})
        Me.GridPInter.GridControl = Me.GridControlPInter
        Me.GridPInter.Name = "GridPInter"
        Me.GridPInter.OptionsView.ShowGroupPanel = False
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
        Me.GridColumn2.Width = 218
        '
        'GridColumn3
        '
        Me.GridColumn3.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn3.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn3.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn3.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn3.Caption = "%"
        Me.GridColumn3.ColumnEdit = Me.rispPercentEdit
        Me.GridColumn3.FieldName = "InterPercent"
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
        'chkPercentInterEdit
        '
        Me.chkPercentInterEdit.Location = New System.Drawing.Point(6, 96)
        Me.chkPercentInterEdit.Name = "chkPercentInterEdit"
        Me.chkPercentInterEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPercentInterEdit.Properties.Appearance.Options.UseFont = True
        Me.chkPercentInterEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.chkPercentInterEdit.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkPercentInterEdit.Properties.Caption = "Выделять % от контактных часов"
        Me.chkPercentInterEdit.Size = New System.Drawing.Size(339, 19)
        Me.chkPercentInterEdit.TabIndex = 13
        '
        'chkPhizInterEdit
        '
        Me.chkPhizInterEdit.EditValue = True
        Me.chkPhizInterEdit.Location = New System.Drawing.Point(6, 56)
        Me.chkPhizInterEdit.Name = "chkPhizInterEdit"
        Me.chkPhizInterEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPhizInterEdit.Properties.Appearance.Options.UseFont = True
        Me.chkPhizInterEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.chkPhizInterEdit.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkPhizInterEdit.Properties.AutoHeight = False
        Me.chkPhizInterEdit.Properties.Caption = "Распределять часы по [PhizkName]"
        Me.chkPhizInterEdit.Size = New System.Drawing.Size(337, 34)
        Me.chkPhizInterEdit.TabIndex = 12
        '
        'chkChetInterEdit
        '
        Me.chkChetInterEdit.EditValue = True
        Me.chkChetInterEdit.Location = New System.Drawing.Point(6, 21)
        Me.chkChetInterEdit.Name = "chkChetInterEdit"
        Me.chkChetInterEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkChetInterEdit.Properties.Appearance.Options.UseFont = True
        Me.chkChetInterEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.chkChetInterEdit.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkChetInterEdit.Properties.AutoHeight = False
        Me.chkChetInterEdit.Properties.Caption = "Соблюдать четность часов в интерактивной форме (в случае выделения % от контактн" & _
            "ых часов)"
        Me.chkChetInterEdit.Size = New System.Drawing.Size(337, 34)
        Me.chkChetInterEdit.TabIndex = 11
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GridControlHElect)
        Me.GroupBox2.Controls.Add(Me.GridControlPElect)
        Me.GroupBox2.Controls.Add(Me.chkHoursElectEdit)
        Me.GroupBox2.Controls.Add(Me.chkPercentElectEdit)
        Me.GroupBox2.Controls.Add(Me.chkPhizElectEdit)
        Me.GroupBox2.Controls.Add(Me.chkChetElectEdit)
        Me.GroupBox2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(365, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(350, 518)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Часы в электронной форме"
        '
        'GridControlHElect
        '
        Me.GridControlHElect.Location = New System.Drawing.Point(8, 339)
        Me.GridControlHElect.MainView = Me.GridHElect
        Me.GridControlHElect.Name = "GridControlHElect"
        Me.GridControlHElect.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit4})
        Me.GridControlHElect.Size = New System.Drawing.Size(336, 172)
        Me.GridControlHElect.TabIndex = 21
        Me.GridControlHElect.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridHElect})
        '
        'GridHElect
        '
        Me.GridHElect.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.GridHElect.Appearance.FocusedCell.Options.UseBackColor = True
        Me.GridHElect.Appearance.FocusedRow.BackColor = System.Drawing.Color.White
        Me.GridHElect.Appearance.FocusedRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GridHElect.Appearance.FocusedRow.Options.UseBackColor = True
        Me.GridHElect.Appearance.FocusedRow.Options.UseBorderColor = True
        Me.GridHElect.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridHElect.Appearance.HeaderPanel.Options.UseFont = True
        Me.GridHElect.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn10, Me.GridColumn11, Me.GridColumn12})
        Me.GridHElect.GridControl = Me.GridControlHElect
        Me.GridHElect.Name = "GridHElect"
        Me.GridHElect.OptionsView.ShowGroupPanel = False
        '
        'GridColumn10
        '
        Me.GridColumn10.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn10.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn10.Caption = "-"
        Me.GridColumn10.ColumnEdit = Me.RepositoryItemCheckEdit4
        Me.GridColumn10.FieldName = "IsSelect"
        Me.GridColumn10.Name = "GridColumn10"
        Me.GridColumn10.OptionsColumn.FixedWidth = True
        Me.GridColumn10.Visible = True
        Me.GridColumn10.VisibleIndex = 0
        Me.GridColumn10.Width = 25
        '
        'RepositoryItemCheckEdit4
        '
        Me.RepositoryItemCheckEdit4.AutoHeight = False
        Me.RepositoryItemCheckEdit4.Name = "RepositoryItemCheckEdit4"
        '
        'GridColumn11
        '
        Me.GridColumn11.Caption = "Вид работ"
        Me.GridColumn11.FieldName = "Name"
        Me.GridColumn11.Name = "GridColumn11"
        Me.GridColumn11.OptionsColumn.AllowEdit = False
        Me.GridColumn11.Visible = True
        Me.GridColumn11.VisibleIndex = 1
        Me.GridColumn11.Width = 218
        '
        'GridColumn12
        '
        Me.GridColumn12.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn12.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn12.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn12.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn12.Caption = "Часы"
        Me.GridColumn12.FieldName = "ElectHours"
        Me.GridColumn12.Name = "GridColumn12"
        Me.GridColumn12.OptionsColumn.FixedWidth = True
        Me.GridColumn12.UnboundType = DevExpress.Data.UnboundColumnType.[Integer]
        Me.GridColumn12.Visible = True
        Me.GridColumn12.VisibleIndex = 2
        Me.GridColumn12.Width = 50
        '
        'GridControlPElect
        '
        Me.GridControlPElect.Location = New System.Drawing.Point(8, 121)
        Me.GridControlPElect.MainView = Me.GridPElect
        Me.GridControlPElect.Name = "GridControlPElect"
        Me.GridControlPElect.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit2, Me.RepositoryItemSpinEdit2})
        Me.GridControlPElect.Size = New System.Drawing.Size(336, 172)
        Me.GridControlPElect.TabIndex = 20
        Me.GridControlPElect.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridPElect})
        '
        'GridPElect
        '
        Me.GridPElect.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.GridPElect.Appearance.FocusedCell.Options.UseBackColor = True
        Me.GridPElect.Appearance.FocusedRow.BackColor = System.Drawing.Color.White
        Me.GridPElect.Appearance.FocusedRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GridPElect.Appearance.FocusedRow.Options.UseBackColor = True
        Me.GridPElect.Appearance.FocusedRow.Options.UseBorderColor = True
        Me.GridPElect.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridPElect.Appearance.HeaderPanel.Options.UseFont = True
        Me.GridPElect.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn4, Me.GridColumn5, Me.GridColumn6})
        Me.GridPElect.GridControl = Me.GridControlPElect
        Me.GridPElect.Name = "GridPElect"
        Me.GridPElect.OptionsView.ShowGroupPanel = False
        '
        'GridColumn4
        '
        Me.GridColumn4.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn4.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn4.Caption = "-"
        Me.GridColumn4.ColumnEdit = Me.RepositoryItemCheckEdit2
        Me.GridColumn4.FieldName = "IsSelect"
        Me.GridColumn4.Name = "GridColumn4"
        Me.GridColumn4.OptionsColumn.FixedWidth = True
        Me.GridColumn4.Visible = True
        Me.GridColumn4.VisibleIndex = 0
        Me.GridColumn4.Width = 25
        '
        'RepositoryItemCheckEdit2
        '
        Me.RepositoryItemCheckEdit2.AutoHeight = False
        Me.RepositoryItemCheckEdit2.Name = "RepositoryItemCheckEdit2"
        '
        'GridColumn5
        '
        Me.GridColumn5.Caption = "Вид работ"
        Me.GridColumn5.FieldName = "Name"
        Me.GridColumn5.Name = "GridColumn5"
        Me.GridColumn5.OptionsColumn.AllowEdit = False
        Me.GridColumn5.Visible = True
        Me.GridColumn5.VisibleIndex = 1
        Me.GridColumn5.Width = 218
        '
        'GridColumn6
        '
        Me.GridColumn6.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn6.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn6.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn6.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn6.Caption = "%"
        Me.GridColumn6.ColumnEdit = Me.RepositoryItemSpinEdit2
        Me.GridColumn6.FieldName = "ElectPercent"
        Me.GridColumn6.Name = "GridColumn6"
        Me.GridColumn6.OptionsColumn.FixedWidth = True
        Me.GridColumn6.Visible = True
        Me.GridColumn6.VisibleIndex = 2
        Me.GridColumn6.Width = 50
        '
        'RepositoryItemSpinEdit2
        '
        Me.RepositoryItemSpinEdit2.AutoHeight = False
        Me.RepositoryItemSpinEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemSpinEdit2.Mask.EditMask = "P0"
        Me.RepositoryItemSpinEdit2.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.RepositoryItemSpinEdit2.Name = "RepositoryItemSpinEdit2"
        '
        'chkHoursElectEdit
        '
        Me.chkHoursElectEdit.Location = New System.Drawing.Point(5, 299)
        Me.chkHoursElectEdit.Name = "chkHoursElectEdit"
        Me.chkHoursElectEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkHoursElectEdit.Properties.Appearance.Options.UseFont = True
        Me.chkHoursElectEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.chkHoursElectEdit.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkHoursElectEdit.Properties.Caption = "Выделять фиксированное число часов для контактных часов"
        Me.chkHoursElectEdit.Size = New System.Drawing.Size(339, 33)
        Me.chkHoursElectEdit.TabIndex = 18
        '
        'chkPercentElectEdit
        '
        Me.chkPercentElectEdit.Location = New System.Drawing.Point(6, 96)
        Me.chkPercentElectEdit.Name = "chkPercentElectEdit"
        Me.chkPercentElectEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPercentElectEdit.Properties.Appearance.Options.UseFont = True
        Me.chkPercentElectEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.chkPercentElectEdit.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkPercentElectEdit.Properties.Caption = "Выделять % от контактных часов"
        Me.chkPercentElectEdit.Size = New System.Drawing.Size(228, 19)
        Me.chkPercentElectEdit.TabIndex = 14
        '
        'chkPhizElectEdit
        '
        Me.chkPhizElectEdit.EditValue = True
        Me.chkPhizElectEdit.Location = New System.Drawing.Point(6, 56)
        Me.chkPhizElectEdit.Name = "chkPhizElectEdit"
        Me.chkPhizElectEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPhizElectEdit.Properties.Appearance.Options.UseFont = True
        Me.chkPhizElectEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.chkPhizElectEdit.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkPhizElectEdit.Properties.AutoHeight = False
        Me.chkPhizElectEdit.Properties.Caption = "Распределять часы по [PhizkName]"
        Me.chkPhizElectEdit.Size = New System.Drawing.Size(348, 34)
        Me.chkPhizElectEdit.TabIndex = 12
        '
        'chkChetElectEdit
        '
        Me.chkChetElectEdit.EditValue = True
        Me.chkChetElectEdit.Location = New System.Drawing.Point(6, 21)
        Me.chkChetElectEdit.Name = "chkChetElectEdit"
        Me.chkChetElectEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkChetElectEdit.Properties.Appearance.Options.UseFont = True
        Me.chkChetElectEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.chkChetElectEdit.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkChetElectEdit.Properties.AutoHeight = False
        Me.chkChetElectEdit.Properties.Caption = "Соблюдать четность часов в электронной форме (в случае выделения % от контактных " & _
            "часов"
        Me.chkChetElectEdit.Size = New System.Drawing.Size(336, 34)
        Me.chkChetElectEdit.TabIndex = 11
        '
        'frmElectInterHours
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(719, 576)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.bOK)
        Me.Controls.Add(Me.bCancel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmElectInterHours"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Распределение часов в электронной и интерактивной форме"
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.GridControlHInter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridHInter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHoursInterEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlPInter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridPInter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.richSelectEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rispPercentEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPercentInterEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPhizInterEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkChetInterEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.GridControlHElect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridHElect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlPElect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridPElect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemSpinEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHoursElectEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPercentElectEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPhizElectEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkChetElectEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents bOK As System.Windows.Forms.Button
    Friend WithEvents bCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkPercentInterEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkPhizInterEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkChetInterEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkPercentElectEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkPhizElectEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkChetElectEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkHoursInterEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents GridControlPInter As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridPInter As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents chkHoursElectEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents richSelectEdit As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents rispPercentEdit As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RepositoryItemSpinEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents GridControlHInter As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridHInter As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn7 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents GridColumn8 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn9 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridControlHElect As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridHElect As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn10 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEdit4 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents GridColumn11 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn12 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridControlPElect As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridPElect As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn4 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents GridColumn5 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn6 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemSpinEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
End Class
