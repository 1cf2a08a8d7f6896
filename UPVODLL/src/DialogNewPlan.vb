' Partial Windows Forms dialog that releases its designer component container before the base form
' on Dispose, and holds an integer action code, four tab page references and a data view.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DialogNewPlan
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is still disposed if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    Public ActionCode As Integer
    Private etpVO As TabPage
    Private etpSPO As TabPage
    Private etpDPO As TabPage
    Private etpOO As TabPage
    Private dvBaseSPO As DataView
End Class
