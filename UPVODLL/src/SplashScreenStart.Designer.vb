<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SplashScreenStart
    Inherits System.Windows.Forms.Form

    'System.Windows.Forms.Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SplashScreenStart))
        Me.ttHelp = New System.Windows.Forms.ToolTip(Me.components)
        Me.bHelp = New System.Windows.Forms.Button()
        Me.bHelp1 = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.rbtLoadFromDB = New System.Windows.Forms.RadioButton()
        Me.rbtOpenFile = New System.Windows.Forms.RadioButton()
        Me.rbtNew = New System.Windows.Forms.RadioButton()
        Me.lblVerDate = New System.Windows.Forms.Label()
        Me.lblVerNum = New System.Windows.Forms.Label()
        Me.bSettings = New System.Windows.Forms.Button()
        Me.menuSettings = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiOnlineMode = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiConnect = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'ttHelp
        '
        Me.ttHelp.AutoPopDelay = 5000
        Me.ttHelp.InitialDelay = 100
        Me.ttHelp.ReshowDelay = 100
        '
        'bHelp
        '
        Me.bHelp.AutoSize = True
        Me.bHelp.Image = My.Resources.Resources.help32
        Me.bHelp.Location = New System.Drawing.Point(367, 125)
        Me.bHelp.Name = "bHelp"
        Me.bHelp.Size = New System.Drawing.Size(56, 30)
        Me.bHelp.TabIndex = 35
        Me.bHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ttHelp.SetToolTip(Me.bHelp, "Инструкция")
        Me.bHelp.UseVisualStyleBackColor = True
        '
        'bHelp1
        '
        Me.bHelp1.AutoSize = True
        Me.bHelp1.Image = My.Resources.Resources.StartVideo
        Me.bHelp1.Location = New System.Drawing.Point(426, 125)
        Me.bHelp1.Name = "bHelp1"
        Me.bHelp1.Size = New System.Drawing.Size(56, 30)
        Me.bHelp1.TabIndex = 38
        Me.bHelp1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ttHelp.SetToolTip(Me.bHelp1, "Презентация возможностей макета")
        Me.bHelp1.UseVisualStyleBackColor = True
        '
        'OK_Button
        '
        Me.OK_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.OK_Button.ForeColor = System.Drawing.Color.Black
        Me.OK_Button.Location = New System.Drawing.Point(367, 163)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(115, 34)
        Me.OK_Button.TabIndex = 34
        Me.OK_Button.Text = "ОК"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'rbtLoadFromDB
        '
        Me.rbtLoadFromDB.BackColor = System.Drawing.Color.Transparent
        Me.rbtLoadFromDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtLoadFromDB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbtLoadFromDB.Image = My.Resources.Resources.database_go16
        Me.rbtLoadFromDB.Location = New System.Drawing.Point(12, 175)
        Me.rbtLoadFromDB.Name = "rbtLoadFromDB"
        Me.rbtLoadFromDB.Size = New System.Drawing.Size(259, 25)
        Me.rbtLoadFromDB.TabIndex = 33
        Me.rbtLoadFromDB.Text = "Загрузить УП из базы данных"
        Me.rbtLoadFromDB.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.rbtLoadFromDB.UseVisualStyleBackColor = False
        '
        'rbtOpenFile
        '
        Me.rbtOpenFile.BackColor = System.Drawing.Color.Transparent
        Me.rbtOpenFile.Checked = True
        Me.rbtOpenFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtOpenFile.Image = My.Resources.Resources.Load
        Me.rbtOpenFile.Location = New System.Drawing.Point(12, 148)
        Me.rbtOpenFile.Name = "rbtOpenFile"
        Me.rbtOpenFile.Size = New System.Drawing.Size(220, 26)
        Me.rbtOpenFile.TabIndex = 32
        Me.rbtOpenFile.TabStop = True
        Me.rbtOpenFile.Text = "Загрузить УП из файла"
        Me.rbtOpenFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.rbtOpenFile.UseVisualStyleBackColor = False
        '
        'rbtNew
        '
        Me.rbtNew.BackColor = System.Drawing.Color.Transparent
        Me.rbtNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtNew.Image = My.Resources.Resources.star_blue2
        Me.rbtNew.Location = New System.Drawing.Point(12, 121)
        Me.rbtNew.Name = "rbtNew"
        Me.rbtNew.Size = New System.Drawing.Size(183, 27)
        Me.rbtNew.TabIndex = 31
        Me.rbtNew.Text = "Создать новый УП"
        Me.rbtNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.rbtNew.UseVisualStyleBackColor = False
        '
        'lblVerDate
        '
        Me.lblVerDate.AutoSize = True
        Me.lblVerDate.BackColor = System.Drawing.Color.Transparent
        Me.lblVerDate.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblVerDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(182, Byte), Integer))
        Me.lblVerDate.Location = New System.Drawing.Point(116, 91)
        Me.lblVerDate.Name = "lblVerDate"
        Me.lblVerDate.Size = New System.Drawing.Size(111, 19)
        Me.lblVerDate.TabIndex = 37
        Me.lblVerDate.Text = "от 01.12.2010"
        '
        'lblVerNum
        '
        Me.lblVerNum.AutoSize = True
        Me.lblVerNum.BackColor = System.Drawing.Color.Transparent
        Me.lblVerNum.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblVerNum.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(182, Byte), Integer))
        Me.lblVerNum.Location = New System.Drawing.Point(31, 91)
        Me.lblVerNum.Name = "lblVerNum"
        Me.lblVerNum.Size = New System.Drawing.Size(66, 19)
        Me.lblVerNum.TabIndex = 36
        Me.lblVerNum.Text = "4.0.0.99"
        '
        'bSettings
        '
        Me.bSettings.BackgroundImage = My.Resources.Resources.applications
        Me.bSettings.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.bSettings.Location = New System.Drawing.Point(264, 176)
        Me.bSettings.Name = "bSettings"
        Me.bSettings.Size = New System.Drawing.Size(22, 22)
        Me.bSettings.TabIndex = 39
        Me.bSettings.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ttHelp.SetToolTip(Me.bSettings, "Настройки подключения к БД")
        Me.bSettings.UseVisualStyleBackColor = True
        '
        'menuSettings
        '
        Me.menuSettings.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiOnlineMode, Me.tsmiConnect})
        Me.menuSettings.Name = "menuSettings"
        Me.menuSettings.Size = New System.Drawing.Size(263, 48)
        '
        'tsmiOnlineMode
        '
        Me.tsmiOnlineMode.Image = My.Resources.Resources.grayR
        Me.tsmiOnlineMode.Name = "tsmiOnlineMode"
        Me.tsmiOnlineMode.Size = New System.Drawing.Size(262, 22)
        Me.tsmiOnlineMode.Text = "Активировать режим работы с БД"
        '
        'tsmiConnect
        '
        Me.tsmiConnect.Image = My.Resources.Resources.connect
        Me.tsmiConnect.Name = "tsmiConnect"
        Me.tsmiConnect.Size = New System.Drawing.Size(262, 22)
        Me.tsmiConnect.Text = "Настроить подключение"
        '
        'SplashScreenStart
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.AS_UP
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ClientSize = New System.Drawing.Size(498, 204)
        Me.Controls.Add(Me.bSettings)
        Me.Controls.Add(Me.bHelp1)
        Me.Controls.Add(Me.lblVerDate)
        Me.Controls.Add(Me.lblVerNum)
        Me.Controls.Add(Me.bHelp)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.rbtLoadFromDB)
        Me.Controls.Add(Me.rbtOpenFile)
        Me.Controls.Add(Me.rbtNew)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SplashScreenStart"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "АС ""Учебные планы"""
        Me.TopMost = True
        Me.menuSettings.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ttHelp As System.Windows.Forms.ToolTip
    Friend WithEvents bHelp As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents rbtLoadFromDB As System.Windows.Forms.RadioButton
    Friend WithEvents rbtOpenFile As System.Windows.Forms.RadioButton
    Friend WithEvents rbtNew As System.Windows.Forms.RadioButton
    Friend WithEvents lblVerDate As System.Windows.Forms.Label
    Friend WithEvents lblVerNum As System.Windows.Forms.Label
    Friend WithEvents bHelp1 As System.Windows.Forms.Button
    Friend WithEvents bSettings As System.Windows.Forms.Button
    Friend WithEvents menuSettings As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiOnlineMode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConnect As System.Windows.Forms.ToolStripMenuItem

End Class
