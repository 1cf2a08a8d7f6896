Partial Class frnMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frnMain))
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
        Dim ToolTipItem2 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipTitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
        Dim ToolTipItem3 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem
        Me.tsStatusProgress.Name = "tsStatusProgress"
        Me.tsStatusProgress.Size = New System.Drawing.Size(200, 16)
        Me.tsStatusProgress.Visible = False
        Me.tsInfo.BackColor = System.Drawing.Color.Transparent
        Me.tsInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tsInfo.Name = "tsInfo"
        Me.tsInfo.Size = New System.Drawing.Size(948, 17)
        Me.tsInfo.Spring = True
        Me.tsInfo.Text = "[...]"
        Me.tsInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.GroupBox11, DevExpress.Utils.DefaultBoolean.[True])
        Me.GroupBox11.Controls.Add(Me.Label45)
        Me.GroupBox11.Controls.Add(Me.txtNorm_StInPGr)
        Me.GroupBox11.Controls.Add(Me.btnEditStInPGr)
        Me.GroupBox11.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox11.ForeColor = System.Drawing.Color.DarkBlue
        Me.GroupBox11.Location = New System.Drawing.Point(8, 119)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(446, 59)
        Me.GroupBox11.TabIndex = 242
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Прочее"
        Me.GroupBox11.Visible = False
        '
        'GroupBox4
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.GroupBox4, DevExpress.Utils.DefaultBoolean.[True])
        Me.GroupBox4.Controls.Add(Me.Label26)
        Me.GroupBox4.Controls.Add(Me.Label27)
        Me.GroupBox4.Controls.Add(Me.Label28)
        Me.GroupBox4.Controls.Add(Me.TextBox10)
        Me.GroupBox4.Controls.Add(Me.Button15)
        Me.GroupBox4.Controls.Add(Me.TextBox11)
        Me.GroupBox4.Controls.Add(Me.Button16)
        Me.GroupBox4.Controls.Add(Me.txtNorm_MaxStInGoupPraktiki)
        Me.GroupBox4.Controls.Add(Me.Button17)
        Me.GroupBox4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox4.ForeColor = System.Drawing.Color.DarkBlue
        Me.GroupBox4.Location = New System.Drawing.Point(8, 352)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(537, 107)
        Me.GroupBox4.TabIndex = 235
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Зачетных единиц трудоемкости (з.е.)"
        Me.GroupBox4.Visible = False
        '
        'Label26
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label26, DevExpress.Utils.DefaultBoolean.[True])
        Me.Label26.BackColor = System.Drawing.Color.Gainsboro
        Me.Label26.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(9, 75)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(408, 22)
        Me.Label26.TabIndex = 223
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label27
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label27, DevExpress.Utils.DefaultBoolean.[True])
        Me.Label27.BackColor = System.Drawing.Color.Gainsboro
        Me.Label27.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Location = New System.Drawing.Point(9, 50)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(408, 22)
        Me.Label27.TabIndex = 222
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label28
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label28, DevExpress.Utils.DefaultBoolean.[True])
        Me.Label28.BackColor = System.Drawing.Color.Gainsboro
        Me.Label28.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(9, 25)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(408, 22)
        Me.Label28.TabIndex = 221
        Me.Label28.Text = "Максимальное количество студентов в подгруппе (практика)"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox10
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.TextBox10, DevExpress.Utils.DefaultBoolean.[True])
        Me.TextBox10.BackColor = System.Drawing.Color.Ivory
        Me.TextBox10.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.TextBox10.ForeColor = System.Drawing.Color.Black
        Me.TextBox10.Location = New System.Drawing.Point(423, 74)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.ReadOnly = True
        Me.TextBox10.Size = New System.Drawing.Size(73, 23)
        Me.TextBox10.TabIndex = 219
        '
        'Button15
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Button15, DevExpress.Utils.DefaultBoolean.[True])
        Me.Button15.Image = CType(resources.GetObject("Button15.Image"), System.Drawing.Image)
        Me.Button15.Location = New System.Drawing.Point(499, 72)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(29, 26)
        Me.Button15.TabIndex = 220
        Me.Button15.UseVisualStyleBackColor = True
        '
        'TextBox11
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.TextBox11, DevExpress.Utils.DefaultBoolean.[True])
        Me.TextBox11.BackColor = System.Drawing.Color.Ivory
        Me.TextBox11.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.TextBox11.ForeColor = System.Drawing.Color.Black
        Me.TextBox11.Location = New System.Drawing.Point(423, 49)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.ReadOnly = True
        Me.TextBox11.Size = New System.Drawing.Size(73, 23)
        Me.TextBox11.TabIndex = 216
        '
        'Button16
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Button16, DevExpress.Utils.DefaultBoolean.[True])
        Me.Button16.Image = CType(resources.GetObject("Button16.Image"), System.Drawing.Image)
        Me.Button16.Location = New System.Drawing.Point(499, 47)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(29, 26)
        Me.Button16.TabIndex = 217
        Me.Button16.UseVisualStyleBackColor = True
        '
        'txtNorm_MaxStInGoupPraktiki
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.txtNorm_MaxStInGoupPraktiki, DevExpress.Utils.DefaultBoolean.[True])
        Me.txtNorm_MaxStInGoupPraktiki.BackColor = System.Drawing.Color.Ivory
        Me.txtNorm_MaxStInGoupPraktiki.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtNorm_MaxStInGoupPraktiki.ForeColor = System.Drawing.Color.Black
        Me.txtNorm_MaxStInGoupPraktiki.Location = New System.Drawing.Point(423, 24)
        Me.txtNorm_MaxStInGoupPraktiki.Name = "txtNorm_MaxStInGoupPraktiki"
        Me.txtNorm_MaxStInGoupPraktiki.ReadOnly = True
        Me.txtNorm_MaxStInGoupPraktiki.Size = New System.Drawing.Size(73, 23)
        Me.txtNorm_MaxStInGoupPraktiki.TabIndex = 212
        '
        'Button17
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Button17, DevExpress.Utils.DefaultBoolean.[True])
        Me.Button17.Image = CType(resources.GetObject("Button17.Image"), System.Drawing.Image)
        Me.Button17.Location = New System.Drawing.Point(499, 22)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(29, 26)
        Me.Button17.TabIndex = 213
        Me.Button17.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.GroupBox3, DevExpress.Utils.DefaultBoolean.[True])
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.TextBox12)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.TextBox13)
        Me.GroupBox3.Controls.Add(Me.TextBox14)
        Me.GroupBox3.Controls.Add(Me.TextBox15)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.GroupBox3.ForeColor = System.Drawing.Color.Black
        Me.GroupBox3.Location = New System.Drawing.Point(8, 483)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(338, 155)
        Me.GroupBox3.TabIndex = 233
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Visible = False
        '
        'Label18
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label18, DevExpress.Utils.DefaultBoolean.[True])
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(12, 16)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(76, 15)
        Me.Label18.TabIndex = 237
        Me.Label18.Text = "Вид работы"
        '
        'Label19
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label19, DevExpress.Utils.DefaultBoolean.[True])
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(209, 16)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(115, 15)
        Me.Label19.TabIndex = 236
        Me.Label19.Text = "Часов на студента"
        '
        'TextBox12
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.TextBox12, DevExpress.Utils.DefaultBoolean.[True])
        Me.TextBox12.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TextBox12.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.TextBox12.ForeColor = System.Drawing.Color.Black
        Me.TextBox12.Location = New System.Drawing.Point(213, 117)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(111, 23)
        Me.TextBox12.TabIndex = 235
        '
        'Label21
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label21, DevExpress.Utils.DefaultBoolean.[True])
        Me.Label21.BackColor = System.Drawing.Color.Gainsboro
        Me.Label21.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(12, 117)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(195, 22)
        Me.Label21.TabIndex = 234
        Me.Label21.Text = "Члены ГЭК"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label22, DevExpress.Utils.DefaultBoolean.[True])
        Me.Label22.BackColor = System.Drawing.Color.Gainsboro
        Me.Label22.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(12, 92)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(195, 22)
        Me.Label22.TabIndex = 233
        Me.Label22.Text = "Председатель ГЭК"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label23, DevExpress.Utils.DefaultBoolean.[True])
        Me.Label23.BackColor = System.Drawing.Color.Gainsboro
        Me.Label23.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(12, 67)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(195, 22)
        Me.Label23.TabIndex = 232
        Me.Label23.Text = "Рецензирование"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label24
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label24, DevExpress.Utils.DefaultBoolean.[True])
        Me.Label24.BackColor = System.Drawing.Color.Gainsboro
        Me.Label24.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Location = New System.Drawing.Point(12, 42)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(195, 22)
        Me.Label24.TabIndex = 231
        Me.Label24.Text = "Руководство"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox13
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.TextBox13, DevExpress.Utils.DefaultBoolean.[True])
        Me.TextBox13.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TextBox13.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.TextBox13.ForeColor = System.Drawing.Color.Black
        Me.TextBox13.Location = New System.Drawing.Point(213, 92)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(111, 23)
        Me.TextBox13.TabIndex = 230
        '
        'TextBox14
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.TextBox14, DevExpress.Utils.DefaultBoolean.[True])
        Me.TextBox14.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TextBox14.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.TextBox14.ForeColor = System.Drawing.Color.Black
        Me.TextBox14.Location = New System.Drawing.Point(213, 67)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(111, 23)
        Me.TextBox14.TabIndex = 229
        '
        'TextBox15
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.TextBox15, DevExpress.Utils.DefaultBoolean.[True])
        Me.TextBox15.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TextBox15.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.TextBox15.ForeColor = System.Drawing.Color.Black
        Me.TextBox15.Location = New System.Drawing.Point(213, 42)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(111, 23)
        Me.TextBox15.TabIndex = 228
        '
        'GroupBox1
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.GroupBox1, DevExpress.Utils.DefaultBoolean.[True])
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.Button11)
        Me.GroupBox1.Controls.Add(Me.TextBox3)
        Me.GroupBox1.Controls.Add(Me.Button12)
        Me.GroupBox1.Controls.Add(Me.TextBox5)
        Me.GroupBox1.Controls.Add(Me.Button13)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.TextBox2)
        Me.GroupBox1.Controls.Add(Me.Button5)
        Me.GroupBox1.Controls.Add(Me.TextBox4)
        Me.GroupBox1.Controls.Add(Me.Button9)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.TextBox6)
        Me.GroupBox1.Controls.Add(Me.Button10)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.DarkBlue
        Me.GroupBox1.Location = New System.Drawing.Point(569, 362)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(451, 210)
        Me.GroupBox1.TabIndex = 232
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Нормы часов (контроль)"
        Me.GroupBox1.Visible = False
        '
        'TextBox1
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.TextBox1, DevExpress.Utils.DefaultBoolean.[True])
        Me.TextBox1.BackColor = System.Drawing.Color.Ivory
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.TextBox1.ForeColor = System.Drawing.Color.Black
        Me.TextBox1.Location = New System.Drawing.Point(335, 177)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(73, 23)
        Me.TextBox1.TabIndex = 231
        '
        'Button11
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Button11, DevExpress.Utils.DefaultBoolean.[True])
        Me.Button11.Location = New System.Drawing.Point(411, 175)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(29, 26)
        Me.Button11.TabIndex = 232
        Me.Button11.UseVisualStyleBackColor = True
        '
        'TextBox3
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.TextBox3, DevExpress.Utils.DefaultBoolean.[True])
        Me.TextBox3.BackColor = System.Drawing.Color.Ivory
        Me.TextBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.TextBox3.ForeColor = System.Drawing.Color.Black
        Me.TextBox3.Location = New System.Drawing.Point(335, 152)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ReadOnly = True
        Me.TextBox3.Size = New System.Drawing.Size(73, 23)
        Me.TextBox3.TabIndex = 229
        '
        'Button12
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Button12, DevExpress.Utils.DefaultBoolean.[True])
        Me.Button12.Image = CType(resources.GetObject("Button12.Image"), System.Drawing.Image)
        Me.Button12.Location = New System.Drawing.Point(411, 150)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(29, 26)
        Me.Button12.TabIndex = 230
        Me.Button12.UseVisualStyleBackColor = True
        '
        'TextBox5
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.TextBox5, DevExpress.Utils.DefaultBoolean.[True])
        Me.TextBox5.BackColor = System.Drawing.Color.Ivory
        Me.TextBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.TextBox5.ForeColor = System.Drawing.Color.Black
        Me.TextBox5.Location = New System.Drawing.Point(335, 127)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.ReadOnly = True
        Me.TextBox5.Size = New System.Drawing.Size(73, 23)
        Me.TextBox5.TabIndex = 227
        '
        'Button13
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Button13, DevExpress.Utils.DefaultBoolean.[True])
        Me.Button13.Image = CType(resources.GetObject("Button13.Image"), System.Drawing.Image)
        Me.Button13.Location = New System.Drawing.Point(411, 125)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(29, 26)
        Me.Button13.TabIndex = 228
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label14, DevExpress.Utils.DefaultBoolean.[True])
        Me.Label14.BackColor = System.Drawing.Color.Gainsboro
        Me.Label14.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(9, 177)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(319, 22)
        Me.Label14.TabIndex = 226
        Me.Label14.Text = "Итоговый междисциплинарный экзамен"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label13, DevExpress.Utils.DefaultBoolean.[True])
        Me.Label13.BackColor = System.Drawing.Color.Gainsboro
        Me.Label13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(9, 152)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(319, 22)
        Me.Label13.TabIndex = 225
        Me.Label13.Text = "Курсовая работа"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label11, DevExpress.Utils.DefaultBoolean.[True])
        Me.Label11.BackColor = System.Drawing.Color.Gainsboro
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(9, 127)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(319, 22)
        Me.Label11.TabIndex = 224
        Me.Label11.Text = "Курсовой проект (+к, ф, е, г)"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label10, DevExpress.Utils.DefaultBoolean.[True])
        Me.Label10.BackColor = System.Drawing.Color.Gainsboro
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(9, 102)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(319, 22)
        Me.Label10.TabIndex = 223
        Me.Label10.Text = "Диплом (max)"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label9, DevExpress.Utils.DefaultBoolean.[True])
        Me.Label9.BackColor = System.Drawing.Color.Gainsboro
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(9, 77)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(319, 22)
        Me.Label9.TabIndex = 222
        Me.Label9.Text = "Зачет (с консультациями)"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label4, DevExpress.Utils.DefaultBoolean.[True])
        Me.Label4.BackColor = System.Drawing.Color.Gainsboro
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(9, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(319, 22)
        Me.Label4.TabIndex = 221
        Me.Label4.Text = "Экзамен (с консультациями)"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox2
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.TextBox2, DevExpress.Utils.DefaultBoolean.[True])
        Me.TextBox2.BackColor = System.Drawing.Color.Ivory
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.TextBox2.ForeColor = System.Drawing.Color.Black
        Me.TextBox2.Location = New System.Drawing.Point(335, 102)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(73, 23)
        Me.TextBox2.TabIndex = 219
        '
        'Button5
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Button5, DevExpress.Utils.DefaultBoolean.[True])
        Me.Button5.Location = New System.Drawing.Point(411, 100)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(29, 26)
        Me.Button5.TabIndex = 220
        Me.Button5.UseVisualStyleBackColor = True
        '
        'TextBox4
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.TextBox4, DevExpress.Utils.DefaultBoolean.[True])
        Me.TextBox4.BackColor = System.Drawing.Color.Ivory
        Me.TextBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.TextBox4.ForeColor = System.Drawing.Color.Black
        Me.TextBox4.Location = New System.Drawing.Point(335, 77)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.ReadOnly = True
        Me.TextBox4.Size = New System.Drawing.Size(73, 23)
        Me.TextBox4.TabIndex = 216
        '
        'Button9
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Button9, DevExpress.Utils.DefaultBoolean.[True])
        Me.Button9.Location = New System.Drawing.Point(411, 75)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(29, 26)
        Me.Button9.TabIndex = 217
        Me.Button9.UseVisualStyleBackColor = True
        '
        'TextBox6
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.TextBox6, DevExpress.Utils.DefaultBoolean.[True])
        Me.TextBox6.BackColor = System.Drawing.Color.Ivory
        Me.TextBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.TextBox6.ForeColor = System.Drawing.Color.Black
        Me.TextBox6.Location = New System.Drawing.Point(335, 52)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.ReadOnly = True
        Me.TextBox6.Size = New System.Drawing.Size(73, 23)
        Me.TextBox6.TabIndex = 212
        '
        'Button10
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Button10, DevExpress.Utils.DefaultBoolean.[True])
        Me.Button10.Location = New System.Drawing.Point(411, 50)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(29, 26)
        Me.Button10.TabIndex = 213
        Me.Button10.UseVisualStyleBackColor = True
        '
        'DSPlanMod
        '
        Me.DSPlanMod.DataSetName = "DSPlanMod"
        Me.DSPlanMod.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'chkPrintC7
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.chkPrintC7, DevExpress.Utils.DefaultBoolean.[True])
        Me.chkPrintC7.AutoSize = True
        Me.chkPrintC7.BackColor = System.Drawing.Color.White
        Me.chkPrintC7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintC7.ForeColor = System.Drawing.Color.Black
        Me.chkPrintC7.Location = New System.Drawing.Point(290, 22)
        Me.chkPrintC7.Name = "chkPrintC7"
        Me.chkPrintC7.Size = New System.Drawing.Size(33, 19)
        Me.chkPrintC7.TabIndex = 31
        Me.chkPrintC7.Tag = "Plan"
        Me.chkPrintC7.Text = "7"
        Me.chkPrintC7.UseVisualStyleBackColor = False
        '
        'chkPrintC6
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.chkPrintC6, DevExpress.Utils.DefaultBoolean.[True])
        Me.chkPrintC6.AutoSize = True
        Me.chkPrintC6.BackColor = System.Drawing.Color.White
        Me.chkPrintC6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintC6.ForeColor = System.Drawing.Color.Black
        Me.chkPrintC6.Location = New System.Drawing.Point(254, 22)
        Me.chkPrintC6.Name = "chkPrintC6"
        Me.chkPrintC6.Size = New System.Drawing.Size(33, 19)
        Me.chkPrintC6.TabIndex = 30
        Me.chkPrintC6.Tag = "Plan"
        Me.chkPrintC6.Text = "6"
        Me.chkPrintC6.UseVisualStyleBackColor = False
        '
        'chkPrintC5
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.chkPrintC5, DevExpress.Utils.DefaultBoolean.[True])
        Me.chkPrintC5.AutoSize = True
        Me.chkPrintC5.BackColor = System.Drawing.Color.White
        Me.chkPrintC5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintC5.ForeColor = System.Drawing.Color.Black
        Me.chkPrintC5.Location = New System.Drawing.Point(218, 22)
        Me.chkPrintC5.Name = "chkPrintC5"
        Me.chkPrintC5.Size = New System.Drawing.Size(33, 19)
        Me.chkPrintC5.TabIndex = 29
        Me.chkPrintC5.Tag = "Plan"
        Me.chkPrintC5.Text = "5"
        Me.chkPrintC5.UseVisualStyleBackColor = False
        '
        'chkPrintC4
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.chkPrintC4, DevExpress.Utils.DefaultBoolean.[True])
        Me.chkPrintC4.AutoSize = True
        Me.chkPrintC4.BackColor = System.Drawing.Color.White
        Me.chkPrintC4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintC4.ForeColor = System.Drawing.Color.Black
        Me.chkPrintC4.Location = New System.Drawing.Point(182, 22)
        Me.chkPrintC4.Name = "chkPrintC4"
        Me.chkPrintC4.Size = New System.Drawing.Size(33, 19)
        Me.chkPrintC4.TabIndex = 28
        Me.chkPrintC4.Tag = "Plan"
        Me.chkPrintC4.Text = "4"
        Me.chkPrintC4.UseVisualStyleBackColor = False
        '
        'chkPrintC3
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.chkPrintC3, DevExpress.Utils.DefaultBoolean.[True])
        Me.chkPrintC3.AutoSize = True
        Me.chkPrintC3.BackColor = System.Drawing.Color.White
        Me.chkPrintC3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintC3.ForeColor = System.Drawing.Color.Black
        Me.chkPrintC3.Location = New System.Drawing.Point(146, 22)
        Me.chkPrintC3.Name = "chkPrintC3"
        Me.chkPrintC3.Size = New System.Drawing.Size(33, 19)
        Me.chkPrintC3.TabIndex = 27
        Me.chkPrintC3.Tag = "Plan"
        Me.chkPrintC3.Text = "3"
        Me.chkPrintC3.UseVisualStyleBackColor = False
        '
        'chkPrintC2
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.chkPrintC2, DevExpress.Utils.DefaultBoolean.[True])
        Me.chkPrintC2.AutoSize = True
        Me.chkPrintC2.BackColor = System.Drawing.Color.White
        Me.chkPrintC2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintC2.ForeColor = System.Drawing.Color.Black
        Me.chkPrintC2.Location = New System.Drawing.Point(110, 22)
        Me.chkPrintC2.Name = "chkPrintC2"
        Me.chkPrintC2.Size = New System.Drawing.Size(33, 19)
        Me.chkPrintC2.TabIndex = 26
        Me.chkPrintC2.Tag = "Plan"
        Me.chkPrintC2.Text = "2"
        Me.chkPrintC2.UseVisualStyleBackColor = False
        '
        'chkPrintC1
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.chkPrintC1, DevExpress.Utils.DefaultBoolean.[True])
        Me.chkPrintC1.AutoSize = True
        Me.chkPrintC1.BackColor = System.Drawing.Color.White
        Me.chkPrintC1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkPrintC1.ForeColor = System.Drawing.Color.Black
        Me.chkPrintC1.Location = New System.Drawing.Point(74, 22)
        Me.chkPrintC1.Name = "chkPrintC1"
        Me.chkPrintC1.Size = New System.Drawing.Size(33, 19)
        Me.chkPrintC1.TabIndex = 25
        Me.chkPrintC1.Tag = "Plan"
        Me.chkPrintC1.Text = "1"
        Me.chkPrintC1.UseVisualStyleBackColor = False
        '
        'chkAllCourses
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.chkAllCourses, DevExpress.Utils.DefaultBoolean.[True])
        Me.chkAllCourses.AutoSize = True
        Me.chkAllCourses.BackColor = System.Drawing.Color.White
        Me.chkAllCourses.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chkAllCourses.ForeColor = System.Drawing.Color.Black
        Me.chkAllCourses.Location = New System.Drawing.Point(12, 22)
        Me.chkAllCourses.Name = "chkAllCourses"
        Me.chkAllCourses.Size = New System.Drawing.Size(47, 19)
        Me.chkAllCourses.TabIndex = 24
        Me.chkAllCourses.Tag = "Plan"
        Me.chkAllCourses.Text = "Всe"
        Me.chkAllCourses.UseVisualStyleBackColor = False
        '
        'tsddbPlanMaster
        '
        Me.tsddbPlanMaster.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsddbPlanMaster.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbPlanMake, Me.tsddbPlanMode, Me.tsbPlanRunDistr, Me.tsbPlanClearH, Me.tsbPlanUpdateH})
        Me.tsddbPlanMaster.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.tsddbPlanMaster.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsddbPlanMaster.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsddbPlanMaster.Name = "tsddbPlanMaster"
        Me.tsddbPlanMaster.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.tsddbPlanMaster.Size = New System.Drawing.Size(52, 25)
        Me.tsddbPlanMaster.Text = "План"
        Me.tsddbPlanMaster.ToolTipText = "План"
        Me.tsddbPlanMaster.Visible = False
        '
        'tsbPlanMake
        '
        Me.tsbPlanMake.Image = CType(resources.GetObject("tsbPlanMake.Image"), System.Drawing.Image)
        Me.tsbPlanMake.Name = "tsbPlanMake"
        Me.tsbPlanMake.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.tsbPlanMake.Size = New System.Drawing.Size(306, 24)
        Me.tsbPlanMake.Text = "Создать план"
        '
        'tsddbPlanMode
        '
        Me.tsddbPlanMode.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbPlanMode1, Me.tsbPlanMode2, Me.tsbPlanMode3})
        Me.tsddbPlanMode.Image = CType(resources.GetObject("tsddbPlanMode.Image"), System.Drawing.Image)
        Me.tsddbPlanMode.Name = "tsddbPlanMode"
        Me.tsddbPlanMode.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.tsddbPlanMode.Size = New System.Drawing.Size(306, 24)
        Me.tsddbPlanMode.Text = "Перейти в режим"
        '
        'tsbPlanMode1
        '
        Me.tsbPlanMode1.Image = CType(resources.GetObject("tsbPlanMode1.Image"), System.Drawing.Image)
        Me.tsbPlanMode1.Name = "tsbPlanMode1"
        Me.tsbPlanMode1.Size = New System.Drawing.Size(199, 22)
        Me.tsbPlanMode1.Text = "Автоматический"
        '
        'tsbPlanMode2
        '
        Me.tsbPlanMode2.Image = CType(resources.GetObject("tsbPlanMode2.Image"), System.Drawing.Image)
        Me.tsbPlanMode2.Name = "tsbPlanMode2"
        Me.tsbPlanMode2.Size = New System.Drawing.Size(199, 22)
        Me.tsbPlanMode2.Text = "Полуавтоматический"
        '
        'tsbPlanMode3
        '
        Me.tsbPlanMode3.Image = CType(resources.GetObject("tsbPlanMode3.Image"), System.Drawing.Image)
        Me.tsbPlanMode3.Name = "tsbPlanMode3"
        Me.tsbPlanMode3.Size = New System.Drawing.Size(199, 22)
        Me.tsbPlanMode3.Text = "Ручной"
        '
        'tsbPlanRunDistr
        '
        Me.tsbPlanRunDistr.Image = CType(resources.GetObject("tsbPlanRunDistr.Image"), System.Drawing.Image)
        Me.tsbPlanRunDistr.Name = "tsbPlanRunDistr"
        Me.tsbPlanRunDistr.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.tsbPlanRunDistr.Size = New System.Drawing.Size(306, 24)
        Me.tsbPlanRunDistr.Text = "Распределить з.е. и часы по семестрам"
        '
        'tsbPlanClearH
        '
        Me.tsbPlanClearH.Image = CType(resources.GetObject("tsbPlanClearH.Image"), System.Drawing.Image)
        Me.tsbPlanClearH.Name = "tsbPlanClearH"
        Me.tsbPlanClearH.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.tsbPlanClearH.Size = New System.Drawing.Size(306, 24)
        Me.tsbPlanClearH.Text = "Очисть курсы"
        '
        'tsbPlanUpdateH
        '
        Me.tsbPlanUpdateH.Image = CType(resources.GetObject("tsbPlanUpdateH.Image"), System.Drawing.Image)
        Me.tsbPlanUpdateH.Name = "tsbPlanUpdateH"
        Me.tsbPlanUpdateH.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.tsbPlanUpdateH.Size = New System.Drawing.Size(306, 24)
        Me.tsbPlanUpdateH.Text = "Заполнить курсы (обновление)"
        '
        'tsmiViewItogi
        '
        Me.tsmiViewItogi.Name = "tsmiViewItogi"
        Me.tsmiViewItogi.Size = New System.Drawing.Size(32, 19)
        '
        'ZoomToolStripMenuItem
        '
        Me.ZoomToolStripMenuItem.Name = "ZoomToolStripMenuItem"
        Me.ZoomToolStripMenuItem.Size = New System.Drawing.Size(32, 19)
        '
        'ZoomToolStripMenuItem1
        '
        Me.ZoomToolStripMenuItem1.Name = "ZoomToolStripMenuItem1"
        Me.ZoomToolStripMenuItem1.Size = New System.Drawing.Size(32, 19)
        '
        'ToolStripSeparator43
        '
        Me.ToolStripSeparator43.Name = "ToolStripSeparator43"
        Me.ToolStripSeparator43.Size = New System.Drawing.Size(6, 28)
        '
        'tsbtVZWirard
        '
        Me.tsbtVZWirard.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtVZWirard.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtVZWirard.Name = "tsbtVZWirard"
        Me.tsbtVZWirard.Size = New System.Drawing.Size(23, 25)
        Me.tsbtVZWirard.Text = "Выбрать отображаемые виды работ"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.AutoSize = False
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(27, 27)
        Me.ToolStripButton1.Text = "Скрыть пустые строки"
        Me.ToolStripButton1.Visible = False
        '
        'tsbtViewItogi
        '
        Me.tsbtViewItogi.Name = "tsbtViewItogi"
        Me.tsbtViewItogi.Size = New System.Drawing.Size(23, 23)
        '
        'tsmiInputType1
        '
        Me.tsmiInputType1.Image = CType(resources.GetObject("tsmiInputType1.Image"), System.Drawing.Image)
        Me.tsmiInputType1.Name = "tsmiInputType1"
        Me.tsmiInputType1.Size = New System.Drawing.Size(312, 22)
        Me.tsmiInputType1.Text = "Включить ручной ввод форм контроля"
        '
        'CompositeLink1
        '
        Me.CompositeLink1.Landscape = True
        Me.CompositeLink1.Margins = New System.Drawing.Printing.Margins(35, 29, 35, 35)
        Me.CompositeLink1.PrintingSystemBase = Nothing
        '
        'BarManagerMainMenu
        '
        Me.BarManagerMainMenu.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.BarMain})
        Me.BarManagerMainMenu.DockControls.Add(Me.BarDockControl5)
        Me.BarManagerMainMenu.DockControls.Add(Me.BarDockControl6)
        Me.BarManagerMainMenu.DockControls.Add(Me.BarDockControl7)
        Me.BarManagerMainMenu.DockControls.Add(Me.BarDockControl8)
        Me.BarManagerMainMenu.Form = Me
        Me.BarManagerMainMenu.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarEditItemProfil, Me.bbiLoadFromDB, Me.bsiFile, Me.bbiMainNew, Me.bbiMainOpen, Me.bbiMainSave, Me.bbiMainSaveAs, Me.bbiExcelCopy, Me.bbiPdfCopy, Me.tsmiMoreExcelCopy, Me.bbiMainPrint, Me.bbiMainExit, Me.bbMainNew, Me.bbMainOpen, Me.bbMainSave, Me.bbExcelCopy, Me.bbPdfCopy, Me.bbMainPrint, Me.bbMainExit, Me.bsiService, Me.bbiMainSettings, Me.bbiMainKafEdit, Me.bbiPlanCheck, Me.bbPlanCheck, Me.bbiPlanOZ, Me.bbiPlanZ, Me.bbPlanOZ, Me.bbPlanZ, Me.bbMainSettings, Me.bsiView, Me.bbiVZWizard, Me.bsiTabPages, Me.bsiColorStyle, Me.bchkBlueStyle, Me.bchkOliveStyle, Me.bsiHelp, Me.bbiMainInfo, Me.bbMainInfo, Me.bbiHelp, Me.bbiHelp1, Me.bbiHelp2, Me.bbiMainAbout, Me.bsiUpdates, Me.bbiCheckUpdates, Me.bbiAddNewProfil, Me.bbiAddNewVZ, Me.bbConvFGOS3plus, Me.bsiMainSumm, Me.bsiUpd, Me.bchiOrphoCheck, Me.bchiDisableUpdURL, Me.bbiOptionsProfil, Me.bbPlanCheckProf, Me.bbiPlanCheckProf, Me.bbiInfoObject, Me.bsiNews, Me.bbiDisableNews, Me.bbiCheckNews, Me.bbiNews, Me.BarButtonItem1, Me.bbiInfoSeminar, Me.bbiReportInfoOP, Me.bbiAudItogVisible, Me.bbiOptionsPlan, Me.bchiAudItogVisible, Me.bbiSessionName, Me.bbiSessionCount, Me.bbiConvFGOS3plus, Me.bbiMoreExcelCopy, Me.bbiUpdateVD, Me.BarCheckItem2, Me.bchiKafVisible, Me.bbiMilitary, Me.bbiRemoveHours, Me.bbiRPD, Me.bbiConnect, Me.bbPlanZforIm, Me.BarEditItem1, Me.BarEditItem2, Me.subView, Me.BarEditItem3, Me.mtxtFIO, Me.bbiUsePlSettings, Me.BarButtonItem4, Me.bbiHinWforCourses, Me.bbiCreateMatrixCmpt, Me.bbiCreateCmptMINOTIX, Me.bbiReportInfoOP2020, Me.bbiCreateCardCmpt, Me.bbiCreateOPOP_RENTENOR, Me.bbiCalendarGYP, Me.bbiUpdateNPD, Me.bbiCreateOPOP_JALRORIO, Me.bbiCreateOPOP_CALROMEX, Me.bbiRebuildPlan_9To11, Me.bbiRebuildPlan_11To9, Me.bbiReplaceKaf, Me.bbiChangeHorZE, Me.bbiExportDolgSign, Me.bbiAddCaseForm, Me.bbiPreviousEdu, Me.bbiShowDateUtv, Me.bbiHelpAspFGT2022, Me.bbiHelpAsp2022m, Me.bbiCreateOPOP_TORLATIA, Me.bbiConvFGOS4plus, Me.bbiConvSPO3pp, Me.bbiCreateOPOP_CALVOVIO, Me.BarButtonItem5, Me.bbiCreateOPOP, Me.BarButtonItem6, Me.bbiCorrectCmptPS, Me.BarButtonItem7, Me.bbiShowDataUtvChange, Me.bbiCheckIUP, Me.BarButtonItem8, Me.bbiDateUtvAndChangeGYP, Me.bbiMovePlanItems, Me.bbiCreateSpecTemplate, Me.bbiReportInfoOP2024})
        Me.BarManagerMainMenu.MaxItemId = 154
        Me.BarManagerMainMenu.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemHyperLinkEdit1, Me.RepositoryItemHyperLinkEdit2, Me.RepositoryItemLookUpEdit1, Me.RepositoryItemRadioGroup1, Me.RepositoryItemHyperLinkEdit3, Me.RepositoryItemMemoExEdit1, Me.RepositoryItemHyperLinkEdit4, Me.RepositoryItemRadioGroup2, Me.RepositoryItemTextEdit3, Me.RepositoryItemComboBox1, Me.RepositoryItemRadioGroup3, Me.RepositoryItemTextEdit4})
        '
        'BarMain
        '
        Me.BarMain.BarItemHorzIndent = 3
        Me.BarMain.BarName = "MainMenuBar"
        Me.BarMain.DockCol = 0
        Me.BarMain.DockRow = 0
        Me.BarMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.BarMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bsiFile), New DevExpress.XtraBars.LinkPersistInfo(Me.bsiService, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bsiView), New DevExpress.XtraBars.LinkPersistInfo(Me.bsiHelp), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.KeyTip, Me.bbMainNew, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.Standard, "", ""), New DevExpress.XtraBars.LinkPersistInfo(Me.bbMainOpen), New DevExpress.XtraBars.LinkPersistInfo(Me.bbMainSave), New DevExpress.XtraBars.LinkPersistInfo(Me.bbMainSettings, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiAddNewProfil), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiAddNewVZ, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbPlanCheck), New DevExpress.XtraBars.LinkPersistInfo(Me.bbPlanCheckProf), New DevExpress.XtraBars.LinkPersistInfo(Me.bbPlanOZ, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbPlanZ), New DevExpress.XtraBars.LinkPersistInfo(Me.bbConvFGOS3plus), New DevExpress.XtraBars.LinkPersistInfo(Me.bbExcelCopy, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbPdfCopy), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiMoreExcelCopy), New DevExpress.XtraBars.LinkPersistInfo(Me.bbMainPrint, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiHelpAsp2022m, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbMainInfo), New DevExpress.XtraBars.LinkPersistInfo(Me.bbMainExit), New DevExpress.XtraBars.LinkPersistInfo(Me.bsiMainSumm, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bsiUpd, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiNews, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BarEditItemProfil, True)})
        Me.BarMain.OptionsBar.AllowQuickCustomization = False
        Me.BarMain.OptionsBar.DisableCustomization = True
        Me.BarMain.OptionsBar.DrawDragBorder = False
        Me.BarMain.OptionsBar.MultiLine = True
        Me.BarMain.OptionsBar.UseWholeRow = True
        Me.BarMain.Text = "MainMenuBar"
        '
        'bsiFile
        '
        Me.bsiFile.Caption = "Файл"
        Me.bsiFile.Id = 6
        Me.bsiFile.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbiMainNew, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiMainOpen, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiLoadFromDB), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiMainSave, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiMainSaveAs), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiExcelCopy, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiPdfCopy), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiMainPrint, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiMainExit, True)})
        Me.bsiFile.Name = "bsiFile"
        '
        'bbiMainNew
        '
        Me.bbiMainNew.Caption = "Новый РУП"
        Me.bbiMainNew.Id = 7
        Me.bbiMainNew.ImageOptions.Image = CType(resources.GetObject("bbiMainNew.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiMainNew.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N)
        Me.bbiMainNew.Name = "bbiMainNew"
        Me.bbiMainNew.ShortcutKeyDisplayString = "Ctrl+N"
        '
        'bbiMainOpen
        '
        Me.bbiMainOpen.Caption = "Открыть"
        Me.bbiMainOpen.Id = 10
        Me.bbiMainOpen.ImageOptions.Image = CType(resources.GetObject("bbiMainOpen.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiMainOpen.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O)
        Me.bbiMainOpen.Name = "bbiMainOpen"
        Me.bbiMainOpen.ShortcutKeyDisplayString = "Ctrl+O"
        ToolTipTitleItem1.Appearance.Image = My.Resources.Resources.openHS
        ToolTipTitleItem1.Appearance.Options.UseImage = True
        ToolTipTitleItem1.ImageOptions.Image = My.Resources.Resources.openHS
        ToolTipTitleItem1.Text = "Открыть"
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = "Позволяет открыть план с диска"
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        Me.bbiMainOpen.SuperTip = SuperToolTip1
        '
        'bbiLoadFromDB
        '
        Me.bbiLoadFromDB.Caption = "Загрузить из БД..."
        Me.bbiLoadFromDB.Id = 4
        Me.bbiLoadFromDB.ImageOptions.Image = CType(resources.GetObject("bbiLoadFromDB.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiLoadFromDB.Name = "bbiLoadFromDB"
        '
        'bbiMainSave
        '
        Me.bbiMainSave.Caption = "Сохранить"
        Me.bbiMainSave.Id = 11
        Me.bbiMainSave.ImageOptions.Image = CType(resources.GetObject("bbiMainSave.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiMainSave.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S)
        Me.bbiMainSave.Name = "bbiMainSave"
        Me.bbiMainSave.ShortcutKeyDisplayString = "Ctrl+S"
        ToolTipTitleItem2.Appearance.Image = My.Resources.Resources.saveHS
        ToolTipTitleItem2.Appearance.Options.UseImage = True
        ToolTipTitleItem2.ImageOptions.Image = My.Resources.Resources.saveHS
        ToolTipTitleItem2.Text = "Сохранить"
        ToolTipItem2.LeftIndent = 6
        ToolTipItem2.Text = "Позволяет сохранить изменения, которые были внесены в текущий план. "
        SuperToolTip2.Items.Add(ToolTipTitleItem2)
        SuperToolTip2.Items.Add(ToolTipItem2)
        Me.bbiMainSave.SuperTip = SuperToolTip2
        '
        'bbiMainSaveAs
        '
        Me.bbiMainSaveAs.Caption = "Сохранить как ..."
        Me.bbiMainSaveAs.Id = 12
        Me.bbiMainSaveAs.ImageOptions.Image = CType(resources.GetObject("bbiMainSaveAs.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiMainSaveAs.Name = "bbiMainSaveAs"
        ToolTipTitleItem3.Appearance.Image = CType(resources.GetObject("resource.Image"), System.Drawing.Image)
        ToolTipTitleItem3.Appearance.Options.UseImage = True
        ToolTipTitleItem3.ImageOptions.Image = CType(resources.GetObject("resource.Image1"), System.Drawing.Image)
        ToolTipTitleItem3.Text = "Сохранить как..."
        ToolTipItem3.LeftIndent = 6
        ToolTipItem3.Text = "Позволяет сохранить текущий открытый план в выбранное пользователем место: на дис" & _
            "к или в базу данных"
        SuperToolTip3.Items.Add(ToolTipTitleItem3)
        SuperToolTip3.Items.Add(ToolTipItem3)
        Me.bbiMainSaveAs.SuperTip = SuperToolTip3
        '
        'bbiExcelCopy
        '
        Me.bbiExcelCopy.Caption = "Сделать Excel-копию"
        Me.bbiExcelCopy.Id = 13
        Me.bbiExcelCopy.ImageOptions.Image = CType(resources.GetObject("bbiExcelCopy.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiExcelCopy.Name = "bbiExcelCopy"
        '
        'bbiPdfCopy
        '
        Me.bbiPdfCopy.Caption = "Экспорт в PDF"
        Me.bbiPdfCopy.Id = 14
        Me.bbiPdfCopy.ImageOptions.Image = CType(resources.GetObject("bbiPdfCopy.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiPdfCopy.Name = "bbiPdfCopy"
        '
        'bbiMainPrint
        '
        Me.bbiMainPrint.Caption = "Печать"
        Me.bbiMainPrint.Id = 15
        Me.bbiMainPrint.ImageOptions.Image = CType(resources.GetObject("bbiMainPrint.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiMainPrint.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P)
        Me.bbiMainPrint.Name = "bbiMainPrint"
        Me.bbiMainPrint.ShortcutKeyDisplayString = "Ctrl+P"
        '
        'bbiMainExit
        '
        Me.bbiMainExit.Caption = "Выход"
        Me.bbiMainExit.Id = 16
        Me.bbiMainExit.ImageOptions.Image = CType(resources.GetObject("bbiMainExit.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiMainExit.Name = "bbiMainExit"
        '
        'bsiService
        '
        Me.bsiService.Caption = "Сервис"
        Me.bsiService.Id = 24
    End Sub

End Class
