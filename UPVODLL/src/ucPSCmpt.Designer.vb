<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucPSCmpt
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
        Me.tlPSCmpt = New DevExpress.XtraTreeList.TreeList()
        Me.TreeListColumn10 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListColumn2 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListColumn11 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListColumn4 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListColumn7 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListColumn8 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.RepositoryItemMemoEdit10 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.TreeListColumn9 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.RepositoryItemMemoEdit9 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.ClTypeCmpt = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListColumn12 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListColumn5 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListColumn6 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.RepositoryItemRichTextEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemRichTextEdit()
        CType(Me.tlPSCmpt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemRichTextEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tlPSCmpt
        '
        Me.tlPSCmpt.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.tlPSCmpt.Appearance.FocusedCell.Options.UseBackColor = True
        Me.tlPSCmpt.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tlPSCmpt.Appearance.HeaderPanel.Options.UseFont = True
        Me.tlPSCmpt.Appearance.HeaderPanel.Options.UseTextOptions = True
        Me.tlPSCmpt.Appearance.HeaderPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tlPSCmpt.Appearance.HeaderPanel.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.tlPSCmpt.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray
        Me.tlPSCmpt.Appearance.HorzLine.Options.UseBackColor = True
        Me.tlPSCmpt.Appearance.Row.BackColor = System.Drawing.Color.White
        Me.tlPSCmpt.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tlPSCmpt.Appearance.Row.Options.UseBackColor = True
        Me.tlPSCmpt.Appearance.Row.Options.UseFont = True
        Me.tlPSCmpt.Appearance.VertLine.BackColor = System.Drawing.Color.Gray
        Me.tlPSCmpt.Appearance.VertLine.Options.UseBackColor = True
        Me.tlPSCmpt.AppearancePrint.HeaderPanel.BackColor = System.Drawing.Color.White
        Me.tlPSCmpt.AppearancePrint.HeaderPanel.Options.UseBackColor = True
        Me.tlPSCmpt.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black
        Me.tlPSCmpt.AppearancePrint.Lines.Options.UseBackColor = True
        Me.tlPSCmpt.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.tlPSCmpt.AppearancePrint.Row.Options.UseBackColor = True
        Me.tlPSCmpt.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.TreeListColumn10, Me.TreeListColumn2, Me.TreeListColumn11, Me.TreeListColumn4, Me.TreeListColumn7, Me.TreeListColumn8, Me.TreeListColumn9, Me.ClTypeCmpt, Me.TreeListColumn12, Me.TreeListColumn5, Me.TreeListColumn6})
        Me.tlPSCmpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.tlPSCmpt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlPSCmpt.Location = New System.Drawing.Point(0, 0)
        Me.tlPSCmpt.Name = "tlPSCmpt"
        Me.tlPSCmpt.OptionsNavigation.EnterMovesNextColumn = True
        Me.tlPSCmpt.OptionsPrint.PrintAllNodes = True
        Me.tlPSCmpt.OptionsPrint.PrintImages = False
        Me.tlPSCmpt.OptionsPrint.PrintReportFooter = False
        Me.tlPSCmpt.OptionsPrint.PrintTree = False
        Me.tlPSCmpt.OptionsPrint.PrintTreeButtons = False
        Me.tlPSCmpt.OptionsView.AutoCalcPreviewLineCount = True
        Me.tlPSCmpt.OptionsView.BestFitNodes = DevExpress.XtraTreeList.TreeListBestFitNodes.Visible
        Me.tlPSCmpt.OptionsView.ShowIndicator = False
        Me.tlPSCmpt.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEdit9, Me.RepositoryItemMemoEdit10, Me.RepositoryItemRichTextEdit2})
        Me.tlPSCmpt.RowHeight = 20
        Me.tlPSCmpt.Size = New System.Drawing.Size(1152, 599)
        Me.tlPSCmpt.TabIndex = 246
        '
        'TreeListColumn10
        '
        Me.TreeListColumn10.Caption = "Key"
        Me.TreeListColumn10.FieldName = "Key"
        Me.TreeListColumn10.Name = "TreeListColumn10"
        '
        'TreeListColumn2
        '
        Me.TreeListColumn2.Caption = "KeyParent"
        Me.TreeListColumn2.FieldName = "KeyParent"
        Me.TreeListColumn2.Name = "TreeListColumn2"
        '
        'TreeListColumn11
        '
        Me.TreeListColumn11.Caption = "ID"
        Me.TreeListColumn11.FieldName = "ID"
        Me.TreeListColumn11.Name = "TreeListColumn11"
        '
        'TreeListColumn4
        '
        Me.TreeListColumn4.Caption = "IDParent"
        Me.TreeListColumn4.FieldName = "IDParent"
        Me.TreeListColumn4.Name = "TreeListColumn4"
        Me.TreeListColumn4.OptionsColumn.AllowEdit = False
        '
        'TreeListColumn7
        '
        Me.TreeListColumn7.Caption = "Вид деятельности"
        Me.TreeListColumn7.FieldName = "КодВидаДеятельности"
        Me.TreeListColumn7.Name = "TreeListColumn7"
        '
        'TreeListColumn8
        '
        Me.TreeListColumn8.AppearanceCell.Options.UseTextOptions = True
        Me.TreeListColumn8.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.TreeListColumn8.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.TreeListColumn8.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TreeListColumn8.AppearanceHeader.Options.UseFont = True
        Me.TreeListColumn8.Caption = "Индекс"
        Me.TreeListColumn8.ColumnEdit = Me.RepositoryItemMemoEdit10
        Me.TreeListColumn8.FieldName = "ШифрКомпетенции"
        Me.TreeListColumn8.Name = "TreeListColumn8"
        Me.TreeListColumn8.OptionsColumn.AllowEdit = False
        Me.TreeListColumn8.OptionsColumn.FixedWidth = True
        Me.TreeListColumn8.Visible = True
        Me.TreeListColumn8.VisibleIndex = 0
        Me.TreeListColumn8.Width = 212
        '
        'RepositoryItemMemoEdit10
        '
        Me.RepositoryItemMemoEdit10.AcceptsReturn = False
        Me.RepositoryItemMemoEdit10.Appearance.Options.UseTextOptions = True
        Me.RepositoryItemMemoEdit10.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.RepositoryItemMemoEdit10.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.RepositoryItemMemoEdit10.Name = "RepositoryItemMemoEdit10"
        '
        'TreeListColumn9
        '
        Me.TreeListColumn9.AppearanceCell.Options.UseTextOptions = True
        Me.TreeListColumn9.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.TreeListColumn9.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.TreeListColumn9.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.TreeListColumn9.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TreeListColumn9.AppearanceHeader.Options.UseFont = True
        Me.TreeListColumn9.AppearanceHeader.Options.UseTextOptions = True
        Me.TreeListColumn9.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.TreeListColumn9.Caption = "Содержание"
        Me.TreeListColumn9.ColumnEdit = Me.RepositoryItemMemoEdit9
        Me.TreeListColumn9.FieldName = "Наименование"
        Me.TreeListColumn9.Name = "TreeListColumn9"
        Me.TreeListColumn9.OptionsColumn.AllowEdit = False
        Me.TreeListColumn9.Visible = True
        Me.TreeListColumn9.VisibleIndex = 1
        Me.TreeListColumn9.Width = 746
        '
        'RepositoryItemMemoEdit9
        '
        Me.RepositoryItemMemoEdit9.AcceptsReturn = False
        Me.RepositoryItemMemoEdit9.Appearance.Options.UseTextOptions = True
        Me.RepositoryItemMemoEdit9.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.RepositoryItemMemoEdit9.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.RepositoryItemMemoEdit9.Name = "RepositoryItemMemoEdit9"
        Me.RepositoryItemMemoEdit9.ScrollBars = System.Windows.Forms.ScrollBars.None
        '
        'ClTypeCmpt
        '
        Me.ClTypeCmpt.AppearanceCell.Options.UseTextOptions = True
        Me.ClTypeCmpt.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ClTypeCmpt.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.ClTypeCmpt.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ClTypeCmpt.AppearanceHeader.Options.UseFont = True
        Me.ClTypeCmpt.Caption = "Тип"
        Me.ClTypeCmpt.FieldName = "Тип"
        Me.ClTypeCmpt.Name = "ClTypeCmpt"
        Me.ClTypeCmpt.OptionsColumn.AllowEdit = False
        Me.ClTypeCmpt.OptionsColumn.FixedWidth = True
        Me.ClTypeCmpt.Width = 40
        '
        'TreeListColumn12
        '
        Me.TreeListColumn12.AppearanceCell.Options.UseTextOptions = True
        Me.TreeListColumn12.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.TreeListColumn12.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.TreeListColumn12.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.TreeListColumn12.Caption = "Примечание"
        Me.TreeListColumn12.ColumnEdit = Me.RepositoryItemMemoEdit9
        Me.TreeListColumn12.FieldName = "Примечание"
        Me.TreeListColumn12.Name = "TreeListColumn12"
        Me.TreeListColumn12.OptionsColumn.AllowEdit = False
        Me.TreeListColumn12.OptionsColumn.FixedWidth = True
        Me.TreeListColumn12.Width = 400
        '
        'TreeListColumn5
        '
        Me.TreeListColumn5.Caption = "IsOrphoError"
        Me.TreeListColumn5.FieldName = "IsOrphoError"
        Me.TreeListColumn5.Name = "TreeListColumn5"
        '
        'TreeListColumn6
        '
        Me.TreeListColumn6.Caption = "Номер"
        Me.TreeListColumn6.FieldName = "Номер"
        Me.TreeListColumn6.Name = "TreeListColumn6"
        Me.TreeListColumn6.OptionsColumn.FixedWidth = True
        Me.TreeListColumn6.Width = 30
        '
        'RepositoryItemRichTextEdit2
        '
        Me.RepositoryItemRichTextEdit2.Appearance.Options.UseTextOptions = True
        Me.RepositoryItemRichTextEdit2.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.RepositoryItemRichTextEdit2.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.RepositoryItemRichTextEdit2.DocumentFormat = DevExpress.XtraRichEdit.DocumentFormat.Html
        Me.RepositoryItemRichTextEdit2.Name = "RepositoryItemRichTextEdit2"
        Me.RepositoryItemRichTextEdit2.OptionsVerticalScrollbar.Visibility = DevExpress.XtraRichEdit.RichEditScrollbarVisibility.Hidden
        Me.RepositoryItemRichTextEdit2.ShowCaretInReadOnly = False
        '
        'ucPSCmpt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tlPSCmpt)
        Me.Name = "ucPSCmpt"
        Me.Size = New System.Drawing.Size(1152, 599)
        CType(Me.tlPSCmpt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemRichTextEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlPSCmpt As DevExpress.XtraTreeList.TreeList
    Friend WithEvents TreeListColumn10 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TreeListColumn2 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TreeListColumn11 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TreeListColumn4 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TreeListColumn7 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TreeListColumn8 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents RepositoryItemMemoEdit10 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents TreeListColumn9 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents RepositoryItemMemoEdit9 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents ClTypeCmpt As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TreeListColumn12 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TreeListColumn5 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TreeListColumn6 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents RepositoryItemRichTextEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemRichTextEdit

End Class
