<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogNameSes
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GridSesControl = New DevExpress.XtraGrid.GridControl()
        Me.GridSession = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gNumCourseCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gNumSessionCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gNameSessionCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.GridSesControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridSession, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(239, 452)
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
        'GridSesControl
        '
        Me.GridSesControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridSesControl.Location = New System.Drawing.Point(1, 1)
        Me.GridSesControl.MainView = Me.GridSession
        Me.GridSesControl.Name = "GridSesControl"
        Me.GridSesControl.Size = New System.Drawing.Size(388, 445)
        Me.GridSesControl.TabIndex = 1
        Me.GridSesControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridSession})
        '
        'GridSession
        '
        Me.GridSession.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.GridSession.Appearance.FocusedCell.Options.UseBackColor = True
        Me.GridSession.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.gNumCourseCol, Me.gNumSessionCol, Me.gNameSessionCol})
        Me.GridSession.GridControl = Me.GridSesControl
        Me.GridSession.GroupCount = 1
        Me.GridSession.LevelIndent = 0
        Me.GridSession.Name = "GridSession"
        Me.GridSession.OptionsBehavior.AutoExpandAllGroups = True
        Me.GridSession.OptionsView.ShowGroupPanel = False
        Me.GridSession.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.gNumCourseCol, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.gNumSessionCol, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'gNumCourseCol
        '
        Me.gNumCourseCol.Caption = "Курс"
        Me.gNumCourseCol.FieldName = "Course"
        Me.gNumCourseCol.Name = "gNumCourseCol"
        Me.gNumCourseCol.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        '
        'gNumSessionCol
        '
        Me.gNumSessionCol.Caption = "Сессия"
        Me.gNumSessionCol.FieldName = "Session"
        Me.gNumSessionCol.Name = "gNumSessionCol"
        Me.gNumSessionCol.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        '
        'gNameSessionCol
        '
        Me.gNameSessionCol.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.gNameSessionCol.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gNameSessionCol.AppearanceCell.Options.UseBackColor = True
        Me.gNameSessionCol.AppearanceCell.Options.UseFont = True
        Me.gNameSessionCol.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gNameSessionCol.AppearanceHeader.Options.UseFont = True
        Me.gNameSessionCol.Caption = "Наименование сессии"
        Me.gNameSessionCol.FieldName = "Name"
        Me.gNameSessionCol.Name = "gNameSessionCol"
        Me.gNameSessionCol.Visible = True
        Me.gNameSessionCol.VisibleIndex = 0
        '
        'DialogNameSes
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(390, 487)
        Me.Controls.Add(Me.GridSesControl)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogNameSes"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Изменение наименований сессий"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.GridSesControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridSession, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GridSesControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridSession As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents gNumCourseCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gNumSessionCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gNameSessionCol As DevExpress.XtraGrid.Columns.GridColumn

End Class
