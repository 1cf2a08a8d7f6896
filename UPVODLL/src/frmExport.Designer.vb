<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExport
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExport))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSource = New System.Windows.Forms.TextBox()
        Me.txtTarget = New System.Windows.Forms.TextBox()
        Me.bSrs = New System.Windows.Forms.Button()
        Me.bOK = New System.Windows.Forms.Button()
        Me.chkOpenDir = New System.Windows.Forms.CheckBox()
        Me.chkClose = New System.Windows.Forms.CheckBox()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.rbPDF = New System.Windows.Forms.RadioButton()
        Me.rbExcel = New System.Windows.Forms.RadioButton()
        Me.lblInfo2 = New System.Windows.Forms.Label()
        Me.sContainer = New System.Windows.Forms.SplitContainer()
        Me.chkUseSettings = New System.Windows.Forms.CheckBox()
        Me.gridLog = New FlexCell.Grid()
        Me.chkSaveLog = New System.Windows.Forms.CheckBox()
        Me.ttInfo = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.bSrcBD = New System.Windows.Forms.Button()
        Me.bTrgt = New System.Windows.Forms.Button()
        CType(Me.sContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.sContainer.Panel1.SuspendLayout()
        Me.sContainer.Panel2.SuspendLayout()
        Me.sContainer.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(331, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Укажите планы, для которых необходимо выполнить операцию"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 75)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(324, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Укажите папку, в которую необходимо поместить результаты"
        '
        'txtSource
        '
        Me.txtSource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSource.Location = New System.Drawing.Point(3, 3)
        Me.txtSource.Name = "txtSource"
        Me.txtSource.ReadOnly = True
        Me.txtSource.Size = New System.Drawing.Size(572, 20)
        Me.txtSource.TabIndex = 2
        '
        'txtTarget
        '
        Me.txtTarget.Location = New System.Drawing.Point(13, 91)
        Me.txtTarget.Name = "txtTarget"
        Me.txtTarget.Size = New System.Drawing.Size(600, 20)
        Me.txtTarget.TabIndex = 3
        '
        'bSrs
        '
        Me.bSrs.BackgroundImage = My.Resources.Resources.openHS
        Me.bSrs.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.bSrs.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.bSrs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bSrs.Location = New System.Drawing.Point(581, 3)
        Me.bSrs.Name = "bSrs"
        Me.bSrs.Size = New System.Drawing.Size(20, 20)
        Me.bSrs.TabIndex = 4
        Me.bSrs.UseVisualStyleBackColor = True
        '
        'bOK
        '
        Me.bOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bOK.BackgroundImage = My.Resources.Resources.Play
        Me.bOK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.bOK.Location = New System.Drawing.Point(606, 3)
        Me.bOK.Name = "bOK"
        Me.bOK.Size = New System.Drawing.Size(38, 35)
        Me.bOK.TabIndex = 6
        Me.bOK.UseVisualStyleBackColor = True
        '
        'chkOpenDir
        '
        Me.chkOpenDir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkOpenDir.AutoSize = True
        Me.chkOpenDir.Checked = True
        Me.chkOpenDir.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOpenDir.Location = New System.Drawing.Point(288, 414)
        Me.chkOpenDir.Name = "chkOpenDir"
        Me.chkOpenDir.Size = New System.Drawing.Size(185, 17)
        Me.chkOpenDir.TabIndex = 12
        Me.chkOpenDir.Text = "Открыть папку с результатами"
        Me.chkOpenDir.UseVisualStyleBackColor = True
        '
        'chkClose
        '
        Me.chkClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkClose.AutoSize = True
        Me.chkClose.Checked = True
        Me.chkClose.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkClose.Location = New System.Drawing.Point(16, 414)
        Me.chkClose.Name = "chkClose"
        Me.chkClose.Size = New System.Drawing.Size(266, 17)
        Me.chkClose.TabIndex = 11
        Me.chkClose.Text = "Закрыть это окно после завершения операции"
        Me.chkClose.UseVisualStyleBackColor = True
        '
        'lblInfo
        '
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Location = New System.Drawing.Point(13, 2)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(632, 37)
        Me.lblInfo.TabIndex = 9
        Me.lblInfo.Text = "Укажите необходимую информацию и нажмите ""Запуск"" для запуска процесса... >>>"
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(13, 71)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(632, 23)
        Me.ProgressBar1.TabIndex = 8
        '
        'rbPDF
        '
        Me.rbPDF.AutoSize = True
        Me.rbPDF.Location = New System.Drawing.Point(64, 3)
        Me.rbPDF.Name = "rbPDF"
        Me.rbPDF.Size = New System.Drawing.Size(46, 17)
        Me.rbPDF.TabIndex = 6
        Me.rbPDF.TabStop = True
        Me.rbPDF.Text = "PDF"
        Me.rbPDF.UseVisualStyleBackColor = True
        '
        'rbExcel
        '
        Me.rbExcel.AutoSize = True
        Me.rbExcel.Checked = True
        Me.rbExcel.Location = New System.Drawing.Point(7, 3)
        Me.rbExcel.Name = "rbExcel"
        Me.rbExcel.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.rbExcel.Size = New System.Drawing.Size(51, 17)
        Me.rbExcel.TabIndex = 5
        Me.rbExcel.TabStop = True
        Me.rbExcel.Text = "Excel"
        Me.rbExcel.UseVisualStyleBackColor = True
        '
        'lblInfo2
        '
        Me.lblInfo2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo2.Location = New System.Drawing.Point(13, 38)
        Me.lblInfo2.Name = "lblInfo2"
        Me.lblInfo2.Size = New System.Drawing.Size(632, 26)
        Me.lblInfo2.TabIndex = 15
        Me.lblInfo2.Text = "..."
        Me.lblInfo2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'sContainer
        '
        Me.sContainer.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.sContainer.Location = New System.Drawing.Point(1, 12)
        Me.sContainer.Name = "sContainer"
        Me.sContainer.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'sContainer.Panel1
        '
        Me.sContainer.Panel1.Controls.Add(Me.bTrgt)
        Me.sContainer.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.sContainer.Panel1.Controls.Add(Me.chkUseSettings)
        Me.sContainer.Panel1.Controls.Add(Me.rbPDF)
        Me.sContainer.Panel1.Controls.Add(Me.rbExcel)
        Me.sContainer.Panel1.Controls.Add(Me.Label1)
        Me.sContainer.Panel1.Controls.Add(Me.Label2)
        Me.sContainer.Panel1.Controls.Add(Me.txtTarget)
        '
        'sContainer.Panel2
        '
        Me.sContainer.Panel2.Controls.Add(Me.bOK)
        Me.sContainer.Panel2.Controls.Add(Me.gridLog)
        Me.sContainer.Panel2.Controls.Add(Me.lblInfo)
        Me.sContainer.Panel2.Controls.Add(Me.lblInfo2)
        Me.sContainer.Panel2.Controls.Add(Me.ProgressBar1)
        Me.sContainer.Size = New System.Drawing.Size(656, 396)
        Me.sContainer.SplitterDistance = 141
        Me.sContainer.TabIndex = 16
        '
        'chkUseSettings
        '
        Me.chkUseSettings.AutoSize = True
        Me.chkUseSettings.Checked = True
        Me.chkUseSettings.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseSettings.Location = New System.Drawing.Point(13, 117)
        Me.chkUseSettings.Name = "chkUseSettings"
        Me.chkUseSettings.Size = New System.Drawing.Size(482, 17)
        Me.chkUseSettings.TabIndex = 7
        Me.chkUseSettings.Text = "Использовать дополнительные настройки (появятся во время обработки первого плана)" & _
            ""
        Me.chkUseSettings.UseVisualStyleBackColor = True
        '
        'gridLog
        '
        Me.gridLog.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gridLog.BackColorBkg = System.Drawing.Color.White
        Me.gridLog.BorderColor = System.Drawing.Color.Silver
        Me.gridLog.BorderStyle = FlexCell.BorderStyleEnum.FixedSingle
        Me.gridLog.CellBorderColor = System.Drawing.Color.SkyBlue
        Me.gridLog.CheckedImage = CType(resources.GetObject("gridLog.CheckedImage"), System.Drawing.Bitmap)
        Me.gridLog.Cols = 2
        Me.gridLog.DefaultFont = New System.Drawing.Font("Arial", 11.25!)
        Me.gridLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridLog.GridColor = System.Drawing.Color.White
        Me.gridLog.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.gridLog.Location = New System.Drawing.Point(13, 100)
        Me.gridLog.Name = "gridLog"
        Me.gridLog.Rows = 1
        Me.gridLog.Size = New System.Drawing.Size(632, 148)
        Me.gridLog.TabIndex = 16
        Me.gridLog.UncheckedImage = CType(resources.GetObject("gridLog.UncheckedImage"), System.Drawing.Bitmap)
        '
        'chkSaveLog
        '
        Me.chkSaveLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSaveLog.AutoSize = True
        Me.chkSaveLog.Checked = True
        Me.chkSaveLog.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSaveLog.Location = New System.Drawing.Point(477, 414)
        Me.chkSaveLog.Name = "chkSaveLog"
        Me.chkSaveLog.Size = New System.Drawing.Size(109, 17)
        Me.chkSaveLog.TabIndex = 17
        Me.chkSaveLog.Text = "Сохранить отчет"
        Me.chkSaveLog.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.bSrcBD, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSource, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.bSrs, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(11, 39)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(630, 26)
        Me.TableLayoutPanel1.TabIndex = 8
        '
        'bSrcBD
        '
        Me.bSrcBD.BackgroundImage = My.Resources.Resources.database_go16
        Me.bSrcBD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.bSrcBD.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.bSrcBD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bSrcBD.Location = New System.Drawing.Point(607, 3)
        Me.bSrcBD.Name = "bSrcBD"
        Me.bSrcBD.Size = New System.Drawing.Size(20, 20)
        Me.bSrcBD.TabIndex = 9
        Me.bSrcBD.UseVisualStyleBackColor = True
        '
        'bTrgt
        '
        Me.bTrgt.BackgroundImage = My.Resources.Resources.openHS
        Me.bTrgt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.bTrgt.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.bTrgt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bTrgt.Location = New System.Drawing.Point(618, 91)
        Me.bTrgt.Name = "bTrgt"
        Me.bTrgt.Size = New System.Drawing.Size(20, 20)
        Me.bTrgt.TabIndex = 9
        Me.bTrgt.UseVisualStyleBackColor = True
        '
        'frmExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(660, 440)
        Me.Controls.Add(Me.chkSaveLog)
        Me.Controls.Add(Me.sContainer)
        Me.Controls.Add(Me.chkOpenDir)
        Me.Controls.Add(Me.chkClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = ""
        Me.Text = "Пакетное создание Excel/PDF-копий"
        Me.sContainer.Panel1.ResumeLayout(False)
        Me.sContainer.Panel1.PerformLayout()
        Me.sContainer.Panel2.ResumeLayout(False)
        CType(Me.sContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.sContainer.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSource As System.Windows.Forms.TextBox
    Friend WithEvents txtTarget As System.Windows.Forms.TextBox
    Friend WithEvents bSrs As System.Windows.Forms.Button
    Friend WithEvents bOK As System.Windows.Forms.Button
    Friend WithEvents chkOpenDir As System.Windows.Forms.CheckBox
    Friend WithEvents chkClose As System.Windows.Forms.CheckBox
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblInfo2 As System.Windows.Forms.Label
    Friend WithEvents rbPDF As System.Windows.Forms.RadioButton
    Friend WithEvents rbExcel As System.Windows.Forms.RadioButton
    Friend WithEvents sContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents chkSaveLog As System.Windows.Forms.CheckBox
    Friend WithEvents gridLog As FlexCell.Grid
    Friend WithEvents ttInfo As System.Windows.Forms.ToolTip
    Friend WithEvents chkUseSettings As System.Windows.Forms.CheckBox
    Friend WithEvents bTrgt As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents bSrcBD As System.Windows.Forms.Button
End Class
