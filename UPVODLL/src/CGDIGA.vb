' Builds and drives an editable FlexCell grid that shows the commission workload of a plan's final
' attestation, and writes the user's edits back into the plan's ПланыРазбиения rows through the
' CDiplom object. The constructor lays out the fixed header via RunDesigner. FillData then
' rebuilds every data row from the CDiplom components. fGrid_CellChange turns each edited cell
' into item, data-row and grid-row changes, sometimes rebuilding the whole grid with
' FillData(False). Each grid row carries its component code, item code and commission type in
' three hidden columns, which is how the handler and the row lookups find the item behind a row.
' Methods that restructure the grid bracket their work with RemoveHandler_Grid and
' AddHandler_Grid, so programmatic edits do not reach the handler and only the outermost caller
' reattaches it.
Imports FlexCell
Imports SOLBEFEN
Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' One instance edits one commission type, held in Type_Comis. Several branches below depend on
''' that type being 1 or 2, and the number of commission blocks per row comes from CDiplom for that
''' type.
''' </summary>
Public Class CGDIGA
    Private myPlanMod As CPlanModule
    Private myIGA As CDiplom
    Private PDes As CGD_RUP

    'Ссылка на объект FlexCell Grid для работы
    Private WithEvents fGrid As Grid

    Public CourseNum As Integer = 0
    Private Type_Comis As Integer
    ''' <summary>
    ''' Page setup remembered after a print preview. While it is set, Print copies its properties
    ''' instead of applying the default margins and zoom.
    ''' </summary>
    Private PS As PageSetup = Nothing
    ''' <summary>
    ''' Rows 0 and 1 are header rows: row 0 is hidden and row 1 holds the column captions. Data
    ''' therefore starts at row 2, and the change handler ignores edits above it.
    ''' </summary>
    Public Enum RowsC As Integer
        First = 2
    End Enum
    Private isUpdate As Boolean = False
    ''' <summary>
    ''' Token for the handler bracket: it is empty while the handler is attached, and holds the GUID
    ''' of the outermost RemoveHandler_Grid caller otherwise.
    ''' </summary>
    Private Upd_GUID As String = ""      'GUID для контроля обновления


    'Центральные колонки не для пользователя
    Public ClComponentCode As Integer = 0
    ''' <summary>
    ''' Columns 0 to 2 are hidden per-row keys: component code, item code and commission type. Item
    ''' code -1 marks the blank entry row and a positive code an existing item. Rows with no item
    ''' code written are routed by component code alone.
    ''' </summary>
    Public ClItemCode As Integer = 1
    Public ClTypeComis As Integer = 2
    'Центральные колонки для данных
    Public ClFirstData As Integer = 4
    ''' <summary>
    ''' Column 3 is the single name column. Commission block i starts at ClFirstData + (i - 1) *
    ''' (ClCountData + 1), so block 1 starts at column 4, block 2 at 11 and block 3 at 18.
    ''' </summary>
    Public ClName As Integer = 3
    'Колонки комиссий
    Public ClnKaf As Integer = 0
    ''' <summary>
    ''' Offsets inside one block. The department number (ClnKaf) and its hidden id (ClnKafID) sit
    ''' side by side, and the handler reads the id from the combo of column e.Col + 1.
    ''' </summary>
    Public ClnKafID As Integer = 1
    Public ClnSem As Integer = 2
    Public ClnStud As Integer = 3
    Public ClnHours As Integer = 4
    Public ClnTrud As Integer = 5
    ''' <summary>
    ''' Six data columns per block. The extra column in the stride ClCountData + 1 is the 2-pixel
    ''' spacer at block offset ClnTrud + 1.
    ''' </summary>
    Public ClCountData As Integer = 6

    ''' <summary>
    '''  Создает объект дизайнера комиссий ИГА
    ''' </summary>
    Sub New(ByRef vPDes As CGD_RUP, ByRef vPlanMod As CPlanModule, ByRef vDiplom As CDiplom, ByRef vFxGrid As Grid, ByVal vsType_Comis As Integer)
        myPlanMod = vPlanMod
        myIGA = vDiplom
        PDes = vPDes
        fGrid = vFxGrid
        Type_Comis = vsType_Comis
        ' The header skeleton is built at once, and that already reads the department table
        ' through vDiplom.ParentRUP. The data rows appear only after FillData is called.
        RunDesigner()
    End Sub

    ''' <summary>
    ''' Drops the data and grid references. Most methods dereference myIGA or fGrid, so they cannot
    ''' run after this.
    ''' </summary>
    Public Sub Dispose()
        myIGA = Nothing
        fGrid = Nothing
    End Sub

    Public ReadOnly Property Grid As Grid
        Get
            Return fGrid
        End Get
    End Property

    ''' <summary>
    ''' Resets the grid to its header layout: two rows, a wide column count, and the caption cells
    ''' of the first commission block only. Later blocks get their captions from
    ''' CreateComisHeaderDesigner. The header writes run inside the handler bracket, so they never
    ''' reach fGrid_CellChange.
    ''' </summary>
    Public Sub RunDesigner()
        With fGrid
            Dim s As String = RemoveHandler_Grid()

            .Rows = 2
            .FixedRows = 1
            .Row(0).Visible = False
            .Row(1).Height = 40
            ' A generous width used until FillData trims Cols to the exact count for the
            ' commission type.
            .Cols = 301
            .FixedCols = 1
            .FrozenRows = 1
            .DisplayRowArrow = False
            .DisplayRowNumber = False

            ' The key columns get a numeric mask so the handler and the row lookups can read them
            ' back with IntegerValue.
            For i As Integer = 0 To ClName - 1
                .Column(i).Visible = False
                .Column(i).Mask = MaskEnum.Numeric
            Next

            'Единая нестандартная колонка
            .Cell(1, ClName).Text = "Вид работы"
            .Cell(1, ClName).Alignment = AlignmentEnum.CenterCenter
            With .Column(ClName)
                .Width = 320
                .Alignment = AlignmentEnum.LeftCenter
            End With

            .Cell(1, ClFirstData + ClnKaf).Text = "Каф."
            With .Column(ClFirstData + ClnKaf)
                .CellType = CellTypeEnum.ComboBox
                fGrid.ComboBox(ClFirstData + ClnKaf).Items.Clear()
                fGrid.ComboBox(ClFirstData + ClnKaf).Locked = False
                'Получение доступных строк кафедр
                fGrid.ComboBox(ClFirstData + ClnKaf).Items.Add("")
                ' Both department combos are filled by the same filter in the same order after a
                ' leading blank entry. Entry n of the number list and entry n of the code list
                ' therefore describe one department, and the handler relies on that pairing
                ' through SelectedIndex.
                For Each KAFRow As dsSOLBEFEN.КафедрыRow In myIGA.ParentRUP.PlanDS.Кафедры.Select("Удалена is null or Удалена = false")
                    fGrid.ComboBox(ClFirstData + ClnKaf).Items.Add(KAFRow.Номер)
                Next
                .Width = 70
                .Alignment = AlignmentEnum.CenterCenter
            End With

            .Cell(1, ClFirstData + ClnKafID).Text = "Код каф."
            With .Column(ClFirstData + ClnKafID)
                .CellType = CellTypeEnum.ComboBox
                fGrid.ComboBox(ClFirstData + ClnKafID).Items.Clear()
                fGrid.ComboBox(ClFirstData + ClnKafID).Locked = False
                'Получение доступных строк кафедр
                fGrid.ComboBox(ClFirstData + ClnKafID).Items.Add("")
                For Each KAFRow As dsSOLBEFEN.КафедрыRow In myIGA.ParentRUP.PlanDS.Кафедры.Select("Удалена is null or Удалена = false")
                    fGrid.ComboBox(ClFirstData + ClnKafID).Items.Add(KAFRow.Код)
                Next
                .Width = 70
                .Alignment = AlignmentEnum.CenterCenter
                ' The id column stays hidden; the handler writes into it the id that belongs to
                ' the chosen number.
                .Visible = False
            End With

            .Cell(1, ClFirstData + ClnSem).Text = "Сем."
            With .Column(ClFirstData + ClnSem)
                .Width = 38
                .Alignment = AlignmentEnum.CenterCenter
                .CellType = CellTypeEnum.ComboBox
                fGrid.ComboBox(ClFirstData + ClnSem).Items.Clear()
                fGrid.ComboBox(ClFirstData + ClnSem).Locked = True
                'Получение доступных строк
                fGrid.ComboBox(ClFirstData + ClnSem).Items.Add("")
                ' Semester choices run from 1 to CountC * CountI after a blank entry. For example,
                ' 4 × 2 gives eight semesters plus the blank. The column itself is hidden.
                For i As Integer = 1 To myIGA.ParentRUP.CountC * myIGA.ParentRUP.CountI
                    fGrid.ComboBox(ClFirstData + ClnSem).Items.Add(Main.GetStrImestrNum(i))
                Next
                .Visible = False
            End With

            .Cell(1, ClFirstData + ClnStud).Text = "Студ."
            With .Column(ClFirstData + ClnStud)
                .Width = 38
                .Alignment = AlignmentEnum.CenterCenter
                .Mask = MaskEnum.Numeric
                .MaxLength = 3
                .DecimalLength = 0
            End With

            .Cell(1, ClFirstData + ClnHours).Text = "Часов на студ./гр."
            .Cell(1, ClFirstData + ClnHours).WrapText = True
            With .Column(ClFirstData + ClnHours)
                .Width = 70
                .Alignment = AlignmentEnum.CenterCenter
                .Mask = MaskEnum.Float
                .MaxLength = 5
                .DecimalLength = 2
            End With

            .Cell(1, ClFirstData + ClnTrud).Text = "Трудоемкость"
            .Cell(1, ClFirstData + ClnTrud).WrapText = True
            With .Column(ClFirstData + ClnTrud)
                .Width = 55
                .Alignment = AlignmentEnum.CenterCenter
                .Mask = MaskEnum.Numeric
                .DecimalLength = 2
            End With

            ' Header font and borders cover columns 0 through the first block's Трудоемкость
            ' column only.
            With .Range(1, 0, 1, ClFirstData + ClnTrud)
                .Font = New System.Drawing.Font("Arial", 9)
                .Borders(EdgeEnum.InsideVertical Or EdgeEnum.InsideHorizontal) = LineStyleEnum.Thin
                .Borders(EdgeEnum.Left Or EdgeEnum.Right Or EdgeEnum.Top Or EdgeEnum.Bottom) = LineStyleEnum.Thin
            End With

            .ExtendLastCol = False
            ' Enter moves right, so typing walks across the cells of one block.
            .EnterKeyMoveTo = MoveToEnum.Right
            .DrawMode = DrawModeEnum.GDIPlus

            ' Reattaches the handler only if this call took the token.
            AddHandler_Grid(s)
        End With
    End Sub

    'Объединяет ячейки r1,c1:r2,c2 и задает им текст text
    Private Sub MergeCells(r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer, text As String, wrap_text As Boolean)
        ' Text and wrapping are set on the top-left cell of the merged range.
        With fGrid
            .Range(r1, c1, r2, c2).Merge()
            .Cell(r1, c1).Text = text
            .Cell(r1, c1).WrapText = wrap_text
        End With
    End Sub

    ''' <summary>
    ''' Reloads the first block's department number and id combos from the current non-deleted
    ''' departments. It keeps the two lists index-aligned exactly as RunDesigner builds them.
    ''' </summary>
    Sub UpdateKafList()
        'Получение доступных строк кафедр
        fGrid.ComboBox(ClFirstData + ClnKaf).Items.Clear()
        fGrid.ComboBox(ClFirstData + ClnKaf).Locked = False
        'Получение доступных строк кафедр
        fGrid.ComboBox(ClFirstData + ClnKaf).Items.Add("")
        For Each KAFRow As dsSOLBEFEN.КафедрыRow In myIGA.ParentRUP.PlanDS.Кафедры.Select("Удалена is null or Удалена = false")
            fGrid.ComboBox(ClFirstData + ClnKaf).Items.Add(KAFRow.Номер)
        Next
        fGrid.ComboBox(ClFirstData + ClnKafID).Items.Clear()
        fGrid.ComboBox(ClFirstData + ClnKafID).Locked = False
        'Получение доступных строк кафедр КодКаф
        fGrid.ComboBox(ClFirstData + ClnKafID).Items.Add("")
        For Each KAFRow As dsSOLBEFEN.КафедрыRow In myIGA.ParentRUP.PlanDS.Кафедры.Select("Удалена is null or Удалена = false")
            fGrid.ComboBox(ClFirstData + ClnKafID).Items.Add(KAFRow.Код)
        Next
    End Sub

    ''' <summary>
    ''' Formats one commission block of item row R and fills it from Item. verticalInd is the
    ''' 1-based block number, so verticalInd 2 covers columns 11 to 16. Callers run it once per
    ''' block, and each call rewrites the same hidden keys.
    ''' </summary>
    Private Sub CreateItemRange(R As Integer, verticalInd As Integer, Item As CIgaBaseItem)
        'Создание одного элемента строки в дизайнере
        Dim iClFirst As Integer = ClFirstData + (verticalInd - 1) * (ClCountData + 1)

        With fGrid
            '  CompCode, ItemCode, ClTypeComis
            .Cell(R, ClComponentCode).Text = Item.Parent.КодВидаРаботы
            .Cell(R, ClTypeComis).Text = Item.TypeComis
            .Cell(R, ClItemCode).Text = Item.Code
            .Row(R).Height = .DefaultRowHeight

            'Вид работы
            If myIGA.ComponentItemsFreeName(Item.Parent.КодВидаРаботы) Then
                With .Cell(R, ClName)
                    .BackColor = cPaleGreen
                    .Locked = False
                    .Border(EdgeEnum.Bottom Or EdgeEnum.Left Or EdgeEnum.Right Or EdgeEnum.Top) = LineStyleEnum.Thin
                    .WrapText = True
                    .Alignment = AlignmentEnum.LeftCenter
                    .FontBold = False
                End With
            End If
            If myIGA.ComponentItemsLockedName(Item.Parent.КодВидаРаботы) Then
                With .Cell(R, ClName)
                    .BackColor = System.Drawing.Color.Moccasin
                    .Locked = True
                    .Border(EdgeEnum.Bottom Or EdgeEnum.Left Or EdgeEnum.Right Or EdgeEnum.Top) = LineStyleEnum.Thin
                    .WrapText = True
                    .Alignment = AlignmentEnum.CenterCenter
                End With
            End If

            With .Range(R, iClFirst + ClnKaf, R, iClFirst + ClnTrud)
                .Borders(EdgeEnum.InsideVertical Or EdgeEnum.InsideHorizontal) = LineStyleEnum.Thin
                .Borders(EdgeEnum.Left Or EdgeEnum.Right Or EdgeEnum.Top Or EdgeEnum.Bottom) = LineStyleEnum.Thin
            End With

            'Если кафедра не определена - вводится только здесь, если определена - доступны только редактируемые данные  
            With .Cell(R, iClFirst + ClnKaf)
                .BackColor = cPaleGreen
                .Locked = False
            End With

            With .Cell(R, iClFirst + ClnSem)
                ' Semester, student and hour cells are locked and greyed per component, as decided
                ' by CDiplom.
                .BackColor = If(myIGA.ComponentSemLocked(Item.Parent.КодВидаРаботы), Color.Gainsboro, cPaleGreen)
                .Locked = myIGA.ComponentSemLocked(Item.Parent.КодВидаРаботы)
            End With

            With .Cell(R, iClFirst + ClnStud)
                .BackColor = If(myIGA.ComponentStudLocked(Item.Parent.КодВидаРаботы), Color.Gainsboro, cPaleGreen)
                .Locked = myIGA.ComponentStudLocked(Item.Parent.КодВидаРаботы)
            End With

            With .Cell(R, iClFirst + ClnHours)
                .BackColor = If(myIGA.ComponentHoursLocked(Item.Parent.КодВидаРаботы), Color.Gainsboro, cPaleGreen)
                .Locked = myIGA.ComponentHoursLocked(Item.Parent.КодВидаРаботы)
            End With

            ' Трудоемкость is derived, never typed, so it is always locked.
            With .Cell(R, iClFirst + ClnTrud)
                .BackColor = Color.Gainsboro
                .Locked = True
            End With

            If myIGA.ComponentItemsFreeName(Item.Parent.КодВидаРаботы) Or myIGA.ComponentItemsLockedName(Item.Parent.КодВидаРаботы) Then
                ' The name comes from Item.Name(1) whatever block is being drawn.
                .Cell(R, ClName).Text = Item.Name(1)
                .Row(R).AutoFit()
            End If

            ' Values are written after the formatting. The same routine refreshes a block for
            ' UpdateItemData and the handler.
            FillDataItemRange(R, verticalInd, Item)
        End With
    End Sub

    ''' <summary>
    ''' Builds the blank entry row (item code -1) through which a new item of CompCode is started.
    ''' For free-name components the entry cell is the name column; otherwise it is the department
    ''' cell of block verticalInd. Everything else on the row is cleared and locked.
    ''' </summary>
    Private Sub CreateEmptyItemRange(R As Integer, CompCode As Integer, TypeComis As Integer, verticalInd As Integer)
        'Создание одного элемента строки в дизайнере
        With fGrid
            Dim iClFirst As Integer = ClFirstData + (verticalInd - 1) * (ClCountData + 1)

            '  CompCode, ItemCode, ClTypeComis
            .Cell(R, ClComponentCode).Text = CompCode
            .Cell(R, ClTypeComis).Text = TypeComis
            .Cell(R, ClItemCode).Text = -1
            .Row(R).Height = .DefaultRowHeight

            Dim nameCl As Integer = If(myIGA.ComponentItemsFreeName(CompCode), ClName, iClFirst + ClnKaf)

            With .Range(R, iClFirst + ClnKaf, R, iClFirst + ClnTrud)
                .ClearText()
                .BackColor = Color.White
                .Borders(EdgeEnum.InsideVertical) = LineStyleEnum.None
                .Borders(EdgeEnum.Left Or EdgeEnum.Right Or EdgeEnum.Top Or EdgeEnum.Bottom) = LineStyleEnum.None
                .Locked = True
            End With

            With .Cell(R, nameCl)
                .Text = ""
                .BackColor = cPaleGreen
                .Locked = False
                .Border(EdgeEnum.Bottom Or EdgeEnum.Left Or EdgeEnum.Right Or EdgeEnum.Top) = LineStyleEnum.Thin
            End With

            ' Locks everything right of the entry cell. Calls for blocks 1..n must run in
            ' ascending order: the call for block 1 locks the department cells of the later
            ' blocks, and each later call unlocks its own again.
            With .Range(R, nameCl + 1, R, .Cols - 1)
                .Locked = True
            End With

            ' Components 56 and 58 hold at most one active item here. Once one exists their entry
            ' row is hidden, and Print's cleanup keeps it hidden by the same test.
            Dim countAct As Integer = myIGA.GetCountActivItem(TypeComis, CompCode)
            If (CompCode = 56 Or CompCode = 58) And countAct >= 1 Then
                .Row(R).Visible = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' Turns row R into a 4-pixel locked spacer across all columns. Callers grow .Rows before
    ''' calling, because row R must already exist.
    ''' </summary>
    Private Sub CreateSepRow(R As Integer)
        'Создание разделительной строки из 4 пиксел в дизайнере
        With fGrid
            .Row(R).Height = 4
            With .Range(R, 0, R, .Cols - 1)
                .ClearText()
                .BackColor = Color.White
                .Borders(EdgeEnum.InsideVertical) = LineStyleEnum.None
                .Borders(EdgeEnum.Left Or EdgeEnum.Right Or EdgeEnum.Top Or EdgeEnum.Bottom) = LineStyleEnum.None
                .Locked = True
            End With
        End With
    End Sub

    ''' <summary>
    ''' Copies width, alignment, mask and decimal count from a first-block column to the matching
    ''' column of another block. Cell type and combo items are not copied; the caller sets them.
    ''' </summary>
    Private Sub MakeColumnDuble(ClOrig As Integer, ClDubl As Integer)
        With fGrid.Column(ClDubl)
            .Width = fGrid.Column(ClOrig).Width
            .Alignment = fGrid.Column(ClOrig).Alignment
            .Mask = fGrid.Column(ClOrig).Mask
            .DecimalLength = fGrid.Column(ClOrig).DecimalLength
        End With
    End Sub

    ''' <summary>
    ''' Appends a spacer and three rows at R: a merged title per commission, the column captions,
    ''' and a row for each commission's student count. R must equal .Rows on entry and comes back
    ''' advanced past the four new rows, for example from 10 to 14.
    ''' </summary>
    Private Sub CreateComisHeaderDesigner(ByRef R As Integer, item As CIgaBaseItem)
        'Создание комиссионных заголовков в дизайнере
        With fGrid
            .Rows += 1
            CreateSepRow(R) : R += 1
            .Rows += 3

            .Row(R).Height = .DefaultRowHeight
            ' The caption row copies header row 1's height so the wrapped captions fit.
            .Row(R + 1).Height = .Row(1).Height       '  40
            .Row(R + 2).Height = .DefaultRowHeight
            .Range(R + 2, 0, R + 2, .Cols - 1).Locked = True

            For i As Integer = 1 To ComisCount
                Dim ClFirst_i As Integer = ClFirstData + (i - 1) * (ClCountData + 1)

                ' The 2-pixel spacer after each block is excluded from tabbing and locked.
                With .Column(ClFirst_i + ClnTrud + 1)
                    .Width = 2
                    .TabStop = False
                    .Locked = True
                End With

                MergeCells(R, ClFirst_i + ClnKaf, R, ClFirst_i + ClnTrud, "Комиссия №" & i, False)

                .Cell(R + 1, ClFirst_i + ClnKaf).Text = "Каф."
                ' Each block's department columns get their own combo lists, filled index-aligned
                ' as in RunDesigner.
                With .Column(ClFirst_i + ClnKaf)
                    .CellType = CellTypeEnum.ComboBox
                    fGrid.ComboBox(ClFirst_i + ClnKaf).Items.Clear()
                    fGrid.ComboBox(ClFirst_i + ClnKaf).Locked = False
                    'Получение доступных строк кафедр
                    fGrid.ComboBox(ClFirst_i + ClnKaf).Items.Add("")
                    For Each KAFRow As dsSOLBEFEN.КафедрыRow In myIGA.ParentRUP.PlanDS.Кафедры.Select("Удалена is null or Удалена = false")
                        fGrid.ComboBox(ClFirst_i + ClnKaf).Items.Add(KAFRow.Номер)
                    Next
                    .Width = 70
                    .Alignment = AlignmentEnum.CenterCenter
                End With

                .Cell(R + 1, ClFirst_i + ClnKafID).Text = "Код каф."
                With .Column(ClFirst_i + ClnKafID)
                    .CellType = CellTypeEnum.ComboBox
                    fGrid.ComboBox(ClFirst_i + ClnKafID).Items.Clear()
                    fGrid.ComboBox(ClFirst_i + ClnKafID).Locked = False
                    'Получение доступных строк кафедр
                    fGrid.ComboBox(ClFirst_i + ClnKafID).Items.Add("")
                    For Each KAFRow As dsSOLBEFEN.КафедрыRow In myIGA.ParentRUP.PlanDS.Кафедры.Select("Удалена is null or Удалена = false")
                        fGrid.ComboBox(ClFirst_i + ClnKafID).Items.Add(KAFRow.Код)
                    Next
                    .Width = 70
                    .Alignment = AlignmentEnum.CenterCenter
                    .Visible = False
                End With

                .Cell(R + 1, ClFirst_i + ClnStud).Text = "Студ."
                With .Column(ClFirst_i + ClnStud)
                    .Width = 38
                    .Alignment = AlignmentEnum.CenterCenter
                    .Mask = MaskEnum.Numeric
                    .MaxLength = 3
                    .DecimalLength = 0
                End With

                .Cell(R + 1, ClFirst_i + ClnSem).Text = "Сем."
                .Column(ClFirst_i + ClnSem).Visible = False

                .Cell(R + 1, ClFirst_i + ClnHours).Text = "Часов на студ./гр."
                With .Column(ClFirst_i + ClnHours)
                    .Width = 70
                    .Alignment = AlignmentEnum.CenterCenter
                    .Mask = MaskEnum.Float
                    .MaxLength = 5
                    .DecimalLength = 2
                End With
                .Cell(R + 1, ClFirst_i + ClnHours).WrapText = True

                .Cell(R + 1, ClFirst_i + ClnTrud).Text = "Трудоемкость"
                .Cell(R + 1, ClFirst_i + ClnTrud).WrapText = True
                'С 1-й 2-я еще не отображается
                If i > 1 Then
                    MakeColumnDuble(ClFirstData + ClnKaf, ClFirst_i + ClnKaf)
                    MakeColumnDuble(ClFirstData + ClnSem, ClFirst_i + ClnSem)
                    MakeColumnDuble(ClFirstData + ClnStud, ClFirst_i + ClnStud)
                    MakeColumnDuble(ClFirstData + ClnHours, ClFirst_i + ClnHours)
                    MakeColumnDuble(ClFirstData + ClnTrud, ClFirst_i + ClnTrud)
                End If

                With .Range(R, ClFirst_i + ClnKaf, R + 1, ClFirst_i + ClnTrud)
                    .Font = New System.Drawing.Font("Arial", 9)
                    .Borders(EdgeEnum.InsideVertical Or EdgeEnum.InsideHorizontal) = LineStyleEnum.Thin
                    .Borders(EdgeEnum.Left Or EdgeEnum.Right Or EdgeEnum.Top Or EdgeEnum.Bottom) = LineStyleEnum.Thin
                End With
                .Cell(R, ClFirst_i + ClnKaf).BackColor = Color.FromArgb(255, 217, 248, 252)

                With .Cell(R + 2, ClFirst_i + ClnStud)
                    .BackColor = cPaleGreen
                    ' The student count is prefilled only when the item has a split row for
                    ' commission i with a non-null count.
                    If item IsNot Nothing AndAlso item(i) IsNot Nothing AndAlso item(i).IsКоличествоСтудентовNull = False Then
                        .Text = item(i).КоличествоСтудентов
                    End If
                    .Tag = i
                    .Locked = False
                    .Border(EdgeEnum.Bottom Or EdgeEnum.Left Or EdgeEnum.Right Or EdgeEnum.Top) = LineStyleEnum.Thin
                End With
                ' Component code 41 marks this row. No item code is written here, so
                ' fGrid_CellChange sends its student edits to CDiplom.NewComisStud.
                .Cell(R + 2, ClComponentCode).Text = 41
            Next

            ' The title and caption rows stay read-only.
            .Range(R, 0, R + 1, .Cols - 1).Locked = True
            R += 3
        End With
    End Sub

    ''' <summary>
    ''' Appends a spacer and one note row in which each commission's whole block is merged into a
    ''' single wrapped text box. The box shows the Наименование of item(i), and component code 51
    ''' sends edits to NewComisComment.
    ''' </summary>
    Private Sub CreateComisComments(ByRef R As Integer, item As CIgaBaseItem)
        'Создание комиссионных примечаний в дизайнере
        With fGrid
            .Rows += 1
            CreateSepRow(R) : R += 1
            .Rows += 1

            .Row(R).Height = .DefaultRowHeight
            .Range(R, 0, R, .Cols - 1).Locked = True
            With .Cell(R, ClName)
                .BackColor = Color.Ivory
                .FontBold = True
                .Alignment = AlignmentEnum.LeftCenter
                .Border(EdgeEnum.Bottom Or EdgeEnum.Left Or EdgeEnum.Right Or EdgeEnum.Top) = LineStyleEnum.Thin
                .Text = "  Примечания к комиссиям ГЭК"
            End With

            For i As Integer = 1 To ComisCount
                Dim ClFirst_i As Integer = ClFirstData + (i - 1) * (ClCountData + 1)

                With .Column(ClFirst_i + ClnTrud + 1)
                    .Width = 2
                    .TabStop = False
                    .Locked = True
                End With

                With .Range(R, ClFirst_i + ClnKaf, R, ClFirst_i + ClnTrud)
                    .Locked = False
                    .Merge() : .Font = New System.Drawing.Font("Arial", 9)
                    .Borders(EdgeEnum.InsideVertical Or EdgeEnum.InsideHorizontal) = LineStyleEnum.Thin
                    .Borders(EdgeEnum.Left Or EdgeEnum.Right Or EdgeEnum.Top Or EdgeEnum.Bottom) = LineStyleEnum.Thin
                    .BackColor = cPaleGreen
                End With

                .Cell(R, ClFirst_i + ClnKaf).CellType = CellTypeEnum.TextBox
                If item IsNot Nothing AndAlso item(i) IsNot Nothing Then
                    ' A box stays empty when there is no item or no split row for that commission.
                    .Cell(R, ClFirst_i + ClnKaf).Text = item(i)("Наименование").ToString
                End If
                .Cell(R, ClFirst_i + ClnKaf).WrapText = True
                .Cell(R, ClFirst_i + ClnKaf).Tag = i
                .Cell(R, ClComponentCode).Text = 51
                .Row(R).AutoFit()
                .Row(R).Height += 3
            Next
            ' R ends equal to the new row count.
            R += 1
        End With
    End Sub

    ''' <summary>
    ''' Appends a spacer and one checkbox row, code 61, in which each commission states whether
    ''' workload counts only the entered number of students. A box starts checked only when items is
    ''' non-empty and every item has a row for that commission with НеДляВсех true. Nothing or an
    ''' empty array leaves every box cleared.
    ''' </summary>
    Private Sub CreateComisAllGroupParam(ByRef R As Integer, items() As CIgaBaseItem)
        'Создание признака учета для всего контингента
        With fGrid
            .Rows += 1
            CreateSepRow(R) : R += 1
            .Rows += 1

            .Row(R).Height = .DefaultRowHeight
            .Range(R, 0, R, .Cols - 1).Locked = True
            With .Cell(R, ClName)
                .BackColor = Color.Ivory
                .FontBold = True
                .Alignment = AlignmentEnum.LeftCenter
                .Border(EdgeEnum.Bottom Or EdgeEnum.Left Or EdgeEnum.Right Or EdgeEnum.Top) = LineStyleEnum.Thin
                .Text = "  В АС Нагрузка применять только для указанного контингента"
                .Comment = "  Комиссия будет учтена только для указанного числа студентов, а не для всей группы или групп, обучающихся по плану"
                .WrapText = True

            End With

            For i As Integer = 1 To ComisCount
                Dim ClFirst_i As Integer = ClFirstData + (i - 1) * (ClCountData + 1)

                With .Column(ClFirst_i + ClnTrud + 1)
                    .Width = 2
                    .TabStop = False
                    .Locked = True
                End With

                With .Range(R, ClFirst_i + ClnKaf, R, ClFirst_i + ClnTrud)
                    .Locked = False
                    .Merge() : .Font = New System.Drawing.Font("Arial", 9)
                    .Borders(EdgeEnum.InsideVertical Or EdgeEnum.InsideHorizontal) = LineStyleEnum.Thin
                    .Borders(EdgeEnum.Left Or EdgeEnum.Right Or EdgeEnum.Top Or EdgeEnum.Bottom) = LineStyleEnum.Thin
                    .BackColor = cPaleGreen
                End With

                .Cell(R, ClFirst_i + ClnKaf).CellType = CellTypeEnum.CheckBox
                Dim val As Boolean = True
                If items IsNot Nothing Then
                    If items.Length = 0 Then val = False
                    ' Works as an AND across items: the first item lacking the flag sets val to
                    ' False and ends the loop. For example, items with True, True and a missing
                    ' row give False.
                    For Each item As CIgaBaseItem In items
                        If val = False Then Exit For
                        val = item(i) IsNot Nothing AndAlso item(i).IsНеДляВсехNull = False AndAlso item(i).НеДляВсех
                    Next
                Else
                    val = False
                End If
                .Cell(R, ClFirst_i + ClnKaf).Text = val
                .Cell(R, ClFirst_i + ClnKaf).WrapText = True
                .Cell(R, ClFirst_i + ClnKaf).Tag = i
                ' This row carries no item code, so the handler's last ElseIf on code 61 reaches
                ' only this row. Component 61's own rows carry item codes and take the item
                ' branches.
                .Cell(R, ClComponentCode).Text = 61
                .Row(R).AutoFit()
                .Row(R).Height += 3
            Next
            R += 1
        End With
    End Sub

    ''' <summary>
    ''' Builds a filter prefix that limits ПланыРазбиения to rows reachable from the plan's
    ''' ПланыСтроки (minus the two object types in the Select) through their ПланыНовыеЧасы. For two
    ''' rows it returns, for example, "Код IN (7, 12) AND ". When no row is found it returns an
    ''' empty string, which leaves the caller's filter unrestricted.
    ''' </summary>
    Private Function GetПланыРазбиенияForProf() As String
        Dim sProfFilter As String = ""
        Dim sProfFilter2 As String = ""

        If myPlanMod.RUP.MyPlanRow.IsКодАктивногоООПNull = False Then
            ' When the plan row has an active and/or a base OOP code, only plan lines with either
            ' code are used. With neither code, all lines of the allowed types count.
            sProfFilter2 &= "КодООП = " & myPlanMod.RUP.MyPlanRow.КодАктивногоООП
        End If
        If myPlanMod.RUP.MyPlanRow.IsКодООПNull = False Then
            sProfFilter2 &= If(sProfFilter2 <> "", " OR ", "") & "КодООП = " & myPlanMod.RUP.MyPlanRow.КодООП
        End If
        If sProfFilter2 <> "" Then sProfFilter2 = " AND (" & sProfFilter2 & ")"

        For Each planRow As dsSOLBEFEN.ПланыСтрокиRow In myPlanMod.RUP.PlanDS.ПланыСтроки.Select("ТипОбъекта<>" & 1 & " AND ТипОбъекта<>" & 5 & sProfFilter2)
            For Each planNHRow As dsSOLBEFEN.ПланыНовыеЧасыRow In planRow.GetПланыНовыеЧасыRows

                For Each planRazb As dsSOLBEFEN.ПланыРазбиенияRow In planNHRow.GetПланыРазбиенияRows
                    sProfFilter &= If(sProfFilter <> "", ", ", "") & planRazb.Код.ToString
                Next
            Next
        Next
        If sProfFilter <> "" Then sProfFilter = "Код IN (" & sProfFilter & ") AND "

        Return sProfFilter
    End Function


    ''' <summary>
    ''' Recomputes Трудоемкость for every split row matched by the profile prefix and work types 52
    ''' to 55, skipping rows whose department code is not positive.
    ''' </summary>
    Public Sub FillDataGAKFromDB()
        'Получим все Фильтр для ПланыРазбиения
        Dim sQFilter As String = GetПланыРазбиенияForProf()

        Dim DV As System.Data.DataView = New DataViewManager(myPlanMod.RUP.PlanDS).CreateDataView(myPlanMod.RUP.PlanDS.ПланыРазбиения)
        Dim filter As String = sQFilter & "(КодВидаРаботы=" & 52 & _
                    " or КодВидаРаботы=" & 53 & _
                    " or КодВидаРаботы=" & 54 & _
                    " or КодВидаРаботы=" & 55 & ")"

        For Each pr As dsSOLBEFEN.ПланыРазбиенияRow In CType(myPlanMod.RUP.PlanDS.ПланыРазбиения.Select(filter), dsSOLBEFEN.ПланыРазбиенияRow())
            If Main.GetValueIsDBNull(pr("КодКафедры")) > 0 Then CalculateTrud(pr)
        Next

        DV.RowFilter = filter
    End Sub

    ''' <summary>
    ''' Rebuilds every data row below the header from the CDiplom components. With first True and
    ''' Type_Comis 1 it first refreshes the stored Трудоемкость values. The grid is cut back to two
    ''' rows and grown one row at a time, so R equals .Rows at the start of each component.
    ''' </summary>
    Public Sub FillData(first As Boolean)
        'Заполнение строк грида в соответствии с данными из БД (или по умолчанию)
        With fGrid
            Dim s As String = RemoveHandler_Grid()

            If Type_Comis = 1 And first Then FillDataGAKFromDB()

            .Rows = 2
            ' For other types the first block's captions come from CreateComisHeaderDesigner, so
            ' header row 1 is hidden.
            If Type_Comis <> 1 Then .Row(1).Visible = False
            ' Cols fits ComisCount blocks exactly: 4 + ComisCount * 7. For example, two
            ' commissions give 18 columns, ending with block 2's spacer at column 17.
            .Cols = ClFirstData + (ComisCount) * (ClCountData + 1)
            .Range(0, 0, 1, .Cols - 1).Locked = True

            Dim imestrNum As Integer
            Dim FirstItemInComp As CIgaBaseItem = Nothing

            ' Fixed display order of the component codes, independent of their numeric order.
            For i As Integer = 1 To 10
                Select Case i
                    Case 1 : imestrNum = 52
                    Case 2 : imestrNum = 53
                    Case 3 : imestrNum = 54
                    Case 4 : imestrNum = 60
                    Case 5 : imestrNum = 55
                    Case 6 : imestrNum = 56
                    Case 7 : imestrNum = 59
                    Case 8 : imestrNum = 57
                    Case 9 : imestrNum = 61
                    Case 10 : imestrNum = 58
                End Select


                ' Component 54 appears only when EduForm is 3; the next two tests drop codes by
                ' commission type.
                If imestrNum = 54 And myIGA.ParentRUP.EduForm <> 3 Then Continue For
                'Для ГАК не выводим КР, курс, защита и ИОЭ
                If Type_Comis <> 1 And (imestrNum = 52 Or _
                                       imestrNum = 53 Or _
                                       imestrNum = 54 Or _
                                       imestrNum = 60 Or _
                                       imestrNum = 55) Then Continue For
                'Для комиссии не выводим ГАК и магистерскую защ
                If Type_Comis = 1 And (imestrNum = 59 Or imestrNum = 61) Then Continue For


                Dim CompName As String = myIGA.ComponentName(imestrNum)

                Dim R As Integer = .Rows         'Текущая строка
                Dim R_Comp_FirstItem As Integer = 0
                Dim R_Comp_LastItem As Integer = 0
                Dim itemCount As Integer = 0                   'Сколько элекментов в блоке уже выведено
                Dim items As List(Of CIgaBaseItem) = myIGA.GetComponents(Type_Comis, imestrNum)

                ' Component 56 supplies the item whose per-commission rows fill the student-count
                ' header and, after the loop, the notes row. Without an active 56 item,
                ' FirstItemInComp stays Nothing and those cells start empty.
                If imestrNum = 56 Then
                    For Each Item As CIgaBaseItem In items
                        If myIGA.IsActivItem(Item, 0) Then
                            FirstItemInComp = Item : Exit For
                        End If
                    Next
                End If

                ' The commission header is placed directly above component 56's rows.
                If imestrNum = 56 Then CreateComisHeaderDesigner(R, FirstItemInComp)

                .Rows += 1
                CreateSepRow(R) : R += 1
                .Rows += 1
                ' The caption row is shown at default height when ComponentMainRowOnce holds.
                ' Otherwise it collapses to height 0 and the caption is merged down over the item
                ' rows below.
                .Row(R).Height = If(myIGA.ComponentMainRowOnce(imestrNum), .DefaultRowHeight, 0)

                With .Range(R, ClFirstData, R, .Cols - 1)
                    .Locked = True
                End With
                R_Comp_FirstItem = R : R += 1 : itemCount = 0
                For Each Item As CIgaBaseItem In items
                    If myIGA.IsActivItem(Item, 0) Then
                        .Rows += 1
                        itemCount += 1
                        ' d is how many commission blocks this component spans on each item row.
                        Dim d As Integer = myIGA.ComponentVertLenght(imestrNum, Type_Comis)

                        For rang As Integer = 1 To d
                            'Создание строки
                            CreateItemRange(R, rang, Item)

                            ' Items of components 57 and 61 are numbered by position: an empty
                            ' Наименование on a block's split row becomes the running count, so
                            ' the third active item gets "3". The name cell shows the same number.
                            If imestrNum = 57 OrElse imestrNum = 61 Then
                                If Item(rang) IsNot Nothing Then
                                    If Item(rang)("Наименование").ToString = "" Then
                                        Item(rang)("Наименование") = itemCount.ToString
                                    End If
                                End If
                            End If
                        Next

                        ' Locks the columns after the last used block. For example, d = 1 with 18
                        ' columns locks 11 to 17; when d equals ComisCount, x equals .Cols and
                        ' nothing is locked.
                        Dim x As Integer = ClFirstData + d * (ClCountData + 1)
                        If x <= .Cols - 1 Then .Range(R, x, R, .Cols - 1).Locked = True

                        If imestrNum = 57 Or imestrNum = 61 Then
                            .Cell(R, ClName).Text = itemCount.ToString
                        End If


                        R += 1
                    End If
                Next

                ' Components that allow new items get their entry row after the existing ones.
                If myIGA.ComponentHasEmptyHorizItem(imestrNum) Then
                    .Rows += 1
                    For rang As Integer = 1 To myIGA.ComponentVertLenght(imestrNum, Type_Comis)
                        CreateEmptyItemRange(R, imestrNum, Type_Comis, rang)
                    Next
                    R += 1
                End If

                ' The caption merge covers only the caption row when it is shown on its own.
                ' Otherwise it runs through the last item or entry row.
                R_Comp_LastItem = If(myIGA.ComponentMainRowOnce(imestrNum), R_Comp_FirstItem, R - 1)
                With .Range(R_Comp_FirstItem, ClName, R_Comp_LastItem, ClName)
                    .Merge()
                    .BackColor = Color.Ivory
                    .FontBold = True
                    .Alignment = AlignmentEnum.LeftCenter
                    .Locked = True
                    .Borders(EdgeEnum.Bottom Or EdgeEnum.Left Or EdgeEnum.Right Or EdgeEnum.Top) = LineStyleEnum.Thin
                End With
                .Cell(R_Comp_FirstItem, ClName).Text = "  " & CompName
            Next

            ' Passing the Rows property ByRef copies R back into .Rows on return. R ends equal to
            ' the new row count, so the write-back leaves the size unchanged.
            CreateComisComments(.Rows, FirstItemInComp)

            ' The contingent checkbox row exists only for commission type 2, and it is built from
            ' all of that type's components.
            If Type_Comis = 2 Then
                CreateComisAllGroupParam(.Rows, myIGA.GetComponents(Type_Comis))
            End If


            AddHandler_Grid(s)
        End With
    End Sub

    ''' <summary>
    ''' Shows block verticalInd of Item: department number, students, hours per student and
    ''' Трудоемкость. Zero values appear as blank cells.
    ''' </summary>
    Private Sub FillDataItemRange(R As Integer, verticalInd As Integer, Item As CIgaBaseItem)
        'Создание одного элемента строки в дизайнере
        Dim iClFirst As Integer = ClFirstData + (verticalInd - 1) * (ClCountData + 1)

        With fGrid

            SetIntValueInCell(.Cell(R, iClFirst + ClnKaf), Item.KafNum(verticalInd))
            SetIntValueInCell(.Cell(R, iClFirst + ClnStud), Item.Stud(verticalInd))
            SetIntValueInCell(.Cell(R, iClFirst + ClnHours), Item.HoursOnStud(verticalInd))
            SetIntValueInCell(.Cell(R, iClFirst + ClnTrud), Item.Trud(verticalInd))
        End With
    End Sub


    ''' <summary>
    ''' Writes block verticalInd of Item back to its ПланыРазбиения row and skips a block that has
    ''' none. The handler calls it after FillDataItemRange, so the grid and the data row agree, also
    ''' when a rejected edit is rolled back to Item's old values.
    ''' </summary>
    Private Sub FillDataRow(verticalInd As Integer, Item As CIgaBaseItem)
        Dim prRow As dsSOLBEFEN.ПланыРазбиенияRow = Item(verticalInd)

        If prRow Is Nothing = False Then
            prRow.КоличествоСтудентов = Item.Stud(verticalInd)
            prRow.НормативНаСтуд = Item.HoursOnStud(verticalInd)
            ' The row receives the department id (KafID), not the displayed department number.
            prRow("КодКафедры") = Main.SetValueIsDBNull(Item.KafID(verticalInd))
            prRow("Трудоемкость") = Main.SetValueIsDBNull(Item.Trud(verticalInd))
        End If
    End Sub

    ''' <summary>
    ''' Refreshes one block of an item's row after hours are recalculated in the plan. If GetItemRow
    ''' finds no row it returns 0 and nothing happens, since row 0 is the hidden header.
    ''' </summary>
    Public Sub UpdateItemData(verticalInd As Integer, Item As CIgaBaseItem)
        'Обновляет данные элемента строки в дизайнере при подстчете часов в плане
        Dim R As Integer = GetItemRow(Item)

        If R > 0 Then
            FillDataItemRange(R, verticalInd, Item)
        End If
    End Sub

#Region "Handlers"

    ''' <summary>
    ''' Applies one user edit. The row's hidden keys choose the path: item code -1 is the entry row
    ''' and a positive code an existing item. Otherwise component codes 41, 51 and 61 mark the
    ''' commission student, note and contingent rows.
    ''' </summary>
    Private Sub fGrid_CellChange(ByVal Sender As Object, ByVal e As FlexCell.Grid.CellChangeEventArgs) Handles fGrid.CellChange
        If e.Row < RowsC.First Then Exit Sub

        With fGrid
            Dim s As String = RemoveHandler_Grid()

            Dim iItemCode As Integer = .Cell(e.Row, ClItemCode).IntegerValue
            Dim iCompCode As Integer = .Cell(e.Row, ClComponentCode).IntegerValue
            Dim iTypeComis As Integer = .Cell(e.Row, ClTypeComis).IntegerValue
            ' Maps the column to commission number and offset. e.Col 15 gives iCurCol (11 \ 7) + 1
            ' = 2, block start 11 and offset 4 (ClnHours). The name column 3 gives (-1 \ 7) + 1 =
            ' 1, because \ truncates toward zero, and offset -1, which matches no Select Case
            ' below.
            Dim iCurCol As Integer = (e.Col - ClFirstData) \ (ClCountData + 1) + 1
            Dim iRowCol As Integer = ClFirstData + (iCurCol - 1) * (ClCountData + 1)
            Dim iCol As Integer = e.Col - iRowCol
            Dim rd As dsSOLBEFEN.ПланыНовыеЧасыRow = Nothing
            If iItemCode <> 0 Then
                '1. Получение или создание элемента в дизайнере
                rd = myIGA.GetParent(iTypeComis, iCompCode, Nothing, 0)

                ' Entry and item rows need a parent ПланыНовыеЧасы row and a filled last course
                ' and semester of the attestation. Otherwise the edit is refused with a message
                ' whose wording depends on the GIAforProfil parameter and on whether the plan has
                ' profiles.
                If rd Is Nothing OrElse myIGA.ParentRUP.MyWS.LastCourseGIA() = 0 OrElse myIGA.ParentRUP.MyWS.LastSemGIA(True) = 0 Then
                    Dim s2 As String = ""
                    If Main.GetValueIsDBNull(myIGA.ParentRUP.PlanParamRow("GIAforProfil")) <> 0 Then
                        s2 = "В плане должна быть хотя бы одна" & If(myIGA.ParentRUP.MyWS.LastCourseGIA() = 0 OrElse myIGA.ParentRUP.MyWS.LastSemGIA(True) = 0, " ЗАПОЛНЕННАЯ", "") & " строка ГИА, закрепленная за выбранным профилем."
                    Else
                        s2 = "В плане должна быть хотя бы одна" & If(myIGA.ParentRUP.MyWS.LastCourseGIA() = 0 OrElse myIGA.ParentRUP.MyWS.LastSemGIA(True) = 0, " ЗАПОЛНЕННАЯ", "") & " строка ГИА" & If(myIGA.ParentRUP.PlanDS.ПланыПрофили.Count > 0, ", общая для всех профилей.", ".")
                    End If

                    MessageBox.Show("В плане нет подходящего элемента для закрепления!" & vbNewLine & s2, "Отказ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' The handler is reattached before the early exit; the typed text stays in the
                    ' cell.
                    Me.AddHandler_Grid(s)
                    Exit Sub
                End If
            End If

            If iItemCode = -1 Then      'первая пустая строка
                Dim ActivRow As Integer = e.Row

                If e.Col = ClName Then
                    'Новый вид работы
                    Dim val As String = Trim(.Cell(e.Row, e.Col).Text)

                    If val <> "" Then    'Ввели что-то отличное от пусто
                        'Дизайнер
                        Dim Item As CIgaBaseItem = myIGA.NewComponentItem(rd)
                        ' A name typed in the entry row creates the item and one split row
                        ' carrying that name; iCurCol is 1 here.
                        Item(iCurCol) = myIGA.AddNewComponentItemInDB(iCompCode, iTypeComis, 0, 0, val)
                        Item.Name(1) = val

                        ' InsertRow puts the new item row at the entry row's index and pushes the
                        ' entry row down one. The entry row is then rebuilt at ActivRow + 1.
                        .InsertRow(ActivRow, 1)
                        Dim ver As Integer = myIGA.ComponentVertLenght(iCompCode, iTypeComis)

                        For i As Integer = 1 To ver
                            CreateItemRange(ActivRow, i, Item)
                        Next

                        ActivRow += 1
                        For i As Integer = 1 To ver
                            CreateEmptyItemRange(ActivRow, iCompCode, Type_Comis, i)
                        Next
                    End If

                Else
                    'Кафедра
                    Dim cmbIndex As Integer = .ComboBox(e.Col)?.SelectedIndex
                    ' selKaf is the typed or chosen department number. KafID is read from the id
                    ' combo at the index selected in the number combo, and stays 0 when nothing is
                    ' selected.
                    Dim selKaf As Integer = .Cell(e.Row, e.Col).IntegerValue
                    Dim KafID As Integer = 0
                    If cmbIndex <> -1 Then
                        KafID = Val(.ComboBox(e.Col + 1)?.Items(cmbIndex))
                    End If
                    ' The hidden id column mirrors the chosen department.
                    .Cell(e.Row, e.Col + 1).Text = KafID

                    If selKaf > 0 Then
                        'добавить в БД и создать строку в гриде!
                        Dim Item As CIgaBaseItem = myIGA.NewComponentItem(rd)
                        Dim valName As String = ""
                        'Автоматический вид работы
                        If iCompCode = 57 Or iCompCode = 61 Then
                            ' Components 57 and 61 name a new item with the previous row's number
                            ' plus one, so 3 above gives 4. The number is written on the entry row
                            ' before the insert.
                            Dim n As Integer = 0
                            n = .Cell(ActivRow - 1, ClName).IntegerValue
                            .Cell(ActivRow, ClName).Text = n + 1
                            valName = .Cell(ActivRow, ClName).Text
                        End If

                        Item(iCurCol) = myIGA.AddNewComponentItemInDB(iCompCode, iTypeComis, iCurCol, KafID, valName)
                        If KafID <> 0 Then Item(iCurCol).КодКафедры = KafID
                        ' A new item takes block iCurCol's student count from the item returned by
                        ' GetActivManItem, except for component 59.
                        Dim itemFirstComis As CIgaBaseItem = myIGA.GetActivManItem(iTypeComis)
                        If itemFirstComis IsNot Nothing And iCompCode <> 59 Then
                            If Item.Stud(iCurCol) <> itemFirstComis.Stud(iCurCol) Then
                                Item.Stud(iCurCol) = itemFirstComis.Stud(iCurCol)
                            End If
                        End If

                        .InsertRow(ActivRow, 1)
                        Dim ver As Integer = myIGA.ComponentVertLenght(iCompCode, iTypeComis)

                        For rang As Integer = 1 To ver
                            CreateItemRange(ActivRow, rang, Item)
                        Next

                        ActivRow += 1
                        ' The auto-number written before the insert moved down with the entry row;
                        ' clearing it keeps the rebuilt entry row blank.
                        .Cell(ActivRow, ClName).Text = ""
                        For rang As Integer = 1 To ver
                            CreateEmptyItemRange(ActivRow, iCompCode, Type_Comis, rang)
                        Next

                        .Column(e.Col).AutoFit()
                    Else
                        ' A non-positive value is rejected only if something was typed; an empty
                        ' cell is left as it is.
                        If .Cell(e.Row, e.Col).Text <> "" Then
                            MsgBox("Код кафедры должен быть целым положительным числом!", MsgBoxStyle.Critical, "Ошибка данных")
                            .Cell(e.Row, e.Col).Text = ""
                        End If
                    End If
                End If
            ElseIf iItemCode > 0 Then   'строка, заполненная данными (есть в БД)
                Dim Item As CIgaBaseItem = myIGA.GetItem(iTypeComis, iCompCode, iItemCode)

                ' Renaming an existing item is handled only for component 55. An empty name offers
                ' to delete the item.
                If e.Col = ClName And iCompCode = 55 Then
                    'Новый вид работы
                    Dim val As String = Trim(.Cell(e.Row, e.Col).Text)

                    If val <> "" Then    'Ввели что-то отличное от пусто
                        Item.Name(iCurCol) = val
                        .Cell(e.Row, e.Col).Text = Item.Name(iCurCol)
                        .Row(e.Row).AutoFit()
                    Else
                        If MsgBox("Наименование не может быть пустой строкой! Строка будет удалена, продолжить?", _
                                      MsgBoxStyle.YesNo, "Предупреждение") = MsgBoxResult.Yes Then

                            myIGA.RemoveRowFromDB(Item(iCurCol)) : myIGA.RemoveItem(iTypeComis, iCompCode, iItemCode)
                            .Row(e.Row).Delete()
                            ' rd cannot be Nothing here, because the guard above exits when
                            ' GetParent returns it. When no undeleted ПланыРазбиения row still
                            ' points at rd, the now empty ПланыНовыеЧасы parent is deleted too.
                            If myIGA.ParentRUP.PlanDS.ПланыРазбиения.Where(Function(r) r.RowState <> DataRowState.Deleted AndAlso r.КодПланыНовыеЧасы = rd.Код).Select(Function(r) r.Код).Count = 0 AndAlso rd IsNot Nothing Then
                                rd.Delete()
                            End If
                        Else
                            .Cell(e.Row, e.Col).Text = Item.Name(iCurCol) : .Row(e.Row).AutoFit()
                        End If
                    End If
                End If

                Select Case iCol
                    Case ClnKaf
                        'Только в этом кейсе

                        Dim cmbIndex As Integer = .ComboBox(e.Col).SelectedIndex
                        ' Val gives 0 for text that does not start with a number and the leading
                        ' number otherwise ("12a" gives 12). A zero with non-empty text is how the
                        ' second branch detects an invalid entry.
                        Dim KafCode As Integer = Val(.Cell(e.Row, e.Col).Text)
                        Dim KafID As Integer = 0

                        If cmbIndex <> -1 Then
                            KafID = Val(.ComboBox(e.Col + 1).Items(cmbIndex))
                        End If
                        .Cell(e.Row, e.Col + 1).Text = KafID

                        If KafCode = 0 And .Cell(e.Row, e.Col).Text = "" Then   'Если пустой и выделять не стали
                            ' For these components the department is mandatory, so clearing it
                            ' offers to delete the whole item. Declining restores the old values
                            ' from Item.
                            If iCompCode = 55 Or iCompCode = 52 Or iCompCode = 53 Or iCompCode = 54 Or iCompCode = 60 Then
                                If MsgBox("Код кафедры не может быть нулевым! Строка будет удалена, продолжить?", _
                                          MsgBoxStyle.YesNo, "Предупреждение") = MsgBoxResult.Yes Then

                                    myIGA.RemoveRowFromDB(Item(iCurCol)) : myIGA.RemoveItem(iTypeComis, iCompCode, iItemCode)
                                    .Row(e.Row).Delete()
                                Else
                                    FillDataItemRange(e.Row, iCurCol, Item)
                                    FillDataRow(iCurCol, Item)
                                End If

                                If myIGA.ParentRUP.PlanDS.ПланыРазбиения.Where(Function(r) r.RowState <> DataRowState.Deleted AndAlso r.КодПланыНовыеЧасы = rd.Код).Select(Function(r) r.Код).Count = 0 AndAlso rd IsNot Nothing Then
                                    rd.Delete()
                                End If
                            Else
                                'Необязательная кафедра
                                Dim onlyIt As Boolean = True
                                ' onlyIt stays True when no other block of the item has a split
                                ' row. Removing this block's row then leaves an empty item, so the
                                ' item and its grid row go and the grid is rebuilt.
                                For i As Integer = 1 To Item.Len
                                    If i <> iCurCol And Item(i) IsNot Nothing Then
                                        onlyIt = False
                                        Exit For
                                    End If
                                Next
                                'Если удаляем последнюю не пустую колонку - удаляем строку, в противном случае - чистим код кафедры
                                If MsgBox("Код кафедры не может быть нулевым! " & If(onlyIt, "Строка будет удалена. ", "Информация будет очищена.") & "Продолжить?", _
                                              MsgBoxStyle.YesNo, "Предупреждение") = MsgBoxResult.Yes Then
                                    myIGA.RemoveRowFromDB(Item(iCurCol))
                                    If onlyIt Then
                                        myIGA.RemoveItem(iTypeComis, iCompCode, iItemCode) : .Row(e.Row).Delete()
                                        ' The rebuild runs inside this handler's bracket, so its
                                        ' own RemoveHandler_Grid call gets an empty token and
                                        ' leaves the reattaching to the handler.
                                        Me.FillData(False)
                                    Else
                                        FillDataItemRange(e.Row, iCurCol, Item)
                                        FillDataRow(iCurCol, Item)
                                    End If
                                    If myIGA.ParentRUP.PlanDS.ПланыРазбиения.Where(Function(r) r.RowState <> DataRowState.Deleted AndAlso r.КодПланыНовыеЧасы = rd.Код).Select(Function(r) r.Код).Count = 0 AndAlso rd IsNot Nothing Then
                                        rd.Delete()
                                    End If
                                Else
                                    FillDataItemRange(e.Row, iCurCol, Item)
                                    FillDataRow(iCurCol, Item)
                                End If
                            End If
                        ElseIf KafCode = 0 And .Cell(e.Row, e.Col).Text <> "" Then  'Мы ввели какую то хрень вместо номера кафедры 
                            MsgBox("Код кафедры должен быть целым положительным числом!", MsgBoxStyle.Critical, "Ошибка данных")
                            FillDataItemRange(e.Row, iCurCol, Item)
                            FillDataRow(iCurCol, Item)
                        Else
                            ' A valid department: the block gets a split row if it had none, takes
                            ' the department id, and its student count is aligned with the first
                            ' commission item as for new items.
                            If Item(iCurCol) Is Nothing Then    'Если раньше уже не было инф. о кафедре - добавляем в БД
                                Item(iCurCol) = myIGA.AddNewComponentItemInDB(iCompCode, iTypeComis, iCurCol, KafID, "")
                            End If

                            If KafID <> 0 Then Item(iCurCol).КодКафедры = KafID

                            Dim itemFirstComis As CIgaBaseItem = myIGA.GetActivManItem(iTypeComis)
                            If itemFirstComis IsNot Nothing AndAlso iCompCode <> 59 AndAlso Item.Stud(iCurCol) <> itemFirstComis.Stud(iCurCol) Then
                                Item.Stud(iCurCol) = itemFirstComis.Stud(iCurCol)
                            End If
                            FillDataItemRange(e.Row, iCurCol, Item) 'Если уже есть инф. о кафедре - просто обновляем
                            FillDataRow(iCurCol, Item)
                        End If

                        .Column(e.Col).AutoFit()

                    ' Semester edits change nothing.
                    Case ClnSem

                    Case ClnStud
                        ' A student or hour edit creates the block's split row on demand, without
                        ' a department, before storing the value.
                        Dim iStud As Integer = .Cell(e.Row, e.Col).IntegerValue

                        If Item(iCurCol) Is Nothing Then    'Если раньше уже небыло инф. о колич.
                            Item(iCurCol) = myIGA.AddNewComponentItemInDB(iCompCode, iTypeComis, iCurCol, 0, "")
                        End If
                        Item(iCurCol).КоличествоСтудентов = iStud
                        FillDataItemRange(e.Row, iCurCol, Item)
                        FillDataRow(iCurCol, Item)

                    Case ClnHours
                        Dim iHourStud As Single = .Cell(e.Row, e.Col).SingleValue

                        If Item(iCurCol) Is Nothing Then    'Если раньше уже небыло инф. о часах на студ.
                            Item(iCurCol) = myIGA.AddNewComponentItemInDB(iCompCode, iTypeComis, iCurCol, 0, "")
                        End If
                        Item(iCurCol).НормативНаСтуд = iHourStud
                        FillDataItemRange(e.Row, iCurCol, Item)
                        FillDataRow(iCurCol, Item)
                End Select
            ElseIf iCompCode = 41 And iCol = ClnStud Then
                Dim iStud As Integer = .Cell(e.Row, e.Col).IntegerValue
                myIGA.NewComisStud(Type_Comis, iCurCol, iStud)
                Me.FillData(False)
            ElseIf iCompCode = 51 And iCol = ClnKaf Then
                Dim val As String = .Cell(e.Row, e.Col).Text
                ' Note text is stored per commission, taking the commission number from the
                ' column.
                myIGA.NewComisComment(Type_Comis, iCurCol, val)
                .Row(e.Row).AutoFit() : .Row(e.Row).Height += 3
            ElseIf iCompCode = 61 And iCol = ClnKaf Then
                Dim val As Boolean = .Cell(e.Row, e.Col).BooleanValue
                ' The checkbox value is stored for this commission only.
                myIGA.SetComisNagrParam(Type_Comis, iCurCol, val)
            End If

            Me.AddHandler_Grid(s)
        End With
    End Sub

    '''' <summary> Добавление обработчика
    '''' </summary>
    Public Sub AddHandler_Grid(ByVal sGUID As String)
        ' Only the caller holding the current token reattaches: a matching sGUID turns redraw back
        ' on, repaints, rehooks fGrid_CellChange and clears the token. Nested callers pass an
        ' empty string, which never matches while a token is held.
        If Upd_GUID = sGUID Then
            fGrid.AutoRedraw = True : fGrid.Refresh()
            AddHandler fGrid.CellChange, AddressOf fGrid_CellChange
            Upd_GUID = ""
        End If
    End Sub

    '''' <summary> Удаление обработчика
    '''' </summary>
    Public Function RemoveHandler_Grid() As String
        ' The first caller gets a fresh GUID, and the handler is detached and redraw suspended.
        ' While that token is held, every further call returns an empty string and changes
        ' nothing.
        If Upd_GUID = "" Then
            RemoveHandler fGrid.CellChange, AddressOf fGrid_CellChange
            fGrid.AutoRedraw = False
            Upd_GUID = System.Guid.NewGuid.ToString()
            RemoveHandler_Grid = Upd_GUID
        Else
            RemoveHandler_Grid = ""
        End If
    End Function

#End Region

    ''' <summary>
    ''' Prints, previews or exports the grid: CopyT 1 writes Excel, 2 writes PDF, and otherwise
    ''' flagPreview chooses between preview and direct print. Entry rows are hidden for the output
    ''' and shown again in Finally, so the grid returns to edit state even if the output step
    ''' throws.
    ''' </summary>
    Public Sub Print(Optional flagPreview As Boolean = True, Optional CopyT As Integer = 0, Optional fileSheetName As String = "")
        With fGrid
            Dim s As String = RemoveHandler_Grid()
            Try

            .Range(0, 0, 0, .Cols - 1).Borders(EdgeEnum.Top) = LineStyleEnum.Thin

            For i As Integer = 0 To .Rows - 1
                If .Cell(i, ClItemCode).IntegerValue = -1 Then
                    .Row(i).Visible = False
                End If
            Next

            Dim Prefix As String = ""
            ' The header prefix depends on EduForm and commission type; any other EduForm leaves
            ' it empty.
            Select Case myIGA.ParentRUP.EduForm
                Case 2
                    If Type_Comis = 1 Then
                        Prefix = "Выпускная квалификационна работа"
                    Else
                        Prefix = "Государственный экзамен по направлению"
                    End If
                Case 3
                    If Type_Comis = 1 Then
                        Prefix = "Подготовка и защита магистерской диссертации"
                    Else
                        Prefix = "Государственный экзамен по направлению"
                    End If
                Case 1
                    If Type_Comis = 1 Then
                        Prefix = "Диплом"
                    Else
                        Prefix = "Итоговый междисц. экзамен по специальности"
                    End If
            End Select


            ' Defaults apply until a preview has stored a page setup in PS.
            If PS Is Nothing Then
                With .PageSetup
                    .LeftHeaderFont = New System.Drawing.Font("Arial", 9)
                    .Landscape = True
                    .PrintGridLines = False
                    .PrintFixedRow = True
                    .PrintFixedColumn = True
                    .BlackAndWhite = True

                    .TopMargin = 1.1
                    .BottomMargin = 1.0
                    .LeftMargin = 1.0
                    .RightMargin = 1.0
                    .HeaderMargin = 0.65
                    .FooterMargin = 0.65
                    .Zoom = 85
                End With
            Else
                Main.CopyPropObj(PS, .PageSetup)
            End If

            .PageSetup.LeftHeader = Prefix & "     " & myIGA.ParentRUP.RUPInfoForPrint(False, True)

            'Скрываем колонтитулы
            If myIGA.ParentRUP.Settings.Print.HideHeaderFooter Then
                .PageSetup.LeftHeader = ""
                .PageSetup.CenterHeader = ""
                .PageSetup.RightHeader = ""
                .PageSetup.LeftFooter = ""
                .PageSetup.CenterFooter = ""
                .PageSetup.RightFooter = ""
            End If

            If CopyT = 1 Then   'Excel
                .ExportToExcel(Main.CorPath(fileSheetName), True, True)
            ElseIf CopyT = 2 Then   'PDF
                .ExportToPDF(Main.CorPath(fileSheetName))
            ElseIf flagPreview Then 'Просмотр
                .PrintPreview(True, True, True, 100, 0, 0, 0, 0)
                ' Only a preview stores the page setup, so settings changed in the preview carry
                ' into later prints and exports.
                PS = .PageSetup
            Else
                .Print()
            End If

            Finally
            For i As Integer = 0 To .Rows - 1
                ' Entry rows come back, except those of components 56 and 58 that already have an
                ' active item, matching the rule in CreateEmptyItemRange.
                If .Cell(i, ClItemCode).IntegerValue = -1 AndAlso Not ((.Cell(i, ClComponentCode).IntegerValue = 56 Or .Cell(i, ClComponentCode).IntegerValue = 58) AndAlso myIGA.GetCountActivItem(.Cell(i, ClTypeComis).IntegerValue, .Cell(i, ClComponentCode).IntegerValue) >= 1) Then
                    .Row(i).Visible = True
                End If
            Next

            Me.AddHandler_Grid(s)
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Scans from row 2 for the first row whose hidden component code is cCode, and returns 0 if
    ''' there is none. Caption rows carry no code, so the match is the component's first item row or
    ''' its entry row.
    ''' </summary>
    Private ReadOnly Property FirstRowOfComponent(ByVal cCode As Integer) As Integer
        'Выдает первую ячейку строк соответствующего кода работы
        Get
            For i As Integer = 2 To fGrid.Rows - 1
                If fGrid.Cell(i, ClComponentCode).IntegerValue = cCode Then
                    Return i
                End If
            Next

            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Searches item codes from the component's first row to the end of the grid; 0 means not
    ''' found. When FirstRowOfComponent returns 0, the scan starts at row 0.
    ''' </summary>
    Private ReadOnly Property GetItemRow(ByVal Item As CIgaBaseItem) As Integer
        'Выдает первую ячейку первой строки соответствующего элемента
        Get
            Dim StartRange As Integer = Me.FirstRowOfComponent(Item.Parent.КодВидаРаботы)

            For R As Integer = StartRange To fGrid.Rows - 1
                If fGrid.Cell(R, ClItemCode).IntegerValue = Item.Code Then
                    Return R
                End If
            Next

            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Writes 0 as an empty cell so unset values stay blank. Other values, including fractions such
    ''' as 2.5 hours, are written in full.
    ''' </summary>
    Public Sub SetIntValueInCell(ByVal cell As Cell, ByVal iVal As Single)
        cell.Text = If(iVal <> 0, iVal, "")
    End Sub

    ''' <summary>
    ''' Number of commission blocks for this instance's type, as held by CDiplom.
    ''' </summary>
    Private ReadOnly Property ComisCount As Integer
        Get
            Return myIGA.ComisCount(Type_Comis)
        End Get
    End Property

    ''' <summary>
    ''' Трудоемкость = НормативНаСтуд × КоличествоСтудентов, each read through
    ''' Main.GetValueIsDBNull. For example, 0.5 hours for 12 students stores 6.
    ''' </summary>
    Private Sub CalculateTrud(ByVal row As dsSOLBEFEN.ПланыРазбиенияRow)
        Dim value As Single = Main.GetValueIsDBNull(row("НормативНаСтуд")) * Main.GetValueIsDBNull(row("КоличествоСтудентов"))
        row("Трудоемкость") = value
    End Sub

End Class
