<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogConverPlan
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogConverPlan))
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkConvPhiz = New DevExpress.XtraEditors.CheckEdit()
        Me.chkClearPivot = New DevExpress.XtraEditors.CheckEdit()
        Me.chkClearCmpt = New DevExpress.XtraEditors.CheckEdit()
        Me.chkRenameCycle = New DevExpress.XtraEditors.CheckEdit()
        Me.chkClearFGOS = New DevExpress.XtraEditors.CheckEdit()
        Me.chkClearSpec = New DevExpress.XtraEditors.CheckEdit()
        Me.btnSaveContinue = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.chkConvPhiz.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkClearPivot.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkClearCmpt.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkRenameCycle.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkClearFGOS.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkClearSpec.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(233, 301)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(170, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Продолжить без сохранения"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(409, 301)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Отмена"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Window
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Location = New System.Drawing.Point(2, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(474, 62)
        Me.Panel1.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Crimson
        Me.Label1.Location = New System.Drawing.Point(39, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(434, 58)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Перед преобразованием сохраните внесенные изменения (если они имеются) в текущем " & _
            "плане! Не сохраненные данные не будут перенесены в преобразованный план!"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.UPVODLL.My.Resources.Resources.Alert
        Me.PictureBox1.Location = New System.Drawing.Point(6, 15)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(27, 24)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.chkConvPhiz)
        Me.GroupBox1.Controls.Add(Me.chkClearPivot)
        Me.GroupBox1.Controls.Add(Me.chkClearCmpt)
        Me.GroupBox1.Controls.Add(Me.chkRenameCycle)
        Me.GroupBox1.Controls.Add(Me.chkClearFGOS)
        Me.GroupBox1.Controls.Add(Me.chkClearSpec)
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(2, 71)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(474, 221)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Дополнительные параметры"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(29, 180)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(422, 14)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "- дисциплина Физическая культура (72 часа, 2 з.е.) в базовой части Б1;"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(29, 196)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(440, 14)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "- блок элективных дисциплин (328 часов, без з.е.) в вариативной части Б1"
        '
        'chkConvPhiz
        '
        Me.chkConvPhiz.EditValue = True
        Me.chkConvPhiz.Location = New System.Drawing.Point(10, 160)
        Me.chkConvPhiz.Name = "chkConvPhiz"
        Me.chkConvPhiz.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkConvPhiz.Properties.Appearance.Options.UseFont = True
        Me.chkConvPhiz.Properties.Appearance.Options.UseTextOptions = True
        Me.chkConvPhiz.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkConvPhiz.Properties.AutoWidth = True
        Me.chkConvPhiz.Properties.Caption = "Преобразовать дисциплину ""[pname]"" в две составляющие: "
        Me.chkConvPhiz.Size = New System.Drawing.Size(365, 19)
        Me.chkConvPhiz.TabIndex = 10
        '
        'chkClearPivot
        '
        Me.chkClearPivot.EditValue = True
        Me.chkClearPivot.Location = New System.Drawing.Point(10, 135)
        Me.chkClearPivot.Name = "chkClearPivot"
        Me.chkClearPivot.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkClearPivot.Properties.Appearance.Options.UseFont = True
        Me.chkClearPivot.Properties.AutoWidth = True
        Me.chkClearPivot.Properties.Caption = "Очистить диапозоны min/max значений з.е. по блокам в Своде"
        Me.chkClearPivot.Size = New System.Drawing.Size(383, 19)
        Me.chkClearPivot.TabIndex = 9
        '
        'chkClearCmpt
        '
        Me.chkClearCmpt.EditValue = True
        Me.chkClearCmpt.Location = New System.Drawing.Point(10, 110)
        Me.chkClearCmpt.Name = "chkClearCmpt"
        Me.chkClearCmpt.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkClearCmpt.Properties.Appearance.Options.UseFont = True
        Me.chkClearCmpt.Properties.AutoWidth = True
        Me.chkClearCmpt.Properties.Caption = "Очистить список компетенций"
        Me.chkClearCmpt.Size = New System.Drawing.Size(199, 19)
        Me.chkClearCmpt.TabIndex = 8
        '
        'chkRenameCycle
        '
        Me.chkRenameCycle.EditValue = True
        Me.chkRenameCycle.Location = New System.Drawing.Point(10, 71)
        Me.chkRenameCycle.Name = "chkRenameCycle"
        Me.chkRenameCycle.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkRenameCycle.Properties.Appearance.Options.UseFont = True
        Me.chkRenameCycle.Properties.Appearance.Options.UseTextOptions = True
        Me.chkRenameCycle.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkRenameCycle.Properties.Caption = "Изменить названия циклов на Б1 ""Дисциплины (модули)"", Б2 ""Практики"", Б3 ""Госуда" & _
            "рственная итоговая аттестация"""
        Me.chkRenameCycle.Size = New System.Drawing.Size(444, 32)
        Me.chkRenameCycle.TabIndex = 7
        '
        'chkClearFGOS
        '
        Me.chkClearFGOS.EditValue = True
        Me.chkClearFGOS.Location = New System.Drawing.Point(10, 46)
        Me.chkClearFGOS.Name = "chkClearFGOS"
        Me.chkClearFGOS.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkClearFGOS.Properties.Appearance.Options.UseFont = True
        Me.chkClearFGOS.Properties.AutoWidth = True
        Me.chkClearFGOS.Properties.Caption = "Очистить информацию о стандарте (номер и дата утверждения)"
        Me.chkClearFGOS.Size = New System.Drawing.Size(399, 19)
        Me.chkClearFGOS.TabIndex = 6
        '
        'chkClearSpec
        '
        Me.chkClearSpec.EditValue = True
        Me.chkClearSpec.Location = New System.Drawing.Point(10, 21)
        Me.chkClearSpec.Name = "chkClearSpec"
        Me.chkClearSpec.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkClearSpec.Properties.Appearance.Options.UseFont = True
        Me.chkClearSpec.Properties.AutoWidth = True
        Me.chkClearSpec.Properties.Caption = "Очистить код направления/специальности"
        Me.chkClearSpec.Size = New System.Drawing.Size(269, 19)
        Me.chkClearSpec.TabIndex = 5
        '
        'btnSaveContinue
        '
        Me.btnSaveContinue.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSaveContinue.Location = New System.Drawing.Point(77, 301)
        Me.btnSaveContinue.Name = "btnSaveContinue"
        Me.btnSaveContinue.Size = New System.Drawing.Size(150, 23)
        Me.btnSaveContinue.TabIndex = 9
        Me.btnSaveContinue.Text = "Сохранить и продолжить"
        '
        'DialogConverPlan
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(483, 329)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.btnSaveContinue)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogConverPlan"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Параметры преобразования плана согласно "
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.chkConvPhiz.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkClearPivot.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkClearCmpt.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkRenameCycle.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkClearFGOS.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkClearSpec.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkRenameCycle As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkClearFGOS As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkClearSpec As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkConvPhiz As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkClearPivot As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkClearCmpt As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents btnSaveContinue As System.Windows.Forms.Button
End Class
