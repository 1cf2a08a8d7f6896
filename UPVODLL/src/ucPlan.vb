' Declares designer-side members of the ucPlan user control: banded-grid bands and a menu item
' that raise events, plus private fields holding a CGD_RUP instance, an initialization flag and a
' Single value.
Imports DevExpress.Printing
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraEditors
Imports System.Data.SqlClient
Imports System.Math
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports SOLBEFEN

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ucPlan
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows.Forms Form Designer
    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods of this partial class handle these bands' and the menu item's events
    ''' through Handles clauses.
    ''' </summary>
    Friend WithEvents gridPereattBandF As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridCtrlPereattBandF As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridZETPereattBandF As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridOstIzuchBandF As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents GridBand36 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents tsmiUpdateIndexOfChilds As System.Windows.Forms.ToolStripMenuItem

    Private DesRUP As CGD_RUP
    ''' <summary>
    ''' Starts as False, the Boolean default, until code sets it.
    ''' </summary>
    Private isInitialize As Boolean
    ''' <summary>
    ''' Starts at 0 until assigned.
    ''' </summary>
    Private curDelta As Single

End Class
