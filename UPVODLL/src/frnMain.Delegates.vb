' Declares two delegate types nested in the form class frnMain: one for a Sub taking an Integer
' and two Strings, and a public parameterless one.
Imports DevExpress.XtraEditors
Imports DevExpress.Utils

Imports SOLBEFEN.DB

Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraPrinting

Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraTree
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes
Imports System.ComponentModel.ByteConverter
Imports DRANOLOR
Imports SOLBEFEN.dsSOLBEFEN
Imports DevExpress.Spreadsheet.Functions
Partial Public Class frnMain
    Inherits System.Windows.Forms.Form

#Region "РУП - переменные"
#End Region

    ''' <summary>
    ''' Binds to any Sub taking an Integer, then two Strings.
    ''' </summary>
    Delegate Sub PUpd(incr As Integer, text As String, err_text As String)


    ''' <summary>
    ''' Parameterless and Public, so outside code names it as frnMain.changeIndividPlanEventHandler.
    ''' </summary>
    Public Delegate Sub changeIndividPlanEventHandler()

End Class
