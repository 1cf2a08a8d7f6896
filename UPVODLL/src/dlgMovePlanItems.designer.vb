<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgMovePlanItems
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
        Me.numCrs = New System.Windows.Forms.NumericUpDown()
        Me.cmbDirect = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkMoveScheduler = New System.Windows.Forms.CheckBox()
        Me.bCancel = New System.Windows.Forms.Button()
        Me.bOK = New System.Windows.Forms.Button()
        Me.chkMovePI = New System.Windows.Forms.CheckBox()
        CType(Me.numCrs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'numCrs
        '
        Me.numCrs.Location = New System.Drawing.Point(310, 10)
        Me.numCrs.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.numCrs.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numCrs.Name = "numCrs"
        Me.numCrs.Size = New System.Drawing.Size(46, 20)
        Me.numCrs.TabIndex = 2
        Me.numCrs.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cmbDirect
        '
        Me.cmbDirect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDirect.FormattingEnabled = True
        Me.cmbDirect.Items.AddRange(New Object() {"вперед", "назад"})
        Me.cmbDirect.Location = New System.Drawing.Point(191, 9)
        Me.cmbDirect.Name = "cmbDirect"
        Me.cmbDirect.Size = New System.Drawing.Size(88, 21)
        Me.cmbDirect.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(285, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(19, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "на"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(362, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "курс(а)"
        '
        'chkMoveScheduler
        '
        Me.chkMoveScheduler.AutoSize = True
        Me.chkMoveScheduler.Location = New System.Drawing.Point(12, 43)
        Me.chkMoveScheduler.Name = "chkMoveScheduler"
        Me.chkMoveScheduler.Size = New System.Drawing.Size(113, 17)
        Me.chkMoveScheduler.TabIndex = 7
        Me.chkMoveScheduler.Text = "Сдвигать график"
        Me.chkMoveScheduler.UseVisualStyleBackColor = True
        '
        'bCancel
        '
        Me.bCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bCancel.Location = New System.Drawing.Point(343, 77)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(60, 23)
        Me.bCancel.TabIndex = 8
        Me.bCancel.Text = "Отмена"
        Me.bCancel.UseVisualStyleBackColor = True
        '
        'bOK
        '
        Me.bOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.bOK.Location = New System.Drawing.Point(277, 77)
        Me.bOK.Name = "bOK"
        Me.bOK.Size = New System.Drawing.Size(60, 23)
        Me.bOK.TabIndex = 9
        Me.bOK.Text = "ОК"
        Me.bOK.UseVisualStyleBackColor = True
        '
        'chkMovePI
        '
        Me.chkMovePI.AutoSize = True
        Me.chkMovePI.Checked = True
        Me.chkMovePI.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMovePI.Location = New System.Drawing.Point(12, 11)
        Me.chkMovePI.Name = "chkMovePI"
        Me.chkMovePI.Size = New System.Drawing.Size(173, 17)
        Me.chkMovePI.TabIndex = 10
        Me.chkMovePI.Text = "Сдвинуть содержимое плана"
        Me.chkMovePI.UseVisualStyleBackColor = True
        '
        'dlgMovePlanItems
        '
        Me.AcceptButton = Me.bOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.bCancel
        Me.ClientSize = New System.Drawing.Size(415, 110)
        Me.Controls.Add(Me.chkMovePI)
        Me.Controls.Add(Me.bOK)
        Me.Controls.Add(Me.bCancel)
        Me.Controls.Add(Me.chkMoveScheduler)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbDirect)
        Me.Controls.Add(Me.numCrs)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgMovePlanItems"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Сдвинуть план"
        CType(Me.numCrs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents numCrs As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbDirect As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkMoveScheduler As System.Windows.Forms.CheckBox
    Friend WithEvents bCancel As System.Windows.Forms.Button
    Friend WithEvents bOK As System.Windows.Forms.Button
    Friend WithEvents chkMovePI As System.Windows.Forms.CheckBox
End Class
