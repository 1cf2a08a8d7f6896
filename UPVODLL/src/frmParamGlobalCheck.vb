' Designer-generated part of a Windows Forms dialog that declares seven check boxes and a panel,
' plus fields tying the form to a cGlobalCheck object, a frmRezultGlobalCheck form, and grid and
' RUP helper objects.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmParamGlobalCheck
    Inherits System.Windows.Forms.Form

    'Требуется для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class bind to these controls' events, and Friend
    ''' makes them reachable from anywhere in the assembly.
    ''' </summary>
    Friend WithEvents chkCmptDublicate As System.Windows.Forms.CheckBox
    Friend WithEvents chkPKSumProfMod As System.Windows.Forms.CheckBox
    Friend WithEvents chkPKProfMod As System.Windows.Forms.CheckBox
    Friend WithEvents chkVDProfMod As System.Windows.Forms.CheckBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents chkOneVDOneProfMod As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrInSessionCorrect As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsSessionIntersect As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Public fields, so code outside the form can set or read them directly.
    ''' </summary>
    Public myGlobalCheck As cGlobalCheck
    Public bIndPlan As Boolean
    ''' <summary>
    ''' Dim at class level makes these fields Private, visible only inside this class.
    ''' </summary>
    Dim FFormRezult As frmRezultGlobalCheck
    Dim FMyGridWeekTOFact As cWeekFactGridDesinger
    Dim fRup As CRUP
    Dim RupDesigner As CGD_RUP
    Dim bCheckAllProf As Boolean
    Dim IsClosed As FrmClose
End Class
