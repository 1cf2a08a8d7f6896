<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SplashScreenProgress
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
        Dim ComponentResourceManager As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SplashScreenProgress))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblVerDate = New System.Windows.Forms.Label
        Me.lblVerNum = New System.Windows.Forms.Label
        Me.UcProgressBar1 = New UPVODLL.ucProgressBar
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = My.Resources.Resources.AS_UP
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblVerDate)
        Me.Panel1.Controls.Add(Me.lblVerNum)
        Me.Panel1.Controls.Add(Me.UcProgressBar1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(502, 170)
        Me.Panel1.TabIndex = 12
        '
        'lblVerDate
        '
        Me.lblVerDate.AutoSize = True
        Me.lblVerDate.BackColor = System.Drawing.Color.Transparent
        Me.lblVerDate.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblVerDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(182, Byte), Integer))
        Me.lblVerDate.Location = New System.Drawing.Point(114, 91)
        Me.lblVerDate.Name = "lblVerDate"
        Me.lblVerDate.Size = New System.Drawing.Size(111, 19)
        Me.lblVerDate.TabIndex = 39
        Me.lblVerDate.Text = "от 01.12.2010"
        '
        'lblVerNum
        '
        Me.lblVerNum.AutoSize = True
        Me.lblVerNum.BackColor = System.Drawing.Color.Transparent
        Me.lblVerNum.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblVerNum.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(182, Byte), Integer))
        Me.lblVerNum.Location = New System.Drawing.Point(28, 91)
        Me.lblVerNum.Name = "lblVerNum"
        Me.lblVerNum.Size = New System.Drawing.Size(66, 19)
        Me.lblVerNum.TabIndex = 38
        Me.lblVerNum.Text = "4.0.0.99"
        '
        'UcProgressBar1
        '
        Me.UcProgressBar1.BackColor = System.Drawing.Color.Transparent
        Me.UcProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UcProgressBar1.Location = New System.Drawing.Point(0, 121)
        Me.UcProgressBar1.Name = "UcProgressBar1"
        Me.UcProgressBar1.Size = New System.Drawing.Size(500, 47)
        Me.UcProgressBar1.TabIndex = 14
        '
        'SplashScreenProgress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(502, 170)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(ComponentResourceManager.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SplashScreenProgress"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents UcProgressBar1 As UPVODLL.ucProgressBar
    Friend WithEvents lblVerDate As System.Windows.Forms.Label
    Friend WithEvents lblVerNum As System.Windows.Forms.Label
End Class
