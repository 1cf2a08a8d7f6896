' Sends the pivot grid to the printer, a print preview, an Excel file or a readable PDF, then
' rebuilds the on-screen column layout. Print detaches the grid's handlers and calls
' CountVisCourse, which hides the columns of courses without data and returns how many remain.
' That count picks the zoom, and the handlers are reattached only after output and relayout. A
' failure triggers FillData and one retry. Shared mouse and key handlers recalculate the selection
' sum, and the enums hold row codes and column offsets for the grid layout.
Option Strict Off
Option Explicit On
Imports FlexCell
Imports UPVODLL.CRUP
Imports UPVODLL.CPlan
Imports System.Windows.Forms

Partial Public Class CGDPivotTbl

    ' ##############################################################################################################################################
    Public Sub Print(Optional ByVal flagPreview As Boolean = True, Optional ByVal CopyT As Integer = 0, Optional ByVal fileSheetName As String = "")
        'CopyT - 0 - to printer; 1 - to excel; 2 - to readablePDF
        Dim i As Integer
        ' Holds what RemoveHandler_Grid returns so AddHandler_Grid can restore it. The Catch never
        ' rethrows, so that restore is reached on success and on failure alike.
        Dim invoker As String
        ' Number of courses left visible after CountVisCourse; only the zoom choice uses it.
        Dim cn As Integer

        invoker = RemoveHandler_Grid()

        ' Runs at most twice: i is 0 on the first pass and 1 after the retry, and every other path
        ' ends with Exit Do.
        Do
            Try 'Если с первого раза не напечатает, то форсированно заполняем таблицу и пробуем ещё раз. Если не получается то все таки сообщим об ошибке
                Dim fGrid As FlexCell.Grid = Me.fGrid

                ' Stays True until the notes are refilled after output. On a failed first attempt
                ' it stays set through the retry.
                flagPrinting = True
                ' Must run before page setup because it both hides empty course columns and yields
                ' the count that drives the zoom.
                cn = CountVisCourse()

                ' The notes are filled here with the Svod_WithNote setting and refilled with True
                ' after output, so the on-screen grid always ends with them included.
                CreateAndFillNote(True, myRUP.Settings.Print.Svod_WithNote) 'заполняем ПРОЧИМ
                CreateAndFillNoteBase(True, myRUP.Settings.Print.Svod_WithNote) 'заполняем Базовая часть
                CreateAndFillNoteKont(True, myRUP.Settings.Print.Svod_WithNote) 'заполняем Контингент
                With fGrid
                    ' PS is empty until a preview has run. Until then defaults apply, and
                    ' afterwards the page setup kept from the preview is reused.
                    If PS Is Nothing Then
                        With .PageSetup
                            .LeftHeaderFont = New Font("Arial", 9)
                            .Landscape = True
                            .PrintGridLines = False
                            .PrintFixedRow = True
                            .BlackAndWhite = True
                            .TopMargin = 1.1 'иначе шапка перекрывается с первой строкой
                            .BottomMargin = 1.0
                            .LeftMargin = 1.0
                            .RightMargin = 1.0
                            .HeaderMargin = 0.65 'чтобы шапка была в пределах листа а не за ними
                            ' Fewer visible courses allow a larger zoom. For example, 6 courses
                            ' give 72, and 4 courses give 90, or 83 when not asZaochF and
                            ' VisiblePrPrepPercent is on.
                            Select Case cn
                                Case 7
                                    .Zoom = 65
                                Case 6
                                    .Zoom = 72
                                Case 5
                                    .Zoom = 80
                                Case Else
                                    .Zoom = 90
                                    If Not myRUP.asZaochF AndAlso myRUP.Settings.VisiblePrPrepPercent Then .Zoom = 83
                            End Select
                        End With
                    Else
                        CopyPropObj(PS, .PageSetup)
                        'так как в настройках данных по умолчанию Zoom=100, то подгоняем здесь под колонки
                        If cn < 5 AndAlso Not myRUP.asZaochF Then
                            .PageSetup.Zoom = 90
                            If myRUP.Settings.VisiblePrPrepPercent Then .PageSetup.Zoom = 83
                        End If
                    End If
                    .PageSetup.LeftHeader = "СВОДНЫЕ ДАННЫЕ    " & myRUP.RUPInfoForPrint(False, True)
                    ' The header text is built first and cleared here, so HideHeaderFooter wins
                    ' over it.
                    If myRUP.Settings.Print.HideHeaderFooter Then
                        .PageSetup.LeftHeader = ""
                        .PageSetup.CenterHeader = ""
                        .PageSetup.RightHeader = ""
                        .PageSetup.LeftFooter = ""
                        .PageSetup.CenterFooter = ""
                        .PageSetup.RightFooter = ""
                    End If
                    ' flagPreview matters only when CopyT is neither 1 nor 2, and any other CopyT
                    ' goes to the printer.
                    If CopyT = 1 Then
                        .ExportToExcel(CorPath(fileSheetName), True, True)
                    ElseIf CopyT = 2 Then
                        ExportGridToReadablePDF(fGrid, fileSheetName)
                    ElseIf flagPreview Then
                        .PrintPreview(True, True, True, 100, 0, 0, 0, 0)
                        ' Only a preview saves PS, so adjustments made in the preview dialog carry
                        ' over to later prints.
                        PS = .PageSetup
                    Else
                        .Print()
                    End If

                    ' After output the grid is re-laid-out for screen. Columns hidden by
                    ' CountVisCourse come back visible here.
                    If Not ((myRUP.EduAsp Or myRUP.EduOrd Or myRUP.EduInt) And myRUP.OST < 3.5) Then
                        ' Shows every column from the first course on, then hides every third one
                        ' from the second. If FirstCColToC3(1) were 22, columns 23, 26, 29 and so
                        ' on would be hidden.
                        For col = FirstCColToC3(1) To .Cols - 1
                            fGrid.Column(col).Visible = True
                        Next
                        For col = FirstCColToC3(1) + 1 To .Cols - 1 Step 3
                            fGrid.Column(col).Visible = False
                        Next

                        Dim col0 As Integer
                        ' For each course, its first two columns are shown and the third hidden.
                        ' Each semester's header rows 1 to 3 are merged and captioned with the
                        ' running semester number. For example, course 2 with CountI = 2 and sem =
                        ' 1 gives 3.
                        For kurs = 1 To myPlan.CountC
                            col0 = FirstCColToC3(kurs) 'первая колонка очередного курса
                            .Column(col0 + 0).Visible = True
                            .Column(col0 + 1).Visible = True
                            .Column(col0 + 2).Visible = False
                            Dim col1, col2 As Integer
                            For sem = 1 To myPlan.CountI
                                col1 = FirstIColToC3(kurs, sem)
                                col2 = LastIColToC3(kurs, sem)
                                .Range(1, col1, 3, col2).Merge()
                                .Cell(1, col1).Text = "Сем " & GetStrImestrNum((kurs - 1) * myPlan.CountI + sem)
                                .Column(col1 + 0).Visible = True 'колонка ЗЕТ
                                .Column(col1 + 1).Visible = False 'колонка часы
                            Next
                            ' With one semester per course, the course's hours column duplicates
                            ' that semester, so it is hidden.
                            If myPlan.CountI = 1 Then .Column(col0 + 1).Visible = False ' одна колонка - скрываем часы
                        Next
                    Else
                        Dim colKurs As Integer
                        For kurs = 1 To myPlan.CountC
                            ' Fixed layout of three columns per course starting at 15: course 1
                            ' uses 15 to 17 and course 2 uses 18 to 20. This matches the Else
                            ' branch of CountVisCourse.
                            colKurs = 3 * 5 + (kurs - 1) * 3
                            .Column(colKurs + 0).Visible = True
                            .Column(colKurs + 1).Visible = True
                            .Column(colKurs + 2).Visible = True
                        Next
                    End If

                    CreateAndFillNote(True, True) 'заполняем ПРОЧИМ
                    CreateAndFillNoteBase(True, True) 'заполняем Базовая часть
                    CreateAndFillNoteKont(True, True) 'заполняем Контингент
                    flagPrinting = False
                End With
            Catch exc As Exception
                ' The first failure refills the grid and loops back. The second shows the message
                ' and resets flagPrinting.
                If i = 0 Then
                    FillData() : i += 1
                    Continue Do
                End If
                MsgBox("Не удалось напечатать Свод", MsgBoxStyle.Exclamation, "Ошибка печати")
                flagPrinting = False
            End Try
            Exit Do
        Loop

        AddHandler_Grid(invoker)
    End Sub
    ' *************************************************************************************
    Private Function CountVisCourse() As Integer
        'количество считаем видимых курсов чтобы пересчитать размеры шрифта
        '+ очистка неиспользуемых в ПЛАНЕ курсов

        Dim res As Integer
        res = 0
        ' With OST below 3 no columns are hidden and 0 is returned, which makes Print use the Case
        ' Else zoom.
        If myPlan.OST < 3 Then Return res


        Dim first, last As Integer
        For kurs = 1 To myPlan.CountC
            ' Uses the same column ranges as the layout code in Print: computed ranges normally,
            ' or the fixed 15 + 3 per course block for these education kinds when OST is 3.
            If Not ((myPlan.RUP.EduAsp Or myPlan.RUP.EduInt Or myPlan.RUP.EduOrd) And myRUP.OST = 3) Then
                first = FirstCColToC3(kurs)
                last = LastCColToC3(kurs)
            Else
                first = 15 + (kurs - 1) * 3
                last = 15 + kurs * 3 - 1
            End If
            Dim flag As Boolean
            flag = False

            'для каждой строки начиная с 4-й
            For r = 4 To fGrid.Rows - 1
                'проверяем все колонки курса
                For c1 = first To last
                    ' A course counts as used if any cell from row 4 down in its columns is
                    ' non-empty and does not start with "-".
                    If fGrid.Cell(r, c1).Text <> "" AndAlso fGrid.Cell(r, c1).Text.Substring(0, 1) <> "-" Then
                        flag = True : Exit For
                    End If
                Next
            Next
            ' Hiding lasts only for the output, because Print makes these columns visible again
            ' afterwards.
            If flag = False Then
                For c1 = first To last
                    fGrid.Column(c1).Visible = False
                Next
            Else
                res += 1
            End If
        Next
        Return res
    End Function
    ' *************************************************************************************
    Public Sub SetIntValueInCell(ByVal cell As FlexCell.Cell, ByVal iVal As Integer)
        ' Zero is written as an empty cell rather than "0"; SetSngValueInCell below does the same
        ' for Single values.
        cell.Text = If(iVal <> 0, iVal.ToString(), "")
    End Sub
    Public Sub SetSngValueInCell(ByVal cell As FlexCell.Cell, ByVal iVal As Single)
        cell.Text = If(iVal <> 0.0F, iVal.ToString(), "")
    End Sub
    '#######################################################################################

#Region "Events Grid"
    ' Shared, on the grid that raised the event: the plan-course grid (CGDPlanCourse) is handed to them too.

    Friend Shared Sub fGrid_MouseMove(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fGrid.MouseMove
        ' While dragging with the left button the sum is recomputed on every move. Up, down and
        ' key presses recompute it unconditionally.
        If e.Button = MouseButtons.Left Then
            Main.CalculateSummSel(Sender)
        End If
    End Sub
    Friend Shared Sub fGrid_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fGrid.MouseUp
        Main.CalculateSummSel(Sender)
    End Sub
    Friend Shared Sub fGrid_MouseDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fGrid.MouseDown
        Main.CalculateSummSel(Sender)
    End Sub
    Friend Shared Sub fGrid_KeyPress(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles fGrid.KeyPress
        Main.CalculateSummSel(Sender)
    End Sub

#End Region

    Public Enum CodeRow As Integer
        None = -1
        MainRowBaseDisc = 1
        TopBlockRow = 6
        MainRowBlock = 7
        ElectBlockName = 2
        ElectDisc = 3
        AltDisc = 4
        MainRowSubDisc = 5
    End Enum

    ''' <summary>
    ''' Members 0 to 3 next to nColForCourse = 4 suggest positions within a four-column course
    ''' block; no code shown here uses them.
    ''' </summary>
    Public Enum ColsC2 As Integer
        nColForCourse = 4
        nCW = 1
        nCH = 2
        nCI = 3
        nDiv = 0
    End Enum

    ''' <summary>
    ''' Members 0 to 21 are fixed columns and FirstC = 22 is the first course column. The members
    ''' after it restart at small values and repeat numbers. nColForCourse = 3 matches the step of 3
    ''' used in Print.
    ''' </summary>
    Public Enum ColsC3 As Integer
        Index = 0
        Name = 1
        Code = 2
        Code2 = 3
        Persent1 = 4
        Persent2 = 5
        Persent3 = 6
        ZETmin = 7
        ZETmax = 8
        VarMaxBase = 9
        VarMaxVar = 10
        ZET_TotalItog = 11
        ZET_Fact = 12
        ZET_Perezachteno = 13
        Hours = 14
        MinAud = 15
        VarAudBase = 16
        VarAudVar = 17
        AudN_TotalItog = 18
        AudN_Fact = 19
        AudN_Perezachteno = 20
        ET_Fact = 21
        FirstC = 22
        nColForCourse = 3
        nCZET = 1
        nCH = 2
        nCIfirst = 3
        nDiv = 0
        nIcount = 2
        nIZet = 0
        nIH = 1
    End Enum

    ''' <summary>
    ''' First = 4 matches the row where CountVisCourse starts scanning data, below header rows 0 to
    ''' 3.
    ''' </summary>
    Public Enum RowsC As Integer
        R1 = 0
        R2 = 1
        R3 = 2
        RLast = 3
        First = 4
    End Enum

End Class
