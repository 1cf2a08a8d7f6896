<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogSaveFile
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogSaveFile))
        Me.btnSaveFile = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.GroupBoxFileInfo = New System.Windows.Forms.GroupBox
        Me.gbUroven = New System.Windows.Forms.GroupBox
        Me.rbMagistr = New System.Windows.Forms.RadioButton
        Me.rbSpecialist = New System.Windows.Forms.RadioButton
        Me.rbBakalavr = New System.Windows.Forms.RadioButton
        Me.txtFileName = New System.Windows.Forms.TextBox
        Me.lblFileExt = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.rbNetPathServer = New System.Windows.Forms.RadioButton
        Me.rbNetPathUO = New System.Windows.Forms.RadioButton
        Me.rbPathMain = New System.Windows.Forms.RadioButton
        Me.rbDB = New System.Windows.Forms.RadioButton
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnSelectUsersFolder = New System.Windows.Forms.Button
        Me.rbPathUsers = New System.Windows.Forms.RadioButton
        Me.GroupBoxFolder = New System.Windows.Forms.GroupBox
        Me.ComboBoxYears = New System.Windows.Forms.ComboBox
        Me.rbYearFolder = New System.Windows.Forms.RadioButton
        Me.rbRoot = New System.Windows.Forms.RadioButton
        Me.cmdDefName = New System.Windows.Forms.Button
        Me.ttInfo = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBoxFileInfo.SuspendLayout()
        Me.gbUroven.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBoxFolder.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSaveFile
        '
        Me.btnSaveFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveFile.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnSaveFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.btnSaveFile.Location = New System.Drawing.Point(397, 274)
        Me.btnSaveFile.Name = "btnSaveFile"
        Me.btnSaveFile.Size = New System.Drawing.Size(108, 28)
        Me.btnSaveFile.TabIndex = 4
        Me.btnSaveFile.Text = "Сохранить"
        Me.btnSaveFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSaveFile.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.btnCancel.Location = New System.Drawing.Point(512, 274)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(108, 28)
        Me.btnCancel.TabIndex = 24
        Me.btnCancel.Text = "Отмена"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'GroupBoxFileInfo
        '
        Me.GroupBoxFileInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxFileInfo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBoxFileInfo.Controls.Add(Me.gbUroven)
        Me.GroupBoxFileInfo.Controls.Add(Me.txtFileName)
        Me.GroupBoxFileInfo.Controls.Add(Me.lblFileExt)
        Me.GroupBoxFileInfo.Location = New System.Drawing.Point(4, 219)
        Me.GroupBoxFileInfo.Name = "GroupBoxFileInfo"
        Me.GroupBoxFileInfo.Size = New System.Drawing.Size(615, 49)
        Me.GroupBoxFileInfo.TabIndex = 26
        Me.GroupBoxFileInfo.TabStop = False
        Me.GroupBoxFileInfo.Text = "Имя файла"
        '
        'gbUroven
        '
        Me.gbUroven.Controls.Add(Me.rbMagistr)
        Me.gbUroven.Controls.Add(Me.rbSpecialist)
        Me.gbUroven.Controls.Add(Me.rbBakalavr)
        Me.gbUroven.Location = New System.Drawing.Point(5, 49)
        Me.gbUroven.Name = "gbUroven"
        Me.gbUroven.Size = New System.Drawing.Size(604, 47)
        Me.gbUroven.TabIndex = 263
        Me.gbUroven.TabStop = False
        Me.gbUroven.Text = "Сменить уровень на:"
        '
        'rbMagistr
        '
        Me.rbMagistr.AutoSize = True
        Me.rbMagistr.Location = New System.Drawing.Point(178, 20)
        Me.rbMagistr.Name = "rbMagistr"
        Me.rbMagistr.Size = New System.Drawing.Size(68, 17)
        Me.rbMagistr.TabIndex = 2
        Me.rbMagistr.TabStop = True
        Me.rbMagistr.Text = "Магистр"
        Me.rbMagistr.UseVisualStyleBackColor = True
        '
        'rbSpecialist
        '
        Me.rbSpecialist.AutoSize = True
        Me.rbSpecialist.Location = New System.Drawing.Point(87, 20)
        Me.rbSpecialist.Name = "rbSpecialist"
        Me.rbSpecialist.Size = New System.Drawing.Size(85, 17)
        Me.rbSpecialist.TabIndex = 1
        Me.rbSpecialist.TabStop = True
        Me.rbSpecialist.Text = "Специалист"
        Me.rbSpecialist.UseVisualStyleBackColor = True
        '
        'rbBakalavr
        '
        Me.rbBakalavr.AutoSize = True
        Me.rbBakalavr.Location = New System.Drawing.Point(7, 20)
        Me.rbBakalavr.Name = "rbBakalavr"
        Me.rbBakalavr.Size = New System.Drawing.Size(74, 17)
        Me.rbBakalavr.TabIndex = 0
        Me.rbBakalavr.TabStop = True
        Me.rbBakalavr.Text = "Бакалавр"
        Me.rbBakalavr.UseVisualStyleBackColor = True
        '
        'txtFileName
        '
        Me.txtFileName.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtFileName.Location = New System.Drawing.Point(5, 20)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(510, 23)
        Me.txtFileName.TabIndex = 261
        '
        'lblFileExt
        '
        Me.lblFileExt.AutoSize = True
        Me.lblFileExt.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblFileExt.ForeColor = System.Drawing.Color.Black
        Me.lblFileExt.Location = New System.Drawing.Point(521, 22)
        Me.lblFileExt.Name = "lblFileExt"
        Me.lblFileExt.Size = New System.Drawing.Size(88, 20)
        Me.lblFileExt.TabIndex = 260
        Me.lblFileExt.Text = ".PLX.XML"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox4.Controls.Add(Me.rbNetPathServer)
        Me.GroupBox4.Controls.Add(Me.rbNetPathUO)
        Me.GroupBox4.Controls.Add(Me.rbPathMain)
        Me.GroupBox4.Controls.Add(Me.rbDB)
        Me.GroupBox4.Controls.Add(Me.Panel2)
        Me.GroupBox4.Controls.Add(Me.Panel1)
        Me.GroupBox4.Controls.Add(Me.btnSelectUsersFolder)
        Me.GroupBox4.Controls.Add(Me.rbPathUsers)
        Me.GroupBox4.Controls.Add(Me.GroupBoxFolder)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 4)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(616, 209)
        Me.GroupBox4.TabIndex = 239
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Каталог"
        '
        'rbNetPathServer
        '
        Me.rbNetPathServer.BackColor = System.Drawing.Color.Transparent
        Me.rbNetPathServer.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbNetPathServer.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.rbNetPathServer.ForeColor = System.Drawing.Color.Black
        Me.rbNetPathServer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbNetPathServer.Location = New System.Drawing.Point(6, 84)
        Me.rbNetPathServer.Name = "rbNetPathServer"
        Me.rbNetPathServer.Size = New System.Drawing.Size(496, 34)
        Me.rbNetPathServer.TabIndex = 250
        Me.rbNetPathServer.Text = "Путь к ресурсу основного сервера"
        Me.rbNetPathServer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.rbNetPathServer.UseVisualStyleBackColor = False
        '
        'rbNetPathUO
        '
        Me.rbNetPathUO.BackColor = System.Drawing.Color.Transparent
        Me.rbNetPathUO.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbNetPathUO.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.rbNetPathUO.ForeColor = System.Drawing.Color.Black
        Me.rbNetPathUO.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbNetPathUO.Location = New System.Drawing.Point(6, 49)
        Me.rbNetPathUO.Name = "rbNetPathUO"
        Me.rbNetPathUO.Size = New System.Drawing.Size(495, 34)
        Me.rbNetPathUO.TabIndex = 249
        Me.rbNetPathUO.Text = "Путь к ресурсу учебного отдела"
        Me.rbNetPathUO.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.rbNetPathUO.UseVisualStyleBackColor = False
        '
        'rbPathMain
        '
        Me.rbPathMain.BackColor = System.Drawing.Color.Transparent
        Me.rbPathMain.Checked = True
        Me.rbPathMain.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbPathMain.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.rbPathMain.ForeColor = System.Drawing.Color.Black
        Me.rbPathMain.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbPathMain.Location = New System.Drawing.Point(6, 14)
        Me.rbPathMain.Name = "rbPathMain"
        Me.rbPathMain.Size = New System.Drawing.Size(496, 34)
        Me.rbPathMain.TabIndex = 248
        Me.rbPathMain.TabStop = True
        Me.rbPathMain.Text = "путь1"
        Me.rbPathMain.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.rbPathMain.UseVisualStyleBackColor = False
        '
        'rbDB
        '
        Me.rbDB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rbDB.BackColor = System.Drawing.Color.Transparent
        Me.rbDB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbDB.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.rbDB.ForeColor = System.Drawing.Color.Black
        Me.rbDB.Location = New System.Drawing.Point(6, 169)
        Me.rbDB.Name = "rbDB"
        Me.rbDB.Size = New System.Drawing.Size(604, 34)
        Me.rbDB.TabIndex = 245
        Me.rbDB.Text = "База данных"
        Me.rbDB.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Location = New System.Drawing.Point(1, 165)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(616, 1)
        Me.Panel2.TabIndex = 244
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Location = New System.Drawing.Point(0, 121)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(616, 1)
        Me.Panel1.TabIndex = 243
        '
        'btnSelectUsersFolder
        '
        Me.btnSelectUsersFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSelectUsersFolder.Image = My.Resources.Resources.openHS
        Me.btnSelectUsersFolder.Location = New System.Drawing.Point(568, 127)
        Me.btnSelectUsersFolder.Name = "btnSelectUsersFolder"
        Me.btnSelectUsersFolder.Size = New System.Drawing.Size(42, 34)
        Me.btnSelectUsersFolder.TabIndex = 242
        Me.btnSelectUsersFolder.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSelectUsersFolder.UseVisualStyleBackColor = True
        '
        'rbPathUsers
        '
        Me.rbPathUsers.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rbPathUsers.BackColor = System.Drawing.Color.Transparent
        Me.rbPathUsers.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbPathUsers.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.rbPathUsers.ForeColor = System.Drawing.Color.Black
        Me.rbPathUsers.Location = New System.Drawing.Point(6, 127)
        Me.rbPathUsers.Name = "rbPathUsers"
        Me.rbPathUsers.Size = New System.Drawing.Size(547, 34)
        Me.rbPathUsers.TabIndex = 241
        Me.rbPathUsers.Text = "Укажите свой путь сохранения "
        Me.rbPathUsers.UseVisualStyleBackColor = False
        '
        'GroupBoxFolder
        '
        Me.GroupBoxFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxFolder.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBoxFolder.Controls.Add(Me.ComboBoxYears)
        Me.GroupBoxFolder.Controls.Add(Me.rbYearFolder)
        Me.GroupBoxFolder.Controls.Add(Me.rbRoot)
        Me.GroupBoxFolder.Location = New System.Drawing.Point(511, 11)
        Me.GroupBoxFolder.Name = "GroupBoxFolder"
        Me.GroupBoxFolder.Size = New System.Drawing.Size(99, 102)
        Me.GroupBoxFolder.TabIndex = 240
        Me.GroupBoxFolder.TabStop = False
        '
        'ComboBoxYears
        '
        Me.ComboBoxYears.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxYears.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ComboBoxYears.FormattingEnabled = True
        Me.ComboBoxYears.Location = New System.Drawing.Point(7, 69)
        Me.ComboBoxYears.Name = "ComboBoxYears"
        Me.ComboBoxYears.Size = New System.Drawing.Size(85, 21)
        Me.ComboBoxYears.TabIndex = 22
        '
        'rbYearFolder
        '
        Me.rbYearFolder.BackColor = System.Drawing.Color.Transparent
        Me.rbYearFolder.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbYearFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.rbYearFolder.ForeColor = System.Drawing.Color.Black
        Me.rbYearFolder.Image = My.Resources.Resources.tree
        Me.rbYearFolder.Location = New System.Drawing.Point(7, 36)
        Me.rbYearFolder.Name = "rbYearFolder"
        Me.rbYearFolder.Size = New System.Drawing.Size(38, 24)
        Me.rbYearFolder.TabIndex = 1
        Me.rbYearFolder.Text = "  "
        Me.rbYearFolder.UseVisualStyleBackColor = False
        '
        'rbRoot
        '
        Me.rbRoot.BackColor = System.Drawing.Color.Transparent
        Me.rbRoot.Checked = True
        Me.rbRoot.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbRoot.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.rbRoot.ForeColor = System.Drawing.Color.Black
        Me.rbRoot.Location = New System.Drawing.Point(7, 11)
        Me.rbRoot.Name = "rbRoot"
        Me.rbRoot.Size = New System.Drawing.Size(96, 20)
        Me.rbRoot.TabIndex = 0
        Me.rbRoot.TabStop = True
        Me.rbRoot.Text = "Корень"
        Me.rbRoot.UseVisualStyleBackColor = False
        '
        'cmdDefName
        '
        Me.cmdDefName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdDefName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.cmdDefName.Location = New System.Drawing.Point(3, 274)
        Me.cmdDefName.Name = "cmdDefName"
        Me.cmdDefName.Size = New System.Drawing.Size(181, 28)
        Me.cmdDefName.TabIndex = 243
        Me.cmdDefName.Text = "Имя файла по умолчанию"
        Me.cmdDefName.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDefName.UseVisualStyleBackColor = True
        '
        'DialogSaveFile
        '
        Me.AcceptButton = Me.btnSaveFile
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(623, 304)
        Me.Controls.Add(Me.cmdDefName)
        Me.Controls.Add(Me.GroupBoxFileInfo)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSaveFile)
        Me.Controls.Add(Me.GroupBox4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogSaveFile"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Сохранение файла учебного плана"
        Me.GroupBoxFileInfo.ResumeLayout(False)
        Me.GroupBoxFileInfo.PerformLayout()
        Me.gbUroven.ResumeLayout(False)
        Me.gbUroven.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBoxFolder.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSaveFile As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBoxFileInfo As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxFolder As System.Windows.Forms.GroupBox
    Friend WithEvents rbYearFolder As System.Windows.Forms.RadioButton
    Friend WithEvents rbRoot As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBoxYears As System.Windows.Forms.ComboBox
    Friend WithEvents btnSelectUsersFolder As System.Windows.Forms.Button
    Friend WithEvents rbPathUsers As System.Windows.Forms.RadioButton
    Friend WithEvents lblFileExt As System.Windows.Forms.Label
    Friend WithEvents cmdDefName As System.Windows.Forms.Button
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents gbUroven As System.Windows.Forms.GroupBox
    Friend WithEvents rbMagistr As System.Windows.Forms.RadioButton
    Friend WithEvents rbSpecialist As System.Windows.Forms.RadioButton
    Friend WithEvents rbBakalavr As System.Windows.Forms.RadioButton
    Friend WithEvents rbDB As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ttInfo As System.Windows.Forms.ToolTip
    Friend WithEvents rbNetPathServer As System.Windows.Forms.RadioButton
    Friend WithEvents rbNetPathUO As System.Windows.Forms.RadioButton
    Friend WithEvents rbPathMain As System.Windows.Forms.RadioButton
End Class
