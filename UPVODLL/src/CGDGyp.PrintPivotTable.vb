' Builds a printable "Сводные данные" block in fGridPrint below its existing rows, and also paints
' the header cells of fGrid when that grid raises OwnerDrawCell. PrintGrid_PivotTable works in
' stages. It detaches the grid's handlers, then fixes the row layout from the current row count
' and the symbol collection. It writes one name row per activity symbol, plus any extra rows, and
' one "в том числе ДО" row per symbol. It then chooses which courses to print and copies each
' course's texts from fGridPivotTbl into pairs of merged columns. It ends with an "Итого" pair,
' hides rows by the print settings, and reattaches the handlers. The fields RwPT_TFirst,
' RwPT_TLast and countFillC are written during this run and read later in the same run. The source
' rows RwPT_First, RwPT_Itogo, RwPT_Stud1 and the rest, and the course column helpers, must
' already describe a filled fGridPivotTbl.
Imports FlexCell
Imports System.Drawing

Partial Public Class CGDGyp

#Region "Объявление переременных"

    'для расчетов

    'таблица

#End Region

#Region "Процедуры для Сводки таблицы"
    ''' <summary>
    ''' Every row and column index below is derived from fGridPrint's row count on entry, so calling
    ''' this twice appends a second block further down. The data texts come only from fGridPivotTbl,
    ''' never from the plan data directly.
    ''' </summary>
    Public Sub PrintGrid_PivotTable()

        Dim hGrid As String
        ' The string returned here is what AddHandler_Grid receives at the end, so it must be kept
        ' for the whole run.
        hGrid = Me.RemoveHandler_Grid(Me.fGridPrint)

        Dim fGrid_PivotTable As FlexCell.Grid
        fGrid_PivotTable = Me.fGridPrint

        'начало области таблицы
        Dim RowsC_ArrowsDay As Integer 'строка с названием таблицы
        Dim RowsC_TitlSvodsdenie As Integer 'строка с названием курсов
        Dim RowsC_LinePeriod As Integer 'строка периодов

        ' The block starts at the current row count plus the header size minus one. Example: 50
        ' rows and header size 3 give title row 52, course-title row 53, period row 54 and first
        ' activity row 55.
        RowsC_ArrowsDay = fGrid_PivotTable.Rows + Me.RowsC_PrintPivotTHeaderSize - 1
        RowsC_TitlSvodsdenie = fGrid_PivotTable.Rows + Me.RowsC_PrintPivotTHeaderSize + 1 - 1

        RowsC_LinePeriod = RowsC_TitlSvodsdenie + 1

        'номера строк и столбцов 
        '-----------------------------
        Dim ColC_Period As Integer
        ColC_Period = 1

        Dim ColC_Period2 As Integer
        ColC_Period2 = 2

        Dim LastCol As Integer
        ' Columns 1 to LastCol - 1 hold the labels, and course data starts at column LastCol.
        ' Example: CountI = 2 gives label columns 1..14 and data from column 15.
        LastCol = If(Me.CountI = 1, 30, 15) 'последний столбец в расчетах

        'номера строк Сводки
        Dim RowsC_LineFirst As Integer 'первая строка видов деятельности
        Dim RowsC_DlitelnostUchebnogoGoda As Integer 'строка "ПРОДОЛЖИТЕЛЬНОСТЬ ОБУЧЕНИЯ"
        Dim RowsC_LineVsego As Integer 'строка "ИТОГО"
        Dim RowsC_LineDlitelnost As Integer 'строка "ПРОДОЛЖИТЕЛЬНОСТЬ"
        Dim RowsC_LineVisokos As Integer 'строка "ВИСОКОСНЫЙ ГОД"
        Dim RowsC_LineStud1 As Integer 'строка "Студентов"
        Dim RowsC_LineStud2 As Integer 'строка "Сдающих канд. Экз"
        Dim RowsC_LineStud3 As Integer 'строка "Соискателей с руков"
        Dim RowsC_LineStud4 As Integer 'строка "Изучающих ФД"
        Dim RowsC_LineGroup As Integer 'строка "Групп"

        RowsC_LineFirst = RowsC_LinePeriod + 1
        ' Reserves two rows per symbol (its name row and its "в том числе ДО" row), four spare
        ' rows, and one more when symbol 12 exists. Example: 10 symbols with symbol 12 present put
        ' this row at RowsC_LineFirst + 25. Reserved rows left unused are hidden after the symbol
        ' loop.
        RowsC_DlitelnostUchebnogoGoda = RowsC_LineFirst + Me.myGYP.SymbolsColl.Count * 2 + 4 + If(Me.myGYP.Symbol(12) Is Nothing, 0, 1)
        RowsC_LineVsego = RowsC_DlitelnostUchebnogoGoda + 1
        RowsC_LineDlitelnost = RowsC_LineVsego + 1
        RowsC_LineVisokos = RowsC_LineDlitelnost + 1

        ' Student and group rows follow the leap-year row in this fixed order. The row count set
        ' below adds one row after them, or seven with flagMELRADEX to hold the note.
        RowsC_LineStud1 = RowsC_LineVisokos + 1
        RowsC_LineStud2 = RowsC_LineVisokos + 2
        RowsC_LineStud3 = RowsC_LineVisokos + 3
        RowsC_LineStud4 = RowsC_LineVisokos + 4
        RowsC_LineGroup = RowsC_LineVisokos + 5

        '----------------------------

        'определение посл строки сводки
        fGrid_PivotTable.Rows = RowsC_LineGroup + If(Me.myGYP.RUP.flagMELRADEX, 7, 1)


        'начальная часть гриды с сводными данными
        '--------------------

        Dim rangFirst As FlexCell.Range
        Dim cellFirst As FlexCell.Cell

        'название Таблицы
        rangFirst = fGrid_PivotTable.Range(RowsC_ArrowsDay, 1, RowsC_ArrowsDay, fGrid_PivotTable.Cols - 1)
        rangFirst.BackColor = Color.White 'раскрашиваем область выделения 
        rangFirst.MergeCells = True

        cellFirst = fGrid_PivotTable.Cell(RowsC_ArrowsDay, 1)
        cellFirst.Text = "Сводные данные"
        cellFirst.FontUnderline = True
        cellFirst.FontName = "Arial"
        cellFirst.FontSize = 13
        cellFirst.Alignment = FlexCell.AlignmentEnum.LeftCenter
        fGrid_PivotTable.Row(RowsC_ArrowsDay).Height = 40

        'строки рассред практик и тип (1.25.)
        '=====================

        Dim str_symName As String = "" 'сокращение для переноса
        Dim count_numLineP As Integer = 0 'счетчик 

        Dim collAddPL As New List(Of Integer)

        Dim RowFirst_Kanikuly As Integer
        Dim RowLast_Kanikuly As Integer

        Dim RowFirst_NDeliv As Integer
        Dim RowLast_NDeliv As Integer


        ' count_numLineP is the running row offset from RowsC_LineFirst. Each symbol except code
        ' 13 adds a name row (symbol in column 1 with its code as Tag, name merged over columns 2
        ' to LastCol - 1). Codes 1, 12 and 3 add their extra rows next. Every symbol then adds one
        ' "в том числе ДО" row.
        For Each mySymbol As CSymbol In Me.myGYP.SymbolsColl
            If mySymbol.Code = 13 Then Continue For
            ' aRow4 is taken before any increment, so it always points at this symbol's own name
            ' row.
            Dim aRow4 As Integer = RowsC_LineFirst + count_numLineP
            ' Rows start hidden when GYP_HideEmptyVD is set. The data-fill loop later reveals each
            ' row that receives non-empty text.
            fGrid_PivotTable.Row(aRow4).Visible = Not Me.myGYP.RUP.Settings.Print.GYP_HideEmptyVD
            '--
            fGrid_PivotTable.Range(aRow4, ColC_Period2, aRow4, LastCol - 1).Merge()
            '
            str_symName = Me.myGYP.GetSpecSymName(mySymbol.Code)
            ' GetSpecSymName returning an empty string means the plain symbol name is printed.
            fGrid_PivotTable.Cell(aRow4, ColC_Period2).Text = If(str_symName = "", mySymbol.Name, str_symName)
            ' This Tag is the symbol's code as text. The rows added for codes 12 and 3, and the
            ' NPD rows, also carry codes in this column.
            fGrid_PivotTable.Cell(aRow4, ColC_Period).Tag = CStr(mySymbol.Code)          'сохраняем код в ячейку!!
            fGrid_PivotTable.Cell(aRow4, ColC_Period).Text = mySymbol.Symbol
            '---------------
            fGrid_PivotTable.Cell(aRow4, ColC_Period2).WrapText = True     'перенос строк
            fGrid_PivotTable.Row(aRow4).AutoFit()    'авторазмер по тексту
            count_numLineP += 1


            If mySymbol.Code = 1 Then

                ' The counter was already incremented, so this is the code-1 name row. When code 1
                ' is the first symbol processed, the counter is 1 and RwPT_TFirst equals
                ' RowsC_LineFirst, so the sub-rows below land at RowsC_LineFirst + 1, + 2, and so
                ' on.
                Me.RwPT_TFirst = RowsC_LineFirst + count_numLineP - 1

                If Me.myGYP.Symbol(4) IsNot Nothing Then
                    ' Each optional sub-row gets a literal text in ClPT_Name. Its Tag (24, 26, 25,
                    ' 27 or 44) is what the practice-row loop after the symbol loop reads to
                    ' decide visibility.
                    fGrid_PivotTable.Cell(Me.RwPT_TFirst + count_numLineP, Me.ClPT_Name).Text = "tdpY---"
                    fGrid_PivotTable.Cell(Me.RwPT_TFirst + count_numLineP, Me.ClPT_Name).Tag = CStr(24) 'сохраняем код в ячейку!!                    
                    count_numLineP += 1
                End If

                If Me.myGYP.Symbol(18) IsNot Nothing Then
                    fGrid_PivotTable.Cell(Me.RwPT_TFirst + count_numLineP, Me.ClPT_Name).Text = "tdp--N-"
                    fGrid_PivotTable.Cell(Me.RwPT_TFirst + count_numLineP, Me.ClPT_Name).Tag = CStr(26) 'сохраняем код в ячейку!!                    
                    count_numLineP += 1
                End If

                If Me.myGYP.Symbol(5) IsNot Nothing Then
                    fGrid_PivotTable.Cell(Me.RwPT_TFirst + count_numLineP, Me.ClPT_Name).Text = "tdp-P--"
                    fGrid_PivotTable.Cell(Me.RwPT_TFirst + count_numLineP, Me.ClPT_Name).Tag = CStr(25) 'сохраняем код в ячейку!!                    
                    count_numLineP += 1
                End If

                If Me.myGYP.Symbol(45) IsNot Nothing Then
                    fGrid_PivotTable.Cell(Me.RwPT_TFirst + count_numLineP, Me.ClPT_Name).Text = "tdp---R"
                    fGrid_PivotTable.Cell(Me.RwPT_TFirst + count_numLineP, Me.ClPT_Name).Tag = CStr(27) 'сохраняем код в ячейку!!                    
                    count_numLineP += 1
                End If

                If Me.myGYP.Symbol(43) IsNot Nothing Then
                    fGrid_PivotTable.Cell(Me.RwPT_TFirst + count_numLineP, Me.ClPT_Name).Text = "tdp--S-"
                    fGrid_PivotTable.Cell(Me.RwPT_TFirst + count_numLineP, Me.ClPT_Name).Tag = CStr(44) 'сохраняем код в ячейку!!                    
                    count_numLineP += 1
                End If

                ' RwPT_TLast is the last sub-row, or RwPT_TFirst itself when none was added.
                ' Example: symbols 4 and 5 present take the counter from 1 to 3, so RwPT_TLast =
                ' RwPT_TFirst + 2.
                Me.RwPT_TLast = Me.RwPT_TFirst + count_numLineP - 1


                ' This NPD row sits after RwPT_TLast, so it stays outside the merged sub-row
                ' range. Its visibility comes only from HasNPDByActivity(1). Recording it in
                ' collAddPL stops the data-fill loop from forcing it visible.
                If (Me.myGYP.RUP.EduSPO_NPO AndAlso Me.myGYP.Symbol(15) IsNot Nothing) Then
                    fGrid_PivotTable.Range(Me.RwPT_TFirst + count_numLineP, ColC_Period2, Me.RwPT_TFirst + count_numLineP, LastCol - 1).Merge()
                    fGrid_PivotTable.Cell(Me.RwPT_TFirst + count_numLineP, ColC_Period2).Text = "включая нерабочие праздничные дни"
                    fGrid_PivotTable.Cell(Me.RwPT_TFirst + count_numLineP, ColC_Period).Tag = CStr(51)
                    fGrid_PivotTable.Cell(Me.RwPT_TFirst + count_numLineP, ColC_Period2).WrapText = True      'перенос строк
                    fGrid_PivotTable.Row(Me.RwPT_TFirst + count_numLineP).AutoFit()   'авторазмер по тексту
                    fGrid_PivotTable.Row(Me.RwPT_TFirst + count_numLineP).Visible = Me.myGYP.HasNPDByActivity(1)

                    collAddPL.Add(Me.RwPT_TFirst + count_numLineP) 'для следующей строки исключение
                    count_numLineP += 1
                End If

                ' Merges the long-name column over the code-1 row and its sub-rows so one label
                ' spans them.
                fGrid_PivotTable.Range(Me.RwPT_TFirst, Me.ClPT_LongName, Me.RwPT_TLast, Me.ClPT_LongName).Merge()
                fGrid_PivotTable.Cell(Me.RwPT_TFirst, Me.ClPT_LongName).WrapText = True

            End If


            If mySymbol.Code = 12 Then
                ' RowFirst_Kanikuly is the symbol's own name row and RowLast_Kanikuly the added
                ' duration row. After the course loop, TypeViewGYPPivot 0 shows only the first and
                ' 1 allows only the second.
                RowFirst_Kanikuly = Me.RwPT_TFirst + count_numLineP - 1
                RowLast_Kanikuly = Me.RwPT_TFirst + count_numLineP
                fGrid_PivotTable.Range(Me.RwPT_TFirst + count_numLineP, ColC_Period2, Me.RwPT_TFirst + count_numLineP, LastCol - 1).Merge()
                fGrid_PivotTable.Cell(Me.RwPT_TFirst + count_numLineP, ColC_Period2).Text = "Продолжительность каникул"
                fGrid_PivotTable.Cell(Me.RwPT_TFirst + count_numLineP, ColC_Period).Tag = CStr(mySymbol.Code)
                fGrid_PivotTable.Cell(Me.RwPT_TFirst + count_numLineP, ColC_Period).Text = mySymbol.Symbol
                fGrid_PivotTable.Cell(Me.RwPT_TFirst + count_numLineP, ColC_Period2).WrapText = True     'перенос строк
                fGrid_PivotTable.Row(Me.RwPT_TFirst + count_numLineP).AutoFit()       'авторазмер по тексту
                fGrid_PivotTable.Row(Me.RwPT_TFirst + count_numLineP).Visible = Not Me.myGYP.RUP.Settings.Print.GYP_HideEmptyVD
                count_numLineP += 1

            End If

            If mySymbol.Code = 3 Then

                ' Same pairing as for code 12. The first row is shown in view 0 (or when
                ' FlagExDaysInGYP is off), and the second only in view 1 with that flag.
                RowFirst_NDeliv = Me.RwPT_TFirst + count_numLineP - 1
                RowLast_NDeliv = Me.RwPT_TFirst + count_numLineP

                fGrid_PivotTable.Range(Me.RwPT_TFirst + count_numLineP, ColC_Period2, Me.RwPT_TFirst + count_numLineP, LastCol - 1).Merge()

                ' str_symName still holds this symbol's special name, set at the top of this
                ' iteration, so both rows get the same label.
                fGrid_PivotTable.Cell(Me.RwPT_TFirst + count_numLineP, ColC_Period2).Text = If(str_symName = "", mySymbol.Name, str_symName)
                fGrid_PivotTable.Cell(Me.RwPT_TFirst + count_numLineP, ColC_Period).Tag = CStr(mySymbol.Code)         'Таг для печати под днями от сессии до каникул
                fGrid_PivotTable.Cell(Me.RwPT_TFirst + count_numLineP, ColC_Period).Text = mySymbol.Symbol
                fGrid_PivotTable.Cell(Me.RwPT_TFirst + count_numLineP, ColC_Period2).WrapText = True     'перенос строк
                fGrid_PivotTable.Row(Me.RwPT_TFirst + count_numLineP).AutoFit()       'авторазмер по тексту
                fGrid_PivotTable.Row(Me.RwPT_TFirst + count_numLineP).Visible = Not Me.myGYP.RUP.Settings.Print.GYP_HideEmptyVD
                count_numLineP += 1


                If Me.myGYP.RUP.EduSPO_NPO AndAlso Me.myGYP.Symbol(15) IsNot Nothing Then
                    fGrid_PivotTable.Range(Me.RwPT_TFirst + count_numLineP, ColC_Period2, Me.RwPT_TFirst + count_numLineP, LastCol - 1).Merge()
                    fGrid_PivotTable.Cell(Me.RwPT_TFirst + count_numLineP, ColC_Period2).Text = "включая нерабочие праздничные дни"
                    fGrid_PivotTable.Cell(Me.RwPT_TFirst + count_numLineP, ColC_Period).Tag = CStr(52)
                    fGrid_PivotTable.Cell(Me.RwPT_TFirst + count_numLineP, ColC_Period2).WrapText = True     'перенос строк
                    fGrid_PivotTable.Row(Me.RwPT_TFirst + count_numLineP).AutoFit()                           'авторазмер по тексту
                    fGrid_PivotTable.Row(Me.RwPT_TFirst + count_numLineP).Visible = Me.myGYP.HasNPDByActivity(3)

                    collAddPL.Add(Me.RwPT_TFirst + count_numLineP) 'для следующей строки исключение
                    count_numLineP += 1

                End If
            End If

            ' Resets the name row's visibility to the HideEmptyVD rule, because the practice and
            ' NPD branches above may have changed rows near it.
            fGrid_PivotTable.Row(aRow4).Visible = Not Me.myGYP.RUP.Settings.Print.GYP_HideEmptyVD

            ' The DO row follows all extra rows of this symbol. The "@" prefix on its Tag is how
            ' the later loops recognize it: they print it in italics and never force it visible.
            Dim aRow As Integer = RowsC_LineFirst + count_numLineP
            'Доп. строки по дистанту
            fGrid_PivotTable.Range(aRow, ColC_Period2, aRow, LastCol - 1).Merge()
            '
            fGrid_PivotTable.Cell(aRow, Me.ClPT_Name).Text = ""
            fGrid_PivotTable.Cell(aRow, Me.ClPT_LongName).Tag = "@" & CStr(mySymbol.Code) 'сохраняем код в ячейку!!
            '
            fGrid_PivotTable.Cell(aRow, Me.ClPT_LongName).Text = "в том числе ДО"
            fGrid_PivotTable.Cell(aRow, Me.ClPT_LongName).FontItalic = True
            ' Merges the ClPT_Name cell of the row just above (the last row written for this
            ' symbol) with this DO row.
            fGrid_PivotTable.Range(aRow - 1, Me.ClPT_Name, aRow, Me.ClPT_Name).Merge()
            fGrid_PivotTable.Row(aRow).AutoFit() 'авторазмер по тексту
            ' `And` does not short-circuit, so the plan-cell Select runs even when GYP_HideSvodDO
            ' is set. The row shows only when at least one cell for this activity code has IsDist
            ' set.
            fGrid_PivotTable.Row(aRow).Visible = Not Me.myGYP.RUP.Settings.Print.GYP_HideSvodDO And Me.myGYP.RUP.PlanDS.ПланыГрафикиЯчейки.Select("КодВидаДеятельности=" & CStr(mySymbol.Code) & " and IsDist=true").Length > 0
            count_numLineP += 1
        Next
        '

        '=======================================
        'находим индекс последней строки с данными

        Dim LastRowRwPtRazred As Integer = RowsC_LineFirst + count_numLineP

        'Строки рассред всех видов практик

        Dim countRowPractC As Integer = 0
        ' Walks only the code-1 sub-rows. The tags map 24→6, 26→8, 25→7, 27→72 and 44→22, and any
        ' other tag maps to -1. A row stays visible only if the plan has a type-3 row with that
        ' practice kind marked as dispersed practice.
        For tmpRwPT As Integer = Me.RwPT_TFirst + 1 To Me.RwPT_TLast
            Dim tmpCodeRasredPract As Integer = 0
            Select Case fGrid_PivotTable.Cell(tmpRwPT, Me.ClPT_Name).Tag
                Case CStr(24)
                    tmpCodeRasredPract = 6
                Case CStr(26)
                    tmpCodeRasredPract = 8
                Case CStr(25)
                    tmpCodeRasredPract = 7
                Case CStr(27)
                    tmpCodeRasredPract = 72
                Case CStr(44)
                    tmpCodeRasredPract = 22
                Case Else
                    tmpCodeRasredPract = -1
            End Select

            If tmpCodeRasredPract <> 0 Then
                fGrid_PivotTable.Row(tmpRwPT).Visible = myGYP.RUP.PlanDS.ПланыСтроки.Select("ТипОбъекта=" & CStr(3) & " and ВидПрактики=" & CStr(tmpCodeRasredPract) & " and РассредПрактика=true").Length > 0
            End If

            If fGrid_PivotTable.Row(tmpRwPT).Visible Then
                countRowPractC += 1
            Else
                ' Clears the label of a hidden sub-row so it cannot show through the merged name
                ' cells.
                fGrid_PivotTable.Cell(tmpRwPT, Me.ClPT_Name).Text = ""
            End If
        Next

        '---
        If countRowPractC = 0 Then
            ' With no visible practice sub-row, the code-1 row's height is doubled to make up for
            ' the space the hidden rows would have used.
            fGrid_PivotTable.Row(Me.RwPT_TFirst).Height += fGrid_PivotTable.Row(Me.RwPT_TFirst).Height
        End If

        '=================================

        'Скрываем неиспользуемые строки
        For iHRw As Integer = LastRowRwPtRazred To RowsC_DlitelnostUchebnogoGoda - 1
            ' Hides every reserved row between the last row written by the symbol loop and the
            ' "Продолжительность обучения" row.
            fGrid_PivotTable.Row(iHRw).Visible = False
        Next

        '======================================

        'строки: продолжительность обучения, итого, продолжительность, високосный год
        fGrid_PivotTable.Range(RowsC_DlitelnostUchebnogoGoda, ColC_Period, RowsC_DlitelnostUchebnogoGoda, LastCol - 1).Merge()
        ' The four summary label rows span from column 1 to LastCol - 1, so their labels cover
        ' both the symbol column and the name column.
        fGrid_PivotTable.Cell(RowsC_DlitelnostUchebnogoGoda, ColC_Period).Text = "Продолжительность обучения "
        fGrid_PivotTable.Cell(RowsC_DlitelnostUchebnogoGoda, ColC_Period).FontBold = True

        fGrid_PivotTable.Range(RowsC_LineVsego, ColC_Period, RowsC_LineVsego, LastCol - 1).Merge()
        fGrid_PivotTable.Cell(RowsC_LineVsego, ColC_Period).Text = " Итого"
        fGrid_PivotTable.Cell(RowsC_LineVsego, ColC_Period).FontBold = True

        fGrid_PivotTable.Range(RowsC_LineDlitelnost, ColC_Period, RowsC_LineDlitelnost, LastCol - 1).Merge()
        fGrid_PivotTable.Cell(RowsC_LineDlitelnost, ColC_Period).Text = " Продолжительность"
        fGrid_PivotTable.Cell(RowsC_LineDlitelnost, ColC_Period).FontBold = True

        fGrid_PivotTable.Range(RowsC_LineVisokos, ColC_Period, RowsC_LineVisokos, LastCol - 1).Merge()
        fGrid_PivotTable.Cell(RowsC_LineVisokos, ColC_Period).Text = " Високосный год"

        ' Merges the label area of the four contingent rows and the group row. Their labels are
        ' written next and depend on EduForm.
        For iHRw As Integer = RowsC_LineStud1 To RowsC_LineGroup
            fGrid_PivotTable.Range(iHRw, ColC_Period, iHRw, LastCol - 1).Merge()
        Next

        '=======================================
        If Me.myGYP.EduForm = 7 Then
            ' Only EduForm 7 uses all four contingent rows. Every other form keeps only the first
            ' row, labelled " Учеников" or " Студентов", and hides the other three.
            fGrid_PivotTable.Cell(RowsC_LineStud1, Me.ClPT_Name).Text = " Аспирантов"
            fGrid_PivotTable.Cell(RowsC_LineStud2, Me.ClPT_Name).Text = " Сдающих канд. экз."
            fGrid_PivotTable.Cell(RowsC_LineStud3, Me.ClPT_Name).Text = " Соискателей с руков."
            fGrid_PivotTable.Cell(RowsC_LineStud4, Me.ClPT_Name).Text = " Изучающих ФД"
        Else
            fGrid_PivotTable.Cell(RowsC_LineStud1, Me.ClPT_Name).Text = If(Me.myGYP.RUP.EduOO, " Учеников", " Студентов")
            fGrid_PivotTable.Row(RowsC_LineStud2).Visible = False
            fGrid_PivotTable.Row(RowsC_LineStud3).Visible = False
            fGrid_PivotTable.Row(RowsC_LineStud4).Visible = False
        End If
        '--
        fGrid_PivotTable.Cell(RowsC_LineGroup, ColC_Period).Text = If(Me.myGYP.RUP.EduOO, " Классов", " Групп")
        fGrid_PivotTable.Range(RowsC_LineFirst, ColC_Period, RowsC_LineGroup, LastCol - 1).Alignment = FlexCell.AlignmentEnum.LeftCenter
        ' Activity rows centre their symbol column, while the rest of the label area stays
        ' left-aligned.
        fGrid_PivotTable.Range(RowsC_LineFirst, ColC_Period, RowsC_DlitelnostUchebnogoGoda - 1, ColC_Period).Alignment = FlexCell.AlignmentEnum.CenterCenter

        'шрифт таблица
        fGrid_PivotTable.Range(RowsC_LineFirst, ColC_Period, RowsC_LineGroup, LastCol - 1).Font = New Font("Tahoma", 11)

        'высота строк таблицы
        For iHRw As Integer = RowsC_LineFirst To RowsC_LineGroup
            fGrid_PivotTable.Row(iHRw).AutoFit()
        Next

        '--
        '=======================================
        '
        'делаем рассчеты 

        '=========== Устанавливаем ширину таблицы
        'в расчетах участвуют все видимые колонки
        'расчет для определения длины таблицы
        'находим сколько колонок показываем и не показываем

        Dim dictColCourses As New Dictionary(Of Integer, Integer)
        ' VB array bounds are inclusive, so this has CountC + 1 entries and index 0 is never used.
        ' Index c tells whether course c gets columns in the printout.
        Dim dictFillCCourses(CountC) As Boolean

        ' countFillC is a class field, not a local. It ends up holding the number of printed
        ' courses.
        countFillC = 0

        Dim countVisCol As Integer
        countVisCol = 0

        Dim CountColOneCourse As Integer

        ' A course is filtered only when one of the three hide options is set. It is kept if it
        ' has students, groups or total text in fGridPivotTbl, or, in active-course mode, only if
        ' it is the active course. GYP_PrintCoursesWithCont additionally requires HasContingent.
        ' The GoTo skips the False assignment for kept courses.
        For iC = 1 To CountC
            CountColOneCourse = 0
            If myGYP.RUP.Settings.Print.GYP_HideEmptyCourses OrElse myGYP.RUP.Settings.Print.GYP_PrintActiveCourse OrElse myGYP.RUP.Settings.Print.GYP_PrintCoursesWithCont Then

                Dim colC As Integer
                Dim tTxt As String
                tTxt = ""

                colC = Me.LasttColToCourse(iC)
                tTxt = Me.fGridPivotTbl.Cell(Me.RwPT_Itogo, colC).Text

                If ((myGYP(iC).Stud <> 0 OrElse myGYP(iC).Group <> 0 OrElse tTxt <> "") AndAlso Not Me.myGYP.RUP.Settings.Print.GYP_PrintSvodActiveCourse) _
                    OrElse (Me.myGYP.RUP.Settings.Print.GYP_PrintSvodActiveCourse AndAlso iC = Me.myGYP.ActiveCourse) Then
                    If (Not myGYP.RUP.Settings.Print.GYP_PrintCoursesWithCont) OrElse (HasContingent(iC)) Then
                        'курс не скрываем - заполняем всю колонку
                        dictFillCCourses(iC) = True
                        countFillC += 1
                        GoTo ExitForFillcC
                    End If
                End If
                dictFillCCourses(iC) = False
            Else
                'все курсы все пустые столбцы
                dictFillCCourses(iC) = True
                countFillC += 1
            End If

ExitForFillcC:

            ' For a kept course, counts the visible columns of fGridPivotTbl from its first column
            ' up to, but not including, its last column, which holds the course total. Hidden
            ' courses are stored in dictColCourses with 0.
            If dictFillCCourses(iC) Then

                Dim firstColC As Integer
                Dim LastColC As Integer

                firstColC = Me.FirstColToCourse(iC)
                LastColC = Me.LasttColToCourse(iC) - 1 'из-за того что последний итого

                For fColC As Integer = firstColC To LastColC
                    If fGridPivotTbl.Column(fColC).Visible Then
                        CountColOneCourse += 1
                    End If
                Next
                'количество дат*в сумме с количеством пустых колонок
                countVisCol += CountColOneCourse

            End If

            'если курс было видно - собираем количество видимых колонок
            dictColCourses.Add(iC, CountColOneCourse)
        Next

        'счет для количества дней которое мы считаем
        Dim countDayRazGyp As Integer = (countVisCol + countFillC) * 2 + 2 '*колонки для заполнения 

        'Последняя колонка для записей
        Dim lastColGridPivotT As Integer
        ' Each printed course takes two columns per visible period column, plus two for its total,
        ' plus two for the overall Итого. Example: two courses with 3 visible columns each give (6
        ' + 2) * 2 + 2 = 18, so with LastCol 15 the last used column is 32.
        lastColGridPivotT = LastCol + countDayRazGyp - 1

        'расширяем таблицу
        If lastColGridPivotT + 1 + If(myGYP.RUP.flagMELRADEX, 40, 0) > fGrid_PivotTable.Cols Then
            ' The grid only ever grows here. flagMELRADEX adds 40 columns for the note. When it
            ' grows, every column after LastCol, old ones included, is set to LastCol's width plus
            ' 3.
            fGrid_PivotTable.Cols = lastColGridPivotT + 1 + If(myGYP.RUP.flagMELRADEX, 40, 0)
            'проверяем
            For iCl As Integer = LastCol + 1 To fGrid_PivotTable.Cols - 1
                fGrid_PivotTable.Column(iCl).Width = fGrid_PivotTable.Column(LastCol).Width + 3
            Next
        End If

        'выделяем (закрашиваем) белым цветом
        fGrid_PivotTable.Range(0, 0, fGrid_PivotTable.Rows - 1, fGrid_PivotTable.Cols - 1).BackColor = Color.White

        'обрамляем таблицу
        fGrid_PivotTable.Range(RowsC_TitlSvodsdenie, ColC_Period, RowsC_LineGroup, lastColGridPivotT).Borders(FlexCell.EdgeEnum.Inside) = FlexCell.LineStyleEnum.ThinSolid
        ' Borders cover the block from the course-title row down to the group row. The title row
        ' and any note rows stay unframed.
        fGrid_PivotTable.Range(RowsC_TitlSvodsdenie, ColC_Period, RowsC_LineGroup, lastColGridPivotT).Borders(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.ThinSolid

        '---------------------

        'делаем общий заголовок
        fGrid_PivotTable.Range(RowsC_TitlSvodsdenie, ColC_Period, RowsC_LinePeriod, LastCol - 1).Merge()
        '----
        Dim countFillCLoc As Integer = 0
        Dim countColLoc As Integer = 0


        ' firstCol skips two columns for each earlier printed course's total and two for each of
        ' its period columns. Example: LastCol 15 and a first course with 3 columns give columns
        ' 15..22. A second course then starts at 15 + 2 + 6 = 23 and ends at 15 + (2 + 3 + 3) * 2
        ' - 1 = 30.
        For c = 1 To CountC
            If Not dictFillCCourses(c) Then GoTo NextsC

            countFillCLoc += 1
            '----- Заголовок ------
            Dim firstCol As Integer = LastCol + (countFillCLoc - 1) * 2 + (countColLoc * 2)

            Dim LastCol4 As Integer = LastCol + ((countFillCLoc + dictColCourses(c) + countColLoc) * 2) - 1
            '
            Dim sN_cours As Integer = c 'сокращение
            ' For EduOO, forms 103 and 104 shift the printed class number by 4 and by 9. Any other
            ' form prints c unchanged.
            If Me.myGYP.RUP.EduOO Then
                Select Case Me.myGYP.EduForm
                    Case 102
                        sN_cours = c
                    Case 103
                        sN_cours = c + 4
                    Case 104
                        sN_cours = c + 4 + 5
                End Select
            End If

            fGrid_PivotTable.Cell(RowsC_TitlSvodsdenie, firstCol).Text = If(Me.myGYP.RUP.EduOO, "Класс ", "Курс ") & sN_cours

            '--- объединяем или нет полускрытые курсы
            If Me.CountI > 1 Then
                ' With several periods per course, the course title spans only its own row, and
                ' the period row gets labels with "Всего" above the total pair. With one period,
                ' the title is merged down through the period row and the first pair is printed in
                ' bold.
                fGrid_PivotTable.Range(RowsC_TitlSvodsdenie, firstCol, RowsC_TitlSvodsdenie, LastCol4).Merge()

                ' LastColC is the first column of this course's total pair: firstCol plus two
                ' columns per period.
                Dim LastColC As Integer = firstCol + dictColCourses(c) * 2
                fGrid_PivotTable.Range(RowsC_LineVsego, LastColC, RowsC_LineVsego, LastColC + 2 - 1).FontBold = True
                '--объединяем колонки по всего
                fGrid_PivotTable.Cell(RowsC_LinePeriod, LastColC).Text = "Всего"
                fGrid_PivotTable.Range(RowsC_TitlSvodsdenie, firstCol, RowsC_TitlSvodsdenie, LastCol4).FontSize = 10

            Else
                fGrid_PivotTable.Range(RowsC_TitlSvodsdenie, firstCol, RowsC_LinePeriod, LastCol4).Merge()

                'выделяем жирным
                fGrid_PivotTable.Range(RowsC_LineFirst, firstCol, RowsC_DlitelnostUchebnogoGoda - 1, firstCol + 2 - 1).FontBold = True

                fGrid_PivotTable.Range(RowsC_LineVsego, firstCol, RowsC_LineVsego, firstCol + 2 - 1).FontBold = True


            End If

            fGrid_PivotTable.Range(RowsC_DlitelnostUchebnogoGoda, firstCol, RowsC_DlitelnostUchebnogoGoda, LastCol4).Merge()

            'Заполняем заголовки и шапки
            Dim LastColC2 As Integer = firstCol + dictColCourses(c) * 2
            ' Each value r from 1 to dictColCourses(c) is one period pair, and the last r is the
            ' total pair. FirstCol2 is the source column in fGridPivotTbl: the course's first
            ' column plus r - 1 for a period, or plus CountI for the total. FirstRow holds a
            ' column index despite its name.
            For r = 1 To dictColCourses(c) + 1
                'разбиваем шапку на три строки отдельно

                Dim FirstRow As Integer = firstCol + (r - 1) * 2
                Dim FirstCol2 As Integer = Me.FirstColToCourse(c) + If(r = dictColCourses(c) + 1, Me.CountI, r - 1) 'курс в грид


                'объединяем строчки по периоду
                fGrid_PivotTable.Range(RowsC_LinePeriod, FirstRow, RowsC_LinePeriod, FirstRow + 2 - 1).Merge()

                'объединяем первую строчку туда - сюда

                fGrid_PivotTable.Range(Me.RwPT_TFirst, FirstRow, Me.RwPT_TLast, FirstRow).Merge()
                '--
                Dim periodLabel As String = myGYP.RUP.Settings.PeriodAbbr
                If myGYP.RUP.EduOO Then periodLabel = If(Me.CountI = 2, "п/годие", "четв.")

                ' Non-EduOO plans number periods across the whole plan through GetStrImestrNum.
                ' Example: CountI 2, course 2 and r 1 pass 3.
                If Me.CountI > 1 Then fGrid_PivotTable.Cell(RowsC_LinePeriod, FirstRow).Text = If(r = dictColCourses(c) + 1, "Всего", periodLabel & " " & CStr(If(Me.myGYP.RUP.EduOO, r, GetStrImestrNum((c - 1) * Me.CountI + r)))) 'номер триместра

                ' Summary row i reads source row RwPT_First + (i - RowsC_LineFirst), so the
                ' summary rows must match fGridPivotTbl's rows one to one, hidden reserved rows
                ' included.
                For i = RowsC_LineFirst To RowsC_LineDlitelnost
                    '-------------------------
                    fGrid_PivotTable.Range(i, firstCol + (r - 1) * 2, i, firstCol + r * 2 - 1).Merge()
                    '---------------

                    If Me.CountI = 1 Then 'объединяем периоды
                        ' With one period per course, the merge runs from the period pair to the
                        ' start of the total pair, so one wide cell shows the period value.
                        fGrid_PivotTable.Range(i, FirstRow, i, LastColC2).Merge()
                    Else
                        fGrid_PivotTable.Range(i, FirstRow, i, firstCol + r * 2 - 1).Merge()
                        'раскрашиваем разделы
                        If (i = RowsC_LineVsego) Or (r = (dictColCourses(c) + 1)) Then
                            fGrid_PivotTable.Cell(i, FirstRow).BackColor = Constants.PrintSelColor  'окраска выбранных ячеек 
                        End If
                    End If

                    Dim FirstRow2 As Integer = RwPT_First + (i - RowsC_LineFirst) 'строки из грид
                    ' CutText removes everything from the first "(" on when GYP_HideDays is set.
                    fGrid_PivotTable.Cell(i, FirstRow).Text = CutText(Me.fGridPivotTbl.Cell(FirstRow2, FirstCol2).Text, myGYP.RUP.Settings.Print.GYP_HideDays) 'объединяем часть!!!!

                    ' A value reveals a row hidden by HideEmptyVD, except DO rows (Tag starting
                    ' with "@") and NPD rows listed in collAddPL, which keep their own visibility
                    ' rules.
                    If fGrid_PivotTable.Cell(i, FirstRow).Text <> "" AndAlso Mid(fGrid_PivotTable.Cell(i, Me.ClPT_LongName).Tag, 1, 1) <> "@" AndAlso collAddPL.Contains(i) = False Then
                        fGrid_PivotTable.Row(i).Visible = True 'делаем остальные строки видимыми
                    End If

                    If Mid(fGrid_PivotTable.Cell(i, Me.ClPT_LongName).Tag, 1, 1) = "@" Then
                        fGrid_PivotTable.Cell(i, FirstRow).FontItalic = True
                    End If

                Next
            Next

            With fGrid_PivotTable.Range(RowsC_LineVisokos, firstCol, RowsC_LineVisokos, LastCol4)
                .BackColor = Color.Honeydew
                .Merge()
            End With
            ' The leap-year row becomes a checkbox cell whose text comes from the course's first
            ' source column in fGridPivotTbl.
            With fGrid_PivotTable.Cell(RowsC_LineVisokos, firstCol)
                .CellType = FlexCell.CellTypeEnum.Checkbox
                .Text = fGridPivotTbl.Cell(RwPT_Visokos, Me.FirstColToCourse(c)).Text
            End With

            For i = RowsC_LineStud1 To RowsC_LineGroup
                With fGrid_PivotTable.Range(i, firstCol, i, LastCol4)
                    .BackColor = Color.Honeydew
                    .Merge()
                    .Mask = 6
                End With
            Next


            ' All contingent values come from the course's first source column, not from the
            ' period columns.
            Dim colC As Integer = Me.FirstColToCourse(c)
            '
            fGrid_PivotTable.Cell(RowsC_LineStud1, firstCol).Text = fGridPivotTbl.Cell(RwPT_Stud1, colC).Text
            fGrid_PivotTable.Cell(RowsC_LineStud2, firstCol).Text = fGridPivotTbl.Cell(RwPT_Stud2, colC).Text
            fGrid_PivotTable.Cell(RowsC_LineStud3, firstCol).Text = fGridPivotTbl.Cell(RwPT_Stud3, colC).Text
            fGrid_PivotTable.Cell(RowsC_LineStud4, firstCol).Text = fGridPivotTbl.Cell(RwPT_Stud4, colC).Text
            fGrid_PivotTable.Cell(RowsC_LineGroup, firstCol).Text = fGridPivotTbl.Cell(RwPT_Group, colC).Text

            ' countColLoc accumulates the period columns of the printed courses, which firstCol
            ' and LastCol4 need for the next course.
            countColLoc = countColLoc + dictColCourses(c)
NextsC:
        Next
        '--- ИТОГО ----
        Dim FirstIColSvod As Integer = LastCol + ((countVisCol + countFillC) * 2)
        ' The Итого pair starts right after the last course. With the example above, 15 + (6 + 2)
        ' * 2 = 31, so it occupies columns 31..32.
        fGrid_PivotTable.Range(RowsC_TitlSvodsdenie, FirstIColSvod, RowsC_LinePeriod, FirstIColSvod + 2 - 1).Merge()
        fGrid_PivotTable.Cell(RowsC_TitlSvodsdenie, FirstIColSvod).Text = "Итого"
        fGrid_PivotTable.Range(RwPT_TFirst, FirstIColSvod, RwPT_TLast, FirstIColSvod).Merge()
        'скрываем неиспользуемые строки

        fGrid_PivotTable.Row(RowsC_LineVsego).Visible = myGYP.RUP.TypeViewGYPPivot = 0
        ' TypeViewGYPPivot 0 shows the "Итого" row and 1 shows the "Продолжительность" row. Any
        ' other value hides both.
        fGrid_PivotTable.Row(RowsC_LineDlitelnost).Visible = myGYP.RUP.TypeViewGYPPivot = 1

        If RowFirst_Kanikuly > 0 Then
            fGrid_PivotTable.Row(RowFirst_Kanikuly).Visible = myGYP.RUP.TypeViewGYPPivot = 0
            ' The duration row keeps any earlier hiding and is shown only in view 1.
            fGrid_PivotTable.Row(RowLast_Kanikuly).Visible = fGrid_PivotTable.Row(RowLast_Kanikuly).Visible AndAlso myGYP.RUP.TypeViewGYPPivot = 1
        End If

        ' The leap-year row appears only for plans that are not IsNewGYP, and only in view 1.
        fGrid_PivotTable.Row(RowsC_LineVisokos).Visible = Not myGYP.RUP.IsNewGYP AndAlso myGYP.RUP.TypeViewGYPPivot = 1
        ' The study-duration row needs view 0, no SPO/NPO plan and GYP_HideEdu off.
        fGrid_PivotTable.Row(RowsC_DlitelnostUchebnogoGoda).Visible = Not myGYP.RUP.Settings.Print.GYP_HideEdu AndAlso myGYP.RUP.TypeViewGYPPivot = 0 AndAlso Not myGYP.RUP.EduSPO_NPO

        If RowFirst_NDeliv > 0 Then
            fGrid_PivotTable.Row(RowFirst_NDeliv).Visible = myGYP.RUP.TypeViewGYPPivot = 0 OrElse Not myGYP.RUP.PlanParamRow.FlagExDaysInGYP
            fGrid_PivotTable.Row(RowLast_NDeliv).Visible = fGrid_PivotTable.Row(RowLast_NDeliv).Visible AndAlso myGYP.RUP.TypeViewGYPPivot = 1 AndAlso myGYP.RUP.PlanParamRow.FlagExDaysInGYP
        End If

        'Авт. число студентов (контингент)
        '--
        fGrid_PivotTable.Row(RowsC_LineStud1).Visible = Not myGYP.RUP.Settings.Print.GYP_HideContingent
        ' GYP_HideContingent hides the student and group rows. The three extra contingent rows
        ' additionally require EduForm 7.
        fGrid_PivotTable.Row(RowsC_LineGroup).Visible = Not myGYP.RUP.Settings.Print.GYP_HideContingent
        For iR As Integer = RowsC_LineStud2 To RowsC_LineStud4 'показываем только аспирантов
            fGrid_PivotTable.Row(iR).Visible = Not myGYP.RUP.Settings.Print.GYP_HideContingent And Me.myGYP.EduForm = 7
        Next
        ' The leap-year, contingent and group rows have no overall total, so their Итого cells are
        ' merged into one grey block.
        With fGrid_PivotTable.Range(RowsC_LineVisokos, FirstIColSvod, RowsC_LineGroup, FirstIColSvod + 2 - 1)
            .BackColor = Color.WhiteSmoke
            .Merge()
        End With
        'Объединяем итого

        fGrid_PivotTable.Range(RowsC_TitlSvodsdenie, LastCol, RowsC_LineGroup, FirstIColSvod + 2 - 1).Alignment = FlexCell.AlignmentEnum.CenterCenter
        fGrid_PivotTable.Range(Me.RwPT_TFirst, 0, RowsC_LineGroup, fGrid_PivotTable.Cols - 1).WrapText = True

        '--- ИТОГО ----

        'итого по дням

        For i = RowsC_LineFirst To RowsC_LineDlitelnost
            ' Totals come from the ClPT_Itog column of the same source rows used by the course
            ' loop. The later PrintSelColor assignment is the colour that stays.
            fGrid_PivotTable.Range(i, FirstIColSvod, i, FirstIColSvod + 2 - 1).Merge()
            fGrid_PivotTable.Cell(i, FirstIColSvod).BackColor = Color.Thistle
            Dim FirstRow = RwPT_First + (i - RowsC_LineFirst)
            fGrid_PivotTable.Cell(i, FirstIColSvod).Text = CutText(Me.fGridPivotTbl.Cell(FirstRow, Me.ClPT_Itog).Text, myGYP.RUP.Settings.Print.GYP_HideDays)
            fGrid_PivotTable.Cell(i, FirstIColSvod).BackColor = Constants.PrintSelColor  'окраска выбранных ячеек
            '
            If Mid(fGrid_PivotTable.Cell(i, Me.ClPT_LongName).Tag, 1, 1) = "@" Then
                fGrid_PivotTable.Cell(i, FirstIColSvod).FontItalic = True
                fGrid_PivotTable.Cell(i, Me.ClPT_LongName).FontItalic = True
            End If
            fGrid_PivotTable.Row(i).AutoFit() 'выставляет авторазмер
        Next


        If myGYP.RUP.flagMELRADEX Then
            ' The note spans at least 33 columns beyond ColC_Period, or up to one past the Итого
            ' pair when the table is wider.
            Dim lastICol As Integer = If(FirstIColSvod - ColC_Period + 1 < 33, ColC_Period + 33, FirstIColSvod + 1)
            Dim rangNote As Range
            ' Rows RowsC_LineGroup + 2 to + 5 exist because the row count was set to
            ' RowsC_LineGroup + 7 when flagMELRADEX is on.
            rangNote = fGrid_PivotTable.Range(RowsC_LineGroup + 2, ColC_Period, RowsC_LineGroup + 5, lastICol)
            rangNote.Merge()
            rangNote.Borders(FlexCell.EdgeEnum.Inside) = FlexCell.LineStyleEnum.MediumSolid
            rangNote.Borders(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.MediumSolid
            rangNote.WrapText = True
            fGrid_PivotTable.Cell(RowsC_LineGroup + 2, ColC_Period).Font = New Font("Arial", 12)
            fGrid_PivotTable.Cell(RowsC_LineGroup + 2, ColC_Period).Alignment = FlexCell.AlignmentEnum.LeftCenter
            ' The note text comes from NPDNote and is placed in the merged area's top-left cell.
            fGrid_PivotTable.Cell(RowsC_LineGroup + 2, ColC_Period).Text = SOLBEFEN.[Global].NPDNote()
        End If

        '--- подключаем событие
        Me.AddHandler_Grid(fGrid_PivotTable, hGrid)

        ' Only the local reference is cleared; fGridPrint keeps the grid.
        fGrid_PivotTable = Nothing
    End Sub
    '

    Private Function CutText(ByVal s As String, ByVal cut As Boolean)
        ' `Or` does not short-circuit, but both tests are cheap. Empty text and the not-cutting
        ' case return the input unchanged. Example: "12 (3)" with cut gives "12 ".
        If Not cut Or s = "" Then
            Return s
        Else
            If s.IndexOf("(") < 0 Then
                Return s
            Else
                Return s.Substring(0, s.IndexOf("("))
            End If
        End If
    End Function
#End Region

#Region "Рисуем Таблицу"
    ''' <summary>
    ''' Paints fGrid's header rows: rows 0–7 for IsNewGYP plans, rows 0–1 otherwise. Data rows past
    ''' 9 or 3 go to CellTeoryWithDifPr_OwnerDrawCell. Column 0 is left to the grid's default
    ''' drawing.
    ''' </summary>
    Private Sub fGrid_OwnerDrawCell(ByVal Sender As Object, ByVal e As FlexCell.Grid.OwnerDrawCellEventArgs) Handles fGrid.OwnerDrawCell

        Dim fGrid As FlexCell.Grid
        fGrid = Me.fGrid

        If e.Col >= 1 Then
            'строки в ячейках
            If If(myGYP.RUP.IsNewGYP, e.Row < 8, e.Row <= 1) Then
                e.Graphics.FillRectangle(Brushes.WhiteSmoke, e.Bounds)

                If myGYP.RUP.IsNewGYP AndAlso (e.Col >= fGrid.Selection.FirstCol AndAlso e.Col <= fGrid.Selection.LastCol) Then

                    For iR As Integer = fGrid.Selection.FirstRow To fGrid.Selection.LastRow
                        Dim iRInd As Integer = iR - StartCourseRow(FirstActiveCRow)
                        ' Because 1 + iRInd - 1 is just iRInd, header row n is highlighted when
                        ' selected row StartCourseRow(FirstActiveCRow) + n falls in the selection.
                        ' Example: a start of 20 and a selection of rows 22–23 highlight header
                        ' rows 2 and 3.
                        If e.Row = 1 + iRInd - 1 Then
                            Using selBrush As New SolidBrush(fGrid.BackColorFixedSel)
                                e.Graphics.FillRectangle(selBrush, e.Bounds)
                            End Using
                        End If
                    Next

                End If
            End If

            ' Row 8 of the new layout is filled plain white, drawn over whatever the grid would
            ' paint there.
            If myGYP.RUP.IsNewGYP AndAlso e.Row = 8 Then e.Graphics.FillRectangle(Brushes.White, e.Bounds)

            'если строкиGYP пустые - не используем
            If Not myGYP.RUP.IsNewGYP Then
                If fGrid.Row(e.Row).Visible Then

                    ' For old layouts, row 1 is always drawn rotated, and row 0 only when the cell
                    ' below is merged.
                    If e.Row = 1 OrElse (e.Row = 0 AndAlso fGrid.Cell(1, e.Col).MergeCell) Then
                        Dim FStr As New StringFormat
                        FStr.Alignment = StringAlignment.Center
                        FStr.LineAlignment = StringAlignment.Center

                        ' Moving the origin to the bottom-left corner and rotating by 270 degrees
                        ' makes the text run upward. That is why the layout rectangle swaps the
                        ' cell's width and height.
                        e.Graphics.TranslateTransform(e.Bounds.Left, e.Bounds.Bottom)
                        e.Graphics.RotateTransform(270)

                        ' The font is scaled by PageSetup.Zoom / 100, so the rotated text matches
                        ' the zoom of the preview.
                        Dim myFont As New Font(fGrid.Cell(e.Row, e.Col).Font.FontFamily, _
                                               fGrid.Cell(e.Row, e.Col).Font.Size * fGrid.PageSetup.Zoom / 100, _
                                               fGrid.Cell(e.Row, e.Col).Font.Style)

                        e.Graphics.DrawString(fGrid.Cell(e.Row, e.Col).Text, myFont, Brushes.Black, New Rectangle(0, 0, e.Bounds.Height, e.Bounds.Width), FStr)
                        e.Graphics.ResetTransform()
                        myFont.Dispose()
                        FStr.Dispose()

                        ' Setting Handled keeps the grid from drawing its own text over the
                        ' rotated text.
                        e.Handled = True
                    End If

                End If
            End If


            'замена Теоретического обучения по Предметам
            '------------------
            'Находим КодРассредПрактики и выставляем его (дерьмовая отрисовка)

            If e.Row > If(myGYP.RUP.IsNewGYP, 9, 3) Then CellTeoryWithDifPr_OwnerDrawCell(fGrid.Cell(e.Row, e.Col), e)
            'Исправление бага - не скрываются даты (p)  если стоит флаг Не отображать на предварительном просмотре и печати названия практик
            If Not myGYP.VisibleDate AndAlso Not myGYP.RUP.IsNewGYP AndAlso e.Row <= 1 Then
                ' When dates are not shown in an old layout, rows 0 and 1 are blanked with the
                ' background colour, covering any text already drawn there.
                e.Graphics.FillRectangle(Brushes.WhiteSmoke, e.Bounds)

                'Рисуем границу
                If e.Row = 1 And e.Col = fGrid.Cols - 1 Then
                    ' Runs once per repaint, when the last column of row 1 is drawn. For each
                    ' column in collect (or just left of one), it covers a 3-pixel strip at the
                    ' right edge of that column's row-0 cell.
                    For i As Integer = 1 To fGrid.Cols - 1
                        If collect.Contains(i) = True Or collect.Contains(i + 1) = True Then
                            Dim bounds As Rectangle = fGrid.Cell(0, i).Bounds
                            Dim rect As New Rectangle(bounds.X + bounds.Width - 2, bounds.Y - 1, 3, bounds.Height)
                            e.Graphics.FillRectangle(Brushes.WhiteSmoke, rect)
                        End If
                    Next
                End If

            End If


            ' Clears only the local reference; the grid field is unchanged.
            fGrid = Nothing
        End If
    End Sub

#End Region

End Class
