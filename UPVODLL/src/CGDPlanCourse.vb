' Lays out the header of a FlexCell grid that shows a plan module's disciplines by study period.
' On the left are frozen identification columns. Then comes one block of control, hours, credit
' and week columns per period, or per session when asZaoch is set, followed by a course-total
' block and four shared columns at the right edge. The ClI_n* properties give each column's offset
' inside a block, and RunDesigner adds them to each block's first column, so any code filling data
' must use the same offsets. The constructor and Rebuild both run RunDesigner before changing
' column visibility, and Rebuild then refills the data.
Imports UPVODLL.Constants
Imports FlexCell
Imports System
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports SOLBEFEN.DB

Partial Public Class CGDPlanCourse

#Region " Declarations "
    ''' <summary>
    ''' Parent plan of the module; it supplies the period counts, the kinds of work (CollVZ,
    ''' CollAudVZ) and the flags that choose between the two block layouts.
    ''' </summary>
    Private myPlan As CPlan
    Private myPlanMod As CPlanModule
    ''' <summary>
    ''' Design object whose ColumnsColl decides whether the block/part column is shown.
    ''' </summary>
    Private PDes As CGD_RUP
    Public numC As Integer = 0
    ''' <summary>
    ''' Besides the WithEvents wiring, the constructor attaches CGDPivotTbl's shared mouse and key
    ''' handlers to this grid.
    ''' </summary>
    Private WithEvents fGrid As FlexCell.Grid
    Private View As Integer = 1
    ''' <summary>
    ''' Backing field of isFullView, which the constructor and Rebuild pass to
    ''' ChangeVisibleHoursForm.
    ''' </summary>
    Private fullmode As Boolean = True
    Private ColorMaxN As Color = Color.FromArgb(&HFFFEF3A9)
    ''' <summary>
    ''' ColorPrItem and ColorGr are overwritten in the constructor when UpVOColorStyle is 1 or 2.
    ''' </summary>
    Private ColorPrItem As Color = Color.FromArgb(&HFFD9F8FC)
    Private ColorGr As Color = Color.FromArgb(&HFF9BDFE1)
    Private ColorPr As Color = Color.FromArgb(&HFFFFFAD7)
    Private ColorDivName As System.Drawing.Color = Constants.cLightGray

    Private flagPrinting As Boolean
    Private flagVisPrItemsRow As Boolean = True
    Private flagVisPrGenRow As Boolean = False
    Private PS As PageSetup = Nothing
    Private Upd_GUID As String = ""
    ''' <summary>
    ''' Number of hour sub-columns for each kind of work: plain, interactive, electronic and
    ''' practical preparation. ClI_nHEx reserves CollVZ.Count * countHF columns, so changing this
    ''' widens or narrows every block.
    ''' </summary>
    Private countHF As Integer = 4

    ''' <summary>
    ''' Copied once from RUP.asZaochF in the constructor. When True, blocks are counted from CountS
    ''' alone instead of CountI + CountS, and all but the total block are laid out with
    ''' FirstColToSes/LastColToSes.
    ''' </summary>
    Private asZaoch As Boolean = False

    ' объявление колонок
    Public ClsvCourse As Int32 = 0
    ''' <summary>
    ''' Absolute column indexes; they stay 0 until RunDesigner assigns them.
    ''' </summary>
    Public ClSum As Int32 = 0
    Public ClNum As Int32 = 0
    Public ClIndex As Int32 = 0
    Public ClName As Int32 = 0
    Public ClNameToo As Int32 = 0
    Public ClBlock As Int32 = 0
    Public ClFI As Int32 = 0
    Public ClFC As Int32 = 0
    Public ClKaf As Int32 = 0
    Public ClKafName As Int32 = 0
    Public ClSemIz As Int32 = 0
    Public ClIDRowH As Int32 = 0


    ''' <summary>
    ''' Offsets in this group are relative to the first column of a period block. The properties
    ''' call each other in a different order depending on flagForMINOTIX, and each chain must end
    ''' at a constant. Without the flag: HItog 1, HAud 2, then HEx, ZET, ET, Weeks. With it: ZET 1,
    ''' ET 2, then HItog, HAud, HEx, Weeks.
    ''' </summary>
    Public ReadOnly Property ClI_nControl() As Int32
        Get
            ' Control is always the block's first column, so iFirstCol + ClI_nControl is the block
            ' start.
            Return 0
        End Get
    End Property

    Public ReadOnly Property ClI_nHItog() As Int32
        Get
            If myPlan.RUP.flagForMINOTIX Then
                Return Me.ClI_nET + 1
            Else
                Return 1
            End If
        End Get
    End Property

    Public ReadOnly Property ClI_nHAud() As Int32
        Get
            Return Me.ClI_nHItog + 1
        End Get
    End Property

    Public ReadOnly Property ClI_nHEx() As Int32
        Get
            ' Points at the last hours sub-column: with 3 kinds of work and countHF 4, HAud 2
            ' gives HEx 2 + 12 = 14. The last kind's fourth sub-column is HAud + 2*4 + 4 = 14.
            Return Me.ClI_nHAud + myPlan.CollVZ.Count * Me.countHF
        End Get
    End Property

    Public ReadOnly Property ClI_nZET() As Int32
        Get
            If myPlan.RUP.flagForMINOTIX Then
                Return 1
            Else
                ' Without flagForMINOTIX, credits follow the hours: HEx 14 gives ZET 15, ET 16,
                ' Weeks 17.
                Return Me.ClI_nHEx + 1
            End If
        End Get
    End Property

    Public ReadOnly Property ClI_nET() As Int32
        Get
            Return Me.ClI_nZET + 1
        End Get
    End Property

    Public ReadOnly Property ClI_nWeeks() As Int32
        Get
            If myPlan.RUP.flagForMINOTIX Then
                ' With flagForMINOTIX, weeks follow the hours because ZET and ET already sit at
                ' offsets 1 and 2.
                Return Me.ClI_nHEx + 1
            Else
                Return Me.ClI_nET + 1
            End If
        End Get
    End Property

    Public ReadOnly Property ClI_nKaf() As Int32
        Get
            ' Without flagForMINOTIX this equals ClI_nCount and lies outside the block.
            ' RunDesigner reads the Kaf, KafName and teacher offsets only when the flag is set.
            Return Me.ClI_nWeeks + 1
        End Get
    End Property

    Public ReadOnly Property ClI_nKafName() As Int32
        Get
            Return Me.ClI_nKaf + 1
        End Get
    End Property

    Public ReadOnly Property ClI_nFPrep() As Int32
        Get
            Return Me.ClI_nKafName + 1
        End Get
    End Property

    Public ReadOnly Property ClI_nLPrep() As Int32
        Get
            ' Three columns per auditorium kind of work (students, groups, teacher); with 2 such
            ' kinds, FPrep 20 gives LPrep 20 + 6 - 1 = 25.
            Return Me.ClI_nFPrep + myPlan.CollAudVZ.Count * 3 - 1
        End Get
    End Property

    ''' <summary>
    ''' Width of one period block. Department and teacher columns sit inside the block only with
    ''' flagForMINOTIX. Otherwise the block ends at Weeks and the department columns are the shared
    ''' ones at the grid's right edge.
    ''' </summary>
    Public ReadOnly Property ClI_nCount() As Int32
        Get
            If myPlan.RUP.flagForMINOTIX Then
                ' Example with 3 kinds of work and 2 auditorium kinds: ZET 1, ET 2, HItog 3, HAud
                ' 4, HEx 16, Weeks 17, Kaf 18, KafName 19, FPrep 20, LPrep 25, width 26. Without
                ' the flag the same plan gives width 18.
                Return Me.ClI_nLPrep + 1
            Else
                Return Me.ClI_nWeeks + 1
            End If
        End Get
    End Property
    '------------------------------------------------------------------------------------------------------------------------

    Public RwItogo As Int32 = 7
    ''' <summary>
    ''' RwItogo (7) is both the fixed-row count and the first row after the header. Rows 0 and 1 are
    ''' hidden marker rows and rows 2–6 carry the visible captions.
    ''' </summary>
    Public RwItogoOOP As Int32 = 8

    ''' <summary>
    ''' Starting positions of these summary rows; ResetValue puts them back before every layout.
    ''' </summary>
    Private Rw3H54to As Int32 = 9
    Private Rw3H54ex As Int32 = 10
    Private Rw3H32N_TO As Int32 = 11
    Private Rw3H32_TO As Int32 = 12
    Private Rw3H32PhysCult As Int32 = 13
    Private Rw3H200Aud As Int32 = 14
    Public lstIdBlocks As New List(Of Int32)
    Public lstRwBlocks As New List(Of Int32)

    ''' <summary>
    ''' RunDesigner sizes the grid to this many rows, so rows 0–14 exist after layout and the
    ''' summary rows 7–14 above all fit.
    ''' </summary>
    Public RwDiscPlan As Int32 = 15
    Public RwControls As Int32 = 0
    Public RwControlsMINOTIX As Int32 = 0

    Public RwPrPlan As Int32
    Public RwPr_C_Plan As Int32
    Public RwPr_C_PlanEnd As Int32
    Public RwIGAGr As Int32 = 0
    Public RwHoliGr As Int32 = 0
    Public RwFacul As Int32 = 0
    Public RwN As Int32 = 0
    Public RwNcount As Int32 = 0
#End Region

    ''' <summary>
    ''' Order matters: the layout must exist before visibility is changed, because the column
    ''' indexes are set by RunDesigner. The constructor does not fill data; Rebuild does.
    ''' </summary>
    Public Sub New(ByRef vPlanMod As CPlanModule, ByRef vPDes As CGD_RUP, ByRef vFxGrid As FlexCell.Grid)
        myPlanMod = vPlanMod
        myPlan = myPlanMod.ParentPlan
        asZaoch = myPlan.RUP.asZaochF
        PDes = vPDes
        fGrid = vFxGrid
        ' These are shared methods of CGDPivotTbl, so that class's mouse and keyboard behaviour is
        ' reused on this grid.
        AddHandler fGrid.MouseMove, AddressOf CGDPivotTbl.fGrid_MouseMove
        AddHandler fGrid.MouseUp, AddressOf CGDPivotTbl.fGrid_MouseUp
        AddHandler fGrid.MouseDown, AddressOf CGDPivotTbl.fGrid_MouseDown
        AddHandler fGrid.KeyPress, AddressOf CGDPivotTbl.fGrid_KeyPress

        RunDesigner()
        ChangeVisibleHoursForm(Me.isFullView)
        Me.ChangeVisibleKafName()
        fGrid.CommentIndicatorColor = Color.LightGray
        ' Style 1 repeats the field initializers, style 2 switches to a green palette, and any
        ' other value keeps the initializers.
        Select Case DRANOLOR.[Global].UpVOColorStyle
            Case 1
                ColorGr = Color.FromArgb(&HFF9BDFE1)
                ColorPrItem = Color.FromArgb(&HFFD9F8FC)
            Case 2
                ColorGr = Color.FromArgb(&HFFB8C792)
                ColorPrItem = Color.FromArgb(&HFFDFE6C3)
        End Select
    End Sub

    ''' <summary>
    ''' Drops the plan and grid references.
    ''' </summary>
    Public Sub Dispose()
        myPlan = Nothing
        fGrid = Nothing
    End Sub
#Region " Properties "

    Public ReadOnly Property Grid() As FlexCell.Grid
        Get
            Return fGrid
        End Get
    End Property

    ''' <summary>
    ''' CountI and CountS come from the plan. RunDesigner uses CountS alone when asZaoch is set and
    ''' CountI + CountS otherwise.
    ''' </summary>
    Public ReadOnly Property CountC() As Int32
        Get
            Return myPlan.CountC
        End Get
    End Property

    Public ReadOnly Property CountI() As Int32
        Get
            Return myPlan.CountI
        End Get
    End Property

    Public ReadOnly Property CountS() As Int32
        Get
            Return myPlan.CountS
        End Get
    End Property

    ''' <summary>
    ''' Setting this only stores the flag; it takes effect on the next Rebuild.
    ''' </summary>
    Public Property isFullView() As Boolean
        Get
            Return fullmode
        End Get
        Set(ByVal Value As Boolean)
            fullmode = Value
        End Set
    End Property

#End Region
    '**************************************
    Sub Rebuild()
        ' Rebuild follows the constructor's order, then calls FillData, which runs against the
        ' freshly computed column indexes.
        RunDesigner()
        ChangeVisibleHoursForm(Me.isFullView)
        FillData()
    End Sub


    ''' <summary>
    ''' Restores the summary row indexes 9–14 so each rebuild starts from the same row positions as
    ''' the first one.
    ''' </summary>
    Private Sub ResetValue()
        Rw3H54to = 9
        Rw3H54ex = 10
        Rw3H32N_TO = 11
        Rw3H32_TO = 12
        Rw3H32PhysCult = 13
        Rw3H200Aud = 14
    End Sub

    Private Sub RunDesigner()
        With fGrid
            ResetValue()
            flagPrinting = False
            ' The string returned here is handed back to AddHandler_Grid at the end, so the layout
            ' changes run between these two calls.
            Dim strHandlers As String = RemoveHandler_Grid()
            ' Cutting the grid to the seven header rows first drops rows from any previous fill;
            ' growing it back to RwDiscPlan then gives rows 7–14.
            .Rows = RwItogo
            .Rows = RwDiscPlan
            .FixedRows = RwItogo
            ' Every merge in the header is undone so the MergeCells calls below build on a clean
            ' header, even when the column count changed.
            .Range(0, 0, .Rows - 1, .Cols - 1).MergeCells = False
            ' The hidden rows 0 and 1 carry the "p" marks set in the block loop, so the marks
            ' never show.
            .Row(0).Visible = False
            .Row(1).Visible = False
            .Row(2).Height = 18
            .Row(3).Height = 18
            .Row(4).Height = 18
            .Row(4).Height = 18
            .Row(5).Height = 18
            ' Row 6 stays collapsed unless a long abbreviation of a kind of work raises it to 36.
            .Row(6).Height = 0
            ClSum = 1
            ClNum = 2
            ClIndex = ClNum + 1
            ClName = ClIndex + 1
            ClNameToo = ClName + 1
            ClBlock = ClNameToo + 1
            ClFI = ClBlock + 1
            ' First column after all period blocks. With block width 18, CountI 2 and CountS 0,
            ' not asZaoch, ClFC = 7 + 18*2 = 43.
            ClFC = ClFI + ClI_nCount * If(asZaoch, CountS, CountI + CountS)
            ' Room for the total block plus four shared columns: 43 + 18 + 4 = 65, so ClKaf 61,
            ' ClKafName 62, ClSemIz 63, ClIDRowH 64.
            .Cols = ClFC + ClI_nCount + 4
            ClKaf = .Cols - 4
            ClKafName = .Cols - 3
            ClSemIz = .Cols - 2
            ClIDRowH = .Cols - 1
            ' Columns 0 to ClBlock (0–6) stay frozen while the period blocks scroll.
            .FixedCols = ClBlock + 1

            Dim iFirstCol As Integer
            Dim iLastCol As Integer
            Dim iPerCount As Integer

            ' Columns 0 and 1 are hidden; since ClNum is 2, the loop covers exactly them.
            For i As Integer = 0 To ClNum - 1
                .Column(i).Visible = False
                .Column(i).Mask = CType(6, FlexCell.MaskEnum)
            Next
            ' Default width, alignment and unlocked state for every column but 0; the lines below
            ' override them for specific columns.
            For i As Integer = 1 To .Cols - 1
                .Column(i).Width = 33
                .Column(i).Alignment = CType(8, FlexCell.AlignmentEnum)
                .Column(i).Locked = False
            Next
            .Column(0).Width = 30
            MergeCells(2, 0, 6, 0, "", False)
            .DisplayRowArrow = False
            .DisplayRowNumber = False
            ' ClsvCourse is never reassigned and stays 0, so this replaces the mask the loop above
            ' gave column 0.
            .Column(ClsvCourse).Mask = CType(2, FlexCell.MaskEnum)
            MergeCells(2, ClNum, 6, ClNum, "№", False)
            .Column(ClNum).Width = 30
            MergeCells(2, ClIndex, 6, ClIndex, "Индекс", False)
            .Column(ClIndex).Width = 110
            .Column(ClIndex).Alignment = CType(6, FlexCell.AlignmentEnum)
            MergeCells(2, ClBlock, 6, ClBlock, "Блок/ часть", True)
            .Column(ClBlock).Width = 60
            .Column(ClBlock).Alignment = CType(8, FlexCell.AlignmentEnum)
            ' The block/part column follows the "IDPart" column setting of the design object.
            .Column(ClBlock).Visible = PDes.DPlanModule.ColumnsColl("IDPart").IsVisible
            MergeCells(2, ClKaf, 6, ClKaf, "Каф.", False)
            .Column(ClKaf).Width = 40
            .Column(ClKaf).Alignment = CType(8, FlexCell.AlignmentEnum)
            ' With flagForMINOTIX each period block has its own department columns, so the shared
            ' one is hidden.
            .Column(ClKaf).Visible = Not myPlan.RUP.flagForMINOTIX
            MergeCells(2, ClKafName, 6, ClKafName, "Наименование кафедры", False)
            .Column(ClKafName).Width = 200
            .Column(ClKafName).Alignment = CType(6, FlexCell.AlignmentEnum)
            .Cell(2, ClKafName).Alignment = CType(8, FlexCell.AlignmentEnum)
            ' This shared column's caption reads courses when asZaoch is set, otherwise the plan's
            ' period name.
            MergeCells(2, ClSemIz, 6, ClSemIz, If(asZaoch, "Курсы", myPlan.RUP.Settings.PeriodName), False)
            .Column(ClSemIz).Width = 80
            .Column(ClSemIz).Alignment = CType(8, FlexCell.AlignmentEnum)
            .Column(ClIDRowH).Visible = False
            MergeCells(2, ClName, 6, ClNameToo, "Наименование", False)
            With .Column(ClName)
                .Width = 160
                .Alignment = CType(6, FlexCell.AlignmentEnum)
            End With
            .Column(ClNameToo).Width = 92
            .Range(2, 0, 6, .Cols - 1).Font = New Font("Arial", 9.0F)
            .Range(2, 0, 6, .Cols - 1).Borders(CType(15, FlexCell.EdgeEnum)) = FlexCell.LineStyleEnum.Thin
            .Range(2, 0, 6, .Cols - 1).Borders(CType(192, FlexCell.EdgeEnum)) = FlexCell.LineStyleEnum.Thin

            iFirstCol = 0
            iLastCol = 0
            ' One extra pass for the course-total block; with CountI 2 and CountS 0 the loop runs
            ' 3 times and the third pass is the total.
            iPerCount = If(asZaoch, CountS, CountI + CountS) + 1

            Dim iVZ As Integer
            Dim dictVZ As SortedDictionary(Of Integer, cVidZan)
            Dim vzSingle As cVidZan
            Dim iAud As Integer

            For iPer As Integer = 1 To iPerCount
                ' The total pass always takes the FirstColToImestr/LastColToImestr path, even when
                ' asZaoch is set.
                If asZaoch And iPer < iPerCount Then
                    iFirstCol = FirstColToSes(iPer)
                    iLastCol = LastColToSes(iPer)
                Else
                    iFirstCol = FirstColToImestr(iPer)
                    iLastCol = LastColToImestr(iPer)
                End If
                For iCol As Integer = iFirstCol To iLastCol
                    With .Column(iCol)
                        .Mask = CType(2, FlexCell.MaskEnum)
                        .Width = 34
                    End With
                Next
                ' Widths are set by offset, so they land on the right column in both layouts.
                .Column(iFirstCol + ClI_nControl).Width = 55
                .Column(iFirstCol + ClI_nHItog).Width = 44
                .Column(iFirstCol + ClI_nWeeks).Width = 50
                .Column(iFirstCol + ClI_nZET).Width = 47
                .Column(iFirstCol + ClI_nET).Width = 47
                ' Session blocks hide their credit column unless the plan asks for credits per
                ' session; the total block always keeps it.
                If asZaoch And iPer < iPerCount And Not myPlan.bShowZETSes Then
                    .Column(iFirstCol + ClI_nZET).Visible = False
                End If
                ' The ET column shows only with flagJALNETIX and a plan whose CountS is 0; this
                ' applies to every block, including the total.
                .Column(iFirstCol + ClI_nET).Visible = myPlan.RUP.flagJALNETIX AndAlso myPlan.CountS = 0
                .Column(iFirstCol + ClI_nHAud).Width = 38
                If myPlan.RUP.flagForMINOTIX Then
                    MergeCells(3, iFirstCol + ClI_nKaf, 3, iFirstCol + ClI_nKafName, "Кафедра", False)
                    MergeCells(4, iFirstCol + ClI_nKaf, 6, iFirstCol + ClI_nKaf, "Код", False)
                    MergeCells(4, iFirstCol + ClI_nKafName, 6, iFirstCol + ClI_nKafName, "Наименование", False)
                    .Column(iFirstCol + ClI_nKaf).Width = 30
                    .Column(iFirstCol + ClI_nKaf).Alignment = CType(8, FlexCell.AlignmentEnum)
                    .Column(iFirstCol + ClI_nKafName).Width = 180
                    .Column(iFirstCol + ClI_nKafName).Alignment = CType(6, FlexCell.AlignmentEnum)
                    If iPer = iPerCount Then
                        .Column(iFirstCol + ClI_nKaf).Visible = False
                        .Column(iFirstCol + ClI_nKafName).Visible = False
                        For iCol As Integer = iFirstCol To iLastCol
                            .Column(iCol).Visible = False
                        Next
                    Else
                        MergeCells(3, iFirstCol + ClI_nFPrep, 3, iFirstCol + ClI_nLPrep, "Закрепление за преподавателями", False)
                        iAud = 0
                        ' Each auditorium kind of work gets three adjacent columns from FPrep +
                        ' iAud*3, captioned with its abbreviation. Its full name is kept as a cell
                        ' comment.
                        For Each vzAud As cVidZan In myPlan.CollAudVZ
                            MergeCells(4, iFirstCol + ClI_nFPrep + iAud * 3, 4, iFirstCol + ClI_nFPrep + iAud * 3 + 2, vzAud.Abbr, False)
                            .Cell(4, iFirstCol + ClI_nFPrep + iAud * 3).Comment = vzAud.Name
                            MergeCells(5, iFirstCol + ClI_nFPrep + iAud * 3, 6, iFirstCol + ClI_nFPrep + iAud * 3, "Студ", False)
                            MergeCells(5, iFirstCol + ClI_nFPrep + iAud * 3 + 1, 6, iFirstCol + ClI_nFPrep + iAud * 3 + 1, "Гр", False)
                            MergeCells(5, iFirstCol + ClI_nFPrep + iAud * 3 + 2, 6, iFirstCol + ClI_nFPrep + iAud * 3 + 2, "Преподаватель", False)
                            .Column(iFirstCol + ClI_nFPrep + iAud * 3).Width = 30
                            .Column(iFirstCol + ClI_nFPrep + iAud * 3 + 1).Width = 30
                            .Column(iFirstCol + ClI_nFPrep + iAud * 3 + 2).Width = 150
                            .Column(iFirstCol + ClI_nFPrep + iAud * 3).Mask = CType(6, FlexCell.MaskEnum)
                            .Column(iFirstCol + ClI_nFPrep + iAud * 3 + 1).Mask = CType(6, FlexCell.MaskEnum)
                            .Column(iFirstCol + ClI_nFPrep + iAud * 3 + 2).Alignment = CType(6, FlexCell.AlignmentEnum)
                            ' The teacher column is cleared to the default cell type and no mask,
                            ' so it accepts free text, unlike the two numeric columns before it.
                            .Column(iFirstCol + ClI_nFPrep + iAud * 3 + 2).CellType = CType(0, FlexCell.CellTypeEnum)
                            .Column(iFirstCol + ClI_nFPrep + iAud * 3 + 2).Mask = CType(0, FlexCell.MaskEnum)
                            iAud = iAud + 1
                        Next
                    End If
                End If
                ' Period blocks get a numbered title such as "Сессия 2"; the total block gets the
                ' course-total title instead.
                If iPer < iPerCount Then
                    .Range(2, iFirstCol, 2, iLastCol).Merge()
                    .Cell(2, iFirstCol).Text = If(asZaoch, "Сессия ", myPlan.RUP.Settings.PeriodName & " ") & iPer.ToString()
                    MergeCells(3, iFirstCol + ClI_nZET, 6, iFirstCol + ClI_nZET, "з.е.", False)
                    MergeCells(3, iFirstCol + ClI_nET, 6, iFirstCol + ClI_nET, "е.т.", False)
                Else
                    ' The total title is merged through Cols - 5, the column just before ClKaf,
                    ' which leaves the four shared columns out.
                    .Range(2, iFirstCol, 2, .Cols - 5).Merge()
                    .Cell(2, iFirstCol).Text = "Итого за курс"
                    .Column(iFirstCol + ClI_nControl).Visible = True
                    MergeCells(3, iFirstCol + ClI_nZET, 3, iFirstCol + ClI_nZET, "з.е.", False)
                    MergeCells(4, iFirstCol + ClI_nZET, 6, iFirstCol + ClI_nZET, "Всего", False)
                    MergeCells(3, iFirstCol + ClI_nET, 3, iFirstCol + ClI_nET, "е.т.", False)
                    MergeCells(4, iFirstCol + ClI_nET, 6, iFirstCol + ClI_nET, "Всего", False)
                End If
                ' Marks a contiguous run of columns in hidden row 0. Without flagForMINOTIX it
                ' runs from HItog to ZET (offsets 1–15 in the example); with the flag it runs from
                ' ZET to HEx (1–16), which also takes in ET.
                For iCol As Integer = iFirstCol + If(myPlan.RUP.flagForMINOTIX, ClI_nZET, ClI_nHItog) To iFirstCol + If(myPlan.RUP.flagForMINOTIX, ClI_nHEx, ClI_nZET)
                    .Cell(0, iCol).Text = "p"
                Next
                .Cell(1, iFirstCol + ClI_nHItog).Text = "p"
                .Cell(1, iFirstCol + ClI_nZET).Text = "p"
                .Cell(3, iFirstCol + ClI_nControl).FontSize = 8
                MergeCells(3, iFirstCol + ClI_nControl, 6, iFirstCol + ClI_nControl, "Контроль", False)
                ' A TypeHours value of 0 gives the academic-hours caption; any other value gives
                ' the astronomical one.
                MergeCells(3, iFirstCol + ClI_nHItog, 3, iFirstCol + ClI_nHEx, If(Main.GetValueIsDBNull(myPlan.RUP.PlanParamRow.TypeHours) = 0, "Академических часов", "Астрономических часов"), False)
                MergeCells(3, iFirstCol + ClI_nWeeks, 6, iFirstCol + ClI_nWeeks, If(asZaoch AndAlso iPer < iPerCount, "Дней", "Недель"), False)
                MergeCells(4, iFirstCol + ClI_nHItog, 6, iFirstCol + ClI_nHItog, "Всего", False)
                ' The hours-per-week suffix appears only on period blocks and only when the plan's
                ' HinWforCourses is set.
                MergeCells(4, iFirstCol + ClI_nHAud, 6, iFirstCol + ClI_nHAud, "Кон такт." & If(myPlan.HinWforCourses And iPer < iPerCount, " (ч/нед)", ""), True)
                If Main.GetValueIsDBNull(myPlan.RUP.PlanParamRow.TypeHours) = 1 Then
                    .Column(iFirstCol + ClI_nHAud).Width = 50
                End If

                ' Kinds of work are laid out in a fixed order: the regular ones in CollVZ order,
                ' then 107, then those of type 11 by ascending ID, then 108 if the plan has it.
                ' iVZ is restarted for every block.
                iVZ = 0
                dictVZ = New SortedDictionary(Of Integer, cVidZan)
                For Each vz As cVidZan In myPlan.CollVZ
                    ' 107 and 108 are skipped here because they get fixed places after the regular
                    ' kinds.
                    If Not (vz.ID = 107 Or vz.ID = 108) Then
                        ' Type-11 kinds are held back and placed after 107. An ID already in the
                        ' dictionary is not added twice.
                        If Main.GetIDTypeVZ(vz.ID, myPlan.RUP.PlanDS) = 11 Then
                            If Not dictVZ.ContainsKey(vz.ID) Then
                                dictVZ.Add(vz.ID, vz)
                            End If
                        Else
                            ' Sub-column iHF of the kind at position iVZ sits at offset HAud +
                            ' iVZ*countHF + iHF. For example, iVZ 1, iHF 3 gives 2 + 4 + 3 = 9.
                            For iHF As Integer = 1 To countHF
                                Dim sTag As String = CStr(vz.ID)
                                Dim sAbbr As String = vz.Abbr
                                Select Case iHF
                                    Case 2
                                        sAbbr &= " интер"
                                        ' The caption cell's Tag holds the kind's ID, followed by
                                        ' ";" and a code for the three non-plain sub-columns: 2, 4
                                        ' or 5. The plain sub-column holds the bare ID.
                                        sTag = sTag & ";" & 2
                                    Case 3
                                        sAbbr &= " электр"
                                        sTag = sTag & ";" & 4
                                    Case 4
                                        sAbbr &= " пр. подгот"
                                        sTag = sTag & ";" & 5
                                End Select
                                MergeCells(4, iFirstCol + ClI_nHAud + iVZ * countHF + iHF, 6, iFirstCol + ClI_nHAud + iVZ * countHF + iHF, sAbbr, True)
                                .Cell(4, iFirstCol + ClI_nHAud + iVZ * countHF + iHF).Comment = vz.Name
                                .Cell(4, iFirstCol + ClI_nHAud + iVZ * countHF + iHF).Tag = sTag
                                If iHF > 1 Then
                                    .Cell(4, iFirstCol + ClI_nHAud + iVZ * countHF + iHF).WrapText = True
                                End If
                                ' When TypeHours is 1, each column is 50 wide. Otherwise an
                                ' abbreviation longer than 5 characters widens the column to 40
                                ' and raises row 6 to 36, and that height stays for the rest of
                                ' the layout.
                                If Main.GetValueIsDBNull(myPlan.RUP.PlanParamRow.TypeHours) = 1 Then
                                    .Column(iFirstCol + ClI_nHAud + iVZ * countHF + iHF).Width = 50
                                ElseIf vz.Abbr.Length > 5 Then
                                    .Row(6).Height = 36
                                    .Column(iFirstCol + ClI_nHAud + iVZ * countHF + iHF).Width = 40
                                End If
                            Next
                            iVZ = iVZ + 1
                        End If
                    End If
                Next

                ' Kind 107 comes right after the regular kinds, using the same sub-column scheme.
                vzSingle = myPlan.GetVZ(107)
                For iHF As Integer = 1 To countHF
                    Dim sTag As String = CStr(vzSingle.ID)
                    Dim sAbbr As String = vzSingle.Abbr
                    Select Case iHF
                        Case 2
                            sAbbr &= " интер"
                            sTag = sTag & ";" & 2
                        Case 3
                            sAbbr &= " электр"
                            sTag = sTag & ";" & 4
                        Case 4
                            sAbbr &= " пр. подгот"
                            sTag = sTag & ";" & 5
                    End Select
                    MergeCells(4, iFirstCol + ClI_nHAud + iVZ * countHF + iHF, 6, iFirstCol + ClI_nHAud + iVZ * countHF + iHF, sAbbr, True)
                    .Cell(4, iFirstCol + ClI_nHAud + iVZ * countHF + iHF).Comment = vzSingle.Name
                    .Cell(4, iFirstCol + ClI_nHAud + iVZ * countHF + iHF).Tag = sTag
                    If iHF > 1 Then
                        .Cell(4, iFirstCol + ClI_nHAud + iVZ * countHF + iHF).WrapText = True
                    End If
                    If Main.GetValueIsDBNull(myPlan.RUP.PlanParamRow.TypeHours) = 1 Then
                        .Column(iFirstCol + ClI_nHAud + iVZ * countHF + iHF).Width = 50
                    ElseIf vzSingle.Abbr.Length > 5 Then
                        .Row(6).Height = 36
                        .Column(iFirstCol + ClI_nHAud + iVZ * countHF + iHF).Width = 40
                    End If
                Next
                iVZ = iVZ + 1

                ' The SortedDictionary yields the held-back type-11 kinds in ascending ID order.
                For Each vzOther As cVidZan In dictVZ.Values
                    For iHF As Integer = 1 To countHF
                        Dim sTag As String = CStr(vzOther.ID)
                        Dim sAbbr As String = vzOther.Abbr
                        Select Case iHF
                            Case 2
                                sAbbr &= " интер"
                                sTag = sTag & ";" & 2
                            Case 3
                                sAbbr &= " электр"
                                sTag = sTag & ";" & 4
                            Case 4
                                sAbbr &= " пр. подгот"
                                sTag = sTag & ";" & 5
                        End Select
                        MergeCells(4, iFirstCol + ClI_nHAud + iVZ * countHF + iHF, 6, iFirstCol + ClI_nHAud + iVZ * countHF + iHF, sAbbr, True)
                        .Cell(4, iFirstCol + ClI_nHAud + iVZ * countHF + iHF).Comment = vzOther.Name
                        .Cell(4, iFirstCol + ClI_nHAud + iVZ * countHF + iHF).Tag = sTag
                        If iHF > 1 Then
                            .Cell(4, iFirstCol + ClI_nHAud + iVZ * countHF + iHF).WrapText = True
                        End If
                        If Main.GetValueIsDBNull(myPlan.RUP.PlanParamRow.TypeHours) = 1 Then
                            .Column(iFirstCol + ClI_nHAud + iVZ * countHF + iHF).Width = 50
                        ElseIf vzOther.Abbr.Length > 5 Then
                            .Row(6).Height = 36
                            .Column(iFirstCol + ClI_nHAud + iVZ * countHF + iHF).Width = 40
                        End If
                    Next
                    iVZ = iVZ + 1
                Next

                ' Kind 108 is placed last, and only when the plan returns it; otherwise no columns
                ' are captioned for it.
                vzSingle = myPlan.GetVZ(108)
                If vzSingle IsNot Nothing Then
                    For iHF As Integer = 1 To countHF
                        Dim sTag As String = CStr(vzSingle.ID)
                        Dim sAbbr As String = vzSingle.Abbr
                        Select Case iHF
                            Case 2
                                sAbbr &= " интер"
                                sTag = sTag & ";" & 2
                            Case 3
                                sAbbr &= " электр"
                                sTag = sTag & ";" & 4
                            Case 4
                                sAbbr &= " пр. подгот"
                                sTag = sTag & ";" & 5
                        End Select
                        MergeCells(4, iFirstCol + ClI_nHAud + iVZ * countHF + iHF, 6, iFirstCol + ClI_nHAud + iVZ * countHF + iHF, sAbbr, True)
                        .Cell(4, iFirstCol + ClI_nHAud + iVZ * countHF + iHF).Comment = vzSingle.Name
                        .Cell(4, iFirstCol + ClI_nHAud + iVZ * countHF + iHF).Tag = sTag
                        If iHF > 1 Then
                            .Cell(4, iFirstCol + ClI_nHAud + iVZ * countHF + iHF).WrapText = True
                        End If
                        If Main.GetValueIsDBNull(myPlan.RUP.PlanParamRow.TypeHours) = 1 Then
                            .Column(iFirstCol + ClI_nHAud + iVZ * countHF + iHF).Width = 50
                        ElseIf vzSingle.Abbr.Length > 5 Then
                            .Row(6).Height = 36
                            .Column(iFirstCol + ClI_nHAud + iVZ * countHF + iHF).Width = 40
                        End If
                    Next
                    iVZ = iVZ + 1
                End If
            Next

            ' Summary rows are built only after every block's columns are in place.
            CreateItogi()
            .ExtendLastCol = False
            .EnterKeyMoveTo = CType(1, FlexCell.MoveToEnum)
            .DrawMode = FlexCell.DrawModeEnum.OwnerDraw
            ' The grid is hidden before ShowMode(True) runs; the handlers are then reattached from
            ' the string saved at the start.
            .Visible = False
            ShowMode(True)
            AddHandler_Grid(strHandlers)
        End With
    End Sub
End Class
