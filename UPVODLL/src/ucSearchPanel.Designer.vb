<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucSearchPanel
    Inherits System.Windows.Forms.UserControl

    'Пользовательский элемент управления (UserControl) переопределяет метод Dispose для очистки списка компонентов.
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
        Me.PanelSearch = New System.Windows.Forms.Panel()
        Me.chkExpandAll = New System.Windows.Forms.CheckBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.txtSearchDisc = New System.Windows.Forms.ToolStripTextBox()
        Me.tsbSearch = New System.Windows.Forms.ToolStripButton()
        Me.lblSearch = New System.Windows.Forms.ToolStripLabel()
        Me.tsbNextRes = New System.Windows.Forms.ToolStripButton()
        Me.tsbPrevRes = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.PanelSearch.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelSearch
        '
        Me.PanelSearch.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelSearch.Controls.Add(Me.chkExpandAll)
        Me.PanelSearch.Controls.Add(Me.ToolStrip1)
        Me.PanelSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelSearch.Location = New System.Drawing.Point(0, 0)
        Me.PanelSearch.Name = "PanelSearch"
        Me.PanelSearch.Size = New System.Drawing.Size(500, 50)
        Me.PanelSearch.TabIndex = 7
        '
        'chkExpandAll
        '
        Me.chkExpandAll.AutoSize = True
        Me.chkExpandAll.Checked = True
        Me.chkExpandAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkExpandAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkExpandAll.ForeColor = System.Drawing.Color.SteelBlue
        Me.chkExpandAll.Location = New System.Drawing.Point(4, 28)
        Me.chkExpandAll.Name = "chkExpandAll"
        Me.chkExpandAll.Size = New System.Drawing.Size(193, 18)
        Me.chkExpandAll.TabIndex = 15
        Me.chkExpandAll.Text = "Разворачивать свернутые узлы"
        Me.chkExpandAll.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txtSearchDisc, Me.tsbSearch, Me.lblSearch, Me.tsbNextRes, Me.tsbPrevRes, Me.ToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(498, 25)
        Me.ToolStrip1.TabIndex = 14
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'txtSearchDisc
        '
        Me.txtSearchDisc.Name = "txtSearchDisc"
        Me.txtSearchDisc.Size = New System.Drawing.Size(320, 25)
        Me.txtSearchDisc.ToolTipText = "Введите часть названия элемента, который Вы хотите найти"
        '
        'tsbSearch
        '
        Me.tsbSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSearch.Image = My.Resources.Resources.search
        Me.tsbSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSearch.Name = "tsbSearch"
        Me.tsbSearch.Size = New System.Drawing.Size(23, 22)
        Me.tsbSearch.Text = "Поиск"
        '
        'lblSearch
        '
        Me.lblSearch.AutoSize = False
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(80, 22)
        Me.lblSearch.Text = "Найдено: 99"
        '
        'tsbNextRes
        '
        Me.tsbNextRes.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbNextRes.Image = My.Resources.Resources.D_down
        Me.tsbNextRes.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbNextRes.Name = "tsbNextRes"
        Me.tsbNextRes.Size = New System.Drawing.Size(23, 22)
        Me.tsbNextRes.Text = "Следующий результат"
        '
        'tsbPrevRes
        '
        Me.tsbPrevRes.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrevRes.Image = My.Resources.Resources.D_up
        Me.tsbPrevRes.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrevRes.Name = "tsbPrevRes"
        Me.tsbPrevRes.Size = New System.Drawing.Size(23, 22)
        Me.tsbPrevRes.Text = "Предыдущий результат"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = My.Resources.Resources.off
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "Скрыть панель"
        '
        'ucSearchPanel
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.PanelSearch)
        Me.Name = "ucSearchPanel"
        Me.Size = New System.Drawing.Size(500, 50)
        Me.PanelSearch.ResumeLayout(False)
        Me.PanelSearch.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelSearch As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents txtSearchDisc As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents tsbSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblSearch As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsbNextRes As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbPrevRes As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents chkExpandAll As System.Windows.Forms.CheckBox

End Class
