' Declares the main form's shared state flags and its two constructors, which both call
' ConstructForm; the Boolean overload also copies its argument into hidemode and
' CloseWithoutQuest.
Option Strict Off
Option Explicit On

Imports DevExpress.XtraEditors
Imports DevExpress.Spreadsheet
Imports MMIS
Imports MMIS.Core
Imports MMIS.UI
Imports MMIS.Data
Imports System.Data.SqlClient

Partial Public Class frnMain
    Inherits System.Windows.Forms.Form

	Dim CancelPrint As Boolean = False
    Dim CloseWithoutQuest As Boolean = False
	Dim IsNew As Boolean = False
	Public hidemode As Boolean = False
    Public ListTabPages As New List(Of TabPage)

#Region "numeration kafs"
    Private WithEvents ShowAllKafButton As DevExpress.XtraEditors.SimpleButton
    Private WithEvents ShowAllFacultyButton As DevExpress.XtraEditors.SimpleButton
    ''' <summary>
    ''' Declared without a type, so under Option Strict Off these flags are Object variables holding
    ''' a boxed Boolean.
    ''' </summary>
    Dim flagShowAllKaf = False
    Dim flagShowAllFacul = False
#End Region

    Dim NewDStemp As Boolean = True
    Dim cntCut As Integer = 0

    Public Sub New(ByVal hm As Boolean)
        MyBase.New()
        hidemode = hm
        ' Both flags come from the same argument, so here they always start equal.
        CloseWithoutQuest = hm
        ConstructForm()
    End Sub

    ''' <summary>
    ''' Leaves hidemode and CloseWithoutQuest at their False defaults.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ConstructForm()
    End Sub

    Dim firstTimeStandalone As Boolean = True
End Class
