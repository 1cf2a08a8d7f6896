Imports DevExpress.XtraSpreadsheet
Imports System.Windows.Forms.DialogResult
Imports DevExpress.Spreadsheet
Imports System.Security.Cryptography

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DialogPrint
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents chkPlan_HideKafName As System.Windows.Forms.CheckBox
    Friend WithEvents chkPlan_HideCmpt As System.Windows.Forms.CheckBox
    Friend WithEvents linkPlanHideSettings As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' This field, like the one declared last, is a DevExpress CheckEdit and not a
    ''' System.Windows.Forms.CheckBox. A loop that picks up check fields with TypeOf ... Is CheckBox
    ''' will skip both.
    ''' </summary>
    Friend WithEvents chkSavePrintParam As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents btnSaveGlobalParam As Button
    Friend WithEvents btnDefault As Button
    ''' <summary>
    ''' This is a DevExpress CheckEdit. It is left out of any handling that is limited to Windows
    ''' Forms CheckBox controls.
    ''' </summary>
    Friend WithEvents chkHidePrintForm As DevExpress.XtraEditors.CheckEdit

    ''' <summary>
    ''' Текущий РУП
    ''' </summary>
    ''' <remarks></remarks>
    Private DesRUP As CGD_RUP
    ''' <summary>
    ''' План текущего РУП
    ''' </summary>
    ''' <remarks></remarks>
    Private RUP As CRUP
    'Закладка
    'Количество копий
    'Путь
    'Имя Файла
End Class
