<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucPrintHeaderSettings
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
        Me.components = New System.ComponentModel.Container()
        Me.chkKolontitle = New System.Windows.Forms.CheckBox()
        Me.chkMinistery = New System.Windows.Forms.CheckBox()
        Me.chkOrg = New System.Windows.Forms.CheckBox()
        Me.chkApprove = New System.Windows.Forms.CheckBox()
        Me.chkSigns = New System.Windows.Forms.CheckBox()
        Me.chkProfile = New System.Windows.Forms.CheckBox()
        Me.chkOOP = New System.Windows.Forms.CheckBox()
        Me.bOK = New System.Windows.Forms.Button()
        Me.bCancel = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnElectSignSettings = New System.Windows.Forms.Button()
        Me.chkCaption = New System.Windows.Forms.CheckBox()
        Me.chkEduForm = New System.Windows.Forms.CheckBox()
        Me.chkYearBegin = New System.Windows.Forms.CheckBox()
        Me.chkYear = New System.Windows.Forms.CheckBox()
        Me.chkLegend = New System.Windows.Forms.CheckBox()
        Me.chkESign = New System.Windows.Forms.CheckBox()
        Me.chkCoursesInPageHeader = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'chkKolontitle
        '
        Me.chkKolontitle.AutoSize = True
        Me.chkKolontitle.Location = New System.Drawing.Point(4, 4)
        Me.chkKolontitle.Name = "chkKolontitle"
        Me.chkKolontitle.Size = New System.Drawing.Size(84, 17)
        Me.chkKolontitle.TabIndex = 0
        Me.chkKolontitle.Text = "Колонтитул"
        Me.chkKolontitle.UseVisualStyleBackColor = True
        '
        'chkMinistery
        '
        Me.chkMinistery.AutoSize = True
        Me.chkMinistery.Location = New System.Drawing.Point(104, 3)
        Me.chkMinistery.Name = "chkMinistery"
        Me.chkMinistery.Size = New System.Drawing.Size(99, 17)
        Me.chkMinistery.TabIndex = 1
        Me.chkMinistery.Text = "Министерство"
        Me.chkMinistery.UseVisualStyleBackColor = True
        '
        'chkOrg
        '
        Me.chkOrg.AutoSize = True
        Me.chkOrg.Location = New System.Drawing.Point(222, 3)
        Me.chkOrg.Name = "chkOrg"
        Me.chkOrg.Size = New System.Drawing.Size(93, 17)
        Me.chkOrg.TabIndex = 2
        Me.chkOrg.Text = "Организация"
        Me.chkOrg.UseVisualStyleBackColor = True
        '
        'chkApprove
        '
        Me.chkApprove.AutoSize = True
        Me.chkApprove.Location = New System.Drawing.Point(3, 73)
        Me.chkApprove.Name = "chkApprove"
        Me.chkApprove.Size = New System.Drawing.Size(95, 17)
        Me.chkApprove.TabIndex = 3
        Me.chkApprove.Text = "Утверждение"
        Me.chkApprove.UseVisualStyleBackColor = True
        '
        'chkSigns
        '
        Me.chkSigns.AutoSize = True
        Me.chkSigns.Location = New System.Drawing.Point(222, 73)
        Me.chkSigns.Name = "chkSigns"
        Me.chkSigns.Size = New System.Drawing.Size(98, 17)
        Me.chkSigns.TabIndex = 4
        Me.chkSigns.Text = "Согласование"
        Me.chkSigns.UseVisualStyleBackColor = True
        '
        'chkProfile
        '
        Me.chkProfile.AutoSize = True
        Me.chkProfile.Location = New System.Drawing.Point(104, 50)
        Me.chkProfile.Name = "chkProfile"
        Me.chkProfile.Size = New System.Drawing.Size(72, 17)
        Me.chkProfile.TabIndex = 6
        Me.chkProfile.Text = "Профиль"
        Me.chkProfile.UseVisualStyleBackColor = True
        '
        'chkOOP
        '
        Me.chkOOP.AutoSize = True
        Me.chkOOP.Location = New System.Drawing.Point(4, 50)
        Me.chkOOP.Name = "chkOOP"
        Me.chkOOP.Size = New System.Drawing.Size(94, 17)
        Me.chkOOP.TabIndex = 5
        Me.chkOOP.Text = "Направление"
        Me.chkOOP.UseVisualStyleBackColor = True
        '
        'bOK
        '
        Me.bOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bOK.BackgroundImage = My.Resources.Resources.check
        Me.bOK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.bOK.Location = New System.Drawing.Point(260, 116)
        Me.bOK.Name = "bOK"
        Me.bOK.Size = New System.Drawing.Size(30, 23)
        Me.bOK.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.bOK, "Применить")
        Me.bOK.UseVisualStyleBackColor = True
        '
        'bCancel
        '
        Me.bCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bCancel.BackgroundImage = My.Resources.Resources.cross
        Me.bCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.bCancel.Location = New System.Drawing.Point(291, 116)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(30, 23)
        Me.bCancel.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.bCancel, "Отмена")
        Me.bCancel.UseVisualStyleBackColor = True
        '
        'btnElectSignSettings
        '
        Me.btnElectSignSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnElectSignSettings.Image = My.Resources.Resources.sign_doc
        Me.btnElectSignSettings.Location = New System.Drawing.Point(184, 68)
        Me.btnElectSignSettings.Name = "btnElectSignSettings"
        Me.btnElectSignSettings.Size = New System.Drawing.Size(24, 24)
        Me.btnElectSignSettings.TabIndex = 80
        Me.ToolTip1.SetToolTip(Me.btnElectSignSettings, "Настройки электронной подписи")
        Me.btnElectSignSettings.UseVisualStyleBackColor = True
        '
        'chkCaption
        '
        Me.chkCaption.AutoSize = True
        Me.chkCaption.Location = New System.Drawing.Point(4, 27)
        Me.chkCaption.Name = "chkCaption"
        Me.chkCaption.Size = New System.Drawing.Size(80, 17)
        Me.chkCaption.TabIndex = 9
        Me.chkCaption.Text = "Заголовок"
        Me.chkCaption.UseVisualStyleBackColor = True
        '
        'chkEduForm
        '
        Me.chkEduForm.AutoSize = True
        Me.chkEduForm.Location = New System.Drawing.Point(104, 27)
        Me.chkEduForm.Name = "chkEduForm"
        Me.chkEduForm.Size = New System.Drawing.Size(112, 17)
        Me.chkEduForm.TabIndex = 10
        Me.chkEduForm.Text = "Форма обучения"
        Me.chkEduForm.UseVisualStyleBackColor = True
        '
        'chkYearBegin
        '
        Me.chkYearBegin.AutoSize = True
        Me.chkYearBegin.Location = New System.Drawing.Point(222, 27)
        Me.chkYearBegin.Name = "chkYearBegin"
        Me.chkYearBegin.Size = New System.Drawing.Size(83, 17)
        Me.chkYearBegin.TabIndex = 11
        Me.chkYearBegin.Text = "Год набора"
        Me.chkYearBegin.UseVisualStyleBackColor = True
        '
        'chkYear
        '
        Me.chkYear.AutoSize = True
        Me.chkYear.Location = New System.Drawing.Point(222, 50)
        Me.chkYear.Name = "chkYear"
        Me.chkYear.Size = New System.Drawing.Size(91, 17)
        Me.chkYear.TabIndex = 13
        Me.chkYear.Text = "Учебный год"
        Me.chkYear.UseVisualStyleBackColor = True
        '
        'chkLegend
        '
        Me.chkLegend.AutoSize = True
        Me.chkLegend.Location = New System.Drawing.Point(3, 96)
        Me.chkLegend.Name = "chkLegend"
        Me.chkLegend.Size = New System.Drawing.Size(198, 17)
        Me.chkLegend.TabIndex = 12
        Me.chkLegend.Text = "Легенда, вместо сводных данных"
        Me.chkLegend.UseVisualStyleBackColor = True
        '
        'chkESign
        '
        Me.chkESign.AutoSize = True
        Me.chkESign.Location = New System.Drawing.Point(103, 73)
        Me.chkESign.Name = "chkESign"
        Me.chkESign.Size = New System.Drawing.Size(84, 17)
        Me.chkESign.TabIndex = 14
        Me.chkESign.Text = "Эл.подпись"
        Me.chkESign.UseVisualStyleBackColor = True
        '
        'chkCoursesInPageHeader
        '
        Me.chkCoursesInPageHeader.AutoSize = True
        Me.chkCoursesInPageHeader.Location = New System.Drawing.Point(3, 119)
        Me.chkCoursesInPageHeader.Name = "chkCoursesInPageHeader"
        Me.chkCoursesInPageHeader.Size = New System.Drawing.Size(187, 17)
        Me.chkCoursesInPageHeader.TabIndex = 81
        Me.chkCoursesInPageHeader.Text = "Номер(а) курса(ов) в заголовке"
        Me.chkCoursesInPageHeader.UseVisualStyleBackColor = True
        '
        'ucPrintHeaderSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.chkCoursesInPageHeader)
        Me.Controls.Add(Me.btnElectSignSettings)
        Me.Controls.Add(Me.chkESign)
        Me.Controls.Add(Me.chkYear)
        Me.Controls.Add(Me.chkLegend)
        Me.Controls.Add(Me.chkYearBegin)
        Me.Controls.Add(Me.chkEduForm)
        Me.Controls.Add(Me.chkCaption)
        Me.Controls.Add(Me.bCancel)
        Me.Controls.Add(Me.bOK)
        Me.Controls.Add(Me.chkProfile)
        Me.Controls.Add(Me.chkOOP)
        Me.Controls.Add(Me.chkSigns)
        Me.Controls.Add(Me.chkApprove)
        Me.Controls.Add(Me.chkOrg)
        Me.Controls.Add(Me.chkMinistery)
        Me.Controls.Add(Me.chkKolontitle)
        Me.Name = "ucPrintHeaderSettings"
        Me.Size = New System.Drawing.Size(324, 141)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkKolontitle As System.Windows.Forms.CheckBox
    Friend WithEvents chkMinistery As System.Windows.Forms.CheckBox
    Friend WithEvents chkOrg As System.Windows.Forms.CheckBox
    Friend WithEvents chkApprove As System.Windows.Forms.CheckBox
    Friend WithEvents chkSigns As System.Windows.Forms.CheckBox
    Friend WithEvents chkProfile As System.Windows.Forms.CheckBox
    Friend WithEvents chkOOP As System.Windows.Forms.CheckBox
    Friend WithEvents bOK As System.Windows.Forms.Button
    Friend WithEvents bCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkCaption As System.Windows.Forms.CheckBox
    Friend WithEvents chkEduForm As System.Windows.Forms.CheckBox
    Friend WithEvents chkYearBegin As System.Windows.Forms.CheckBox
    Friend WithEvents chkYear As System.Windows.Forms.CheckBox
    Friend WithEvents chkLegend As System.Windows.Forms.CheckBox
    Friend WithEvents chkESign As System.Windows.Forms.CheckBox
    Friend WithEvents btnElectSignSettings As System.Windows.Forms.Button
    Friend WithEvents chkCoursesInPageHeader As System.Windows.Forms.CheckBox
End Class
