<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogObjectCorrect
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
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl
        Me.GridViewObject = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.IDGridCol = New DevExpress.XtraGrid.Columns.GridColumn
        Me.IDBlockGridCol = New DevExpress.XtraGrid.Columns.GridColumn
        Me.IDParentGridCol = New DevExpress.XtraGrid.Columns.GridColumn
        Me.IndexGridCol = New DevExpress.XtraGrid.Columns.GridColumn
        Me.NameGridCol = New DevExpress.XtraGrid.Columns.GridColumn
        Me.TypeObjGridCol = New DevExpress.XtraGrid.Columns.GridColumn
        Me.TypeObjectLookUpEdit = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
        Me.VidObjectGridCol = New DevExpress.XtraGrid.Columns.GridColumn
        Me.VidObjectLookUpEdit = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewObject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TypeObjectLookUpEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VidObjectLookUpEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridControl1
        '
        Me.GridControl1.Location = New System.Drawing.Point(3, 32)
        Me.GridControl1.MainView = Me.GridViewObject
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.TypeObjectLookUpEdit, Me.VidObjectLookUpEdit})
        Me.GridControl1.Size = New System.Drawing.Size(820, 558)
        Me.GridControl1.TabIndex = 0
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewObject})
        '
        'GridViewObject
        '
        Me.GridViewObject.Appearance.HeaderPanel.Options.UseTextOptions = True
        Me.GridViewObject.Appearance.HeaderPanel.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.GridViewObject.ColumnPanelRowHeight = 40
        Me.GridViewObject.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.IDGridCol, Me.IDBlockGridCol, Me.IDParentGridCol, Me.IndexGridCol, Me.NameGridCol, Me.TypeObjGridCol, Me.VidObjectGridCol})
        Me.GridViewObject.GridControl = Me.GridControl1
        Me.GridViewObject.Name = "GridViewObject"
        Me.GridViewObject.OptionsView.RowAutoHeight = True
        Me.GridViewObject.OptionsView.ShowDetailButtons = False
        Me.GridViewObject.OptionsView.ShowGroupPanel = False
        Me.GridViewObject.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.IndexGridCol, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'IDGridCol
        '
        Me.IDGridCol.Caption = "Код"
        Me.IDGridCol.FieldName = "Код"
        Me.IDGridCol.Name = "IDGridCol"
        Me.IDGridCol.OptionsColumn.FixedWidth = True
        Me.IDGridCol.Visible = True
        Me.IDGridCol.VisibleIndex = 0
        Me.IDGridCol.Width = 30
        '
        'IDBlockGridCol
        '
        Me.IDBlockGridCol.Caption = "Код блока"
        Me.IDBlockGridCol.FieldName = "КодБлока"
        Me.IDBlockGridCol.Name = "IDBlockGridCol"
        Me.IDBlockGridCol.OptionsColumn.FixedWidth = True
        Me.IDBlockGridCol.Visible = True
        Me.IDBlockGridCol.VisibleIndex = 1
        Me.IDBlockGridCol.Width = 40
        '
        'IDParentGridCol
        '
        Me.IDParentGridCol.Caption = "Код родит."
        Me.IDParentGridCol.FieldName = "КодРодителя"
        Me.IDParentGridCol.Name = "IDParentGridCol"
        Me.IDParentGridCol.Visible = True
        Me.IDParentGridCol.VisibleIndex = 2
        Me.IDParentGridCol.Width = 63
        '
        'IndexGridCol
        '
        Me.IndexGridCol.Caption = "Индекс"
        Me.IndexGridCol.FieldName = "ДисциплинаКод"
        Me.IndexGridCol.Name = "IndexGridCol"
        Me.IndexGridCol.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.IndexGridCol.Visible = True
        Me.IndexGridCol.VisibleIndex = 3
        Me.IndexGridCol.Width = 103
        '
        'NameGridCol
        '
        Me.NameGridCol.Caption = "Название"
        Me.NameGridCol.FieldName = "Дисциплина"
        Me.NameGridCol.Name = "NameGridCol"
        Me.NameGridCol.Visible = True
        Me.NameGridCol.VisibleIndex = 4
        Me.NameGridCol.Width = 377
        '
        'TypeObjGridCol
        '
        Me.TypeObjGridCol.Caption = "Тип объекта"
        Me.TypeObjGridCol.ColumnEdit = Me.TypeObjectLookUpEdit
        Me.TypeObjGridCol.FieldName = "ТипОбъекта"
        Me.TypeObjGridCol.Name = "TypeObjGridCol"
        Me.TypeObjGridCol.OptionsColumn.FixedWidth = True
        Me.TypeObjGridCol.Visible = True
        Me.TypeObjGridCol.VisibleIndex = 5
        Me.TypeObjGridCol.Width = 90
        '
        'TypeObjectLookUpEdit
        '
        Me.TypeObjectLookUpEdit.AutoHeight = False
        Me.TypeObjectLookUpEdit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TypeObjectLookUpEdit.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Код", "Name2", 20, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.Default), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Название", 90, "Name3")})
        Me.TypeObjectLookUpEdit.Name = "TypeObjectLookUpEdit"
        Me.TypeObjectLookUpEdit.ShowFooter = False
        Me.TypeObjectLookUpEdit.ShowHeader = False
        '
        'VidObjectGridCol
        '
        Me.VidObjectGridCol.Caption = "Вид объекта"
        Me.VidObjectGridCol.ColumnEdit = Me.VidObjectLookUpEdit
        Me.VidObjectGridCol.FieldName = "ВидОбъекта"
        Me.VidObjectGridCol.Name = "VidObjectGridCol"
        Me.VidObjectGridCol.OptionsColumn.FixedWidth = True
        Me.VidObjectGridCol.Visible = True
        Me.VidObjectGridCol.VisibleIndex = 6
        Me.VidObjectGridCol.Width = 90
        '
        'VidObjectLookUpEdit
        '
        Me.VidObjectLookUpEdit.AutoHeight = False
        Me.VidObjectLookUpEdit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.VidObjectLookUpEdit.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Код", "Name4", 20, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.Default), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Наименование", "Name5")})
        Me.VidObjectLookUpEdit.Name = "VidObjectLookUpEdit"
        Me.VidObjectLookUpEdit.ShowFooter = False
        Me.VidObjectLookUpEdit.ShowHeader = False
        '
        'btnDelete
        '
        Me.btnDelete.Image = My.Resources.Resources.clear_t
        Me.btnDelete.Location = New System.Drawing.Point(13, 3)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 1
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(738, 596)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'DialogObjectCorrect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(825, 623)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.GridControl1)
        Me.Name = "DialogObjectCorrect"
        Me.Text = "DialogObjectCorrect"
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewObject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TypeObjectLookUpEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VidObjectLookUpEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewObject As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents IDGridCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents IDParentGridCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents IndexGridCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents NameGridCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents TypeObjGridCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents TypeObjectLookUpEdit As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents VidObjectGridCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents VidObjectLookUpEdit As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents IDBlockGridCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
