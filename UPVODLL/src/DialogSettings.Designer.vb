<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogSettings))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TabMainStng = New System.Windows.Forms.TabControl()
        Me.tpReadMe = New System.Windows.Forms.TabPage()
        Me.txtReadMe = New System.Windows.Forms.RichTextBox()
        Me.tpTitle = New System.Windows.Forms.TabPage()
        Me.gridMain = New FlexCell.Grid()
        Me.tpPath = New System.Windows.Forms.TabPage()
        Me.gridPath = New FlexCell.Grid()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabMainStng.SuspendLayout()
        Me.tpReadMe.SuspendLayout()
        Me.tpTitle.SuspendLayout()
        Me.tpPath.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 51.76471!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 48.23529!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(696, 442)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(170, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(81, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Применить"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(90, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(77, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Отмена"
        '
        'TabMainStng
        '
        Me.TabMainStng.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabMainStng.Controls.Add(Me.tpReadMe)
        Me.TabMainStng.Controls.Add(Me.tpTitle)
        Me.TabMainStng.Controls.Add(Me.tpPath)
        Me.TabMainStng.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.TabMainStng.Location = New System.Drawing.Point(3, 5)
        Me.TabMainStng.Name = "TabMainStng"
        Me.TabMainStng.Padding = New System.Drawing.Point(12, 3)
        Me.TabMainStng.SelectedIndex = 0
        Me.TabMainStng.Size = New System.Drawing.Size(863, 434)
        Me.TabMainStng.TabIndex = 13
        '
        'tpReadMe
        '
        Me.tpReadMe.Controls.Add(Me.txtReadMe)
        Me.tpReadMe.Location = New System.Drawing.Point(4, 24)
        Me.tpReadMe.Name = "tpReadMe"
        Me.tpReadMe.Padding = New System.Windows.Forms.Padding(3)
        Me.tpReadMe.Size = New System.Drawing.Size(855, 406)
        Me.tpReadMe.TabIndex = 0
        Me.tpReadMe.Text = "Прочти это!"
        Me.tpReadMe.UseVisualStyleBackColor = True
        '
        'txtReadMe
        '
        Me.txtReadMe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtReadMe.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtReadMe.ForeColor = System.Drawing.Color.Black
        Me.txtReadMe.Location = New System.Drawing.Point(3, 3)
        Me.txtReadMe.Name = "txtReadMe"
        Me.txtReadMe.Size = New System.Drawing.Size(849, 400)
        Me.txtReadMe.TabIndex = 1
        Me.txtReadMe.Text = ""
        '
        'tpTitle
        '
        Me.tpTitle.Controls.Add(Me.gridMain)
        Me.tpTitle.Location = New System.Drawing.Point(4, 24)
        Me.tpTitle.Name = "tpTitle"
        Me.tpTitle.Size = New System.Drawing.Size(855, 406)
        Me.tpTitle.TabIndex = 2
        Me.tpTitle.Text = "Общее"
        Me.tpTitle.UseVisualStyleBackColor = True
        '
        'gridMain
        '
        Me.gridMain.AllowUserResizing = FlexCell.ResizeEnum.None
        Me.gridMain.BackColorBkg = System.Drawing.Color.Transparent
        Me.gridMain.BackColorFixed = System.Drawing.Color.WhiteSmoke
        Me.gridMain.BackColorFixedSel = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.gridMain.BackColorSel = System.Drawing.Color.Transparent
        Me.gridMain.BoldFixedCell = False
        Me.gridMain.BorderColor = System.Drawing.Color.DarkGray
        Me.gridMain.BorderStyle = FlexCell.BorderStyleEnum.FixedSingle
        Me.gridMain.CellBorderColor = System.Drawing.Color.Gray
        Me.gridMain.CellBorderColorFixed = System.Drawing.Color.RosyBrown
        Me.gridMain.CheckedImage = CType(resources.GetObject("gridMain.CheckedImage"), System.Drawing.Bitmap)
        Me.gridMain.DefaultFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gridMain.DefaultRowHeight = CType(20, Short)
        Me.gridMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridMain.DrawMode = FlexCell.DrawModeEnum.Optimized
        Me.gridMain.EnterKeyMoveTo = FlexCell.MoveToEnum.Bottom
        Me.gridMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.gridMain.GridColor = System.Drawing.Color.DimGray
        Me.gridMain.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.gridMain.Location = New System.Drawing.Point(0, 0)
        Me.gridMain.Margin = New System.Windows.Forms.Padding(5)
        Me.gridMain.Name = "gridMain"
        Me.gridMain.Size = New System.Drawing.Size(855, 406)
        Me.gridMain.TabIndex = 48
        Me.gridMain.UncheckedImage = CType(resources.GetObject("gridMain.UncheckedImage"), System.Drawing.Bitmap)
        '
        'tpPath
        '
        Me.tpPath.Controls.Add(Me.gridPath)
        Me.tpPath.Location = New System.Drawing.Point(4, 24)
        Me.tpPath.Name = "tpPath"
        Me.tpPath.Size = New System.Drawing.Size(855, 406)
        Me.tpPath.TabIndex = 4
        Me.tpPath.Text = "Пути"
        Me.tpPath.UseVisualStyleBackColor = True
        '
        'gridPath
        '
        Me.gridPath.AllowUserResizing = FlexCell.ResizeEnum.None
        Me.gridPath.BackColorBkg = System.Drawing.Color.Transparent
        Me.gridPath.BackColorFixed = System.Drawing.Color.WhiteSmoke
        Me.gridPath.BackColorFixedSel = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.gridPath.BackColorSel = System.Drawing.Color.Transparent
        Me.gridPath.BoldFixedCell = False
        Me.gridPath.BorderColor = System.Drawing.Color.DarkGray
        Me.gridPath.BorderStyle = FlexCell.BorderStyleEnum.FixedSingle
        Me.gridPath.CellBorderColor = System.Drawing.Color.Gray
        Me.gridPath.CellBorderColorFixed = System.Drawing.Color.RosyBrown
        Me.gridPath.CheckedImage = CType(resources.GetObject("gridPath.CheckedImage"), System.Drawing.Bitmap)
        Me.gridPath.DefaultFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gridPath.DefaultRowHeight = CType(20, Short)
        Me.gridPath.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridPath.DrawMode = FlexCell.DrawModeEnum.Optimized
        Me.gridPath.EnterKeyMoveTo = FlexCell.MoveToEnum.Bottom
        Me.gridPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.gridPath.GridColor = System.Drawing.Color.DimGray
        Me.gridPath.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.gridPath.Location = New System.Drawing.Point(0, 0)
        Me.gridPath.Margin = New System.Windows.Forms.Padding(5)
        Me.gridPath.Name = "gridPath"
        Me.gridPath.Size = New System.Drawing.Size(855, 406)
        Me.gridPath.TabIndex = 49
        Me.gridPath.UncheckedImage = CType(resources.GetObject("gridPath.UncheckedImage"), System.Drawing.Bitmap)
        '
        'DialogSettings
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(868, 473)
        Me.Controls.Add(Me.TabMainStng)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Параметры"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabMainStng.ResumeLayout(False)
        Me.tpReadMe.ResumeLayout(False)
        Me.tpTitle.ResumeLayout(False)
        Me.tpPath.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TabMainStng As System.Windows.Forms.TabControl
    Friend WithEvents tpReadMe As System.Windows.Forms.TabPage
    Friend WithEvents tpTitle As System.Windows.Forms.TabPage
    Friend WithEvents txtReadMe As System.Windows.Forms.RichTextBox
    Friend WithEvents gridMain As FlexCell.Grid
    Friend WithEvents tpPath As System.Windows.Forms.TabPage
    Friend WithEvents gridPath As FlexCell.Grid
End Class
