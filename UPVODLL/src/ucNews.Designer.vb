<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucNews
    Inherits DevExpress.XtraEditors.XtraUserControl

    'Пользовательский элемент управления (UserControl) переопределяет метод Dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.bNewsClose = New System.Windows.Forms.Button()
        Me.lblNewsTitle = New DevExpress.XtraEditors.LabelControl()
        Me.mNewsInfo = New DevExpress.XtraEditors.MemoEdit()
        Me.linkHide = New DevExpress.XtraEditors.HyperLinkEdit()
        Me.linkMore = New DevExpress.XtraEditors.HyperLinkEdit()
        Me.Panel1.SuspendLayout()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.SuspendLayout()
        CType(Me.mNewsInfo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.linkHide.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.linkMore.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SplitContainerControl1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(448, 188)
        Me.Panel1.TabIndex = 286
        '
        'SplitContainerControl1
        '
        Me.SplitContainerControl1.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.SplitContainerControl1.Appearance.Options.UseBackColor = True
        Me.SplitContainerControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl1.Horizontal = False
        Me.SplitContainerControl1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        '
        'SplitContainerControl1.Panel1
        '
        Me.SplitContainerControl1.Panel1.Appearance.BackColor = System.Drawing.Color.LightSteelBlue
        Me.SplitContainerControl1.Panel1.Appearance.Options.UseBackColor = True
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.bNewsClose)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.lblNewsTitle)
        Me.SplitContainerControl1.Panel1.MinSize = 25
        Me.SplitContainerControl1.Panel1.Text = "Panel1"
        '
        'SplitContainerControl1.Panel2
        '
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.mNewsInfo)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.linkHide)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.linkMore)
        Me.SplitContainerControl1.Panel2.Text = "Panel2"
        Me.SplitContainerControl1.Size = New System.Drawing.Size(448, 188)
        Me.SplitContainerControl1.SplitterPosition = 25
        Me.SplitContainerControl1.TabIndex = 3
        Me.SplitContainerControl1.Text = "SplitContainerControl1"
        '
        'bNewsClose
        '
        Me.bNewsClose.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bNewsClose.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.bNewsClose.BackgroundImage = My.Resources.Resources.off
        Me.bNewsClose.FlatAppearance.BorderSize = 0
        Me.bNewsClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bNewsClose.Location = New System.Drawing.Point(428, 5)
        Me.bNewsClose.Name = "bNewsClose"
        Me.bNewsClose.Size = New System.Drawing.Size(16, 16)
        Me.bNewsClose.TabIndex = 6
        Me.bNewsClose.UseVisualStyleBackColor = True
        '
        'lblNewsTitle
        '
        Me.lblNewsTitle.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblNewsTitle.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(71, Byte), Integer), CType(CType(163, Byte), Integer))
        Me.lblNewsTitle.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblNewsTitle.Location = New System.Drawing.Point(5, 5)
        Me.lblNewsTitle.Name = "lblNewsTitle"
        Me.lblNewsTitle.Size = New System.Drawing.Size(373, 16)
        Me.lblNewsTitle.TabIndex = 1
        Me.lblNewsTitle.Text = "Заголовок"
        '
        'mNewsInfo
        '
        Me.mNewsInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mNewsInfo.EditValue = "...узнайте подробности по ссылке"
        Me.mNewsInfo.Enabled = False
        Me.mNewsInfo.Location = New System.Drawing.Point(3, 0)
        Me.mNewsInfo.Name = "mNewsInfo"
        Me.mNewsInfo.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.mNewsInfo.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.mNewsInfo.Properties.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.mNewsInfo.Properties.Appearance.Options.UseBackColor = True
        Me.mNewsInfo.Properties.Appearance.Options.UseFont = True
        Me.mNewsInfo.Properties.Appearance.Options.UseForeColor = True
        Me.mNewsInfo.Size = New System.Drawing.Size(441, 130)
        Me.mNewsInfo.TabIndex = 6
        '
        'linkHide
        '
        Me.linkHide.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.linkHide.EditValue = "Больше не показывать эту новость"
        Me.linkHide.Location = New System.Drawing.Point(243, 135)
        Me.linkHide.Name = "linkHide"
        Me.linkHide.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.linkHide.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.linkHide.Properties.Appearance.Options.UseBackColor = True
        Me.linkHide.Properties.Appearance.Options.UseFont = True
        Me.linkHide.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.linkHide.Size = New System.Drawing.Size(202, 19)
        Me.linkHide.TabIndex = 5
        '
        'linkMore
        '
        Me.linkMore.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.linkMore.EditValue = "Подробнее..."
        Me.linkMore.Location = New System.Drawing.Point(5, 135)
        Me.linkMore.Name = "linkMore"
        Me.linkMore.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.linkMore.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.linkMore.Properties.Appearance.Options.UseBackColor = True
        Me.linkMore.Properties.Appearance.Options.UseFont = True
        Me.linkMore.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.linkMore.Size = New System.Drawing.Size(100, 19)
        Me.linkMore.TabIndex = 3
        '
        'ucNews
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.Panel1)
        Me.Name = "ucNews"
        Me.Size = New System.Drawing.Size(448, 188)
        Me.Panel1.ResumeLayout(False)
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.ResumeLayout(False)
        CType(Me.mNewsInfo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.linkHide.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.linkMore.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents lblNewsTitle As DevExpress.XtraEditors.LabelControl
    Friend WithEvents mNewsInfo As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents linkHide As DevExpress.XtraEditors.HyperLinkEdit
    Friend WithEvents linkMore As DevExpress.XtraEditors.HyperLinkEdit
    Friend WithEvents bNewsClose As System.Windows.Forms.Button

End Class
