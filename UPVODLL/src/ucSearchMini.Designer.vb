<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucSearchMini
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
        Me.pSearch = New System.Windows.Forms.Panel()
        Me.bUp = New System.Windows.Forms.Button()
        Me.bDown = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.pSearch.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pSearch
        '
        Me.pSearch.Controls.Add(Me.bUp)
        Me.pSearch.Controls.Add(Me.bDown)
        Me.pSearch.Controls.Add(Me.PictureBox1)
        Me.pSearch.Controls.Add(Me.txtSearch)
        Me.pSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pSearch.Location = New System.Drawing.Point(0, 0)
        Me.pSearch.Name = "pSearch"
        Me.pSearch.Size = New System.Drawing.Size(465, 27)
        Me.pSearch.TabIndex = 211
        '
        'bUp
        '
        Me.bUp.BackgroundImage = Global.UPVODLL.My.Resources.Resources.D_up
        Me.bUp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.bUp.Location = New System.Drawing.Point(432, 1)
        Me.bUp.Name = "bUp"
        Me.bUp.Size = New System.Drawing.Size(29, 23)
        Me.bUp.TabIndex = 210
        Me.bUp.UseVisualStyleBackColor = True
        '
        'bDown
        '
        Me.bDown.BackgroundImage = Global.UPVODLL.My.Resources.Resources.D_down
        Me.bDown.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.bDown.Location = New System.Drawing.Point(397, 1)
        Me.bDown.Name = "bDown"
        Me.bDown.Size = New System.Drawing.Size(29, 23)
        Me.bDown.TabIndex = 209
        Me.bDown.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.UPVODLL.My.Resources.Resources.search
        Me.PictureBox1.Location = New System.Drawing.Point(4, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(22, 20)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 208
        Me.PictureBox1.TabStop = False
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(32, 3)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(359, 20)
        Me.txtSearch.TabIndex = 207
        '
        'ucSearchMini
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.pSearch)
        Me.Name = "ucSearchMini"
        Me.Size = New System.Drawing.Size(465, 27)
        Me.pSearch.ResumeLayout(False)
        Me.pSearch.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pSearch As System.Windows.Forms.Panel
    Friend WithEvents bUp As System.Windows.Forms.Button
    Friend WithEvents bDown As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox

End Class
