Imports DevExpress.XtraEditors

Imports SOLBEFEN.dsSOLBEFEN

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DialogSetViewPlan
    Inherits Form

    'Форма (Form) переопределяет метод Dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally guarantees the base Form still releases its window handle and controls even
        ' if disposing the component container throws.
        Try
            ' When disposing is False the call comes from the finalizer, where other managed
            ' objects may already be finalized, so the container is touched only on an explicit
            ' Dispose. It stays Nothing if the designer added no components that need it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These module references are not WithEvents, so no Handles clauses can bind to their events.
    ''' They remain Nothing until code outside this designer part assigns them.
    ''' </summary>
    Private fPlanMod As CPlanModule
    Private fDesPlanMod As CGDPlanModule

    ''' <summary>
    ''' The row type comes from SOLBEFEN.dsSOLBEFEN through the Imports at the top. It remains Nothing
    ''' until assigned, so code must check it before reading or writing plan parameters.
    ''' </summary>
    Private PlanParamRow As ПараметрыПланаRow
End Class
