<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DialogPSList
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tList = New DevExpress.XtraTreeList.TreeList()
        Me.clPS_Sel = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.clPS_Code = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.clPS_Name = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.clPS_Doc = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.clPS_Date = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.Panel1.SuspendLayout()
        CType(Me.tList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.BackColor = System.Drawing.Color.Transparent
        Me.OK_Button.Location = New System.Drawing.Point(497, 7)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.BackColor = System.Drawing.Color.Transparent
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(570, 7)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Отмена"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Cancel_Button)
        Me.Panel1.Controls.Add(Me.OK_Button)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 562)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(640, 35)
        Me.Panel1.TabIndex = 291
        '
        'tList
        '
        Me.tList.Appearance.Empty.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(201, Byte), Integer))
        Me.tList.Appearance.Empty.BackColor2 = System.Drawing.Color.White
        Me.tList.Appearance.Empty.Options.UseBackColor = True
        Me.tList.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.tList.Appearance.EvenRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.tList.Appearance.EvenRow.ForeColor = System.Drawing.Color.Black
        Me.tList.Appearance.EvenRow.Options.UseBackColor = True
        Me.tList.Appearance.EvenRow.Options.UseBorderColor = True
        Me.tList.Appearance.EvenRow.Options.UseForeColor = True
        Me.tList.Appearance.FocusedCell.BackColor = System.Drawing.Color.White
        Me.tList.Appearance.FocusedCell.ForeColor = System.Drawing.Color.Black
        Me.tList.Appearance.FocusedCell.Options.UseBackColor = True
        Me.tList.Appearance.FocusedCell.Options.UseForeColor = True
        Me.tList.Appearance.FocusedRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.tList.Appearance.FocusedRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.tList.Appearance.FocusedRow.ForeColor = System.Drawing.Color.Black
        Me.tList.Appearance.FocusedRow.Options.UseBackColor = True
        Me.tList.Appearance.FocusedRow.Options.UseBorderColor = True
        Me.tList.Appearance.FocusedRow.Options.UseForeColor = True
        Me.tList.Appearance.FooterPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.tList.Appearance.FooterPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.tList.Appearance.FooterPanel.ForeColor = System.Drawing.Color.Black
        Me.tList.Appearance.FooterPanel.Options.UseBackColor = True
        Me.tList.Appearance.FooterPanel.Options.UseBorderColor = True
        Me.tList.Appearance.FooterPanel.Options.UseForeColor = True
        Me.tList.Appearance.GroupButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(179, Byte), Integer))
        Me.tList.Appearance.GroupButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(179, Byte), Integer))
        Me.tList.Appearance.GroupButton.Options.UseBackColor = True
        Me.tList.Appearance.GroupButton.Options.UseBorderColor = True
        Me.tList.Appearance.GroupFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(201, Byte), Integer))
        Me.tList.Appearance.GroupFooter.BorderColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(201, Byte), Integer))
        Me.tList.Appearance.GroupFooter.ForeColor = System.Drawing.Color.Black
        Me.tList.Appearance.GroupFooter.Options.UseBackColor = True
        Me.tList.Appearance.GroupFooter.Options.UseBorderColor = True
        Me.tList.Appearance.GroupFooter.Options.UseForeColor = True
        Me.tList.Appearance.HeaderPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.tList.Appearance.HeaderPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.tList.Appearance.HeaderPanel.ForeColor = System.Drawing.Color.Black
        Me.tList.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.tList.Appearance.HeaderPanel.Options.UseBorderColor = True
        Me.tList.Appearance.HeaderPanel.Options.UseForeColor = True
        Me.tList.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.tList.Appearance.HideSelectionRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.tList.Appearance.HideSelectionRow.ForeColor = System.Drawing.Color.Black
        Me.tList.Appearance.HideSelectionRow.Options.UseBackColor = True
        Me.tList.Appearance.HideSelectionRow.Options.UseBorderColor = True
        Me.tList.Appearance.HideSelectionRow.Options.UseForeColor = True
        Me.tList.Appearance.HorzLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.tList.Appearance.HorzLine.Options.UseBackColor = True
        Me.tList.Appearance.OddRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.tList.Appearance.OddRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.tList.Appearance.OddRow.ForeColor = System.Drawing.Color.Black
        Me.tList.Appearance.OddRow.Options.UseBackColor = True
        Me.tList.Appearance.OddRow.Options.UseBorderColor = True
        Me.tList.Appearance.OddRow.Options.UseForeColor = True
        Me.tList.Appearance.Preview.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.tList.Appearance.Preview.Font = New System.Drawing.Font("Verdana", 7.5!)
        Me.tList.Appearance.Preview.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.tList.Appearance.Preview.Options.UseBackColor = True
        Me.tList.Appearance.Preview.Options.UseFont = True
        Me.tList.Appearance.Preview.Options.UseForeColor = True
        Me.tList.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.tList.Appearance.Row.ForeColor = System.Drawing.Color.Black
        Me.tList.Appearance.Row.Options.UseBackColor = True
        Me.tList.Appearance.Row.Options.UseForeColor = True
        Me.tList.Appearance.SelectedRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.tList.Appearance.SelectedRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.tList.Appearance.SelectedRow.ForeColor = System.Drawing.Color.Black
        Me.tList.Appearance.SelectedRow.Options.UseBackColor = True
        Me.tList.Appearance.SelectedRow.Options.UseBorderColor = True
        Me.tList.Appearance.SelectedRow.Options.UseForeColor = True
        Me.tList.Appearance.TreeLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(113, Byte), Integer))
        Me.tList.Appearance.TreeLine.Options.UseBackColor = True
        Me.tList.Appearance.VertLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.tList.Appearance.VertLine.Options.UseBackColor = True
        Me.tList.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.clPS_Sel, Me.clPS_Code, Me.clPS_Name, Me.clPS_Doc, Me.clPS_Date})
        Me.tList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tList.Location = New System.Drawing.Point(0, 0)
        Me.tList.Name = "tList"
        Me.tList.OptionsBehavior.AllowIncrementalSearch = True
        Me.tList.OptionsBehavior.AutoMoveRowFocus = True
        Me.tList.OptionsBehavior.EnableFiltering = True
        Me.tList.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.tList.OptionsSelection.MultiSelect = True
        Me.tList.OptionsView.AutoWidth = False
        Me.tList.OptionsView.EnableAppearanceEvenRow = True
        Me.tList.OptionsView.EnableAppearanceOddRow = True
        Me.tList.OptionsView.ShowIndicator = False
        Me.tList.Size = New System.Drawing.Size(640, 562)
        Me.tList.TabIndex = 292
        '
        'clPS_Sel
        '
        Me.clPS_Sel.AppearanceCell.Options.UseTextOptions = True
        Me.clPS_Sel.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clPS_Sel.AppearanceHeader.Options.UseTextOptions = True
        Me.clPS_Sel.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clPS_Sel.Caption = "*"
        Me.clPS_Sel.FieldName = "*"
        Me.clPS_Sel.Name = "clPS_Sel"
        Me.clPS_Sel.UnboundType = DevExpress.XtraTreeList.Data.UnboundColumnType.[Boolean]
        Me.clPS_Sel.Visible = True
        Me.clPS_Sel.VisibleIndex = 0
        Me.clPS_Sel.Width = 35
        '
        'clPS_Code
        '
        Me.clPS_Code.AppearanceCell.Options.UseTextOptions = True
        Me.clPS_Code.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clPS_Code.AppearanceHeader.Options.UseTextOptions = True
        Me.clPS_Code.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clPS_Code.Caption = "Код"
        Me.clPS_Code.FieldName = "Код"
        Me.clPS_Code.Name = "clPS_Code"
        Me.clPS_Code.OptionsColumn.AllowEdit = False
        Me.clPS_Code.Visible = True
        Me.clPS_Code.VisibleIndex = 1
        Me.clPS_Code.Width = 70
        '
        'clPS_Name
        '
        Me.clPS_Name.AppearanceHeader.Options.UseTextOptions = True
        Me.clPS_Name.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clPS_Name.Caption = "Наименование"
        Me.clPS_Name.FieldName = "Наименование"
        Me.clPS_Name.Name = "clPS_Name"
        Me.clPS_Name.OptionsColumn.AllowEdit = False
        Me.clPS_Name.OptionsColumn.ReadOnly = True
        Me.clPS_Name.Visible = True
        Me.clPS_Name.VisibleIndex = 2
        Me.clPS_Name.Width = 355
        '
        'clPS_Doc
        '
        Me.clPS_Doc.AppearanceCell.Options.UseTextOptions = True
        Me.clPS_Doc.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clPS_Doc.AppearanceHeader.Options.UseTextOptions = True
        Me.clPS_Doc.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clPS_Doc.Caption = "Номер док."
        Me.clPS_Doc.FieldName = "Номер док."
        Me.clPS_Doc.Name = "clPS_Doc"
        Me.clPS_Doc.OptionsColumn.AllowEdit = False
        Me.clPS_Doc.Visible = True
        Me.clPS_Doc.VisibleIndex = 3
        Me.clPS_Doc.Width = 70
        '
        'clPS_Date
        '
        Me.clPS_Date.AppearanceCell.Options.UseTextOptions = True
        Me.clPS_Date.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clPS_Date.AppearanceHeader.Options.UseTextOptions = True
        Me.clPS_Date.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clPS_Date.Caption = "Дата"
        Me.clPS_Date.FieldName = "Дата"
        Me.clPS_Date.Name = "clPS_Date"
        Me.clPS_Date.OptionsColumn.AllowEdit = False
        Me.clPS_Date.OptionsColumn.ReadOnly = True
        Me.clPS_Date.Visible = True
        Me.clPS_Date.VisibleIndex = 4
        Me.clPS_Date.Width = 70
        '
        'DialogPSList
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(640, 597)
        Me.Controls.Add(Me.tList)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogPSList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Перечень профессиональных стандартов"
        Me.Panel1.ResumeLayout(False)
        CType(Me.tList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents tList As DevExpress.XtraTreeList.TreeList
    Private WithEvents clPS_Sel As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private WithEvents clPS_Code As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private WithEvents clPS_Name As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private WithEvents clPS_Doc As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private WithEvents clPS_Date As DevExpress.XtraTreeList.Columns.TreeListColumn

End Class
