' Declares the fields of the partial class CGDPlanModule that its other parts share: integer
' column indexes, references to CPlanModule, CRUP, CGD_RUP and CGDHoursDisc objects, the banded
' main grid with its header, footer and three child views, display flags, selection buffers,
' report counters and filter lists. Apart from the three lists, every field here starts at its
' type default (0, False or Nothing) until other code assigns it.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraSpreadsheet.API.Native

Partial Public Class CGDPlanModule

#Region "Variables Declaration"

    Private time_tic As Long

    '
    Public CHinZET As Integer
    Public CZETExp As Integer
    Public CZETFact As Integer
    Public ClFirstIm As Integer 'индекс первой колонки триместра
    Public CCmpt As Integer
    '

#End Region


#Region "Variables Declaration FMainGrid"
    Public prgs As ProgressUpd
    Private fModPlan As CPlanModule
    Private fRUP As CRUP
    Private PDes As CGD_RUP
    Private fGridHoursDisc As CGDHoursDisc

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses for these views receive their events, and
    ''' assigning a new view moves those handlers to it automatically.
    ''' </summary>
    Private WithEvents FMainGrid As DevExpress.XtraGrid.Views.BandedGrid.BandedGridView
    Private WithEvents FMainGridHeader As DevExpress.XtraGrid.Views.BandedGrid.BandedGridView    'Заголовок таблицы
    Private WithEvents FMainGridFooter As DevExpress.XtraGrid.Views.BandedGrid.BandedGridView    'Подвал таблицы
    Private WithEvents FGridChild1 As DevExpress.XtraGrid.Views.Grid.GridView
    Private WithEvents FGridChild2 As DevExpress.XtraGrid.Views.Grid.GridView
    Private WithEvents FGridChild3 As DevExpress.XtraGrid.Views.Grid.GridView
    Private WithEvents FMainGridControl As DevExpress.XtraGrid.GridControl
    Private WithEvents FVScrollBar As DevExpress.XtraEditors.VScrollBar

    Private WithEvents fGridColl As Microsoft.VisualBasic.Collection

    Private CoursesBands As DevExpress.XtraGrid.Views.BandedGrid.GridBandCollection

    ''' <summary>
    ''' Both selection arrays are Nothing until assigned or ReDim'd, so reading their length before
    ''' that throws.
    ''' </summary>
    Private fSelectedRowHandle() As Integer
    Private fFlagAllControls As Boolean
    Private fFlagSokrCol As Boolean
    Private fHideItogi As Boolean
    Private fHideItogiBlocks As Boolean
    Private fHoursInW As Boolean
    Private fFlagEmptyRowsVis As Boolean
    Private fFlagDetailRowsVis As Boolean

    Private fColumnsColl As Microsoft.VisualBasic.Collection
    Public fSelectedRows() As DataRow

    Private currentView As DevExpress.XtraGrid.Views.Grid.GridView
    Private downHitInfo As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo
#End Region


#Region "Variables Declaration ReportModule"

    ''' <summary>
    ''' Starts at 0 and keeps whatever total was last stored until other code resets it.
    ''' </summary>
    Private sumfield As Decimal
    Private calcfield As String
    Private CreateReportHeaderAreaCnt As Integer
    Private CreateReportFooterAreaCnt As Integer
    Private CreateReportFooterAreaTestCnt As Integer
    Private print_count As Integer

    ''' <summary>
    ''' Courses, terms and departments the plan grid is filtered to (ucPlan); empty shows all.
    ''' </summary>
    Public FListC As New List(Of Integer)
    ''' <summary>
    ''' The New initializers run on each construction, so these lists start empty rather than
    ''' Nothing.
    ''' </summary>
    Public FListI As New List(Of Integer)
    Public FListKaf As New List(Of Integer)

    Public NoFilterDataForPeriod As Boolean
    Public FilterDataAllProfiles As Boolean

#End Region

End Class
