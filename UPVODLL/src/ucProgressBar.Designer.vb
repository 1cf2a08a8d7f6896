<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucProgressBar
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
        Me.components = New System.ComponentModel.Container()
        Me.ProgressText = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.prgsBar = New DevExpress.XtraEditors.ProgressBarControl()
        CType(Me.prgsBar.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ProgressText
        '
        Me.ProgressText.BackColor = System.Drawing.Color.Transparent
        Me.ProgressText.Dock = System.Windows.Forms.DockStyle.Top
        Me.ProgressText.Font = New System.Drawing.Font("Lucida Console", 9.0!)
        Me.ProgressText.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ProgressText.Location = New System.Drawing.Point(0, 0)
        Me.ProgressText.Name = "ProgressText"
        Me.ProgressText.Size = New System.Drawing.Size(486, 19)
        Me.ProgressText.TabIndex = 15
        Me.ProgressText.Text = "Инициализация компонентов ..."
        Me.ProgressText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'prgsBar
        '
        Me.prgsBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.prgsBar.Location = New System.Drawing.Point(2, 22)
        Me.prgsBar.Name = "prgsBar"
        Me.prgsBar.Properties.EndColor = System.Drawing.Color.Khaki
        Me.prgsBar.Properties.LookAndFeel.SkinName = "Black"
        Me.prgsBar.Properties.StartColor = System.Drawing.Color.Chocolate
        Me.prgsBar.Properties.Step = 1
        Me.prgsBar.Size = New System.Drawing.Size(481, 24)
        Me.prgsBar.TabIndex = 19
        '
        'ucProgressBar
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Controls.Add(Me.prgsBar)
        Me.Controls.Add(Me.ProgressText)
        Me.Name = "ucProgressBar"
        Me.Size = New System.Drawing.Size(486, 47)
        CType(Me.prgsBar.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ProgressText As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents prgsBar As DevExpress.XtraEditors.ProgressBarControl

End Class
