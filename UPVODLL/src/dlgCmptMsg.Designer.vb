<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgCmptMsg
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
        Me.bOK = New System.Windows.Forms.Button()
        Me.bCancel = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.rbTWork_1 = New System.Windows.Forms.RadioButton()
        Me.rbTWork_2 = New System.Windows.Forms.RadioButton()
        Me.rbTWork_3 = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'bOK
        '
        Me.bOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.bOK.Location = New System.Drawing.Point(314, 136)
        Me.bOK.Name = "bOK"
        Me.bOK.Size = New System.Drawing.Size(75, 23)
        Me.bOK.TabIndex = 0
        Me.bOK.Text = "Применить"
        Me.bOK.UseVisualStyleBackColor = True
        '
        'bCancel
        '
        Me.bCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bCancel.Location = New System.Drawing.Point(395, 136)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(75, 23)
        Me.bCancel.TabIndex = 1
        Me.bCancel.Text = "Отмена"
        Me.bCancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Image = My.Resources.Resources.info
        Me.Label1.Location = New System.Drawing.Point(13, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 43)
        Me.Label1.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.Location = New System.Drawing.Point(50, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(424, 43)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "В базе данных для компетенций указанного направления доступны индикаторы, но в пл" & _
            "ане выбран режим работы без индикаторов. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Какие действия необходимо предпр" & _
            "инять?"
        '
        'rbTWork_1
        '
        Me.rbTWork_1.AutoSize = True
        Me.rbTWork_1.Location = New System.Drawing.Point(53, 59)
        Me.rbTWork_1.Name = "rbTWork_1"
        Me.rbTWork_1.Size = New System.Drawing.Size(301, 17)
        Me.rbTWork_1.TabIndex = 4
        Me.rbTWork_1.Text = "Оставить выбранный режим и не грузить индикаторы"
        Me.rbTWork_1.UseVisualStyleBackColor = True
        '
        'rbTWork_2
        '
        Me.rbTWork_2.AutoSize = True
        Me.rbTWork_2.Location = New System.Drawing.Point(53, 82)
        Me.rbTWork_2.Name = "rbTWork_2"
        Me.rbTWork_2.Size = New System.Drawing.Size(312, 17)
        Me.rbTWork_2.TabIndex = 5
        Me.rbTWork_2.Text = "Сменить режим на ""с индикаторами (без закрепления)"""
        Me.rbTWork_2.UseVisualStyleBackColor = True
        '
        'rbTWork_3
        '
        Me.rbTWork_3.AutoSize = True
        Me.rbTWork_3.Checked = True
        Me.rbTWork_3.Location = New System.Drawing.Point(53, 105)
        Me.rbTWork_3.Name = "rbTWork_3"
        Me.rbTWork_3.Size = New System.Drawing.Size(380, 17)
        Me.rbTWork_3.TabIndex = 6
        Me.rbTWork_3.TabStop = True
        Me.rbTWork_3.Text = "Сменить режим на ""с индикаторами (с возможностью закрепления)"""
        Me.rbTWork_3.UseVisualStyleBackColor = True
        '
        'dlgCmptMsg
        '
        Me.AcceptButton = Me.bOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.bCancel
        Me.ClientSize = New System.Drawing.Size(482, 171)
        Me.Controls.Add(Me.rbTWork_3)
        Me.Controls.Add(Me.rbTWork_2)
        Me.Controls.Add(Me.rbTWork_1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.bCancel)
        Me.Controls.Add(Me.bOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgCmptMsg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Подтвердите операцию"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bOK As System.Windows.Forms.Button
    Friend WithEvents bCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents rbTWork_1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbTWork_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbTWork_3 As System.Windows.Forms.RadioButton
End Class
