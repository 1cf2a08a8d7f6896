<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogVD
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
        Me.GridControlVD = New DevExpress.XtraGrid.GridControl()
        Me.GridVD = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.grIsSelectVDCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEditVD = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.grNameVDCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEditNameVD = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.GridView6 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.GridControlVD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridVD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEditVD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEditNameVD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView6, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(432, 284)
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
        'GridControlVD
        '
        Me.GridControlVD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GridControlVD.Location = New System.Drawing.Point(2, 3)
        Me.GridControlVD.MainView = Me.GridVD
        Me.GridControlVD.Name = "GridControlVD"
        Me.GridControlVD.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEditNameVD, Me.RepositoryItemCheckEditVD})
        Me.GridControlVD.Size = New System.Drawing.Size(576, 275)
        Me.GridControlVD.TabIndex = 279
        Me.GridControlVD.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridVD, Me.GridView6})
        '
        'GridVD
        '
        Me.GridVD.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.grIsSelectVDCol, Me.grNameVDCol})
        Me.GridVD.GridControl = Me.GridControlVD
        Me.GridVD.Name = "GridVD"
        Me.GridVD.OptionsView.RowAutoHeight = True
        Me.GridVD.OptionsView.ShowGroupPanel = False
        Me.GridVD.OptionsView.ShowIndicator = False
        '
        'grIsSelectVDCol
        '
        Me.grIsSelectVDCol.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grIsSelectVDCol.AppearanceCell.Options.UseBackColor = True
        Me.grIsSelectVDCol.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.grIsSelectVDCol.AppearanceHeader.Options.UseFont = True
        Me.grIsSelectVDCol.AppearanceHeader.Options.UseTextOptions = True
        Me.grIsSelectVDCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.grIsSelectVDCol.Caption = "+"
        Me.grIsSelectVDCol.ColumnEdit = Me.RepositoryItemCheckEditVD
        Me.grIsSelectVDCol.FieldName = "IsSelect"
        Me.grIsSelectVDCol.Name = "grIsSelectVDCol"
        Me.grIsSelectVDCol.OptionsColumn.FixedWidth = True
        Me.grIsSelectVDCol.Visible = True
        Me.grIsSelectVDCol.VisibleIndex = 0
        Me.grIsSelectVDCol.Width = 25
        '
        'RepositoryItemCheckEditVD
        '
        Me.RepositoryItemCheckEditVD.AutoHeight = False
        Me.RepositoryItemCheckEditVD.Name = "RepositoryItemCheckEditVD"
        '
        'grNameVDCol
        '
        Me.grNameVDCol.AppearanceCell.BackColor = System.Drawing.Color.Honeydew
        Me.grNameVDCol.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.grNameVDCol.AppearanceCell.Options.UseBackColor = True
        Me.grNameVDCol.AppearanceCell.Options.UseFont = True
        Me.grNameVDCol.AppearanceCell.Options.UseTextOptions = True
        Me.grNameVDCol.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.grNameVDCol.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.grNameVDCol.AppearanceHeader.Options.UseFont = True
        Me.grNameVDCol.Caption = "Наименование вида профессиональной деятельности"
        Me.grNameVDCol.ColumnEdit = Me.RepositoryItemMemoEditNameVD
        Me.grNameVDCol.FieldName = "Наименование"
        Me.grNameVDCol.Name = "grNameVDCol"
        Me.grNameVDCol.OptionsColumn.AllowEdit = False
        Me.grNameVDCol.Visible = True
        Me.grNameVDCol.VisibleIndex = 1
        Me.grNameVDCol.Width = 664
        '
        'RepositoryItemMemoEditNameVD
        '
        Me.RepositoryItemMemoEditNameVD.AcceptsReturn = False
        Me.RepositoryItemMemoEditNameVD.Name = "RepositoryItemMemoEditNameVD"
        '
        'GridView6
        '
        Me.GridView6.GridControl = Me.GridControlVD
        Me.GridView6.Name = "GridView6"
        '
        'DialogVD
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(582, 315)
        Me.Controls.Add(Me.GridControlVD)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogVD"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Виды профессиональной деятельности"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.GridControlVD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridVD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEditVD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEditNameVD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GridControlVD As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridVD As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents grIsSelectVDCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEditVD As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents grNameVDCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemMemoEditNameVD As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents GridView6 As DevExpress.XtraGrid.Views.Grid.GridView

End Class
