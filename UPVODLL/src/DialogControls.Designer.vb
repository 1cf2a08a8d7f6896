<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogControls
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

    'Примечание: Следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogControls))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.lblDiscCapt = New System.Windows.Forms.Label()
        Me.lblCourseCapt = New System.Windows.Forms.Label()
        Me.lblDiscName = New System.Windows.Forms.Label()
        Me.lblControlName = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gridControls = New FlexCell.Grid()
        Me.TableLayoutPanel1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(482, 191)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.Color.Transparent
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.BackColor = System.Drawing.Color.Transparent
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Отмена"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'lblDiscCapt
        '
        Me.lblDiscCapt.AutoSize = True
        Me.lblDiscCapt.Location = New System.Drawing.Point(10, 9)
        Me.lblDiscCapt.Name = "lblDiscCapt"
        Me.lblDiscCapt.Size = New System.Drawing.Size(70, 13)
        Me.lblDiscCapt.TabIndex = 4
        Me.lblDiscCapt.Text = "Дисциплина"
        '
        'lblCourseCapt
        '
        Me.lblCourseCapt.AutoSize = True
        Me.lblCourseCapt.Location = New System.Drawing.Point(10, 51)
        Me.lblCourseCapt.Name = "lblCourseCapt"
        Me.lblCourseCapt.Size = New System.Drawing.Size(94, 13)
        Me.lblCourseCapt.TabIndex = 5
        Me.lblCourseCapt.Text = "Форма контроля"
        '
        'lblDiscName
        '
        Me.lblDiscName.BackColor = System.Drawing.Color.PaleTurquoise
        Me.lblDiscName.ForeColor = System.Drawing.Color.Black
        Me.lblDiscName.Location = New System.Drawing.Point(112, 9)
        Me.lblDiscName.Name = "lblDiscName"
        Me.lblDiscName.Size = New System.Drawing.Size(516, 32)
        Me.lblDiscName.TabIndex = 6
        '
        'lblControlName
        '
        Me.lblControlName.BackColor = System.Drawing.Color.Gainsboro
        Me.lblControlName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblControlName.ForeColor = System.Drawing.Color.Black
        Me.lblControlName.Location = New System.Drawing.Point(112, 48)
        Me.lblControlName.Name = "lblControlName"
        Me.lblControlName.Size = New System.Drawing.Size(256, 21)
        Me.lblControlName.TabIndex = 7
        Me.lblControlName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(161, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Распределение по семестрам"
        '
        'gridControls
        '
        Me.gridControls.AllowUserResizing = FlexCell.ResizeEnum.None
        Me.gridControls.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridControls.BackColor1 = System.Drawing.Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.gridControls.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.gridControls.BackColorBkg = System.Drawing.Color.WhiteSmoke
        Me.gridControls.BackColorFixed = System.Drawing.Color.WhiteSmoke
        Me.gridControls.BackColorFixedSel = System.Drawing.Color.Moccasin
        Me.gridControls.BackColorSel = System.Drawing.Color.Transparent
        Me.gridControls.BoldFixedCell = False
        Me.gridControls.BorderStyle = FlexCell.BorderStyleEnum.FixedSingle
        Me.gridControls.CellBorderColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.gridControls.CellBorderColorFixed = System.Drawing.Color.RosyBrown
        Me.gridControls.CheckedImage = CType(resources.GetObject("gridControls.CheckedImage"), System.Drawing.Bitmap)
        Me.gridControls.DefaultRowHeight = CType(22, Short)
        Me.gridControls.DisplayFocusRect = False
        Me.gridControls.DisplayRowArrow = True
        Me.gridControls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridControls.GridColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.gridControls.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.gridControls.Location = New System.Drawing.Point(8, 98)
        Me.gridControls.Name = "gridControls"
        Me.gridControls.Rows = 3
        Me.gridControls.Size = New System.Drawing.Size(618, 85)
        Me.gridControls.TabIndex = 9
        Me.gridControls.UncheckedImage = CType(resources.GetObject("gridControls.UncheckedImage"), System.Drawing.Bitmap)
        '
        'DialogControls
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(636, 223)
        Me.Controls.Add(Me.gridControls)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblControlName)
        Me.Controls.Add(Me.lblDiscName)
        Me.Controls.Add(Me.lblCourseCapt)
        Me.Controls.Add(Me.lblDiscCapt)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogControls"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Формы контроля"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lblDiscCapt As System.Windows.Forms.Label
    Friend WithEvents lblCourseCapt As System.Windows.Forms.Label
    Friend WithEvents lblDiscName As System.Windows.Forms.Label
    Friend WithEvents lblControlName As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents gridControls As FlexCell.Grid
End Class
