''' <summary>
''' Applies a set of one-off edits to the plan dataset passed to the constructor: it adds a
''' work-kind column, relabels or deletes hour rows, renames optional disciplines and rebinds their
''' competencies, links practice rows to competencies, and shifts session hours back one course.
''' Each public method reads and changes ds in place and can be called on its own. fRUP supplies the
''' helper routines (ModulPlan.AddHours, AddZET, DefFilterOOPCode), the plan collections and the
''' plan row that new competencies belong to. None of the methods accepts or saves the changes.
''' </summary>
Public Class clBeltaRen
    ''' <summary>
    ''' Provides the ModulPlan helpers, the Plan collections and MyPlanRow, whose Код becomes
    ''' КодПлана of new competency rows.
    ''' </summary>
    Dim fRUP As CRUP
    ''' <summary>
    ''' Every method reads and edits this dataset directly.
    ''' </summary>
    Dim ds As SOLBEFEN.dsSOLBEFEN
    Sub New(ByVal vRUP As CRUP, ByVal plds As SOLBEFEN.dsSOLBEFEN)
        fRUP = vRUP
        ds = plds
    End Sub
    Public Sub AddVZColumn()
        ' Adds work kind 104 as a column named "Семинары" (short name "Сем"). The next three lines
        ' rebuild the plan's VZ collection from ds, sort it and refresh ColumnsVZColl so the new
        ' column is shown.
        fRUP.ModulPlan.AddNewVZColumnInDS(ds, 104, "Семинары", "Сем", 2, True, True, True, True)
        fRUP.Plan.FillCollVZfromDS()
        fRUP.Plan.SortedCollectionVZ()
        fRUP.Plan.RUP.ModulPlan.ColumnsVZColl = Main.GetColumnVZColl(fRUP.Plan)
    End Sub

    '*******************************************
    '2007
    Public Sub ImportPrHoursInSem()
        ' Rows whose КодКафедры is in this list are left untouched.
        Dim vKafsCode As New List(Of Integer)(New Integer() {2, 4, 11, 12, 13, 24, 25})
        Dim objsRowInfo() As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow
        ' Takes every named row whose ТипОбъекта is neither 5 nor 1, ordered by ДисциплинаКод.
        objsRowInfo = ds.ПланыСтроки.Select("ТипОбъекта<>" & 5 & " and ТипОбъекта<>" & 1 & " and Дисциплина<>''", "ДисциплинаКод ASC")   'выбираем все предметы(включая дисциплины по выбору)
        For Each row As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In objsRowInfo
            Dim vBoolKaf As Object
            ' True when the row's department code is in the exclusion list.
            vBoolKaf = vKafsCode.IndexOf(GetValueIsDBNull(row("КодКафедры"))) <> -1

            Dim vBoolName1 As Boolean
            Dim vBoolName2 As Boolean
            vBoolName1 = InStr(LCase(row.Дисциплина), "информатика") > 0
            vBoolName2 = InStr(LCase(row.Дисциплина), "информационные") > 0

            ' And binds tighter than Or, so the test reads (name has "информатика" Or (name has
            ' "информационные" And ("системы" Or "технологии"))) And department 3. For example,
            ' "Информатика" in department 3 is skipped, while the same name in another department
            ' is converted.
            If Not (vBoolKaf Or ((vBoolName1 Or vBoolName2 And (InStr(LCase(row("Дисциплина")), "системы") > 0 Or InStr(LCase(row.Дисциплина), "технологии") > 0)) And GetValueIsDBNull(row("КодКафедры")) = 3)) Then
                Dim vObjsRowHoursInfo() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow
                ' Relabels every type-1 hour row of work kind 103 for this object as 104.
                vObjsRowHoursInfo = ds.ПланыНовыеЧасы.Select("КодОбъекта=" & row.Код.ToString & " and КодВидаРаботы=" & 103 & " and КодТипаЧасов=" & 1)
                For Each rowHours As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow In vObjsRowHoursInfo
                    rowHours.КодВидаРаботы = 104
                Next
            End If
        Next
    End Sub
    '*******************************************

    Public Sub ChangeFacult()
        Dim mcikl() As SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow
        Dim mdis() As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow
        ' Only the first cycle flagged Факультативы is used.
        mcikl = ds.ПланыЦиклы.Select("Факультативы=true")
        If mcikl.Length > 0 Then
            mdis = ds.ПланыСтроки.Select("КодБлока=" & mcikl(0).Код & " and Дисциплина <>''")
        End If

        ' mdis stays Nothing when there is no such cycle, so this check prevents a null access
        ' below.
        If mdis Is Nothing OrElse mdis.Length = 0 Then Exit Sub
        ChangeInfo(mdis(0), "Жизненная навигация", 21, "ДПК-1")
        ' If there is only one row, mdis(1) throws and the exception is swallowed, so the first
        ' rename still stands.
        Try
            ChangeInfo(mdis(1), "Вопросы трудоустройства и управления карьерой", 20, "ДПК-2")
        Catch ex As Exception
        End Try

        ' Keeps the first two rows and deletes the rest. The array returned by Select does not
        ' change when rows are deleted, so the loop is unaffected.
        Dim j As Integer = 0
        For Each mdi As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In mdis
            If j > 1 Then mdi.Delete()
            j += 1
        Next
    End Sub
    ''' <summary>
    ''' Renames the row, sets its department by Номер, and replaces all of the row's competency
    ''' links with a single link to vCmptIndex, creating that competency when it does not exist.
    ''' </summary>
    Private Sub ChangeInfo(ByRef vObjRow As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow, ByVal vNameObj As String, ByVal vKaf As Integer, ByVal vCmptIndex As String)
        vObjRow.Дисциплина = vNameObj
        'установка кафедры для факультатива
        Dim vKafsInfo() As SOLBEFEN.dsSOLBEFEN.КафедрыRow
        vKafsInfo = ds.Кафедры.Select("Номер=" + vKaf.ToString)
        ' If no department has that number, the current department is left as it is.
        If vKafsInfo.Length > 0 Then vObjRow.КодКафедры = vKafsInfo(0).Код
        Dim vCmptInfo() As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow
        Dim vRowCmpt As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow
        'удаление всех связей с компетенциями
        For Each rowComp As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow In vObjRow.GetПланыКомпетенцииДисциплиныRows
            rowComp.Delete()
        Next
        'установка новой
        vCmptInfo = ds.ПланыКомпетенции.Select("ШифрКомпетенции Like '" + vCmptIndex + "'")
        If vCmptInfo.Length = 0 Then
            vRowCmpt = ds.ПланыКомпетенции.NewПланыКомпетенцииRow
            vRowCmpt.ШифрКомпетенции = vCmptIndex
            vRowCmpt.КодПлана = fRUP.MyPlanRow.Код
            vRowCmpt.Тип = 4
            Dim vObjNumb As Object
            ' A new top-level competency (no activity kind, no parent) gets the highest such
            ' number plus one. For example, a maximum of 7 gives 8, and with no such rows the
            ' number is 1.
            vObjNumb = ds.ПланыКомпетенции.Compute("Max(Номер)", "КодВидаДеятельности is null and КодРодителя is null")
            If Not IsDBNull(vObjNumb) Then
                vRowCmpt("Номер") = Convert.ToInt32(vObjNumb) + 1
            Else
                vRowCmpt("Номер") = 1
            End If
            ds.ПланыКомпетенции.AddПланыКомпетенцииRow(vRowCmpt)
        Else
            vRowCmpt = vCmptInfo(0)
        End If
        Dim vRowCmptObj As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow
        vRowCmptObj = DirectCast(ds.ПланыКомпетенцииДисциплины.NewRow, SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow)
        vRowCmptObj.КодКомпетенции = vRowCmpt.Код
        vRowCmptObj.КодСтроки = vObjRow.Код
        ds.ПланыКомпетенцииДисциплины.Rows.Add(vRowCmptObj)
    End Sub

    Public Sub AddCmptPrDPract()
        Dim vDObjsInfo() As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow
        ' Selects type-3 rows with practice kind 72, or whose name contains "реддиплом".
        vDObjsInfo = ds.ПланыСтроки.Select("ТипОбъекта=" & 3 & " and (ВидПрактики=" & 72 & " or Дисциплина Like '%реддиплом%')")
        For Each vDObj As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In vDObjsInfo
            Dim vCmptsInfo() As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow
            ' Candidates are the ПК-coded competencies ("ПК-" or "ПК " prefix) of the row's OOP.
            vCmptsInfo = ds.ПланыКомпетенции.Select(fRUP.DefFilterOOPCode("КодООП", GetValueIsDBNull(vDObj("КодООП"))) + " and (ШифрКомпетенции Like 'ПК-%' or ШифрКомпетенции like 'ПК %')")
            For Each vCmpt As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow In vCmptsInfo
                ' When ds is the plan's own dataset, only activity kinds marked IsSelect count.
                Dim vSelVid As Object = If(Me.ds.Equals(fRUP.PlanDS), " and IsSelect=true", "")
                Dim vVidsInfo() As SOLBEFEN.dsSOLBEFEN.ПланыВидыДеятельностиRow
                vVidsInfo = ds.ПланыВидыДеятельности.Select("КодВидаДеятельности=" & GetValueIsDBNull(vCmpt("КодВидаДеятельности")) & " and КодООП=" & GetValueIsDBNull(vDObj("КодООП")) & vSelVid)
                ' A link is added only if the competency's activity kind exists for this OOP and
                ' the link is not already present, so repeated calls create no duplicates. Both
                ' sides of And are always evaluated.
                If vVidsInfo.Length > 0 And ds.ПланыКомпетенцииДисциплины.Select("КодСтроки=" + vDObj.Код.ToString + " and КодКомпетенции=" + vCmpt.Код.ToString).Length = 0 Then
                    Dim vRowCmptObj As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow
                    vRowCmptObj = DirectCast(ds.ПланыКомпетенцииДисциплины.NewRow, SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow)
                    vRowCmptObj.КодКомпетенции = vCmpt.Код
                    vRowCmptObj.КодСтроки = vDObj.Код
                    ds.ПланыКомпетенцииДисциплины.Rows.Add(vRowCmptObj)
                End If
            Next
        Next
    End Sub

    '*******************************************
    '2007
    Public Sub ClearLecGIA()
        'для пед факультета от img2007 ГИА от лекции
        Dim vObjRowInfo() As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow
        ' For type-6 rows, deletes the type-1 hours of work kind 101.
        vObjRowInfo = ds.ПланыСтроки.Select("ТипОбъекта=" & 6)
        For Each row As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In vObjRowInfo
            Dim vHourRowInfo() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow
            vHourRowInfo = ds.ПланыНовыеЧасы.Select("КодОбъекта=" & row.Код.ToString & " and КодВидаРаботы=" & 101 & " and КодТипаЧасов=" & 1)
            For Each rowHours As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow In vHourRowInfo
                rowHours.Delete()
            Next
        Next
    End Sub
    '*******************************************
    '2007
    '*******************************************
    Public Sub MoveHoursOnSession()
        '       «Для курсовых из II семестра (3 сессия) в основной редакции 2007 года бы9 по 2 часа, из которых в III семестре (в самостоятельной работе) – 1,5ч;
        'Соответственно, из III семестра в З сессию перенести 0,5.»            
        Dim vObjsRowInfo() As DataRow = ds.ПланыСтроки.Select("ТипОбъекта=" & 2 & " and Дисциплина <>''")
        For Each rowObj As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In vObjsRowInfo
            Dim vHoursRowInfo() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow
            ' Gets the non-reattested hour rows with a positive amount in session 1 of course 2 or
            ' higher, of any hour type.
            vHoursRowInfo = ds.ПланыНовыеЧасы.Select("КодОбъекта=" + rowObj.Код.ToString + " and IsNull(Курс,0)>1 and IsNull(Сессия,0)=1 and IsNull(Количество,0)>0 and Переаттестовано=false")
            For Each rowHour As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow In vHoursRowInfo  'цикл по всем часам в 1 сессии
                Dim vHoursRowInfoSs() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow
                ' Each row's amount goes to session 3 of the previous course and replaces it in
                ' semester 1. For example, 2 hours in course 3 session 1 give +2 in course 2
                ' session 3, −2 in course 3 semester 1 and +2 in course 2 semester 1.
                vHoursRowInfoSs = ds.ПланыНовыеЧасы.Select("КодОбъекта=" & rowObj.Код.ToString & " and КодТипаЧасов=" & 1 & " and КодВидаРаботы=" & rowHour.КодВидаРаботы.ToString & " and IsNull(Курс,0)=" & CStr(rowHour.Курс - 1) & " and IsNull(Сессия,0)=3 and Переаттестовано=false")
                If vHoursRowInfoSs.Length > 0 Then  'если уже есть часы с этого вида в 3 сессии то добавляем в них
                    vHoursRowInfoSs(0).Количество = GetValueIsDBNull(vHoursRowInfoSs(0)("Количество")) + rowHour.Количество
                Else    'если нет, то создаем весь объем из 1 сессии в 3 сессии предыдущего курса
                    ' If there is no target row, a new type-1 row with the same work kind is
                    ' created in session 3 of the previous course.
                    fRUP.ModulPlan.AddHours(rowObj.Код, rowHour.Курс - 1, 0, 3, rowHour.КодВидаРаботы, 1, rowHour.Количество, 0, False, ds)
                End If
                Dim vHoursRowInfoSsNext() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow
                vHoursRowInfoSsNext = ds.ПланыНовыеЧасы.Select("КодОбъекта=" & rowObj.Код.ToString & " and КодТипаЧасов=" & 1 & " and КодВидаРаботы=" & rowHour.КодВидаРаботы.ToString & " and IsNull(Курс,0)=" & rowHour.Курс.ToString & " and IsNull(Семестр,0)=1 and Переаттестовано=false")
                If vHoursRowInfoSsNext.Length > 0 Then  'если те же часы есть в 1 семестре этого курса, то убираем их
                    ' The subtraction applies only if a matching semester-1 row exists, and it can
                    ' bring the amount below zero.
                    vHoursRowInfoSsNext(0).Количество = GetValueIsDBNull(vHoursRowInfoSsNext(0)("Количество")) - rowHour.Количество
                End If
                vHoursRowInfoSsNext = ds.ПланыНовыеЧасы.Select("КодОбъекта=" & rowObj.Код.ToString & " and КодТипаЧасов=" & 1 & " and КодВидаРаботы=" & rowHour.КодВидаРаботы.ToString & " and IsNull(Курс,0)=" & CStr(rowHour.Курс - 1) & " and IsNull(Семестр,0)=1 and Переаттестовано=false")
                If vHoursRowInfoSsNext.Length > 0 Then
                    vHoursRowInfoSsNext(0).Количество = GetValueIsDBNull(vHoursRowInfoSsNext(0)("Количество")) + rowHour.Количество
                Else
                    ' Creates the semester-1 row in the previous course when none exists.
                    fRUP.ModulPlan.AddHours(rowObj.Код, rowHour.Курс - 1, 1, 0, rowHour.КодВидаРаботы, 1, rowHour.Количество, 0, False, ds)
                End If
                'курсовой проект
                If (rowHour.КодВидаРаботы = 1000 And rowHour.КодТипаЧасов = 1) Then
                    Dim vZE As Decimal
                    ' Credits are hours divided by ЧасовВЗЕТ (36 when null), rounded up to
                    ' hundredths. For example, 2/36 = 0.0555… gives 0.06. This value is then moved
                    ' between the semester-1 rows of work kind 50 in the same way as the hours.
                    vZE = Math.Ceiling(rowHour.Количество / If(Not IsDBNull(rowObj("ЧасовВЗЕТ")), rowObj("ЧасовВЗЕТ"), 36) * 100) / 100
                    vHoursRowInfoSsNext = ds.ПланыНовыеЧасы.Select("КодОбъекта=" & rowObj.Код.ToString & " and КодТипаЧасов=" & 1 & " and КодВидаРаботы=" + "50" + " and IsNull(Курс,0)=" & rowHour.Курс.ToString & " and IsNull(Семестр,0)=1 and Переаттестовано=false")
                    If vHoursRowInfoSsNext.Length > 0 Then
                        vHoursRowInfoSsNext(0).Количество = GetValueIsDBNull(vHoursRowInfoSsNext(0)("Количество")) - vZE
                    End If
                    vHoursRowInfoSsNext = ds.ПланыНовыеЧасы.Select("КодОбъекта=" & rowObj.Код.ToString & " and КодТипаЧасов=" & 1 & " and КодВидаРаботы=" + "50" + " and IsNull(Курс,0)=" & CStr(rowHour.Курс - 1) & " and IsNull(Семестр,0)=1 and Переаттестовано=false")
                    If vHoursRowInfoSsNext.Length > 0 Then
                        vHoursRowInfoSsNext(0).Количество = GetValueIsDBNull(vHoursRowInfoSsNext(0)("Количество")) + vZE
                    Else
                        fRUP.ModulPlan.AddZET(rowObj.Код, rowHour.Курс - 1, 1, 0, 50, 1, vZE, False, ds)
                    End If
                End If
                ' The session-1 row is deleted after its amount has been moved.
                rowHour.Delete()
            Next
        Next
    End Sub
    '*******************************************

End Class
