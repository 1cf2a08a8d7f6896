<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgBeltaRen
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.bOpenFile = New System.Windows.Forms.Button()
        Me.lstListFiles = New DevExpress.XtraEditors.ListBoxControl()
        Me.chkDistributeKontactH = New DevExpress.XtraEditors.CheckEdit()
        Me.chkImportPrInSem = New DevExpress.XtraEditors.CheckEdit()
        Me.chkChangeFakult = New DevExpress.XtraEditors.CheckEdit()
        Me.chkAddCmptPrDPract = New DevExpress.XtraEditors.CheckEdit()
        Me.chkMoveHoursOnSession = New DevExpress.XtraEditors.CheckEdit()
        Me.lblProc = New System.Windows.Forms.Label()
        Me.lblComment = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New DevExpress.XtraEditors.ProgressBarControl()
        Me.bDeleteFile = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkClearLekGIA = New DevExpress.XtraEditors.CheckEdit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.lstListFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDistributeKontactH.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkImportPrInSem.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkChangeFakult.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAddCmptPrDPract.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMoveHoursOnSession.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProgressBar1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkClearLekGIA.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(388, 326)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "ОК"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Отмена"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(58, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label1.Size = New System.Drawing.Size(198, 19)
        Me.Label1.TabIndex = 248
        Me.Label1.Text = "Выбрать файлы учебных планов"
        '
        'bOpenFile
        '
        Me.bOpenFile.Image = My.Resources.Resources.folder_open
        Me.bOpenFile.Location = New System.Drawing.Point(12, 5)
        Me.bOpenFile.Name = "bOpenFile"
        Me.bOpenFile.Size = New System.Drawing.Size(43, 35)
        Me.bOpenFile.TabIndex = 249
        Me.bOpenFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bOpenFile.UseVisualStyleBackColor = True
        '
        'lstListFiles
        '
        Me.lstListFiles.HorizontalScrollbar = True
        Me.lstListFiles.Location = New System.Drawing.Point(12, 45)
        Me.lstListFiles.MultiColumn = True
        Me.lstListFiles.Name = "lstListFiles"
        Me.lstListFiles.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstListFiles.Size = New System.Drawing.Size(525, 157)
        Me.lstListFiles.TabIndex = 250
        '
        'chkDistributeKontactH
        '
        Me.chkDistributeKontactH.EditValue = True
        Me.chkDistributeKontactH.Location = New System.Drawing.Point(10, 208)
        Me.chkDistributeKontactH.Name = "chkDistributeKontactH"
        Me.chkDistributeKontactH.Properties.Caption = "Выполнить распределение контактной работы"
        Me.chkDistributeKontactH.Size = New System.Drawing.Size(280, 19)
        Me.chkDistributeKontactH.TabIndex = 251
        '
        'chkImportPrInSem
        '
        Me.chkImportPrInSem.EditValue = True
        Me.chkImportPrInSem.Location = New System.Drawing.Point(10, 231)
        Me.chkImportPrInSem.Name = "chkImportPrInSem"
        Me.chkImportPrInSem.Properties.Appearance.Options.UseTextOptions = True
        Me.chkImportPrInSem.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkImportPrInSem.Properties.AutoHeight = False
        Me.chkImportPrInSem.Properties.Caption = "Перенести часы из практических занятий в семинары"
        Me.chkImportPrInSem.Size = New System.Drawing.Size(298, 32)
        Me.chkImportPrInSem.TabIndex = 252
        '
        'chkChangeFakult
        '
        Me.chkChangeFakult.EditValue = True
        Me.chkChangeFakult.Location = New System.Drawing.Point(320, 206)
        Me.chkChangeFakult.Name = "chkChangeFakult"
        Me.chkChangeFakult.Properties.Caption = "Заменить факультативы "
        Me.chkChangeFakult.Size = New System.Drawing.Size(219, 19)
        Me.chkChangeFakult.TabIndex = 253
        '
        'chkAddCmptPrDPract
        '
        Me.chkAddCmptPrDPract.EditValue = True
        Me.chkAddCmptPrDPract.Location = New System.Drawing.Point(320, 231)
        Me.chkAddCmptPrDPract.Name = "chkAddCmptPrDPract"
        Me.chkAddCmptPrDPract.Properties.Appearance.Options.UseTextOptions = True
        Me.chkAddCmptPrDPract.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkAddCmptPrDPract.Properties.AutoHeight = False
        Me.chkAddCmptPrDPract.Properties.Caption = "Дополнить преддипломную практику компетенциями ПК"
        Me.chkAddCmptPrDPract.Size = New System.Drawing.Size(219, 32)
        Me.chkAddCmptPrDPract.TabIndex = 254
        '
        'chkMoveHoursOnSession
        '
        Me.chkMoveHoursOnSession.EditValue = True
        Me.chkMoveHoursOnSession.Location = New System.Drawing.Point(10, 263)
        Me.chkMoveHoursOnSession.Name = "chkMoveHoursOnSession"
        Me.chkMoveHoursOnSession.Properties.Appearance.Options.UseTextOptions = True
        Me.chkMoveHoursOnSession.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkMoveHoursOnSession.Properties.AutoHeight = False
        Me.chkMoveHoursOnSession.Properties.Caption = "В планах ЗФО перенести часы из установочных сессий"
        Me.chkMoveHoursOnSession.Size = New System.Drawing.Size(309, 31)
        Me.chkMoveHoursOnSession.TabIndex = 255
        '
        'lblProc
        '
        Me.lblProc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblProc.BackColor = System.Drawing.Color.Azure
        Me.lblProc.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblProc.ForeColor = System.Drawing.Color.Blue
        Me.lblProc.Location = New System.Drawing.Point(325, 297)
        Me.lblProc.Name = "lblProc"
        Me.lblProc.Size = New System.Drawing.Size(55, 25)
        Me.lblProc.TabIndex = 258
        Me.lblProc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblComment
        '
        Me.lblComment.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblComment.BackColor = System.Drawing.Color.Azure
        Me.lblComment.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblComment.ForeColor = System.Drawing.Color.Blue
        Me.lblComment.Location = New System.Drawing.Point(12, 297)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(307, 25)
        Me.lblComment.TabIndex = 257
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 326)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(368, 31)
        Me.ProgressBar1.TabIndex = 256
        '
        'bDeleteFile
        '
        Me.bDeleteFile.Image = My.Resources.Resources.cross
        Me.bDeleteFile.Location = New System.Drawing.Point(265, 5)
        Me.bDeleteFile.Name = "bDeleteFile"
        Me.bDeleteFile.Size = New System.Drawing.Size(43, 35)
        Me.bDeleteFile.TabIndex = 259
        Me.bDeleteFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bDeleteFile.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(310, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label2.Size = New System.Drawing.Size(232, 19)
        Me.Label2.TabIndex = 260
        Me.Label2.Text = "Удалить из списка выбранные файлы"
        '
        'chkClearLekGIA
        '
        Me.chkClearLekGIA.EditValue = True
        Me.chkClearLekGIA.Location = New System.Drawing.Point(320, 262)
        Me.chkClearLekGIA.Name = "chkClearLekGIA"
        Me.chkClearLekGIA.Properties.Appearance.Options.UseTextOptions = True
        Me.chkClearLekGIA.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkClearLekGIA.Properties.AutoHeight = False
        Me.chkClearLekGIA.Properties.Caption = "Часы на лекции по ГИА перенести в СР"
        Me.chkClearLekGIA.Size = New System.Drawing.Size(221, 32)
        Me.chkClearLekGIA.TabIndex = 261
        Me.chkClearLekGIA.Tag = ""
        '
        'dlgBeltaRen
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(546, 367)
        Me.Controls.Add(Me.chkClearLekGIA)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.bDeleteFile)
        Me.Controls.Add(Me.lblProc)
        Me.Controls.Add(Me.lblComment)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.chkMoveHoursOnSession)
        Me.Controls.Add(Me.chkAddCmptPrDPract)
        Me.Controls.Add(Me.chkChangeFakult)
        Me.Controls.Add(Me.chkImportPrInSem)
        Me.Controls.Add(Me.chkDistributeKontactH)
        Me.Controls.Add(Me.lstListFiles)
        Me.Controls.Add(Me.bOpenFile)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgBeltaRen"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Вуз Альфа"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.lstListFiles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDistributeKontactH.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkImportPrInSem.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkChangeFakult.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAddCmptPrDPract.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMoveHoursOnSession.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProgressBar1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkClearLekGIA.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As Label
    Friend WithEvents bOpenFile As Button
    Friend WithEvents lstListFiles As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents chkDistributeKontactH As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkImportPrInSem As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkChangeFakult As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkAddCmptPrDPract As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkMoveHoursOnSession As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lblProc As Label
    Friend WithEvents lblComment As Label
    Friend WithEvents ProgressBar1 As DevExpress.XtraEditors.ProgressBarControl
    Friend WithEvents bDeleteFile As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents chkClearLekGIA As DevExpress.XtraEditors.CheckEdit
End Class
