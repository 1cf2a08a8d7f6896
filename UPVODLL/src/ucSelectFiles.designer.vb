<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucSelectFiles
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
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.bSrcFolder = New System.Windows.Forms.Button()
        Me.txtSource = New System.Windows.Forms.TextBox()
        Me.bSrs = New System.Windows.Forms.Button()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.tpHint = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkIncludeSubFolders = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.bSrcFolder, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblInfo, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.ProgressBar1, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtSource, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.bSrs, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.chkIncludeSubFolders, 0, 1)
        Me.TableLayoutPanel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 25)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(658, 115)
        Me.TableLayoutPanel2.TabIndex = 19
        '
        'bSrcFolder
        '
        Me.bSrcFolder.BackgroundImage = Global.UPVODLL.My.Resources.Resources.openHS
        Me.bSrcFolder.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.bSrcFolder.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.bSrcFolder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bSrcFolder.Location = New System.Drawing.Point(635, 3)
        Me.bSrcFolder.Name = "bSrcFolder"
        Me.bSrcFolder.Size = New System.Drawing.Size(20, 20)
        Me.bSrcFolder.TabIndex = 9
        Me.bSrcFolder.UseVisualStyleBackColor = True
        '
        'txtSource
        '
        Me.txtSource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtSource.Location = New System.Drawing.Point(3, 3)
        Me.txtSource.Name = "txtSource"
        Me.txtSource.ReadOnly = True
        Me.txtSource.Size = New System.Drawing.Size(600, 21)
        Me.txtSource.TabIndex = 2
        '
        'bSrs
        '
        Me.bSrs.BackgroundImage = Global.UPVODLL.My.Resources.Resources.page_white_stack
        Me.bSrs.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.bSrs.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.bSrs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bSrs.Location = New System.Drawing.Point(609, 3)
        Me.bSrs.Name = "bSrs"
        Me.bSrs.Size = New System.Drawing.Size(20, 20)
        Me.bSrs.TabIndex = 4
        Me.bSrs.UseVisualStyleBackColor = True
        '
        'lblInfo
        '
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel2.SetColumnSpan(Me.lblInfo, 3)
        Me.lblInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblInfo.Location = New System.Drawing.Point(3, 55)
        Me.lblInfo.Margin = New System.Windows.Forms.Padding(3)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(652, 26)
        Me.lblInfo.TabIndex = 20
        Me.lblInfo.Text = "..."
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(413, 16)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Укажите планы, для которых необходимо выполнить действия"
        '
        'ProgressBar1
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.ProgressBar1, 3)
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProgressBar1.Location = New System.Drawing.Point(3, 87)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(652, 25)
        Me.ProgressBar1.TabIndex = 18
        '
        'chkIncludeSubFolders
        '
        Me.chkIncludeSubFolders.AutoSize = True
        Me.chkIncludeSubFolders.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkIncludeSubFolders, 3)
        Me.chkIncludeSubFolders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkIncludeSubFolders.Enabled = False
        Me.chkIncludeSubFolders.Location = New System.Drawing.Point(3, 30)
        Me.chkIncludeSubFolders.Name = "chkIncludeSubFolders"
        Me.chkIncludeSubFolders.Size = New System.Drawing.Size(652, 19)
        Me.chkIncludeSubFolders.TabIndex = 21
        Me.chkIncludeSubFolders.Text = "включая все вложенные папки"
        Me.chkIncludeSubFolders.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIncludeSubFolders.UseVisualStyleBackColor = True
        '
        'ucSelectFiles
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "ucSelectFiles"
        Me.Size = New System.Drawing.Size(666, 144)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents bSrcFolder As System.Windows.Forms.Button
    Friend WithEvents txtSource As System.Windows.Forms.TextBox
    Friend WithEvents bSrs As System.Windows.Forms.Button
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents tpHint As System.Windows.Forms.ToolTip
    Friend WithEvents chkIncludeSubFolders As System.Windows.Forms.CheckBox

End Class
