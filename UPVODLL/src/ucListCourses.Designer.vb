<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucListCourses
    Inherits System.Windows.Forms.UserControl

    'UserControl переопределяет метод Dispose для очистки списка компонентов.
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
        Me.lstCourses = New System.Windows.Forms.ListView()
        Me.SuspendLayout()
        '
        'lstCourses
        '
        Me.lstCourses.CheckBoxes = True
        Me.lstCourses.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstCourses.Location = New System.Drawing.Point(0, 0)
        Me.lstCourses.Name = "lstCourses"
        Me.lstCourses.Size = New System.Drawing.Size(502, 77)
        Me.lstCourses.TabIndex = 0
        Me.lstCourses.UseCompatibleStateImageBehavior = False
        Me.lstCourses.View = System.Windows.Forms.View.List
        '
        'ucListCourses
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lstCourses)
        Me.Name = "ucListCourses"
        Me.Size = New System.Drawing.Size(502, 77)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstCourses As System.Windows.Forms.ListView

End Class
