' Fills two FastReport templates for one discipline, the work programme and its annotation, from
' the current plan and from up to two extra plans for other study forms, then saves both as Word
' files. Control runs in one pass: the templates are checked, the discipline is matched in the
' extra plans, a session-based distance plan is turned into semesters, parameters and generated
' table rows go onto the reports, bands with nothing to show are hidden, and the reports are
' prepared and exported. The method reads state held elsewhere in CRUP, such as PlanDS, MyPlanRow,
' FormType, OST, EduSpec, CountI and CountS, and leaves single tables and cells to helper methods.
' Parameters are set between BeginInit and EndInit, and both reports are prepared before either
' file is written. Each exported file is then reopened in a hidden Word instance, restyled and
' saved over itself.
Imports SOLBEFEN.Base
Imports DevExpress.Utils
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraRichEdit
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports SOLBEFEN
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors
Imports FastReport
Imports FastReport.Table
Imports FastReport.Export.OoXML

Partial Public Class CRUP

    ''' <summary>
    ''' Builds a discipline's draft work programme (CurRep) and its annotation (report1) from two
    ''' FastReport templates and saves both as .docx files in pathFoldet. wsOZF and wsZF are
    ''' optional plans for the part-time and distance forms. In each, the discipline is matched by
    ''' exact name, and the first match is used. The distance plan's hour rows are changed in place,
    ''' so the caller's dataset is different after the call.
    ''' </summary>
    Sub CreatRPDVGTU(ByVal mydis As dsSOLBEFEN.ПланыСтрокиRow, ByVal selDisc As String, _
                      ByVal zadDisc As String, ByVal iRazdel As Integer, _
                      Optional ByVal pathFoldet As String = "", _
                      Optional ByVal wsOZF As clsWorkSpace = Nothing, Optional ByVal wsZF As clsWorkSpace = Nothing)
        ' Both templates must exist, or the method returns before anything is built or written.
        Dim nameReportMIMEFEN As String = CorPath("Dat\ReportZALRITRA.frx")
        Dim nameAnnMIMEFEN As String = CorPath("Dat\ReportZALRITRAAnn.frx")
        ' The work programme template is checked first, so when both templates are missing only
        ' its message is shown. Neither Report object exists yet at this point, so nothing has to
        ' be cleaned up on these early exits.
        If Not IO.File.Exists(nameReportMIMEFEN) Then
            MsgBox(Convert.ToString("Не найден шаблон РПД! Путь:  ") & nameReportMIMEFEN, MsgBoxStyle.Critical)
            Exit Sub
        End If
        If Not IO.File.Exists(nameAnnMIMEFEN) Then
            MsgBox(Convert.ToString("Не найден шаблон аннотации! Путь: ") & nameAnnMIMEFEN, MsgBoxStyle.Critical)
            Exit Sub
        End If


        ' CurRep becomes the work programme and report1 the annotation. Most title parameters are
        ' set on both, but every table, band and generated row below changes CurRep only. The one
        ' object in report1 changed directly is the text object Text215, which gets the competency
        ' list.
        Dim CurRep As New FastReport.Report
        Dim report1 As New FastReport.Report

        ' Itog1 is a scratch string reused many times in turn: the durations, the form titles, the
        ' competency list, the final assessment, each course-work text and, at the end, the
        ' exported file names. Each use starts by assigning or clearing it, so an earlier value
        ' never carries into the next text.
        Dim Itog1 As String


        ' isOZF and isZF end up True only when the plan is passed in and the discipline is found
        ' in it. rowOZF and rowZF are read only under those flags, so they are never used while
        ' still unset.
        Dim isOZF As Boolean = False
        Dim rowOZF As dsSOLBEFEN.ПланыСтрокиRow
        Dim isZF As Boolean = False
        Dim rowZF As dsSOLBEFEN.ПланыСтрокиRow
        If Not wsOZF Is Nothing Then
            ' Apostrophes are doubled because the name goes inside a quoted DataTable filter
            ' literal.
            Dim rr() As DataRow = wsOZF.plds.ПланыСтроки.Select("Дисциплина='" & mydis.Дисциплина.Replace("'", "''") & "'")
            For Each CurRowNpp In rr
                rowOZF = CurRowNpp
                Exit For
            Next
            ' When the discipline is missing from the part-time plan, only the message is shown.
            ' Generation goes on without that form.
            If (wsOZF.plds.ПланыСтроки.Select("Дисциплина='" & mydis.Дисциплина.Replace("'", "''") & "'").Length = 0) Then
                isOZF = False
                MessageBox.Show("В плане очно-заочной формы не найдена дисциплина: " & mydis.Дисциплина)
            Else
                isOZF = True
            End If
        End If
        ' The distance plan is checked the same way as the part-time plan. The value set on the
        ' next line is replaced by the match test further down, so only a found discipline leaves
        ' isZF True.
        If Not wsZF Is Nothing Then
            isZF = Not (wsZF.plds Is Nothing)
            Dim rr() As DataRow = wsZF.plds.ПланыСтроки.Select("Дисциплина='" & mydis.Дисциплина.Replace("'", "''") & "'")
            For Each CurRowNpp In rr
                rowZF = CurRowNpp
                Exit For
            Next
            ' A missing discipline shows the message and leaves isZF False. Every later
            ' distance-form step, including the session conversion, is then skipped.
            If (wsZF.plds.ПланыСтроки.Select("Дисциплина='" & mydis.Дисциплина.Replace("'", "''") & "'").Length = 0) Then
                isZF = False
                MessageBox.Show("В плане заочной формы не найдена дисциплина: " & mydis.Дисциплина)
            Else
                isZF = True
            End If
        End If

        ' This block runs only for a session-based distance plan. It rewrites that plan's hours
        ' into semester form, then sets ЧислоСессий to 0, so a second call with the same workspace
        ' skips it.
        If isZF AndAlso GetValueIsDBNull(wsZF.plds.Планы(0)("ЧислоСессий")) > 0 Then
            ' The filter takes hour types 1 and 5 of this discipline that have a positive amount,
            ' a positive course and a positive Семестр. IsNull turns empty fields into 0, so rows
            ' with an empty amount, course or semester fail the test and are kept.
            Dim rwsPhNZF() As DataRow = wsZF.plds.ПланыНовыеЧасы.Select( _
                                    "(КодТипаЧасов=" & Convert.ToString(1) & " or КодТипаЧасов=" & Convert.ToString(5) & ")" & _
                                    " and КодОбъекта=" & Convert.ToString(rowZF.Код) & _
                                    " And IsNull(Количество, 0) > 0 And IsNull(Курс,0) >0" & _
                                    " And IsNull(Семестр,0) >0")
            ' Existing semester rows of hour types 1 and 5 are removed first. After that, the
            ' session rows converted below are the only semester rows for this discipline, and
            ' nothing is counted twice.
            For Each CurPh In rwsPhNZF
                ' The loop walks the array returned by Select, not the table's Rows collection, so
                ' removing rows from the table while looping does not upset the iteration.
                wsZF.plds.ПланыНовыеЧасы.Rows.Remove(CurPh)
            Next

            ' This query runs after the removal. It picks the same hour types and discipline, but
            ' rows numbered by a positive Сессия, and these are the rows converted below.
            Dim rwsPhZF() As DataRow = wsZF.plds.ПланыНовыеЧасы.Select( _
                                    "(КодТипаЧасов=" & Convert.ToString(1) & " or КодТипаЧасов=" & Convert.ToString(5) & ")" & _
                                    " and КодОбъекта=" & Convert.ToString(rowZF.Код) & _
                                    " And IsNull(Количество, 0) > 0 And IsNull(Курс,0) >0" & _
                                    " And IsNull(Сессия,0) >0")
            For Each CurPh As dsSOLBEFEN.ПланыНовыеЧасыRow In rwsPhZF
                ' With one or two sessions, the session number is copied into Семестр unchanged.
                If GetValueIsDBNull(wsZF.plds.Планы(0)("ЧислоСессий")) = 1 Or GetValueIsDBNull(wsZF.plds.Планы(0)("ЧислоСессий")) = 2 Then
                    CurPh.Семестр = CurPh.Сессия
                    ' Сессия is cleared after the copy, so the row is no longer picked by any
                    ' session-based filter. The same happens in the branch for more than two
                    ' sessions.
                    CurPh.Сессия = 0
                ElseIf GetValueIsDBNull(wsZF.plds.Планы(0)("ЧислоСессий")) > 2 Then
                    ' With more than two sessions, each pair of sessions becomes one semester:
                    ' sessions 1 and 2 give semester 1, sessions 3 and 4 give 2, and session 5
                    ' gives 3.
                    CurPh.Семестр = Math.Floor((CurPh.Сессия - 1) / 2) + 1
                    CurPh.Сессия = 0
                End If
            Next

            ' This query runs after the conversion, so it also finds rows that have just received
            ' a Семестр. It keeps only rows with КодВидаРаботы 1000, and each of them gets one
            ' companion row with work type 50.
            Dim rwsPhZF1 As DataRow() = wsZF.plds.ПланыНовыеЧасы.Select( _
                     "(КодТипаЧасов=" & Convert.ToString(1) & " or КодТипаЧасов=" & Convert.ToString(5) & ")" & _
                     " and КодОбъекта=" & Convert.ToString(rowZF.Код) & _
                     " And IsNull(Количество, 0) > 0 And IsNull(Курс,0) >0" & _
                     " And IsNull(Семестр,0) >0 and КодВидаРаботы=1000")
            For Each CurPh As dsSOLBEFEN.ПланыНовыеЧасыRow In rwsPhZF1
                Dim newphr As DataRow
                ' NewRow gives a detached row filled with the table's defaults, including its key.
                ' The row joins the table only at the Add below.
                newphr = wsZF.plds.ПланыНовыеЧасы.NewRow()
                ' The key the new row was created with is saved here, because the ItemArray copy
                ' on the next line overwrites it with the source row's key. It is restored before
                ' Add so the table does not get a duplicate key.
                Dim newKod As Integer = newphr("Код")
                newphr.ItemArray = CurPh.ItemArray
                newphr("КодОбъекта") = CurPh.КодОбъекта
                newphr("КодВидаРаботы") = 50    'лек пр лаб в кол-ве: (КПФС - Количество аудиторных часов) / ЧасовВЗЕТ - Numeric = Количество) 
                ' The Or of the two negated flags is False only when СчитатьБезЗЕТ and
                ' ПризнакФизкультуры are both set. In that case, or when ЧасовВЗЕТ is 0, the
                ' amount is 0 and no division takes place.
                If GetValueIsDBNull(rowZF("ЧасовВЗЕТ")) <> 0 AndAlso (Not rowZF.СчитатьБезЗЕТ Or Not rowZF.ПризнакФизкультуры) Then
                    ' The new work-type 50 row holds hours divided by ЧасовВЗЕТ and rounded to two
                    ' places. For example, 108 hours at 36 per unit gives 3.
                    newphr("Количество") = Math.Round(CurPh.Количество / rowZF.ЧасовВЗЕТ, 2)
                Else
                    ' Zero is stored rather than leaving the copied hours, so the companion row
                    ' never carries the source row's hour figure.
                    newphr("Количество") = 0
                End If
                newphr("Код") = newKod
                ' rwsPhZF1 is an array taken before the loop, so rows added here are not visited
                ' again by this loop.
                wsZF.plds.ПланыНовыеЧасы.Rows.Add(newphr)
            Next

            ' The plan is now marked as semester-based with two semesters per course, and all
            ' later queries on wsZF read Семестр.
            wsZF.plds.Планы(0).ЧислоСессий = 0
            wsZF.plds.Планы(0).СеместровНаКурсе = 2
        End If

        'Загрузка шаблона
        CurRep.Load(nameReportMIMEFEN)
        ' The annotation template goes into the second report object. Both loads happen only after
        ' the existence checks at the top.
        report1.Load(nameAnnMIMEFEN)
        If CurRep Is Nothing Then
            MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", MsgBoxStyle.Critical)
            Exit Sub
        End If
        '_____________________________Параметры отчета______________________________

        '1 страница

        CurRep.BeginInit()
        ' The programme code and name are set only when the plan has a non-zero КодООП. Otherwise
        ' the template's own values remain.
        If GetValueIsDBNull(MyPlanRow("КодООП")) <> 0 Then
            ' FindByКод is called with the same key for each of the four parameters. Шифр and
            ' Название of that ООП row go to both reports, so the two documents show the same
            ' programme code and name.
            CurRep.SetParameterValue("strCodeOP", GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодООП")))("Шифр")))
            CurRep.SetParameterValue("strNameOP", GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодООП")))("Название")))
            report1.SetParameterValue("strCodeOP", GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодООП")))("Шифр")))
            report1.SetParameterValue("strNameOP", GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодООП")))("Название")))
        End If
        ' EduSpec picks the wording pair for both reports: specialization with specialty, or
        ' profile with direction of training. Each report gets the same two texts, and no case
        ' leaves them unset.
        If EduSpec Then
            report1.SetParameterValue("sTypeProf", "Специализация")
            report1.SetParameterValue("strSpec", "Специальность")
            CurRep.SetParameterValue("sTypeProf", "Специализация")
            CurRep.SetParameterValue("strSpec", "Специальность")
        Else
            report1.SetParameterValue("sTypeProf", "Профиль")
            report1.SetParameterValue("strSpec", "Направление подготовки")
            CurRep.SetParameterValue("sTypeProf", "Профиль")
            CurRep.SetParameterValue("strSpec", "Направление подготовки")
        End If
        ' With profiles, the profile name comes from the active programme. Without profiles but
        ' with an active programme, it is blanked. With neither, it is left as in the template.
        If PlanDS.ПланыПрофили.Rows.Count > 0 Then
            CurRep.SetParameterValue("sProfilName", GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодАктивногоООП")))("Название")))
            report1.SetParameterValue("sProfilName", GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодАктивногоООП")))("Название")))
        ElseIf GetValueIsDBNull(MyPlanRow("КодАктивногоООП")) <> 0 Then
            CurRep.SetParameterValue("sProfilName", "")
            report1.SetParameterValue("sProfilName", "")
        End If
        ' When the qualification is empty, strKvalif keeps whatever value the templates hold.
        If Not IsDBNull(MyPlanRow("Квалификация")) Then
            CurRep.SetParameterValue("strKvalif", MyPlanRow("Квалификация"))
            report1.SetParameterValue("strKvalif", MyPlanRow("Квалификация"))
        End If

        ' ТипОбъекта 5 prints the module wording, and every other type prints the discipline
        ' wording, on both reports.
        If mydis.ТипОбъекта <> 5 Then
            CurRep.SetParameterValue("sTypeDisc", "ДИСЦИПЛИНЫ")
            report1.SetParameterValue("sTypeDisc", "ДИСЦИПЛИНЫ")
        Else
            CurRep.SetParameterValue("sTypeDisc", "МОДУЛЯ")
            report1.SetParameterValue("sTypeDisc", "МОДУЛЯ")
        End If
        ' Durations are joined with " / " in a fixed order: full-time, then part-time, then
        ' distance. sFormTypeTitle below uses the same order.
        Itog1 = ""
        ' SrokNice is called with each plan's own dataset, so each part of the joined text comes
        ' from its own plan. Example: three plans give three parts, as in "A / B / C".
        Itog1 = SrokNice(PlanDS, False, 0)
        If isOZF Then
            Itog1 += " / " & SrokNice(wsOZF.plds, False, 0)
        End If
        If isZF Then
            Itog1 += " / " & SrokNice(wsZF.plds, False, 0)
        End If
        CurRep.SetParameterValue("sSrok", Itog1)
        report1.SetParameterValue("sSrok", Itog1)

        Itog1 = ""
        '1 - очная, 2 - заочная, 3 - очно-заочная
        Select Case FormType
            Case 1
                Itog1 = "очная"
            Case 3
                Itog1 = "очно-заочная"
            Case 2
                Itog1 = "заочная"
        End Select

        ' Any FormType other than 1, 2 or 3 leaves Itog1 empty, so sFormType is blank. The title
        ' variant built next still appends the other forms after that empty start.
        CurRep.SetParameterValue("sFormType", Itog1)    '1 - очное, 2 - заочное, 3 - очно-заочное
        report1.SetParameterValue("sFormType", Itog1)
        ' Example: a full-time main plan with both extra plans matched gives "очная / очно-заочная
        ' / заочная" for sFormTypeTitle, while sFormType stays "очная".
        If isOZF Then
            Itog1 += " / очно-заочная"
        End If
        If isZF Then
            Itog1 += " / заочная"
        End If
        CurRep.SetParameterValue("sFormTypeTitle", Itog1)
        report1.SetParameterValue("sFormTypeTitle", Itog1)
        Itog1 = ""
        ' Both reports get the plan's start year as text. Itog1 was cleared just before, and it is
        ' not used for this value.
        CurRep.SetParameterValue("sYear", GetStrValueIsDBNull(MyPlanRow("ГодНачалаПодготовки")))
        report1.SetParameterValue("sYear", GetStrValueIsDBNull(MyPlanRow("ГодНачалаПодготовки")))
        ' The first approver of type 0 whose position contains "Декан" is used. Only the work
        ' programme gets this parameter.
        Dim rowsDekan() As dsSOLBEFEN.ДолжЛица_ПланыRow = _
                DirectCast(PlanDS.ДолжЛица_Планы.Select("Тип=0 and Утвердил=False"), dsSOLBEFEN.ДолжЛица_ПланыRow())
        For Each CurRowDekan As dsSOLBEFEN.ДолжЛица_ПланыRow In rowsDekan
            ' InStrRev is used only as a "contains" test. Any position above 0 counts, and the
            ' compare is case-sensitive, so a position written with a lower-case "декан" does not
            ' match. With no match at all, sDekan keeps its template value.
            If (InStrRev(GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(CurRowDekan.КодДолжЛица)("Должность")), "Декан") > 0) Then
                CurRep.SetParameterValue("sDekan", ChangeFIO(GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(CurRowDekan.КодДолжЛица)("ФИО"))))
                Exit For
            End If
        Next
        Dim CommDate As Date
        ' Without a council approval date, the current year is printed.
        If Not IsDBNull(MyPlanRow("ДатаУтверСоветом")) Then
            CommDate = MyPlanRow("ДатаУтверСоветом")
        Else
            CommDate = Now()
        End If
        ' Only the year part of CommDate reaches the report, so the time of day from Now() has no
        ' effect.
        CurRep.SetParameterValue("strYear", CommDate.Year)
        CurRep.SetParameterValue("sSelDisc", selDisc)
        CurRep.SetParameterValue("sZadDisc", zadDisc)
        report1.SetParameterValue("sSelDisc", selDisc)
        report1.SetParameterValue("sZadDisc", zadDisc)

        ' The department name is set only when КодКафедры is filled. Otherwise strKafedra keeps
        ' its template value. The annotation gets no department at all.
        If Not IsDBNull(mydis("КодКафедры")) Then
            CurRep.SetParameterValue("strKafedra", PlanDS.Кафедры.FindByКод(mydis("КодКафедры")).Название)
        End If
        CurRep.SetParameterValue("strDisc", mydis.Дисциплина)
        report1.SetParameterValue("strDisc", mydis.Дисциплина)

        ' When the block has a parent, the parent's identifier is printed. The part wording then
        ' depends on OST: ТипБлока 2 means the base or obligatory part. Any ВидОбъекта other than
        ' 1 adds "(дисциплина по выбору)". For other OST values strPartDisc is left unset.
        If Not IsDBNull(PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(mydis("КодБлока")))("КодРодителя")) Then
            CurRep.SetParameterValue("strBlockDisc", GetStrValueIsDBNull(PlanDS.ПланыЦиклы.FindByКод( _
                        GetValueIsDBNull(PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(mydis("КодБлока"))).КодРодителя) _
                                                ).Идентификатор))
            If OST = 3.5 Then
                CurRep.SetParameterValue("strPartDisc", _
                                   IIf(GetValueIsDBNull(PlanDS.ПланыЦиклы.FindByКод( _
                                                        GetValueIsDBNull(mydis("КодБлока"))).ТипБлока) = 2, _
                                        "базовой части", _
                                        "вариативной части") & _
                                      IIf(mydis.ВидОбъекта = 1, "", " (дисциплина по выбору)") _
                                   )
            ElseIf OST = 3.75 Then
                CurRep.SetParameterValue("strPartDisc", _
                                   IIf(GetValueIsDBNull(PlanDS.ПланыЦиклы.FindByКод( _
                                                        GetValueIsDBNull(mydis("КодБлока"))).ТипБлока) = 2, _
                                        "обязательной части", _
                                        "части, формируемой участниками образовательных отношений") & _
                                      IIf(mydis.ВидОбъекта = 1, "", " (дисциплина по выбору)") _
                                   )
            End If
        Else
            ' A block without a parent prints its own identifier, and strPartDisc is not set in
            ' this branch.
            CurRep.SetParameterValue("strBlockDisc", PlanDS.ПланыЦиклы.FindByКод(mydis("КодБлока")).Идентификатор.ToString)
        End If

        '1. Перечень ........................

        Dim strComp As String = "", rwComp As New TableRow, FontComp As New Font("Times New Roman", 14), FontCompS As New Font("Times New Roman", 10)
        ' The four tables are looked up by name in the work programme template. Each is filled row
        ' by row in the competency loop below through Draw3CEll and Draw8CEll.
        Dim tComp1 As TableObject = CurRep.FindObject("tComp1"), tComp2 As TableObject = CurRep.FindObject("tComp2"), tComp3 As TableObject = CurRep.FindObject("tComp3"), tComp4 As TableObject = CurRep.FindObject("tComp4")
        Itog1 = ""
        ' The filter comes from DefFilterOOPCode for the active programme's code. The sort "Номер
        ' ASC" fixes the order of rows in every competency table and in the text list.
        Dim rwsComp() As DataRow = PlanDS.ПланыКомпетенции.Select(DefFilterOOPCode("КодООП", _
                GetValueIsDBNull(MyPlanRow("КодАктивногоООП"))), "Номер ASC")
        ' Competencies are taken in Номер order, and only those linked to this discipline. Each
        ' one adds three rows (знать, уметь, владеть) to every competency table, with the code
        ' passed only on the first call.
        For Each CurRowComp As dsSOLBEFEN.ПланыКомпетенцииRow In rwsComp
            ' The link table is searched once per competency. Any count above zero means this
            ' discipline has that competency, and zero skips it entirely.
            If PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" + Convert.ToString(mydis.Код) + " and КодКомпетенции=" + Convert.ToString(CurRowComp.Код)).Length > 0 Then

                ' strComp keeps the comma-separated codes, which are repeated in every section row
                ' of the assessment table.
                strComp = strComp & IIf(strComp = "", "", ", ") & CurRowComp.ШифрКомпетенции
                Dim r3 As New TableCell
                Draw3CEll(tComp1, r3, FontComp, CurRowComp.ШифрКомпетенции, "знать")
                Draw3CEll(tComp1, r3, FontComp, "", "уметь")
                Draw3CEll(tComp1, r3, FontComp, "", "владеть")

                ' Each linked competency adds one line "code - name". Lines are joined with a
                ' carriage return and line feed, and the first line has no leading break.
                Itog1 = Itog1 & _
                    IIf(Itog1 <> "", Chr(13) + Chr(10), "") & _
                    CurRowComp.ШифрКомпетенции & " - " & CurRowComp.Наименование

                Dim r2 As New TableCell

                ' In tComp2 every row gets the False flag and the prompt "укажите критерий". In
                ' tComp4 and tComp3 every row gets True and one assessment form per row: a test,
                ' standard practical tasks, then applied tasks.
                Draw8CEll(CurRep, tComp2, r2, FontCompS, CurRowComp.ШифрКомпетенции, "знать (переносится из раздела 3 рабочей программы)", False, "укажите критерий")
                Draw8CEll(CurRep, tComp2, r2, FontCompS, "", "уметь (переносится из раздела 3 рабочей программы)", False, "укажите критерий")
                Draw8CEll(CurRep, tComp2, r2, FontCompS, "", "владеть (переносится из раздела 3 рабочей программы)", False, "укажите критерий")

                Dim r4 As New TableCell
                Draw8CEll(CurRep, tComp4, r4, FontCompS, CurRowComp.ШифрКомпетенции, "знать (переносится из раздела 3 рабочей программы)", True, "Тест")
                Draw8CEll(CurRep, tComp4, r4, FontCompS, "", "уметь (переносится из раздела 3 рабочей программы)", True, "Решение стандартных практических задач")
                Draw8CEll(CurRep, tComp4, r4, FontCompS, "", "владеть (переносится из раздела 3 рабочей программы)", True, "Решение прикладных задач в конкретной предметной области")

                Dim r1 As New TableCell
                Draw8CEll(CurRep, tComp3, r1, FontCompS, CurRowComp.ШифрКомпетенции, "знать (переносится из раздела 3 рабочей программы)", True, "Тест")
                Draw8CEll(CurRep, tComp3, r1, FontCompS, "", "уметь (переносится из раздела 3 рабочей программы)", True, "Решение стандартных практических задач")
                Draw8CEll(CurRep, tComp3, r1, FontCompS, "", "владеть (переносится из раздела 3 рабочей программы)", True, "Решение прикладных задач в конкретной предметной области")
            End If
        Next
        Dim rep1comp As New FastReport.TextObject()
        rep1comp = report1.FindObject("Text215")
        ' The annotation gets the bare list of competencies. The programme gets the same list
        ' after an introductory sentence.
        rep1comp.Text = Itog1
        ' Example: for a discipline named "Физика", the programme text starts with "Процесс
        ' изучения дисциплины «Физика» направлен на формирование следующих компетенций:", then a
        ' line break, then the same list that went into the annotation.
        Itog1 = "Процесс изучения дисциплины «" & _
                   mydis.Дисциплина & "» направлен на формирование следующих компетенций:" & Chr(13) & Chr(10) & Itog1

        Dim Opis As New FastReport.TextObject()
        Opis = CurRep.FindObject("Text204")
        Opis.Text = Itog1
        'объем дисциплин
        CurRep.SetParameterValue("strTypeDisc", IIf(mydis.СчитатьБезЗЕТ, "часов", "зачетные единицы"))
        CurRep.SetParameterValue("strZetDisc", If(mydis.СчитатьБезЗЕТ, _
                                                   CStr(mydis.ЧасовПоПлану), _
                                                   CStr(mydis.ЗЕТфакт)))
        report1.SetParameterValue("strTypeDisc", IIf(mydis.СчитатьБезЗЕТ, "часов", "з.е."))
        report1.SetParameterValue("strZetDisc", If(mydis.СчитатьБезЗЕТ, _
                                                   CStr(mydis.ЧасовПоПлану), _
                                                   CStr(mydis.ЗЕТфакт)))
        ' The final assessment is found in three steps. First the latest course with assessment
        ' rows (work types 1 to 3), then the latest semester in that course, then every assessment
        ' type held in that semester, joined by commas.
        Dim maxkurs As Integer = GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("Max(Курс)", _
                                                                      "КодТипаЧасов=" & Convert.ToString(1) & " and " & _
                                                                      "КодОбъекта=" & Convert.ToString(mydis.Код) & " and " & _
                                                                      "IsNull(Количество,0)>0 and " & _
                                                                      "КодВидаРаботы>0 and КодВидаРаботы<4"))
        ' A CountS of 0 means semester numbering, and a positive CountS means session numbering.
        ' This query and the Select below must agree on which one is used.
        Dim maxsemin As Integer = GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute(IIf(CountS = 0, "Max(Семестр)", "Max(Сессия)"), _
                                                                      "КодТипаЧасов=" & Convert.ToString(1) & " and " & _
                                                                      "КодОбъекта=" & Convert.ToString(mydis.Код) & " and " & _
                                                                      "IsNull(Количество,0)>0 and " & _
                                                                      "КодВидаРаботы>0 and КодВидаРаботы<4 and " & _
                                                                      "Курс=" & Convert.ToString(maxkurs)))
        ' The final assessment list starts empty. With no assessment rows at all, nothing matches
        ' below and strLastContr stays empty on both reports.
        Itog1 = ""
        ' The filter repeats the conditions of the two Compute calls and adds the course and the
        ' latest semester or session found. Only assessments held in that last period are listed.
        Dim maxphrs() As DataRow = PlanDS.ПланыНовыеЧасы.Select("КодТипаЧасов=" & Convert.ToString(1) & " And КодОбъекта=" & Convert.ToString(mydis.Код) & " And IsNull(Количество, 0) > 0 And КодВидаРаботы > 0 And КодВидаРаботы < 4 And Курс = " & Convert.ToString(maxkurs) & IIf(CountS > 0, " and Сессия=", " and Семестр=") & Convert.ToString(maxsemin))
        For Each CurMaxPh As dsSOLBEFEN.ПланыНовыеЧасыRow In maxphrs
            ' Names come from СправочникВидыРабот by work type. Several assessments in the same
            ' period are joined with ", ".
            Itog1 = Itog1 & IIf(Itog1 = "", "", ", ") & GetStrValueIsDBNull(PlanDS.СправочникВидыРабот.FindByКод(CurMaxPh.КодВидаРаботы)("Название"))
        Next
        CurRep.SetParameterValue("strLastContr", Itog1)
        report1.SetParameterValue("strLastContr", Itog1)

        ' boxKP collects the part-time and distance semesters for the same kind of work. It is
        ' cleared for each kind and again before each extra plan.
        Dim boxKP As String = ""
        For vidwork As Integer = 4 To 6
            Itog1 = ""
            boxKP = ""
            ' "Курс DESC" orders only by course. Within one course the semesters keep the table's
            ' own order.
            Dim maxphrs1() As DataRow = PlanDS.ПланыНовыеЧасы.Select( _
                    "КодТипаЧасов=" & Convert.ToString(1) & _
                    " and КодОбъекта=" & Convert.ToString(mydis.Код) & _
                    " and IsNull(Количество,0)>0" & _
                    " and КодВидаРаботы=" & Convert.ToString(vidwork), "Курс DESC")

            For Each CurMaxPh1 As dsSOLBEFEN.ПланыНовыеЧасыRow In maxphrs1
                ' The semester number runs across the whole course of study: (Курс - 1) * CountI +
                ' Семестр. With CountI = 2, course 3 semester 2 gives 6. Semesters are listed with
                ' the latest course first.
                Itog1 = Itog1 & IIf(Itog1 = "", "", ", ") & Convert.ToString((CurMaxPh1.Курс - 1) * CountI + CurMaxPh1.Семестр)
            Next
            ' An empty list means this kind does not occur in the full-time plan. Its band is then
            ' hidden, and the extra plans are not searched for this kind.
            If Itog1.Length > 0 Then
                TryCast(CurRep.Report.FindObject("Data65"), DataBand).Visible = False
                ' Singular wording is used only when the joined list is one character long, which
                ' means a single one-digit semester.
                If Itog1.Length = 1 Then
                    If vidwork = 4 Then
                        Itog1 = "курсового проекта в " & Itog1 & " семестре"
                    ElseIf vidwork = 5 Then
                        Itog1 = "курсовой работы в " & Itog1 & " семестре"
                    ElseIf vidwork = 6 Then
                        Itog1 = "контрольной работы в " & Itog1 & " семестре"
                    End If
                ElseIf Itog1.Length <> 1 Then
                    If vidwork = 4 Then
                        Itog1 = "курсовых проектов в " & Itog1 & " семестрах"
                    ElseIf vidwork = 5 Then
                        Itog1 = "курсовых работ в " & Itog1 & " семестрах"
                    ElseIf vidwork = 6 Then
                        Itog1 = "контрольных работ в " & Itog1 & " семестрах"
                    End If
                End If
                ' The full-time suffix depends on FormType. Other values add no suffix.
                Select Case FormType
                    Case 1
                        Itog1 = Itog1 & " для очной формы обучения"
                    Case 3
                        Itog1 = Itog1 & " для очно-заочной формы обучения"
                    Case 2
                        Itog1 = Itog1 & " для заочной формы обучения"
                End Select
                ' The part-time list is built from the part-time plan with rowOZF.Код. The
                ' semester number still uses the same CountI as the main plan.
                If isOZF Then
                    boxKP = ""
                    Dim maxphrs1OZF() As DataRow = wsOZF.plds.ПланыНовыеЧасы.Select( _
                            "КодТипаЧасов=" & Convert.ToString(1) & _
                            " and КодОбъекта=" & Convert.ToString(rowOZF.Код) & _
                            " and IsNull(Количество,0)>0" & _
                            " and КодВидаРаботы=" & Convert.ToString(vidwork), "Курс DESC")

                    For Each CurMaxPh1OZF As dsSOLBEFEN.ПланыНовыеЧасыRow In maxphrs1OZF
                        boxKP = boxKP & IIf(boxKP = "", "", ", ") & Convert.ToString((CurMaxPh1OZF.Курс - 1) * CountI + CurMaxPh1OZF.Семестр)
                    Next
                    If boxKP.Length > 0 Then
                        If boxKP.Length = 1 Then
                            boxKP = "в " & boxKP & " семестре" & " для очно-заочной формы обучения"
                        ElseIf boxKP.Length <> 1 Then
                            boxKP = "в " & boxKP & " семестрах" & " для очно-заочной формы обучения"
                        End If
                        ' Example: course work in semester 3 full-time and semester 5 part-time
                        ' gives "курсовой работы в 3 семестре для очной формы обучения, в 5
                        ' семестре для очно-заочной формы обучения".
                        Itog1 += ", " & boxKP
                    End If
                End If
                If isZF Then
                    boxKP = ""
                    Dim maxphrs1ZF() As DataRow = wsZF.plds.ПланыНовыеЧасы.Select( _
                            "КодТипаЧасов=" & Convert.ToString(1) & _
                            " and КодОбъекта=" & Convert.ToString(rowZF.Код) & _
                            " and IsNull(Количество,0)>0" & _
                            " and КодВидаРаботы=" & Convert.ToString(vidwork), "Курс DESC")

                    For Each CurMaxPh1ZF As dsSOLBEFEN.ПланыНовыеЧасыRow In maxphrs1ZF
                        boxKP = boxKP & IIf(boxKP = "", "", ", ") & Convert.ToString((CurMaxPh1ZF.Курс - 1) * CountI + CurMaxPh1ZF.Семестр)
                    Next
                    If boxKP.Length > 0 Then
                        If boxKP.Length = 1 Then
                            boxKP = "в " & boxKP & " семестре" & " для заочной формы обучения"
                        ElseIf boxKP.Length <> 1 Then
                            boxKP = "в " & boxKP & " семестрах" & " для заочной формы обучения"
                        End If
                        Itog1 += ", " & boxKP
                    End If
                End If
                ' Each kind has its own parameter: strKP for 4, strKR for 5, strKK for 6. A kind
                ' absent from the full-time plan leaves its parameter unset, and its band is
                ' hidden instead.
                If vidwork = 4 Then
                    CurRep.SetParameterValue("strKP", Itog1)
                ElseIf vidwork = 5 Then
                    CurRep.SetParameterValue("strKR", Itog1)
                ElseIf vidwork = 6 Then
                    CurRep.SetParameterValue("strKK", Itog1)
                End If
            Else
                ' When there is none of the kind, its own band is hidden: kinds 4, 5 and 6 map to
                ' Data66, Data67 and Data68. Data65 is hidden above as soon as any of them exists.
                TryCast(CurRep.Report.FindObject("Data6" & CStr(2 + vidwork)), DataBand).Visible = False
            End If
        Next
        ' Data10 is kept only when there is a course project (4) or course work (5). Data14 and
        ' Data16 below check each one separately.
        If PlanDS.ПланыНовыеЧасы.Select("КодТипаЧасов=" & Convert.ToString(1) & " and КодОбъекта=" & Convert.ToString(mydis.Код) & " and IsNull(Количество,0)>0 " & " and (КодВидаРаботы=4 or КодВидаРаботы=5)").Length > 0 Then
            ' With a course project or course work present, the "not provided" text is cleared and
            ' the note asking for at least ten variants is shown.
            CurRep.SetParameterValue("sNoKP", "")
            CurRep.SetParameterValue("sAboutKP", "(минимум 10 вариантов для курсовой работы или курсового проектирования)")
        Else
            TryCast(CurRep.Report.FindObject("Data10"), DataBand).Visible = False
            CurRep.SetParameterValue("sNoKP", "Учебным планом не предусмотрено")
            CurRep.SetParameterValue("sAboutKP", "")
        End If

        ' Data14 goes with the course project (4) and Data16 with the course work (5). Each is
        ' hidden by itself when its kind has no hours.
        If PlanDS.ПланыНовыеЧасы.Select("КодТипаЧасов=" & Convert.ToString(1) & " and КодОбъекта=" & Convert.ToString(mydis.Код) & " and IsNull(Количество,0)>0 " & " and КодВидаРаботы=4").Length = 0 Then
            TryCast(CurRep.Report.FindObject("Data14"), DataBand).Visible = False
        End If
        If PlanDS.ПланыНовыеЧасы.Select("КодТипаЧасов=" & Convert.ToString(1) & " and КодОбъекта=" & Convert.ToString(mydis.Код) & " and IsNull(Количество,0)>0 " & " and КодВидаРаботы=5").Length = 0 Then
            TryCast(CurRep.Report.FindObject("Data16"), DataBand).Visible = False
        End If
        ' For each assessment row, SpisokKont collects the locative wording ("зачете",
        ' "экзамене"), SpisokKontOc the instrumental wording ("зачетом", "экзаменом") and
        ' SpisokKontZach the semester numbers. Only SpisokKontZach and SpisokKontOc are passed to
        ' the report.
        Dim SpisokKont As String = ""
        Dim SpisokKontZach As String = "", SpisokKontOc As String = "", ZachObOc As Boolean = False, Zach As Boolean = False
        ' Sorting by course and then semester puts the numbers in ascending order. Example: course
        ' 1 semester 2 and course 2 semester 1 with CountI 2 give "2, 3".
        Dim rwsWorks() As DataRow = PlanDS.ПланыНовыеЧасы.Select( _
            "КодТипаЧасов=" & Convert.ToString(1) & _
            " and КодОбъекта=" & Convert.ToString(mydis.Код) & _
            " and IsNull(Количество,0)>0 and КодВидаРаботы>0 and КодВидаРаботы<4", _
            "Курс ASC, Семестр ASC")
        ' Only a pass/fail credit (2) sets Zach. A graded credit (3) and an exam (1) both set
        ' ZachObOc. These two flags decide which assessment bands stay and which grading scale is
        ' named.
        For Each rWork As dsSOLBEFEN.ПланыНовыеЧасыRow In rwsWorks
            ' The filter above keeps only work types 1 to 3, so every row hits one of these cases.
            ' Each case appends to the lists and sets one of the two flags.
            Select Case rWork("КодВидаРаботы")
                Case 2
                    SpisokKont = SpisokKont & IIf(SpisokKont = "", "", ", ") & "зачете"
                    Zach = True
                    SpisokKontZach = SpisokKontZach & IIf(SpisokKontZach = "", "", ", ") & CStr((rWork.Курс - 1) * CountI + rWork.Семестр)
                Case 3
                    SpisokKont = SpisokKont & IIf(SpisokKont = "", "", ", ") & "зачете с оценкой"
                    ZachObOc = True
                    SpisokKontZach = SpisokKontZach & IIf(SpisokKontZach = "", "", ", ") & CStr((rWork.Курс - 1) * CountI + rWork.Семестр)
                Case 1
                    SpisokKont = SpisokKont & IIf(SpisokKont = "", "", ", ") & "экзамене"
                    ZachObOc = True
                    SpisokKontZach = SpisokKontZach & IIf(SpisokKontZach = "", "", ", ") & CStr((rWork.Курс - 1) * CountI + rWork.Семестр)
            End Select
            ' A second Select on the same value builds the instrumental wording. It is kept apart
            ' from the first only for the different word forms.
            Select Case rWork("КодВидаРаботы")
                Case 2
                    SpisokKontOc = SpisokKontOc & IIf(SpisokKontOc = "", "", ", ") & "зачетом"
                Case 3
                    SpisokKontOc = SpisokKontOc & IIf(SpisokKontOc = "", "", ", ") & "зачетом с оценкой"
                Case 1
                    SpisokKontOc = SpisokKontOc & IIf(SpisokKontOc = "", "", ", ") & "экзаменом"
            End Select
        Next
        ' The full-time suffix is added before the other forms are appended. Their semester
        ' numbers then follow after a comma, each group ending with its own form suffix. Example:
        ' "в 2 семестре для очной формы обучения, 4 семестре для очно-заочной формы обучения".
        SpisokKontZach = "в " & SpisokKontZach + " семестре для очной формы обучения"
        ' The part-time semesters are appended after the full-time suffix, separated by ", ", and
        ' get their own suffix after the loop. Its rows also set Zach and ZachObOc, so the bands
        ' below reflect all forms together.
        If isOZF Then
            Dim rwsWorksOZF() As DataRow = wsOZF.plds.ПланыНовыеЧасы.Select( _
                    "КодТипаЧасов=" & Convert.ToString(1) & _
                    " and КодОбъекта=" & Convert.ToString(rowOZF.Код) & _
                    " and IsNull(Количество,0)>0 and КодВидаРаботы>0 and КодВидаРаботы<4", _
                    "Курс ASC, Семестр ASC")
            For Each rWork As dsSOLBEFEN.ПланыНовыеЧасыRow In rwsWorksOZF
                Select Case rWork("КодВидаРаботы")
                    Case 2
                        SpisokKont = SpisokKont & IIf(SpisokKont = "", "", ", ") & "зачете"
                        Zach = True
                        SpisokKontZach = SpisokKontZach & IIf(SpisokKontZach = "", "", ", ") & CStr((rWork.Курс - 1) * CountI + rWork.Семестр)
                    Case 3
                        SpisokKont = SpisokKont & IIf(SpisokKont = "", "", ", ") & "зачете с оценкой"
                        ZachObOc = True
                        SpisokKontZach = SpisokKontZach & IIf(SpisokKontZach = "", "", ", ") & CStr((rWork.Курс - 1) * CountI + rWork.Семестр)
                    Case 1
                        SpisokKont = SpisokKont & IIf(SpisokKont = "", "", ", ") & "экзамене"
                        ZachObOc = True
                        SpisokKontZach = SpisokKontZach & IIf(SpisokKontZach = "", "", ", ") & CStr((rWork.Курс - 1) * CountI + rWork.Семестр)
                End Select
                Select Case rWork("КодВидаРаботы")
                    Case 2
                        SpisokKontOc = SpisokKontOc & IIf(SpisokKontOc = "", "", ", ") & "зачетом"
                    Case 3
                        SpisokKontOc = SpisokKontOc & IIf(SpisokKontOc = "", "", ", ") & "зачетом с оценкой"
                    Case 1
                        SpisokKontOc = SpisokKontOc & IIf(SpisokKontOc = "", "", ", ") & "экзаменом"
                End Select
            Next
            SpisokKontZach = SpisokKontZach + " семестре для очно-заочной формы обучения"
        End If
        If isZF Then
            ' This pass reuses the variable name rwsWorksOZF but reads the distance plan with
            ' rowZF.Код. After the earlier conversion, its Семестр values are the converted ones.
            Dim rwsWorksOZF() As DataRow = wsZF.plds.ПланыНовыеЧасы.Select( _
                    "КодТипаЧасов=" & Convert.ToString(1) & _
                    " and КодОбъекта=" & Convert.ToString(rowZF.Код) & _
                    " and IsNull(Количество,0)>0 and КодВидаРаботы>0 and КодВидаРаботы<4", _
                    "Курс ASC, Семестр ASC")
            For Each rWork As dsSOLBEFEN.ПланыНовыеЧасыRow In rwsWorksOZF
                Select Case rWork("КодВидаРаботы")
                    Case 2
                        SpisokKont = SpisokKont & IIf(SpisokKont = "", "", ", ") & "зачете"
                        Zach = True
                        SpisokKontZach = SpisokKontZach & IIf(SpisokKontZach = "", "", ", ") & CStr((rWork.Курс - 1) * CountI + rWork.Семестр)
                    Case 3
                        SpisokKont = SpisokKont & IIf(SpisokKont = "", "", ", ") & "зачете с оценкой"
                        ZachObOc = True
                        SpisokKontZach = SpisokKontZach & IIf(SpisokKontZach = "", "", ", ") & CStr((rWork.Курс - 1) * CountI + rWork.Семестр)
                    Case 1
                        SpisokKont = SpisokKont & IIf(SpisokKont = "", "", ", ") & "экзамене"
                        ZachObOc = True
                        SpisokKontZach = SpisokKontZach & IIf(SpisokKontZach = "", "", ", ") & CStr((rWork.Курс - 1) * CountI + rWork.Семестр)
                End Select
                Select Case rWork("КодВидаРаботы")
                    Case 2
                        SpisokKontOc = SpisokKontOc & IIf(SpisokKontOc = "", "", ", ") & "зачетом"
                    Case 3
                        SpisokKontOc = SpisokKontOc + IIf(SpisokKontOc = "", "", ", ") & "зачетом с оценкой"
                    Case 1
                        SpisokKontOc = SpisokKontOc + IIf(SpisokKontOc = "", "", ", ") & "экзаменом"
                End Select
            Next
            SpisokKontZach = SpisokKontZach + " семестре для заочной формы обучения"
        End If
        ' The combined semester text goes to strSpisokPromAtt. The instrumental list is passed as
        ' strSpisokPromAtt1 further down.
        CurRep.SetParameterValue("strSpisokPromAtt", SpisokKontZach)
        ' With only credits, the exam bands Data4 and Data18 are dropped. With only exams or
        ' graded credits, Data17 is dropped. When both kinds exist, every band is kept and "или"
        ' joins them. With neither, these parameters stay as set in the template.
        If Zach And Not ZachObOc Then
            TryCast(CurRep.Report.FindObject("Data4"), DataBand).Visible = False
            TryCast(CurRep.Report.FindObject("Data18"), DataBand).Visible = False
            ' bstrIf is emptied when only one kind of assessment exists, so no "или" joins the
            ' texts.
            CurRep.SetParameterValue("bstrIf", "")
            CurRep.SetParameterValue("strSystemOcen", "двухбалльной")
        ElseIf Not Zach And ZachObOc Then
            TryCast(CurRep.Report.FindObject("Data17"), DataBand).Visible = False
            CurRep.SetParameterValue("bstrIf", "")
            CurRep.SetParameterValue("strSystemOcen", "четырехбалльной")
        ElseIf Zach And ZachObOc Then
            CurRep.SetParameterValue("bstrIf", "или" & Chr(13) & Chr(10))
            CurRep.SetParameterValue("strSystemOcen", "двух/четырехбалльной")
        End If
        ' Each placeholder pair is set in both branches. The prompt for questions and the "not
        ' provided" text never appear together.
        If Zach Then
            CurRep.SetParameterValue("sAboutZach", "Укажите вопросы для зачета")
            CurRep.SetParameterValue("sNoZach", "")
        Else
            CurRep.SetParameterValue("sAboutZach", "")
            CurRep.SetParameterValue("sNoZach", "Не предусмотрено учебным планом")
        End If
        ' ZachObOc is set by exams and by graded credits, so a graded credit alone also asks for
        ' exam questions.
        If ZachObOc Then
            CurRep.SetParameterValue("sAboutEx", "Укажите вопросы для экзамена")
            CurRep.SetParameterValue("sNoEx", "")
        Else
            CurRep.SetParameterValue("sAboutEx", "")
            CurRep.SetParameterValue("sNoEx", "Не предусмотрено учебным планом")
        End If

        ' This list follows the same row order as strSpisokPromAtt: full-time first, then
        ' part-time, then distance.
        CurRep.SetParameterValue("strSpisokPromAtt1", SpisokKontOc)
        '3. Объем работы обучающихся с преподавателем и самостоятельная работа
        Dim PromAthOne, PromAttOZF, PromAttZF As Table.TableObject
        ' Table440, Table450 and Table460 are the hour tables for the full-time, part-time and
        ' distance forms. The last two are filled only when their plan matched.
        PromAthOne = TryCast(CurRep.Report.FindObject("Table440"), TableObject) '1 вкладка - только очная
        PromAttOZF = TryCast(CurRep.Report.FindObject("Table450"), TableObject)
        PromAttZF = TryCast(CurRep.Report.FindObject("Table460"), TableObject)
        Dim temprz As New TableColumn
        ' DiscSemColl and TableHourse get Nothing as the dataset for the main plan, and the extra
        ' plans' own datasets otherwise. DiscSemColl also gets "", "1" or "2", the same endings as
        ' the column names ColLec1 and ColLec2 used later.
        DiscSemColl(CurRep, mydis, "", Nothing)
        TableHourse(PromAthOne, mydis, Nothing)
        If isOZF Then
            DiscSemColl(CurRep, rowOZF, "1", wsOZF.plds)
            TableHourse(PromAttOZF, rowOZF, wsOZF.plds)
        End If
        If isZF Then
            DiscSemColl(CurRep, rowZF, "2", wsZF.plds)
            TableHourse(PromAttZF, rowZF, wsZF.plds)
        End If
        'Разделы дисциплины........
        Dim tempstolb As Boolean = False
        Dim RazDisc As Table.TableObject
        ' Table22 is the full-time section table. tbRazOcenka gets one row per section through
        ' rowRazdelOcenka, and only in the full-time pass.
        RazDisc = TryCast(CurRep.Report.FindObject("Table22"), TableObject)
        Dim RazdelOce As FastReport.Table.TableObject = TryCast(CurRep.Report.FindObject("tbRazOcenka"), TableObject)

        Dim praczLao() As Single,
            zaolLao() As Single,
            praczLaoOZF() As Single,
            zaolLaoOZF() As Single,
            praczLaoZF() As Single,
            zaolLaoZF() As Single,
            labLaoZF() As Single,
            srLaoZF() As Single

        ' Every array has exactly iRazdel elements, one per section. iRazdel must be at least 1,
        ' because the part-time and distance passes below index element iRazdel - 1.
        ReDim praczLao(iRazdel - 1)
        ReDim zaolLao(iRazdel - 1)
        ReDim praczLaoOZF(iRazdel - 1)
        ReDim zaolLaoOZF(iRazdel - 1)
        ReDim praczLaoZF(iRazdel - 1)
        ReDim zaolLaoZF(iRazdel - 1)
        ReDim labLaoZF(iRazdel - 1)
        ReDim srLaoZF(iRazdel - 1)

        ' In this pass the first four arrays hold hour type 1 for work types 101, 103, 102 and
        ' 107, in that order. The four ZF-suffixed arrays hold hour type 5 for the same work types
        ' and feed only the "практическая подготовка" sub-rows.
        RaspredHousre(praczLao, GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                      "КодТипаЧасов=" & Convert.ToString(1) & " and " + _
                                      "КодОбъекта=" & Convert.ToString(mydis.Код) & " and " + _
                                      "КодВидаРаботы=101")), True, 2)
        RaspredHousre(zaolLao, GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                      "КодТипаЧасов=" & Convert.ToString(1) & " and " + _
                                      "КодОбъекта=" & Convert.ToString(mydis.Код) & " and " + _
                                      "КодВидаРаботы=103")), False, 2)
        RaspredHousre(praczLaoOZF, GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                      "КодТипаЧасов=" & Convert.ToString(1) & " and " + _
                                      "КодОбъекта=" & Convert.ToString(mydis.Код) & " and " + _
                                      "КодВидаРаботы=102")), True, 2)
        RaspredHousre(zaolLaoOZF, GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                      "КодТипаЧасов=" & Convert.ToString(1) & " and " + _
                                      "КодОбъекта=" & Convert.ToString(mydis.Код) & " and " + _
                                      "КодВидаРаботы=107")), False, 2)

        RaspredHousre(praczLaoZF, GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                      "КодТипаЧасов=" & Convert.ToString(5) & " and " + _
                                      "КодОбъекта=" & Convert.ToString(mydis.Код) & " and " + _
                                      "КодВидаРаботы=101")), True, 2)
        RaspredHousre(zaolLaoZF, GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                      "КодТипаЧасов=" & Convert.ToString(5) & " and " + _
                                      "КодОбъекта=" & Convert.ToString(mydis.Код) & " and " + _
                                      "КодВидаРаботы=103")), False, 2)
        RaspredHousre(labLaoZF, GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                      "КодТипаЧасов=" & Convert.ToString(5) & " and " + _
                                      "КодОбъекта=" & Convert.ToString(mydis.Код) & " and " + _
                                      "КодВидаРаботы=102")), True, 2)
        RaspredHousre(srLaoZF, GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                      "КодТипаЧасов=" & Convert.ToString(5) & " and " + _
                                      "КодОбъекта=" & Convert.ToString(mydis.Код) & " and " + _
                                      "КодВидаРаботы=107")), False, 2)

        ' ColRaz takes the width of every full-time column hidden below, so the table keeps its
        ' total width.
        Dim tempstolb1 As New TableColumn
        tempstolb1 = TryCast(CurRep.Report.FindObject("ColRaz"), TableColumn)
        ' ItogInY is the grand total of the four type-1 arrays over all sections. It is printed in
        ' the last cell of the totals row.
        Dim ItogInY As Single
        ItogInY = 0
        ' Both cells are created before each rowRazdelVor call, and their RowSpan is raised
        ' afterwards whenever a sub-row follows the section row.
        Dim iitogy1 As New FastReport.Table.TableCell
        Dim iitogy2 As New FastReport.Table.TableCell
        Dim rw As FastReport.Table.TableRow
        Dim T As FastReport.Table.TableCell
        For i As Integer = 0 To iRazdel - 1
            iitogy1 = New FastReport.Table.TableCell
            iitogy2 = New FastReport.Table.TableCell
            ' Example: section values 4, 2, 0 and 6 give a section total of 12. ItogInY grows by
            ' 12, and 12 is also passed as the section total.
            ItogInY = ItogInY + praczLao(i) + zaolLao(i) + praczLaoOZF(i) + zaolLaoOZF(i)
            ' rowRazdelVor gets the four values, their sum and the 1-based section number, so
            ' section 0 in the arrays is printed as 1.
            rowRazdelVor(RazDisc, _
                praczLao(i), _
                zaolLao(i), _
                praczLaoOZF(i), _
                zaolLaoOZF(i), _
                praczLao(i) + zaolLao(i) + praczLaoOZF(i) + zaolLaoOZF(i), _
                i + 1, _
                iitogy1, _
                iitogy2)
            ' The sub-row is added only for sections that have type-5 hours. The first two cells
            ' of the section row get a RowSpan one larger so they cover this sub-row. tempstolb
            ' then makes the tbPP table be built later.
            If praczLaoZF(i) + zaolLaoZF(i) + labLaoZF(i) + srLaoZF(i) > 0 Then
                tempstolb = True
                ' The sub-row is added right after its section row, so it sits directly under that
                ' section in Table22.
                rw = New FastReport.Table.TableRow
                RazDisc.AddChild(rw)
                rw.AutoSize = True
                ' Eight cells follow the section row's layout: cells 1 and 2 are covered by the
                ' raised spans, cell 3 holds the label, cells 4 to 7 the four type-5 values and
                ' cell 8 their sum. A zero value prints "-".
                For j As Integer = 1 To 8
                    T = New FastReport.Table.TableCell
                    rw.AddChild(T)
                    T.Font = New Font("Times New Roman", 9, FontStyle.Italic)
                    T.VertAlign = VertAlign.Top
                    T.HorzAlign = HorzAlign.Center
                    T.Border.Lines = BorderLines.All
                    Select Case j
                        Case 1
                            T.Text = ""
                            iitogy1.RowSpan = iitogy1.RowSpan + 1
                        Case 2
                            T.Text = ""
                            iitogy2.RowSpan = iitogy2.RowSpan + 1
                        Case 3
                            T.Text = "практическая подготовка обучающихся"
                        Case 4
                            T.Text = If(praczLaoZF(i) > 0, praczLaoZF(i).ToString, "-")
                        Case 5
                            T.Text = If(zaolLaoZF(i) > 0, zaolLaoZF(i).ToString, "-")
                        Case 6
                            T.Text = If(labLaoZF(i) > 0, labLaoZF(i).ToString, "-")
                        Case 7
                            T.Text = If(srLaoZF(i) > 0, srLaoZF(i).ToString, "-")
                        Case 8
                            T.Text = If(praczLaoZF(i) + zaolLaoZF(i) + labLaoZF(i) + srLaoZF(i) > 0, _
                                        (praczLaoZF(i) + zaolLaoZF(i) + labLaoZF(i) + srLaoZF(i)).ToString, _
                                        "-")
                    End Select
                Next
            End If
            ' rowRazdelOcenka is called once per section with the 0-based index and the same
            ' strComp, so every section row repeats the same competency codes.
            rowRazdelOcenka(RazdelOce, _
                                  New Font("Times New Roman", 12), _
                                  i, _
                                  strComp)
        Next
        'если нет лекций,
        If GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                  "КодТипаЧасов=" & Convert.ToString(1) & " and " & _
                                  "КодОбъекта=" & Convert.ToString(mydis.Код) & " and " & _
                                  "КодВидаРаботы=101")) = 0 Then
            ' With no lectures, the template's RowLec row and ColLec column are both hidden.
            ' ColLec's width goes to ColRaz so the table keeps its total width. The practical and
            ' lab checks below do the same with their own row and column.
            rw = TryCast(CurRep.Report.FindObject("RowLec"), TableRow)
            rw.Visible = False
            temprz = TryCast(CurRep.Report.FindObject("ColLec"), TableColumn)
            tempstolb1.Width = tempstolb1.Width + temprz.Width
            temprz.Visible = False
        End If
        If GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                  "КодТипаЧасов=" & Convert.ToString(1) & " and " & _
                                  "КодОбъекта=" & Convert.ToString(mydis.Код) & " and " & _
                                  "КодВидаРаботы=103")) = 0 Then
            rw = TryCast(CurRep.Report.FindObject("RowPr"), TableRow)
            rw.Visible = False
            temprz = TryCast(CurRep.Report.FindObject("ColPr"), TableColumn)
            tempstolb1.Width = tempstolb1.Width + temprz.Width
            temprz.Visible = False
        End If
        If GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                  "КодТипаЧасов=" & Convert.ToString(1) & " and " & _
                                  "КодОбъекта=" & Convert.ToString(mydis.Код) & " and " & _
                                  "КодВидаРаботы=102")) = 0 Then
            rw = TryCast(CurRep.Report.FindObject("RowLab"), TableRow)
            rw.Visible = False
            temprz = TryCast(CurRep.Report.FindObject("ColLab"), TableColumn)
            tempstolb1.Width = tempstolb1.Width + temprz.Width
            temprz.Visible = False
        Else
            ' The lab list prompt is set only when labs exist. Otherwise Text257 keeps its
            ' template text.
            TryCast(CurRep.Report.FindObject("Text257"), TextObject).Text = "Укажите перечень лабораторных работ"
        End If
        If GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                  "КодТипаЧасов=" & Convert.ToString(1) & " and " & _
                                  "КодОбъекта=" & Convert.ToString(mydis.Код) & " and " & _
                                  "КодВидаРаботы=107")) = 0 Then
            ' With no RowSr hours (type 107), only the row is hidden. No column is removed and
            ' ColRaz is not widened.
            rw = TryCast(CurRep.Report.FindObject("RowSr"), TableRow)
            rw.Visible = False
        End If
        ' The totals row is added after all section rows and sub-rows, so it is always the last
        ' row of Table22.
        rw = New FastReport.Table.TableRow
        RazDisc.AddChild(rw)
        Dim t1 As New FastReport.Table.TableCell()
        rw.AddChild(t1)
        t1.Font = New Font("Times New Roman", 9, FontStyle.Bold)
        t1.Text = "Итого"
        t1.VertAlign = VertAlign.Center
        t1.HorzAlign = HorzAlign.Right
        t1.Border.Lines = BorderLines.All

        ' The label cell plus two blank cells give a ColSpan of 3. This lines the four totals up
        ' under the four hour columns, and the grand total follows them.
        For i As Integer = 1 To 2
            T = New FastReport.Table.TableCell
            rw.AddChild(T)
            T.Border.Lines = BorderLines.All
            t1.ColSpan = t1.ColSpan + 1
        Next
        ' cellItogMIMEFEN is called once per array, in the same order as the values in each
        ' section row, so the totals line up under their columns.
        cellItogMIMEFEN(rw, praczLao)
        cellItogMIMEFEN(rw, zaolLao)

        cellItogMIMEFEN(rw, praczLaoOZF)
        cellItogMIMEFEN(rw, zaolLaoOZF)
        t1 = New FastReport.Table.TableCell()
        rw.AddChild(t1)
        t1.Font = New Font("Times New Roman", 9, FontStyle.Bold)
        ' ItogInY is a Single placed into Text by implicit conversion, which uses the current
        ' culture. Example: 12.5 prints as "12,5" where the comma is the decimal separator.
        t1.Text = ItogInY
        t1.VertAlign = VertAlign.Center
        t1.HorzAlign = HorzAlign.Center
        t1.Border.Lines = BorderLines.All


        ' ItogZad lists the activities joined with ", ". Example: lectures and labs without
        ' practical classes give "читаются лекции, проводятся лабораторные работы".
        Dim ItogZad As String = ""
        If GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                  "КодТипаЧасов=" & Convert.ToString(1) & _
                                    " and " & _
                                  "КодОбъекта=" & Convert.ToString(mydis.Код) & " and " & _
                                  "КодВидаРаботы=101")) > 0 Then
            ItogZad = "читаются лекции"
        Else
            ' Without lectures, band Data20 is hidden and no lecture phrase is added.
            TryCast(CurRep.Report.FindObject("Data20"), DataBand).Visible = False
        End If
        ' Practical classes and labs are described in one phrase chosen from three combinations.
        ' When neither has hours, nothing is added.
        If GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", _
                               "КодТипаЧасов=" & Convert.ToString(1) & _
                                 " and " & _
                               "КодОбъекта=" & Convert.ToString(mydis.Код) & " and " & _
                               "КодВидаРаботы=103")) > 0 And
           GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", _
                              "КодТипаЧасов=" & Convert.ToString(1) & _
                                " and " & _
                              "КодОбъекта=" & Convert.ToString(mydis.Код) & " and " & _
                              "КодВидаРаботы=102")) = 0 Then
            ItogZad = ItogZad & IIf(ItogZad = "", "", ", ") & "проводятся практические занятия"
        ElseIf GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", _
                              "КодТипаЧасов=" & Convert.ToString(1) & _
                                " and " & _
                              "КодОбъекта=" & Convert.ToString(mydis.Код) & " and " & _
                              "КодВидаРаботы=103")) = 0 And
          GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", _
                            "КодТипаЧасов=" & Convert.ToString(1) & _
                            " and " & _
                            "КодОбъекта=" & Convert.ToString(mydis.Код) & " and " & _
                            "КодВидаРаботы=102")) > 0 Then
            ItogZad = ItogZad & IIf(ItogZad = "", "", ", ") & "проводятся лабораторные работы"
        ElseIf GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", _
                              "КодТипаЧасов=" & Convert.ToString(1) & _
                               " and " & _
                              "КодОбъекта=" & Convert.ToString(mydis.Код) & " and " & _
                              "КодВидаРаботы=103")) > 0 And
         GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", _
                           "КодТипаЧасов=" & Convert.ToString(1) & _
                           " and " & _
                           "КодОбъекта=" & Convert.ToString(mydis.Код) & " and " & _
                           "КодВидаРаботы=102")) > 0 Then
            ItogZad = ItogZad & IIf(ItogZad = "", "", ", ") & "проводятся практические занятия и лабораторные работы"
        End If
        ' Course project (4) and course work (5) phrases are added when any row of that kind has a
        ' positive amount. This is the same test used for the bands above.
        If PlanDS.ПланыНовыеЧасы.Select("КодТипаЧасов=" & Convert.ToString(1) & _
                                        " and " & _
                                        "КодОбъекта=" & Convert.ToString(mydis.Код) & " and " & _
                              "IsNull(Количество,0)>0 and КодВидаРаботы=4").Length > 0 Then
            ItogZad = ItogZad & IIf(ItogZad = "", "", ", ") & "выполняется курсовой проект"
        End If
        If PlanDS.ПланыНовыеЧасы.Select("КодТипаЧасов=" & Convert.ToString(1) & _
                                        " and " & _
                                        "КодОбъекта=" & Convert.ToString(mydis.Код) & " and " & _
                              "IsNull(Количество,0)>0 and КодВидаРаботы=5").Length > 0 Then
            ItogZad = ItogZad & IIf(ItogZad = "", "", ", ") & "выполняется курсовая работа"
        End If
        CurRep.SetParameterValue("strAllZad", ItogZad)
        If GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                  "КодТипаЧасов=" & Convert.ToString(1) & " and " & _
                                  "КодОбъекта=" & Convert.ToString(mydis.Код) & " and " & _
                                  "КодВидаРаботы=103")) = 0 Then
            ' Data21 goes with practical classes (103) and Data22 with labs (102). Each is hidden
            ' when its total is 0.
            TryCast(CurRep.Report.FindObject("Data21"), DataBand).Visible = False
        End If

        If GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                  "КодТипаЧасов=" & Convert.ToString(1) & " and " & _
                                  "КодОбъекта=" & Convert.ToString(mydis.Код) & " and " & _
                                  "КодВидаРаботы=102")) = 0 Then
            TryCast(CurRep.Report.FindObject("Data22"), DataBand).Visible = False
        End If
        If isOZF Then
            ' The same arrays are reused for the part-time plan. Only their last element is reset
            ' here before they are refilled.
            praczLao(iRazdel - 1) = Nothing
            zaolLao(iRazdel - 1) = Nothing
            praczLaoOZF(iRazdel - 1) = Nothing
            zaolLaoOZF(iRazdel - 1) = Nothing
            praczLaoZF(iRazdel - 1) = Nothing
            zaolLaoZF(iRazdel - 1) = Nothing
            labLaoZF(iRazdel - 1) = Nothing
            srLaoZF(iRazdel - 1) = Nothing
            ' In this pass the arrays hold the part-time plan's totals for the same work types,
            ' found by rowOZF.Код in wsOZF.plds. Types and flags are in the same order as in the
            ' full-time pass.
            RaspredHousre(praczLao, GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                              "КодТипаЧасов=" & Convert.ToString(1) & " and " & _
                                              "КодОбъекта=" & Convert.ToString(rowOZF.Код) & " and " & _
                                              "КодВидаРаботы=101")), True, 2)
            RaspredHousre(zaolLao, GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                              "КодТипаЧасов=" & Convert.ToString(1) & " and " & _
                                              "КодОбъекта=" & Convert.ToString(rowOZF.Код) & " and " & _
                                              "КодВидаРаботы=103")), False, 2)
            RaspredHousre(praczLaoOZF, GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                          "КодТипаЧасов=" & Convert.ToString(1) & " and " & _
                                          "КодОбъекта=" & Convert.ToString(rowOZF.Код) & " and " & _
                                          "КодВидаРаботы=102")), True, 2)
            RaspredHousre(zaolLaoOZF, GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                          "КодТипаЧасов=" & Convert.ToString(1) & " and " & _
                                          "КодОбъекта=" & Convert.ToString(rowOZF.Код) & " and " & _
                                          "КодВидаРаботы=107")), False, 2)
            RaspredHousre(praczLaoZF, GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                          "КодТипаЧасов=" & Convert.ToString(5) & " and " + _
                                          "КодОбъекта=" & Convert.ToString(rowOZF.Код) & " and " + _
                                          "КодВидаРаботы=101")), True, 2)
            RaspredHousre(zaolLaoZF, GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                          "КодТипаЧасов=" & Convert.ToString(5) & " and " + _
                                          "КодОбъекта=" & Convert.ToString(rowOZF.Код) & " and " + _
                                          "КодВидаРаботы=103")), False, 2)
            RaspredHousre(labLaoZF, GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                          "КодТипаЧасов=" & Convert.ToString(5) & " and " + _
                                          "КодОбъекта=" & Convert.ToString(rowOZF.Код) & " and " + _
                                          "КодВидаРаботы=102")), True, 2)
            RaspredHousre(srLaoZF, GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                          "КодТипаЧасов=" & Convert.ToString(5) & " and " + _
                                          "КодОбъекта=" & Convert.ToString(rowOZF.Код) & " and " + _
                                          "КодВидаРаботы=107")), False, 2)
            Dim RazDiscOZF As Table.TableObject
            ' Table230 is the part-time section table, and ColRaz1 takes the width of its hidden
            ' columns.
            RazDiscOZF = TryCast(CurRep.Report.FindObject("Table230"), TableObject)
            tempstolb1 = New TableColumn
            tempstolb1 = TryCast(CurRep.Report.FindObject("ColRaz1"), TableColumn)
            ItogInY = 0
            ' Rows and sub-rows are built as for Table22, but this loop does not call
            ' rowRazdelOcenka, so tbRazOcenka gets rows only from the full-time pass.
            For i As Integer = 0 To iRazdel - 1
                iitogy1 = New FastReport.Table.TableCell
                iitogy2 = New FastReport.Table.TableCell
                ' ItogInY was reset just above, so this table's total counts only part-time hours.
                ItogInY = ItogInY + praczLao(i) + zaolLao(i) + praczLaoOZF(i) + zaolLaoOZF(i)
                rowRazdelVor(RazDiscOZF, _
                    praczLao(i), _
                    zaolLao(i), _
                    praczLaoOZF(i), _
                    zaolLaoOZF(i), _
                    praczLao(i) + zaolLao(i) + praczLaoOZF(i) + zaolLaoOZF(i), _
                    i + 1, _
                    iitogy1, _
                    iitogy2)

                If praczLaoZF(i) + zaolLaoZF(i) + labLaoZF(i) + srLaoZF(i) > 0 Then
                    tempstolb = True
                    rw = New FastReport.Table.TableRow
                    RazDiscOZF.AddChild(rw)
                    rw.AutoSize = True
                    For j As Integer = 1 To 8
                        T = New FastReport.Table.TableCell
                        rw.AddChild(T)
                        T.Font = New Font("Times New Roman", 9, FontStyle.Italic)
                        T.VertAlign = VertAlign.Top
                        T.HorzAlign = HorzAlign.Center
                        T.Border.Lines = BorderLines.All
                        Select Case j
                            Case 1
                                T.Text = ""
                                iitogy1.RowSpan = iitogy1.RowSpan + 1
                            Case 2
                                T.Text = ""
                                iitogy2.RowSpan = iitogy2.RowSpan + 1
                            Case 3
                                T.Text = "практическая подготовка обучающихся"
                            Case 4
                                T.Text = If(praczLaoZF(i) > 0, praczLaoZF(i).ToString, "-")
                            Case 5
                                T.Text = If(zaolLaoZF(i) > 0, zaolLaoZF(i).ToString, "-")
                            Case 6
                                T.Text = If(labLaoZF(i) > 0, labLaoZF(i).ToString, "-")
                            Case 7
                                T.Text = If(srLaoZF(i) > 0, srLaoZF(i).ToString, "-")
                            Case 8
                                T.Text = If(praczLaoZF(i) + zaolLaoZF(i) + labLaoZF(i) + srLaoZF(i) > 0, _
                                            (praczLaoZF(i) + zaolLaoZF(i) + labLaoZF(i) + srLaoZF(i)).ToString, _
                                            "-")
                        End Select
                    Next
                End If
            Next
            If GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", _
                               "КодТипаЧасов=" & Convert.ToString(1) & _
                                 " and " & _
                               "КодОбъекта=" & Convert.ToString(rowOZF.Код) & " and " & _
                               "КодВидаРаботы=101")) = 0 Then
                ' For the part-time and distance tables, only columns are hidden and their width
                ' goes to ColRaz1 or ColRaz2. Those tables have no matching rows to hide.
                temprz = TryCast(CurRep.Report.FindObject("ColLec1"), TableColumn)
                tempstolb1.Width = tempstolb1.Width + temprz.Width
                temprz.Visible = False
            End If
            If GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", _
                               "КодТипаЧасов=" & Convert.ToString(1) & _
                                 " and " & _
                               "КодОбъекта=" & Convert.ToString(rowOZF.Код) & " and " & _
                               "КодВидаРаботы=103")) = 0 Then
                temprz = TryCast(CurRep.Report.FindObject("ColPr1"), TableColumn)
                tempstolb1.Width = tempstolb1.Width + temprz.Width
                temprz.Visible = False
            End If
            If GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", _
                              "КодТипаЧасов=" & Convert.ToString(1) & _
                               " and " & _
                              "КодОбъекта=" & Convert.ToString(rowOZF.Код) & " and " & _
                              "КодВидаРаботы=102")) = 0 Then
                temprz = TryCast(CurRep.Report.FindObject("ColLab1"), TableColumn)
                tempstolb1.Width = tempstolb1.Width + temprz.Width
                temprz.Visible = False
            End If
            ' The part-time totals row is built like the full-time one: the label spans three
            ' columns, then the four column totals and ItogInY.
            rw = New FastReport.Table.TableRow
            RazDiscOZF.AddChild(rw)
            t1 = New FastReport.Table.TableCell()
            rw.AddChild(t1)
            t1.Font = New Font("Times New Roman", 9, FontStyle.Bold)
            t1.Text = "Итого"
            t1.VertAlign = VertAlign.Center
            t1.HorzAlign = HorzAlign.Right
            t1.Border.Lines = BorderLines.All

            For i As Integer = 1 To 2
                T = New FastReport.Table.TableCell
                rw.AddChild(T)
                T.Border.Lines = BorderLines.All
                t1.ColSpan = t1.ColSpan + 1
            Next
            cellItogMIMEFEN(rw, praczLao)
            cellItogMIMEFEN(rw, zaolLao)

            cellItogMIMEFEN(rw, praczLaoOZF)
            cellItogMIMEFEN(rw, zaolLaoOZF)
            t1 = New FastReport.Table.TableCell()
            rw.AddChild(t1)
            t1.Font = New Font("Times New Roman", 9, FontStyle.Bold)
            t1.Text = ItogInY
            t1.VertAlign = VertAlign.Center
            t1.HorzAlign = HorzAlign.Center
            t1.Border.Lines = BorderLines.All
        End If
        'пересчет заочка
        If isZF Then
            ' The distance pass reuses the same eight arrays, now filled from wsZF.plds with
            ' rowZF.Код. After the earlier conversion, all its rows are numbered by semester.
            praczLao(iRazdel - 1) = Nothing
            zaolLao(iRazdel - 1) = Nothing
            praczLaoOZF(iRazdel - 1) = Nothing
            zaolLaoOZF(iRazdel - 1) = Nothing
            praczLaoZF(iRazdel - 1) = Nothing
            zaolLaoZF(iRazdel - 1) = Nothing
            labLaoZF(iRazdel - 1) = Nothing
            srLaoZF(iRazdel - 1) = Nothing
            RaspredHousre(praczLao, GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                              "КодТипаЧасов=" & Convert.ToString(1) & " and " & _
                                              "КодОбъекта=" & Convert.ToString(rowZF.Код) & " and " & _
                                              "КодВидаРаботы=101")), True, 2)
            RaspredHousre(zaolLao, GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                              "КодТипаЧасов=" & Convert.ToString(1) & " and " & _
                                              "КодОбъекта=" & Convert.ToString(rowZF.Код) & " and " & _
                                              "КодВидаРаботы=103")), False, 2)
            RaspredHousre(praczLaoOZF, GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                          "КодТипаЧасов=" & Convert.ToString(1) & " and " & _
                                          "КодОбъекта=" & Convert.ToString(rowZF.Код) & " and " & _
                                          "КодВидаРаботы=102")), True, 2)
            RaspredHousre(zaolLaoOZF, GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                          "КодТипаЧасов=" & Convert.ToString(1) & " and " & _
                                          "КодОбъекта=" & Convert.ToString(rowZF.Код) & " and " & _
                                          "КодВидаРаботы=107")), False, 2)
            RaspredHousre(praczLaoZF, GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                          "КодТипаЧасов=" & Convert.ToString(5) & " and " + _
                                          "КодОбъекта=" & Convert.ToString(rowZF.Код) & " and " + _
                                          "КодВидаРаботы=101")), True, 2)
            RaspredHousre(zaolLaoZF, GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                          "КодТипаЧасов=" & Convert.ToString(5) & " and " + _
                                          "КодОбъекта=" & Convert.ToString(rowZF.Код) & " and " + _
                                          "КодВидаРаботы=103")), False, 2)
            RaspredHousre(labLaoZF, GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                          "КодТипаЧасов=" & Convert.ToString(5) & " and " + _
                                          "КодОбъекта=" & Convert.ToString(rowZF.Код) & " and " + _
                                          "КодВидаРаботы=102")), True, 2)
            RaspredHousre(srLaoZF, GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                          "КодТипаЧасов=" & Convert.ToString(5) & " and " + _
                                          "КодОбъекта=" & Convert.ToString(rowZF.Код) & " and " + _
                                          "КодВидаРаботы=107")), False, 2)
            Dim RazDiscZF As Table.TableObject
            ' Table240 is the distance section table, and ColRaz2 takes the width of its hidden
            ' columns.
            RazDiscZF = TryCast(CurRep.Report.FindObject("Table240"), TableObject)
            tempstolb1 = New TableColumn
            tempstolb1 = TryCast(CurRep.Report.FindObject("ColRaz2"), TableColumn)
            ItogInY = 0
            ' Same row and sub-row building as for the other two tables. A sub-row here also sets
            ' tempstolb, so the tbPP table is built when any form has type-5 hours.
            For i As Integer = 0 To iRazdel - 1
                iitogy1 = New FastReport.Table.TableCell
                iitogy2 = New FastReport.Table.TableCell
                ItogInY = ItogInY + praczLao(i) + zaolLao(i) + praczLaoOZF(i) + zaolLaoOZF(i)
                rowRazdelVor(RazDiscZF, _
                    praczLao(i), _
                    zaolLao(i), _
                    praczLaoOZF(i), _
                    zaolLaoOZF(i), _
                    praczLao(i) + zaolLao(i) + praczLaoOZF(i) + zaolLaoOZF(i), _
                    i + 1, _
                    iitogy1, _
                    iitogy2)

                If praczLaoZF(i) + zaolLaoZF(i) + labLaoZF(i) + srLaoZF(i) > 0 Then
                    tempstolb = True
                    rw = New FastReport.Table.TableRow
                    RazDiscZF.AddChild(rw)
                    rw.AutoSize = True
                    For j As Integer = 1 To 8
                        T = New FastReport.Table.TableCell
                        rw.AddChild(T)
                        T.Font = New Font("Times New Roman", 9, FontStyle.Italic)
                        T.VertAlign = VertAlign.Top
                        T.HorzAlign = HorzAlign.Center
                        T.Border.Lines = BorderLines.All
                        Select Case j
                            Case 1
                                T.Text = ""
                                iitogy1.RowSpan = iitogy1.RowSpan + 1
                            Case 2
                                T.Text = ""
                                iitogy2.RowSpan = iitogy2.RowSpan + 1
                            Case 3
                                T.Text = "практическая подготовка обучающихся"
                            Case 4
                                T.Text = If(praczLaoZF(i) > 0, praczLaoZF(i).ToString, "-")
                            Case 5
                                T.Text = If(zaolLaoZF(i) > 0, zaolLaoZF(i).ToString, "-")
                            Case 6
                                T.Text = If(labLaoZF(i) > 0, labLaoZF(i).ToString, "-")
                            Case 7
                                T.Text = If(srLaoZF(i) > 0, srLaoZF(i).ToString, "-")
                            Case 8
                                T.Text = If(praczLaoZF(i) + zaolLaoZF(i) + labLaoZF(i) + srLaoZF(i) > 0, _
                                            (praczLaoZF(i) + zaolLaoZF(i) + labLaoZF(i) + srLaoZF(i)).ToString, _
                                            "-")
                        End Select
                    Next
                End If
            Next
            If GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                  "КодТипаЧасов=" & Convert.ToString(1) & " and " & _
                                  "КодОбъекта=" & Convert.ToString(rowZF.Код) & " and " & _
                                  "КодВидаРаботы=101")) = 0 Then
                temprz = TryCast(CurRep.Report.FindObject("ColLec2"), TableColumn)
                tempstolb1.Width = tempstolb1.Width + temprz.Width
                temprz.Visible = False
            End If
            If GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                  "КодТипаЧасов=" & Convert.ToString(1) & " and " & _
                                  "КодОбъекта=" & Convert.ToString(rowZF.Код) & " and " & _
                                  "КодВидаРаботы=103")) = 0 Then
                temprz = TryCast(CurRep.Report.FindObject("ColPr2"), TableColumn)
                tempstolb1.Width = tempstolb1.Width + temprz.Width
                temprz.Visible = False
            End If
            If GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", _
                                  "КодТипаЧасов=" & Convert.ToString(1) & " and " & _
                                  "КодОбъекта=" & Convert.ToString(rowZF.Код) & " and " & _
                                  "КодВидаРаботы=102")) = 0 Then
                temprz = TryCast(CurRep.Report.FindObject("ColLab2"), TableColumn)
                tempstolb1.Width = tempstolb1.Width + temprz.Width
                temprz.Visible = False
            End If
            rw = New FastReport.Table.TableRow
            RazDiscZF.AddChild(rw)
            t1 = New FastReport.Table.TableCell()
            rw.AddChild(t1)
            t1.Font = New Font("Times New Roman", 9, FontStyle.Bold)
            t1.Text = "Итого"
            t1.VertAlign = VertAlign.Center
            t1.HorzAlign = HorzAlign.Right
            t1.Border.Lines = BorderLines.All
            For i As Integer = 1 To 2
                T = New FastReport.Table.TableCell
                rw.AddChild(T)
                T.Border.Lines = BorderLines.All
                t1.ColSpan = t1.ColSpan + 1
            Next
            cellItogMIMEFEN(rw, praczLao)
            cellItogMIMEFEN(rw, zaolLao)

            cellItogMIMEFEN(rw, praczLaoOZF)
            cellItogMIMEFEN(rw, zaolLaoOZF)
            t1 = New FastReport.Table.TableCell()
            rw.AddChild(t1)
            t1.Font = New Font("Times New Roman", 9, FontStyle.Bold)
            t1.Text = ItogInY
            t1.VertAlign = VertAlign.Center
            t1.HorzAlign = HorzAlign.Center
            t1.Border.Lines = BorderLines.All
        End If

        ' Bands for a form with no plan, or with no matching discipline, are hidden so their empty
        ' tables are not printed.
        If Not isOZF Then
            ' Data58 and Data62 go with the part-time form, and Data59 and Data63 with the
            ' distance form.
            TryCast(CurRep.Report.FindObject("Data58"), DataBand).Visible = False
            TryCast(CurRep.Report.FindObject("Data62"), DataBand).Visible = False
        End If
        If Not isZF Then
            TryCast(CurRep.Report.FindObject("Data59"), DataBand).Visible = False
            TryCast(CurRep.Report.FindObject("Data63"), DataBand).Visible = False
        End If
        ' tempstolb is True when any of the three passes added a "практическая подготовка"
        ' sub-row.
        If tempstolb Then
            Dim ItogInX As Integer
            Dim tbPP As Table.TableObject
            tbPP = TryCast(CurRep.Report.FindObject("tbPP"), TableObject)
            Itog1 = ""
            ' The codes listed are those linked to the discipline whose type is 4 or whose code
            ' starts with "ПК". The same list goes on every section row.
            Dim rowscomp_dis() As DataRow = PlanDS.ПланыКомпетенцииДисциплины.Select(
                "КодСтроки=" & Convert.ToString(mydis.Код), "КодКомпетенции DESC")
            ' The links are read in descending competency key order. Within each key, matching
            ' competencies come in descending Номер, and codes are appended in that order.
            For Each rowcomp_dis As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow In rowscomp_dis
                ' Each link row leads to a lookup limited to the active programme, that
                ' competency's key and the type or prefix test. "Like 'ПК%'" matches codes that
                ' start with ПК.
                Dim rowscomp() As DataRow = PlanDS.ПланыКомпетенции.Select(
                                        DefFilterOOPCode("КодООП", GetValueIsDBNull(MyPlanRow("КодАктивногоООП"))) + " and " +
                                        "Код=" + Convert.ToString(GetValueIsDBNull(rowcomp_dis("КодКомпетенции"))) +
                                        " and (Тип= 4 or ШифрКомпетенции Like 'ПК%' )", "Номер DESC")
                For Each row As dsSOLBEFEN.ПланыКомпетенцииRow In rowscomp
                    Itog1 = Itog1 & IIf(Itog1 = "", "", ", ") & row.ШифрКомпетенции
                Next
            Next
            ' One row per section: its number, a placeholder to fill in, and the competency codes.
            For j As Integer = 1 To iRazdel
                ' One row per section, numbered from 1 to iRazdel. The same Itog1 code list goes
                ' into the third cell of every row.
                rw = New FastReport.Table.TableRow
                tbPP.AddChild(rw)
                rw.AutoSize = True
                For ItogInX = 1 To 3
                    T = New FastReport.Table.TableCell
                    rw.AddChild(T)
                    T.Font = New Font("Times New Roman", 12)
                    T.VertAlign = VertAlign.Top
                    T.HorzAlign = HorzAlign.Center
                    T.Border.Lines = BorderLines.All
                    Select Case ItogInX
                        Case 1
                            T.Text = j.ToString
                        Case 2
                            T.Text = "Заполните перечень"
                        Case 3
                            T.Text = Itog1
                    End Select
                Next
            Next

        Else
            ' Without any type-5 hours in any form, the dbPP band with the tbPP table is hidden.
            TryCast(CurRep.Report.FindObject("dbPP"), DataBand).Visible = False
        End If

        'Сохранение рабочей программы в ворд-файл. 
        'Тип Документы - 2007,
        'Содержание компетенций - должно быть в строго нужном размере!

        Dim objApp As Object = Nothing
        ' objApp is declared before the Try so the Catch can close a Word instance that is still
        ' open when an error happens.
        Try 'обработка ошибок
            ' Both reports are prepared before export. Any failure, in FastReport or in Word, ends
            ' in the single generic message below.
            CurRep.Prepare()

            ' EndInit is called on each report after its own Prepare, so every parameter and
            ' generated row is in place when the pages are built.
            CurRep.EndInit()

            report1.Prepare()

            report1.EndInit()

            'Сохраняем рабочую программу в ворд-файл. 
            'Тип Документы - 2007,
            'Содержание компетенций - должно быть в строго нужном размере!
            Dim nameeditionwork As String = "_"
            ' For a name with several words, the file stem is "_" plus the words' initials: upper
            ' case for words longer than two letters, lower case otherwise. For example, "Теория
            ' вероятностей и статистика" gives "_ТВиС". A one-word name is used whole, without the
            ' underscore.
            If InStr(Trim(mydis.Дисциплина), " ") > 0 Then
                ' Split on a single space gives empty entries for repeated spaces. The check below
                ' skips them, so they add no letters.
                Dim Words() As String = Split(Trim(mydis.Дисциплина), " ")
                For Each word In Words
                    If word <> "" Then
                        ' word(0) is the first character. Example: "и" has one letter and gives
                        ' "и", while "Теория" gives "Т".
                        nameeditionwork = nameeditionwork & IIf(word.Length > 2, UCase(word(0)), LCase(word(0)))
                    End If

                Next
            Else
                nameeditionwork = Trim(mydis.Дисциплина)
            End If

            ' With profiles present, the active programme's Префикс is added after an underscore.
            If PlanDS.ПланыПрофили.Rows.Count > 0 Then
                nameeditionwork = nameeditionwork & "_" & GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодАктивногоООП")))("Префикс"))
            End If
            If Not IsDBNull(MyPlanRow("ДатаУтверСоветом")) Then
                ' The short date follows the current culture's format, so the file name depends on
                ' the machine's regional settings.
                nameeditionwork = nameeditionwork & "_" & MyPlanRow("ДатаУтверСоветом").ToShortDateString
            End If
            ' The start year, when filled, is the last part of the stem.
            If Not IsDBNull(MyPlanRow("ГодНачалаПодготовки")) Then
                nameeditionwork = nameeditionwork & "_" & MyPlanRow("ГодНачалаПодготовки")
            End If

            Itog1 = ""
            ' Word2007Export writes a .docx file. A fresh exporter is created for each report,
            ' with its own settings.
            Dim Export As New Word2007Export
            ' The programme is exported with Wysiwyg off and the annotation with it on, so the two
            ' files are laid out differently before Word adjusts them.
            Export.Wysiwyg = False
            Export.MatrixBased = True 'автоподбор ширины
            ' The file stem goes through ZamenaSymbols and is then passed to Obrezanie with a
            ' limit of 125. The annotation uses the same stem with a different prefix.
            Itog1 = Obrezanie("Раб_Прогр_" & ZamenaSymbols(nameeditionwork), 125)
            ' With the default empty pathFoldet, the path starts with "\", which resolves to the
            ' root of the current drive.
            Export.Export(CurRep, pathFoldet + "\" + Itog1 + ".docx")


            ' Word is driven late-bound, so Word must be installed. Each document gets its own
            ' hidden instance, which is quit after saving.
            objApp = CreateObject("Word.Application")
            ' The instance stays hidden, and nothing is shown to the user until the final message.
            objApp.Visible = False
            ' The file just written by the exporter is opened again in Word, from the same path
            ' built from pathFoldet and Itog1.
            objApp.Documents.Open(pathFoldet + "\" + Itog1 + ".docx")


            ' Style -1 is Word's Normal style. Setting its font here changes all text that uses
            ' that style.
            objApp.ActiveDocument.Styles(-1).Font.Name = "Times New Roman"
            objApp.ActiveDocument.Styles(-1).Font.Size = 14


            ' cellText holds one cell's cleaned text. numbtable counts tables in document order,
            ' and sumheightTable adds up the first table's row heights.
            Dim cellText As String = ""
            Dim numbtable As Integer = 0
            Dim sumheightTable As Single = 0
            ' Word's collections are 1-based, so the first table is the title table. Its rows that
            ' have text get single spacing and an "at least" height (HeightRule 1). If the whole
            ' table fits within the usable page height, the second-to-last row is shortened by 10
            ' points, which needs at least two rows. Every later table gets no paragraph spacing
            ' and automatic row height.
            For Each tbl In objApp.ActiveDocument.Tables
                ' Only the first table seen goes into the Else branch. Every other table gets the
                ' uniform spacing settings.
                numbtable = numbtable + 1
                If numbtable > 1 Then
                    With tbl.Range.ParagraphFormat
                        .SpaceBefore = 0
                        .SpaceBeforeAuto = False
                        .SpaceAfter = 0
                        .SpaceAfterAuto = False
                        .LineSpacingRule = 0 'wdLineSpaceSingle
                    End With
                    tbl.Rows.HeightRule = 0 'wdRowHeightAuto
                Else
                    ' Rows are processed one by one. Inside each row, the search stops at the
                    ' first cell that has text.
                    For Each row1 In tbl.Rows
                        For Each cll In row1.Cells
                            ' Chr(7) is Word's end-of-cell marker. After it and the paragraph
                            ' marks are stripped, an empty cell gives an empty string.
                            cellText = cll.Range.Text.Replace(vbCr, "").Replace(Chr(7), "")
                            ' A cell holding only its paragraph mark and end-of-cell marker
                            ' becomes empty and is skipped.
                            If cellText <> "" Then
                                cellText = cellText.Replace(Chr(13), "").Replace(Chr(7), "")
                                If cellText <> "" Then
                                    row1.Range.ParagraphFormat.LineSpacingRule = 0
                                    ' One cell with text is enough to set the row's spacing and
                                    ' its "at least" height, so the remaining cells of that row
                                    ' are not checked.
                                    row1.HeightRule = 1
                                    Exit For
                                End If
                            End If
                        Next
                        ' Every row's height is added, including rows with no text whose settings
                        ' were left as they were.
                        sumheightTable = sumheightTable + row1.Height
                    Next
                    ' The usable height is the page height minus the top and bottom margins.
                    ' Example: 842 points with 56-point margins leaves 730 points.
                    If sumheightTable < (objApp.ActiveDocument.PageSetup.PageHeight - objApp.ActiveDocument.PageSetup.TopMargin - objApp.ActiveDocument.PageSetup.BottomMargin) Then
                        ' Word rows are 1-based, so Rows.Count - 1 is the second-to-last row.
                        With tbl.Rows(tbl.Rows.Count - 1)
                            .Height = .Height - 10
                        End With
                    End If
                End If
            Next

            ' This saves over the file FastReport just exported, under the same name.
            objApp.ActiveDocument.SaveAs(pathFoldet & "\" & Itog1 + ".docx")
            ' The document is closed and Word quit before the annotation is exported.
            objApp.ActiveDocument.Close()
            objApp.Quit()
            ' objApp is cleared, so an error in the annotation steps before Word starts again does
            ' not make the Catch quit an instance that is already closed.
            objApp = Nothing

            'Сохраняем аннотацию рабочей программы в ворд-файл. 
            'Тип Документы - 2007,
            'Содержание компетенций - должно быть в строго нужном размере!

            Itog1 = ""
            ' A new exporter is used, so the programme's settings do not carry over to the
            ' annotation.
            Export = New Word2007Export
            ' The annotation is exported with exact row heights. Every table is then switched to
            ' automatic height in Word.
            Export.Wysiwyg = True
            ' "Exactly" fixes row heights in the exported file. The Word step below then sets
            ' every table to automatic height.
            Export.RowHeightIs = "Exactly"
            Export.MatrixBased = True 'автоподбор ширины
            Itog1 = Obrezanie("Аннот_" & ZamenaSymbols(nameeditionwork), 125)
            ' Same folder and same stem as the programme, with the prefix "Аннот_" in place of
            ' "Раб_Прогр_".
            Export.Export(report1, pathFoldet + "\" + Itog1 + ".docx")


            ' objApp is set to a plain Object and then replaced by the new Word instance on the
            ' next line.
            objApp = New Object
            objApp = CreateObject("Word.Application")
            objApp.Visible = False
            ' This Open works only if the export on the line before succeeded. A failure ends in
            ' the Catch below.
            objApp.Documents.Open(pathFoldet + "\" & Itog1 + ".docx")

            objApp.ActiveDocument.Styles(-1).Font.Name = "Times New Roman"
            objApp.ActiveDocument.Styles(-1).Font.Size = 14

            ' Unlike the programme, the annotation's first table gets the same automatic height as
            ' all others.
            For Each tbl In objApp.ActiveDocument.Tables
                tbl.Rows.HeightRule = 0 'wdRowHeightAuto
            Next

            ' The annotation is saved over the exported file, under the same name.
            objApp.ActiveDocument.SaveAs(pathFoldet & "\" & Itog1 + ".docx")
            objApp.ActiveDocument.Close()
            objApp.Quit()
            objApp = Nothing
            ' The message shows the folder with a trailing backslash. Both files lie there under
            ' their prefixed names.
            MsgBox("Шаблоны РПД и аннотации созданы в: " & pathFoldet & "\")
        Catch ex As Exception
            ' objApp is non-Nothing only while a Word instance started here is still open.
            If objApp IsNot Nothing Then
                Try
                    ' The inner Try swallows any error from Quit, so the generic message below is
                    ' still shown.
                    objApp.Quit(0) 'wdDoNotSaveChanges
                Catch
                End Try
                objApp = Nothing
            End If
            ' The exception's own text is not shown, so the message does not tell which step
            ' failed.
            MsgBox("Произошла ошибка. Обратитесь к разработчикам программы")
        End Try
    End Sub

End Class 'CRUP
