<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucDiagramm
    Inherits System.Windows.Forms.UserControl

    'UserControl переопределяет метод Dispose для очистки списка компонентов.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucDiagramm))
        Me.chbDiagrammaShowCmpt = New System.Windows.Forms.CheckBox()
        Me.gridDC = New FlexCell.Grid()
        Me.SuspendLayout()
        '
        'chbDiagrammaShowCmpt
        '
        Me.chbDiagrammaShowCmpt.BackColor = System.Drawing.Color.Transparent
        Me.chbDiagrammaShowCmpt.Dock = System.Windows.Forms.DockStyle.Top
        Me.chbDiagrammaShowCmpt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.chbDiagrammaShowCmpt.ForeColor = System.Drawing.Color.Black
        Me.chbDiagrammaShowCmpt.Location = New System.Drawing.Point(0, 0)
        Me.chbDiagrammaShowCmpt.Name = "chbDiagrammaShowCmpt"
        Me.chbDiagrammaShowCmpt.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.chbDiagrammaShowCmpt.Size = New System.Drawing.Size(563, 25)
        Me.chbDiagrammaShowCmpt.TabIndex = 27
        Me.chbDiagrammaShowCmpt.Tag = "Plan"
        Me.chbDiagrammaShowCmpt.Text = "Отобразить компетенции"
        Me.chbDiagrammaShowCmpt.UseVisualStyleBackColor = False
        '
        'gridDC
        '
        Me.gridDC.AllowUserResizing = FlexCell.ResizeEnum.None
        Me.gridDC.BackColorBkg = System.Drawing.Color.Silver
        Me.gridDC.BackColorFixed = System.Drawing.Color.White
        Me.gridDC.BackColorFixedSel = System.Drawing.Color.Moccasin
        Me.gridDC.BackColorSel = System.Drawing.Color.Transparent
        Me.gridDC.BoldFixedCell = False
        Me.gridDC.BorderColor = System.Drawing.Color.DarkGray
        Me.gridDC.BorderStyle = FlexCell.BorderStyleEnum.FixedSingle
        Me.gridDC.CellBorderColor = System.Drawing.Color.DimGray
        Me.gridDC.CellBorderColorFixed = System.Drawing.Color.RosyBrown
        Me.gridDC.CheckedImage = CType(resources.GetObject("gridDC.CheckedImage"), System.Drawing.Bitmap)
        Me.gridDC.DisplayFocusRect = False
        Me.gridDC.DisplayRowArrow = True
        Me.gridDC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridDC.DrawMode = FlexCell.DrawModeEnum.Optimized
        Me.gridDC.EnterKeyMoveTo = FlexCell.MoveToEnum.Bottom
        Me.gridDC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridDC.GridColor = System.Drawing.Color.White
        Me.gridDC.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.gridDC.Location = New System.Drawing.Point(0, 25)
        Me.gridDC.Name = "gridDC"
        Me.gridDC.Size = New System.Drawing.Size(563, 357)
        Me.gridDC.TabIndex = 26
        Me.gridDC.UncheckedImage = CType(resources.GetObject("gridDC.UncheckedImage"), System.Drawing.Bitmap)
        '
        'ucDiagramm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gridDC)
        Me.Controls.Add(Me.chbDiagrammaShowCmpt)
        Me.Name = "ucDiagramm"
        Me.Size = New System.Drawing.Size(563, 382)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gridDC As FlexCell.Grid
    Friend WithEvents chbDiagrammaShowCmpt As System.Windows.Forms.CheckBox

End Class
