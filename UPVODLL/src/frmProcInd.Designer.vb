<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProcInd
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PrgrBarPlan = New DevExpress.XtraEditors.ProgressBarControl()
        Me.PrgrBar = New DevExpress.XtraEditors.ProgressBarControl()
        CType(Me.PrgrBarPlan.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrgrBar.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(435, 15)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Процесс"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(435, 15)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Текст"
        '
        'PrgrBarPlan
        '
        Me.PrgrBarPlan.Location = New System.Drawing.Point(12, 24)
        Me.PrgrBarPlan.Name = "PrgrBarPlan"
        Me.PrgrBarPlan.Size = New System.Drawing.Size(432, 18)
        Me.PrgrBarPlan.TabIndex = 4
        '
        'PrgrBar
        '
        Me.PrgrBar.Location = New System.Drawing.Point(12, 78)
        Me.PrgrBar.Name = "PrgrBar"
        Me.PrgrBar.Size = New System.Drawing.Size(432, 18)
        Me.PrgrBar.TabIndex = 5
        '
        'frmProcInd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(461, 112)
        Me.ControlBox = False
        Me.Controls.Add(Me.PrgrBar)
        Me.Controls.Add(Me.PrgrBarPlan)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Name = "frmProcInd"
        Me.Text = "Процесс..."
        CType(Me.PrgrBarPlan.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrgrBar.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PrgrBarPlan As DevExpress.XtraEditors.ProgressBarControl
    Friend WithEvents PrgrBar As DevExpress.XtraEditors.ProgressBarControl
End Class
