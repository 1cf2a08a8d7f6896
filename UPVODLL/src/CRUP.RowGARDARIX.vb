' Builds one row of a FastReport table for a single discipline row of the plan, with nine cells
' added left to right. The cells hold the row number, discipline name, studied and planned
' credit/hour totals, blank cells and two text blocks. The two blocks are built together from the
' re-attestation details and the plan hours: `meropr` collects work-type names and `rezult`
' collects the matching grades. Because each step appends one line to both strings, line N of the
' activities cell pairs with line N of the result cell.
Imports SOLBEFEN
Imports SOLBEFEN.dsSOLBEFEN

Partial Public Class CRUP

    ''' <summary>
    ''' Appends the row to `tb` and uses `ind` as the displayed row number; `ind` is not changed
    ''' here.
    ''' </summary>
    Private Sub CreateRow_GARDARIX(ByRef tb As FastReport.Table.TableObject, ByVal disc As ПланыСтрокиRow, ByRef ind As Integer)
        Dim vdr As СправочникВидыРаботDataTable = PlanDS.СправочникВидыРабот
        ' In offline mode, work-type names come from the lookup table of a freshly created
        ' `clsWorkSpace` instead of `PlanDS`.
        If Constants.OfflineDB Then
            vdr = New clsWorkSpace(True, 0, 0.0F, "", "", "", True, Nothing).plds.СправочникВидыРабот
        End If
        Dim tr As New FastReport.Table.TableRow
        ' Cell position is set only by the order of the AddChild calls, so moving a block reorders
        ' the columns.
        tb.AddChild(tr)
        tr.AutoSize = True
        Dim tc1 As New FastReport.Table.TableCell    ' Номер
        'Создание строки
        Dim meropr As String = "", rezult As String = ""
        Dim tc As FastReport.Table.TableCell
        tr.AddChild(CType(tc1, FastReport.Base))
        COpt_GARDARIX(CType(tc1, FastReport.Table.TableCell))
        tc1.Text = (ind).ToString

        tc = New FastReport.Table.TableCell      ' Дисциплина
        tr.AddChild(CType(tc, FastReport.Base))
        COpt_GARDARIX(CType(tc, FastReport.Table.TableCell))
        tc.Text = ""
        DirectCast(tc, FastReport.TextObject).HorzAlign = FastReport.HorzAlign.Left

        tc = New FastReport.Table.TableCell      ' Дисциплина
        tr.AddChild(CType(tc, FastReport.Base))
        COpt_GARDARIX(CType(tc, FastReport.Table.TableCell))
        tc.Text = GetStrValueIsDBNull(disc("Дисциплина"))
        DirectCast(tc, FastReport.TextObject).HorzAlign = FastReport.HorzAlign.Left

        tc = New FastReport.Table.TableCell      ' Кол. изуч. часов
        tr.AddChild(CType(tc, FastReport.Base))
        COpt_GARDARIX(CType(tc, FastReport.Table.TableCell))
        ' For example, ЗЕТизучено 3 and ЧасовИзучено 108 give "3з.е.(108ч.)".
        tc.Text = GetValueIsDBNull(disc("ЗЕТизучено")) & "з.е.(" & GetValueIsDBNull(disc("ЧасовИзучено")) & "ч.)"

        tc = New FastReport.Table.TableCell      ' Кол-во перезачтенных часов
        tr.AddChild(CType(tc, FastReport.Base))
        COpt_GARDARIX(CType(tc, FastReport.Table.TableCell))
        tc.Text = GetValueIsDBNull(disc("ЗЕТфакт")) & "з.е.(" & GetValueIsDBNull(disc("ЧасовПоПлану")) & "ч.)"
        meropr = ""
        tc = New FastReport.Table.TableCell      '  Результаты обучения
        tr.AddChild(CType(tc, FastReport.Base))
        COpt_GARDARIX(CType(tc, FastReport.Table.TableCell))
        tc.Text = ""

        tc = New FastReport.Table.TableCell      '  Мероприятия по компенсации
        tr.AddChild(CType(tc, FastReport.Base))
        COpt_GARDARIX(CType(tc, FastReport.Table.TableCell))
        ' Takes this discipline's re-attestation details with work-type codes 1 to 49, ordered by
        ' course and then semester.
        Dim mDrVDB() As DataRow = PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & disc.Код & " and КодВидаРабот>0 and КодВидаРабот<50", "Курс ASC, Семестр ASC")
        Dim r As Integer = 0
        Dim c As ПереаттестацияДеталиRow
        While r < mDrVDB.Length
            c = DirectCast(mDrVDB(r), ПереаттестацияДеталиRow)
            ' Appends the work-type name on a new line; CrLf is added only when the string is
            ' already non-empty, so there is no leading blank line.
            meropr = meropr + If(meropr = "", "", ControlChars.CrLf) + GetStrValueIsDBNull(vdr.FindByКод(GetStrValueIsDBNull(c("КодВидаРабот")))("Название"))
            ' Adds the detail's grade on the same line index as its activity name.
            rezult = rezult + If(rezult = "", "", ControlChars.CrLf) + strOcenka(GetValueIsDBNull(c("Оценка")), True, True)
            r += 1
        End While
        ' Details with code 1000 or 50 and ТипЗачета other than 3 are not printed themselves; each
        ' one selects plan hours instead.
        Dim mDrVDB_1() As DataRow = PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & disc.Код & " and (КодВидаРабот=1000 or КодВидаРабот=50) and ТипЗачета<>3", "Курс ASC, Семестр ASC")
        For Each cc As ПереаттестацияДеталиRow In mDrVDB_1
            ' Picks plan hours for the same discipline, course and semester with work type below
            ' 12, a positive amount and not re-attested.
            Dim ПлДет() As DataRow = PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & disc.Код & " and КодВидаРаботы<12 and Количество>0 and Переаттестовано=false and Курс=" & GetValueIsDBNull(cc("Курс")) & " and Семестр=" & GetValueIsDBNull(cc("Семестр")))
            For Each strow As ПланыНовыеЧасыRow In ПлДет
                meropr = meropr + If(meropr = "", "", ControlChars.CrLf) + GetStrValueIsDBNull(vdr.FindByКод(GetStrValueIsDBNull(strow("КодВидаРаботы")))("Название"))
                ' A dash holds the result line so the two cells stay aligned.
                rezult = rezult + If(rezult = "", "", ControlChars.CrLf) + "–"
            Next
        Next
        tc.Text = meropr
        meropr = ""
        tc = New FastReport.Table.TableCell      '  Уровень достижения результат
        tr.AddChild(CType(tc, FastReport.Base))
        COpt_GARDARIX(CType(tc, FastReport.Table.TableCell))
        tc.Text = ""

        tc = New FastReport.Table.TableCell      '  Наименование мероприятия
        tr.AddChild(CType(tc, FastReport.Base))
        COpt_GARDARIX(CType(tc, FastReport.Table.TableCell))
        ' The grades go in the last column, not in the "Результаты обучения" cell, which stays
        ' empty.
        tc.Text = rezult
    End Sub

End Class
