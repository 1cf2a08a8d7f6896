' Fills a FastReport template with one discipline's data from the curriculum plan, exports the
' prepared report as a .docx file, and then reopens that file in Word to adjust table spacing and
' the default font. The single procedure draws on class-level state such as MyPlanRow, PlanDS,
' PlanParamRow, FormType, EduSpec and OST, alongside the discipline row it is given. It sets
' report parameters, builds five competence DataTables and binds them to the template's bands, and
' passes the hours tables to GeneralTableHourse_MINOTIX_2019 and WriteColl_2019. Matching rows in
' the optional extra plans are found before any template edit, so their flags decide which
' sections get filled and which get hidden. All template edits happen before Prepare, and only the
' export and Word steps sit inside the error handler.
Option Strict Off
Imports System.Math
Imports FastReport
Imports FastReport.Utils
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
Imports FastReport.Export
Imports FastReport.Export.OoXML
Imports System.IO.Packaging
Imports System.Collections.Generic
Imports SOLBEFEN.DB
Imports UPVODLL.Data
Imports System.Linq
Imports System.IO.Ports
Imports System.Runtime.InteropServices

Partial Public Class CRUP


    ''' <summary>
    ''' Builds the working programme of one discipline from the ReportMINOTIX_2019 template and
    ''' writes "&lt;ИмяФайла&gt;&lt;discipline&gt;.docx" into pathFoldet. wsOZF and wsZF are
    ''' optional part-time and extramural plans. The discipline is matched in them by name and adds
    ''' its own hours tables.
    ''' </summary>
    Public Sub CreatOOPSGEU_2019(ByVal mydis As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow, ByVal pathFoldet As String, Optional ByVal wsOZF As SOLBEFEN.clsWorkSpace = Nothing, Optional ByVal wsZF As SOLBEFEN.clsWorkSpace = Nothing)
        ' The template is resolved through Main.CorPath. If the file is missing, the procedure
        ' returns without a message and nothing is written to pathFoldet.
        Dim pathTemplate As String = Main.CorPath("Dat\ReportMINOTIX_2019.frx")
        If System.IO.File.Exists(pathTemplate) = False Then Exit Sub
        Dim _report As New FastReport.Report
        _report.Load(pathTemplate)
        If _report Is Nothing Then Exit Sub
        ' ExistOZF and ExistZF decide later whether each extra form's hours tables are filled or
        ' their bands hidden. OFZdeleted is only set in the extramural branch and is only passed
        ' to the extramural hours-table call.
        Dim ExistOZF As Boolean = False
        Dim ExistZF As Boolean = False
        Dim OFZdeleted As Boolean = False
        Dim myrowOZF As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = Nothing
        Dim myrowZF As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = Nothing
        If wsOZF IsNot Nothing Then
            ' Single quotes in the discipline name are doubled so the DataTable filter stays a
            ' valid string literal; for example, O'Neil becomes 'O''Neil'. Only the first matching
            ' row is kept, so if the plan has several rows with the same name, later ones are
            ' ignored.
            For Each myDisRow As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In wsOZF.plds.ПланыСтроки.Select("Дисциплина='" & Replace(mydis.Дисциплина, "'", "''") & "'")
                myrowOZF = myDisRow
                Exit For
            Next

            ' The same query runs again only to test whether any row matched. When none did,
            ' myrowOZF stays Nothing and a message naming the discipline is shown. Every later use
            ' of myrowOZF is guarded by ExistOZF, so the missing row is never dereferenced.
            If wsOZF.plds.ПланыСтроки.Select("Дисциплина='" & Replace(mydis.Дисциплина, "'", "''") & "'").Length = 0 Then
                ExistOZF = False
                MessageBox.Show("В плане очно-заочной формы не найдена дисциплина: " & mydis.Дисциплина)
            Else
                ExistOZF = True
            End If
        End If
        ' The extramural plan is searched in the same way as the part-time plan: the first row
        ' with the same discipline name is kept, and the result of a repeated query decides
        ' ExistZF.
        If wsZF IsNot Nothing Then
            ' This value is provisional. The match test below always overwrites ExistZF with True
            ' or False.
            ExistZF = wsZF.plds IsNot Nothing
            For Each myDisRow As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In wsZF.plds.ПланыСтроки.Select("Дисциплина='" & Replace(mydis.Дисциплина, "'", "''") & "'")
                myrowZF = myDisRow
                Exit For
            Next
            If wsZF.plds.ПланыСтроки.Select("Дисциплина='" & Replace(mydis.Дисциплина, "'", "''") & "'").Length = 0 Then
                ExistZF = False
                MessageBox.Show("В плане заочной формы не найдена дисциплина: " & mydis.Дисциплина)
            Else
                ExistZF = True
                ' The session count is read from the first row of the extramural plan's Планы
                ' table, not from the discipline row. It only affects the Z hours table call
                ' further down.
                If wsZF.plds.Планы(0).ЧислоСессий > 0 Then OFZdeleted = True
            End If
        End If
        ' Parameter and object edits start here. The matching EndInit comes after Prepare, near
        ' the export.
        _report.BeginInit()
        Dim str_bf As String = ""
        ' The institute name comes from the branch table, keyed by the plan's department code. A
        ' null code sets an empty string rather than leaving the parameter unset.
        If IsDBNull(MyPlanRow("КодПодразделения")) = False Then
            str_bf = PlanDS.Филиалы.FindByКод_филиала(GetValueIsDBNull(MyPlanRow("КодПодразделения"))).Полное_название
            _report.SetParameterValue("strInstitute", str_bf)
        Else
            _report.SetParameterValue("strInstitute", "")
        End If

        ' strPar receives a tab character, which the template can use wherever it needs a tab.
        _report.SetParameterValue("strPar", vbTab)

        ' strKafedra is only set when the discipline has a department code. Otherwise the
        ' parameter keeps whatever value the template holds.
        If IsDBNull(mydis("КодКафедры")) = False Then
            _report.SetParameterValue("strKafedra", PlanDS.Кафедры.FindByКод(mydis("КодКафедры")).Название)
        End If
        str_bf = ""
        ' The protocol number is always set. strDateProt and strYear are only set when an approval
        ' date exists. ToLongDateString formats the date by the current culture, so the text
        ' depends on the machine's regional settings.
        _report.SetParameterValue("strNumberProk", GetStrValueIsDBNull(MyPlanRow("НомПротокСовета")))
        If IsDBNull(MyPlanRow("ДатаУтверСоветом")) = False Then
            Dim myd As Date = MyPlanRow("ДатаУтверСоветом")
            _report.SetParameterValue("strDateProt", myd.ToLongDateString)
            _report.SetParameterValue("strYear", myd.Year)
        End If
        _report.SetParameterValue("strDisc", mydis.Дисциплина)
        _report.SetParameterValue("strIndexDisc", mydis.ДисциплинаКод)
        ' The OP code and name are set only for a nonzero КодООП. Both values come from the same
        ' ООП row, which is looked up once for each parameter.
        If GetValueIsDBNull(MyPlanRow("КодООП")) <> 0 Then
            _report.SetParameterValue("strCodeOP", GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодООП"))).Шифр))
            _report.SetParameterValue("strNameOP", GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодООП"))).Название))
        End If
        str_bf = ""

        ' strSpecProf is only set when the plan has a nonzero active ООП code. Otherwise the
        ' parameter keeps its template value.
        If GetValueIsDBNull(MyPlanRow("КодАктивногоООП")) <> 0 Then
            ' Select with no arguments returns every row of ПланыПрофили, so all profiles loaded
            ' in PlanDS count here, not only those tied to this discipline.
            Dim myProfs() As SOLBEFEN.dsSOLBEFEN.ПланыПрофилиRow = PlanDS.ПланыПрофили.Select

            ' With no profile rows at all, the plan's title field is used as the whole
            ' specialty/profile text.
            If myProfs.Length = 0 Then
                _report.SetParameterValue("strSpecProf", GetStrValueIsDBNull(MyPlanRow("Титул")))
            Else
                ' If the discipline's own ООП has no parent, one line is written for each profile
                ' row: the plan ООП's code and name, the word "программа", then that profile's ООП
                ' name. The lines are joined with vbNewLine. For example, two profile rows give
                ' two lines with the same prefix and different endings.
                If GetValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(mydis("КодООП")))("КодРодительскогоООП")) = 0 Then
                    For Each myProf As SOLBEFEN.dsSOLBEFEN.ПланыПрофилиRow In myProfs
                        str_bf = str_bf + If(str_bf = "", "", vbNewLine) + GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодООП")))("Шифр")) + " " + GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодООП")))("Название")) + " программа " + GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(myProf("КодООП")))("Название"))
                    Next
                Else
                    ' When the discipline's ООП does have a parent, a single line is built
                    ' instead. It joins the plan ООП's code and name with the discipline ООП's
                    ' name.
                    str_bf = GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодООП")))("Шифр")) + " " + GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодООП")))("Название"))
                    str_bf = str_bf + " программа " + GetValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(mydis("КодООП")))("Название"))
                End If
                _report.SetParameterValue("strSpecProf", str_bf)
            End If
        End If

        ' Only FormType values 1, 2 and 3 set sFormType. Value 3 maps to the part-time text and 2
        ' to the extramural one. Any other value leaves the parameter unset.
        Select Case FormType
            Case 1
                _report.SetParameterValue("sFormType", "Очная форма обучения")
            Case 3
                _report.SetParameterValue("sFormType", "Очно-заочная форма обучения")
            Case 2
                _report.SetParameterValue("sFormType", "Заочная форма обучения")
        End Select
        ' EduSpec chooses between the two captions for the specialization or profile label.
        If EduSpec Then
            _report.SetParameterValue("strSpec", "Специализация")
        Else
            _report.SetParameterValue("strSpec", "Направленность (профиль)")
        End If

        _report.SetParameterValue("strQualif", GetStrValueIsDBNull(MyPlanRow("Квалификация")))

        ' When the discipline's block has a parent, strBlockDisc is the parent's Идентификатор and
        ' Цикл joined with a dot. The parent row is fetched again for each part.
        If GetValueIsDBNull(PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(mydis("КодБлока")))("КодРодителя")) <> 0 Then
            _report.SetParameterValue("strBlockDisc", GetStrValueIsDBNull(PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(mydis("КодБлока"))).КодРодителя)).Идентификатор) & "." & GetStrValueIsDBNull(PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(mydis("КодБлока"))).КодРодителя)).Цикл))
            ' OST picks between two sets of wording for the same block type. For example, with OST
            ' 3.0, ТипБлока 2 and ВидОбъекта 1 the text is "базовую часть" with no suffix. Any
            ' ВидОбъекта other than 1 appends the elective suffix.
            If OST <= 3.5 Then
                _report.SetParameterValue("strPartDisc", If(GetValueIsDBNull(PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(mydis("КодБлока"))).ТипБлока) = 2, "базовую часть", "вариативную часть") + If(mydis.ВидОбъекта = 1, "", " (дисциплина по выбору)"))
            Else
                _report.SetParameterValue("strPartDisc", If(GetValueIsDBNull(PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(mydis("КодБлока"))).ТипБлока) = 2, "обязательную часть", "часть, формируемая участниками образовательных отношений") + If(mydis.ВидОбъекта = 1, "", " (дисциплина по выбору)"))
            End If
        ElseIf GetValueIsDBNull(PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(mydis("КодБлока")))("КодРодителя")) = 0 And PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(mydis("КодБлока")))("Факультативы") Then
            _report.SetParameterValue("strPartDisc", "перечень факультативных дисциплин")
            _report.SetParameterValue("strBlockDisc", GetStrValueIsDBNull(PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(mydis("КодБлока")))("Идентификатор")) & "." & GetStrValueIsDBNull(PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(mydis("КодБлока")))("Цикл")))
        End If
        Dim myrow As Table.TableRow
        Dim mycell As Table.TableCell
        Dim mytable As Table.TableObject

        Dim i As Integer
        str_bf = ""
        i = 0
        Dim CurRowCompDescTree As String = ""  'устойчивые связи ниже
        myrow = New Table.TableRow
        mycell = New Table.TableCell
        mytable = _report.FindObject("Table3")
        ' Each related discipline row is recorded here once it has been handled. The list is
        ' shared across all of this discipline's competences, so a row linked through several
        ' competences appears only once in either list.
        Dim AllComListAbove As New List(Of Integer) 'список кодов строк, где есть устойчивые связи выше
        ' CompsDisc holds this discipline's competence links. It drives both the before/after
        ' lists and the competence tables built below.
        Dim CompsDisc() As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow = PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & mydis.Код)
        'Дисциплины ниже и выше
        For Each myrowComp As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow In CompsDisc
            ' For each competence, every other plan row linked to the same competence is a
            ' candidate neighbour. The current discipline is excluded by the КодСтроки<>
            ' condition.
            Dim CompsТаблицаnext() As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow = PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & myrowComp.КодКомпетенции & "and КодСтроки<>" & mydis.Код)
            For Each irowComp As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow In CompsТаблицаnext
                If Not (AllComListAbove.Contains(irowComp.КодСтроки)) Then
                    AllComListAbove.Add(irowComp.КодСтроки)
                    Dim CurRowComp As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = PlanDS.ПланыСтроки.FindByКод(irowComp.КодСтроки)
                    ' Only rows with ТипОбъекта 2 are placed, by comparing first semesters from
                    ' FirstSemDisc. For example, if this discipline starts in semester 3, a row
                    ' starting in 1 goes to the "before" list and one starting in 5 goes to the
                    ' "after" list. A row starting in the same semester goes into neither list.
                    If CurRowComp.ТипОбъекта = 2 Then
                        If FirstSemDisc(mydis, Nothing, False) > FirstSemDisc(CurRowComp, Nothing, False) Then
                            str_bf = str_bf + If(str_bf = "", "", ", ") + CurRowComp.Дисциплина

                        ElseIf FirstSemDisc(mydis, Nothing, False) < FirstSemDisc(CurRowComp, Nothing, False) Then
                            CurRowCompDescTree = CurRowCompDescTree + If(CurRowCompDescTree = "", "", ", ") + CurRowComp.Дисциплина
                        End If
                    End If
                End If
            Next
        Next
        ' An empty "before" list hides band Data9 instead of printing an empty parameter. The
        ' "after" list below does the same with band Data26.
        If str_bf = "" Then
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("Data9"), DataBand).Visible = False
        Else
            _report.SetParameterValue("strDiscBefore", str_bf)
        End If

        If CurRowCompDescTree = "" Then
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("Data26"), DataBand).Visible = False
        Else
            _report.SetParameterValue("strDiscAfter", CurRowCompDescTree)
        End If
        str_bf = ""
        'Таблица Суммарной ОВОС
        Dim s(5) As String
        s(0) = "ОК"
        s(1) = "УК"
        s(2) = "ОПК"
        s(3) = "ПК"
        s(4) = "ПСК"

        ' The four clones are taken before any column exists, so they copy an empty schema. That
        ' is why every column is added to each of the five tables separately. All five must keep
        ' identical columns for the template's bands.
        Dim CompsТаблица As New DataTable
        Dim CompsТаблица2 As DataTable = CompsТаблица.Clone
        Dim CompsТаблица3 As DataTable = CompsТаблица.Clone
        Dim CompsТаблица4 As DataTable = CompsТаблица.Clone
        Dim CompsТаблица5 As DataTable = CompsТаблица.Clone
        CompsТаблица.Columns.Add("ШифрКомпетенции", System.Type.GetType("System.String"))
        CompsТаблица.Columns.Add("Наименование", System.Type.GetType("System.String"))
        CompsТаблица2.Columns.Add("ШифрКомпетенции", System.Type.GetType("System.String"))
        CompsТаблица2.Columns.Add("Наименование", System.Type.GetType("System.String"))
        CompsТаблица3.Columns.Add("ШифрКомпетенции", System.Type.GetType("System.String"))
        CompsТаблица3.Columns.Add("Наименование", System.Type.GetType("System.String"))
        CompsТаблица4.Columns.Add("ШифрКомпетенции", System.Type.GetType("System.String"))
        CompsТаблица4.Columns.Add("Наименование", System.Type.GetType("System.String"))
        CompsТаблица5.Columns.Add("ШифрКомпетенции", System.Type.GetType("System.String"))
        CompsТаблица5.Columns.Add("Наименование", System.Type.GetType("System.String"))

        ' The six indicator columns, plus S1–S3 added below, complete the shared schema that
        ' CreateComp fills for each competence row.
        Dim ss As New List(Of String)
        ss.Add("з1")
        ss.Add("у1")
        ss.Add("в1")
        ss.Add("з2")
        ss.Add("у2")
        ss.Add("в2")
        For Each irow As String In ss
            CompsТаблица.Columns.Add(irow, System.Type.GetType("System.String"))
            CompsТаблица2.Columns.Add(irow, System.Type.GetType("System.String"))
            CompsТаблица3.Columns.Add(irow, System.Type.GetType("System.String"))
            CompsТаблица4.Columns.Add(irow, System.Type.GetType("System.String"))
            CompsТаблица5.Columns.Add(irow, System.Type.GetType("System.String"))
        Next
        For i = 1 To 3
            CompsТаблица.Columns.Add("S" & i, System.Type.GetType("System.String"))
            CompsТаблица2.Columns.Add("S" & i, System.Type.GetType("System.String"))
            CompsТаблица3.Columns.Add("S" & i, System.Type.GetType("System.String"))
            CompsТаблица4.Columns.Add("S" & i, System.Type.GetType("System.String"))
            CompsТаблица5.Columns.Add("S" & i, System.Type.GetType("System.String"))
        Next

        ' AllIndicators and allCodes build up across all five categories. AllComponentsTree
        ' removes duplicate parent competences, but only in the ProfStdMode fallback branch.
        Dim AllIndicators As String = ""
        Dim allCodes As String = ""
        Dim AllComponentsTree As New List(Of Integer) 'список кодов строк, где есть устойчивые связи
        ' Categories form the outer loop, so allCodes lists every competence of the first category
        ' before any of the second, and so on, rather than following CompsDisc order.
        For i = 0 To 4
            For Each myrowComp As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow In CompsDisc
                ' A competence falls into category i when it is top-level (no КодРодителя) and
                ' either its Тип equals i+1 or its cipher starts with s(i). Rows are sorted by
                ' Номер. Because either condition is enough, one competence row can meet the
                ' filter for more than one category.
                Dim CompCurrent() As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow = PlanDS.ПланыКомпетенции.Select("КодРодителя is null and Код=" & myrowComp.КодКомпетенции & " and (Тип=" & (i + 1) & " or ШифрКомпетенции Like'" & s(i) & "%')", "Номер ASC")
                If CompCurrent.Length <> 0 Then
                    For Each irowCom As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow In CompCurrent
                        allCodes = allCodes + If(allCodes = "", "", ", ") + GetStrValueIsDBNull(irowCom("ШифрКомпетенции"))
                        Select Case i
                            Case 0
                                ' The Select Case only routes the competence to the DataTable of
                                ' category i. CreateComp receives the same indicator list,
                                ' accumulated string and discipline row in every case.
                                CreateComp(CompsТаблица, ss, irowCom, AllIndicators, mydis)
                            Case 1
                                CreateComp(CompsТаблица2, ss, irowCom, AllIndicators, mydis)
                            Case 2
                                CreateComp(CompsТаблица3, ss, irowCom, AllIndicators, mydis)
                            Case 3
                                CreateComp(CompsТаблица4, ss, irowCom, AllIndicators, mydis)
                            Case 4
                                CreateComp(CompsТаблица5, ss, irowCom, AllIndicators, mydis)
                        End Select
                    Next
                Else
                    'Если компетенция не нашлась, но добавилась из связок КСЖ
                    If GetValueIsDBNull(PlanParamRow("ProfStdMode")) = 2 Then
                        Dim CompCurrentRef() As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow = PlanDS.ПланыКомпетенции.Select("КодРодителя is not null and Код=" & myrowComp.КодКомпетенции & " and (Тип=" & (i + 1) & " or ШифрКомпетенции Like'" & s(i) & "%')", "Номер ASC")
                        If CompCurrentRef.Length <> 0 Then
                            ' The parent codes of the matched child rows are joined into an IN
                            ' list. For example, parents 12 and 15 give "(12, 15)". Because this
                            ' runs only when at least one child matched, the list is never the
                            ' empty "()".
                            Dim secComp As String = "("
                            For Each irowRef As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow In CompCurrentRef
                                secComp = secComp + If(secComp = "(", "", ", ") & irowRef.КодРодителя
                            Next
                            secComp = secComp & ")"
                            ' Parents must be top-level and must pass the same category test (Тип
                            ' or cipher prefix) as in the main branch before they are added.
                            Dim CompCurrent22() As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow = PlanDS.ПланыКомпетенции.Select("КодРодителя is null and Код in " & secComp & " and (Тип=" & (i + 1) & " or ШифрКомпетенции Like'" & s(i) & "%')", "Номер ASC")
                            For Each irowRef As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow In CompCurrent22
                                ' A parent reached through several children or several competences
                                ' is added only once, because its code is recorded in
                                ' AllComponentsTree.
                                If Not (AllComponentsTree.Contains(irowRef.Код)) Then
                                    AllComponentsTree.Add(irowRef.Код)
                                    allCodes = allCodes + If(allCodes = "", "", ", ") & GetStrValueIsDBNull(irowRef("ШифрКомпетенции"))
                                    Select Case i
                                        Case 0
                                            CreateComp(CompsТаблица, ss, irowRef, AllIndicators, mydis)
                                        Case 1
                                            CreateComp(CompsТаблица2, ss, irowRef, AllIndicators, mydis)
                                        Case 2
                                            CreateComp(CompsТаблица3, ss, irowRef, AllIndicators, mydis)
                                        Case 3
                                            CreateComp(CompsТаблица4, ss, irowRef, AllIndicators, mydis)
                                        Case 4
                                            CreateComp(CompsТаблица5, ss, irowRef, AllIndicators, mydis)
                                    End Select
                                End If
                            Next
                        End If
                    End If
                End If

            Next
        Next

        ' strAllInd receives AllIndicators as it stands after all the CreateComp calls. strAllComp
        ' receives the comma-separated ciphers in category order.
        _report.SetParameterValue("strAllInd", AllIndicators)
        _report.SetParameterValue("strAllComp", allCodes)

        'Вставка строко Пороговый и Хорошо
        Dim StrPorog As String = ""
        Dim StrGood As String = ""
        ' Spaces are removed before splitting on commas, so each item is a bare indicator token
        ' without padding.
        AllIndicators = AllIndicators.Replace(" ", "")
        Dim sss As String() = Split(AllIndicators, ",")
        For Each ss1 As String In sss
            ' InStrRev(...) > 0 tests whether the token contains the substring, ignoring case via
            ' LCase. For example, tokens A.з1, A.з2 and A.у2 give StrPorog "A.з1" and StrGood
            ' "A.з1, A.з2". The у2 and в2 tokens go to neither list.
            If InStrRev(LCase(ss1), "з1") > 0 Or InStrRev(LCase(ss1), "у1") > 0 Or InStrRev(LCase(ss1), "в1") > 0 Then
                StrPorog = StrPorog + If(StrPorog = "", "", ", ") & ss1
                StrGood = StrGood + If(StrGood = "", "", ", ") & ss1
            End If
            If InStrRev(LCase(ss1), "з2") > 0 Then
                StrGood = StrGood + If(StrGood = "", "", ", ") & ss1
            End If
        Next
        _report.SetParameterValue("strIndPorog", StrPorog)
        _report.SetParameterValue("strIndGood", StrGood)

        ' Each table is registered under a fixed name, enabled, and bound to two bands, so both
        ' template sections repeat over the same rows. The names kompOK…kompPSK and the band names
        ' must exist in the template, or the casts fail.
        _report.RegisterData(CompsТаблица.DefaultView, "kompOK")
        DirectCast(_report, FastReport.Base).Report.GetDataSource("kompOK").Enabled = True
        DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("dbCompOK"), DataBand).DataSource = DirectCast(_report, FastReport.Base).Report.GetDataSource("kompOK")
        DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("dbCompOK2"), DataBand).DataSource = DirectCast(_report, FastReport.Base).Report.GetDataSource("kompOK")


        _report.RegisterData(CompsТаблица2.DefaultView, "kompUK")
        DirectCast(_report, FastReport.Base).Report.GetDataSource("kompUK").Enabled = True
        DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("dbCompUK"), DataBand).DataSource = DirectCast(_report, FastReport.Base).Report.GetDataSource("kompUK")
        DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("dbCompUK2"), DataBand).DataSource = DirectCast(_report, FastReport.Base).Report.GetDataSource("kompUK")

        _report.RegisterData(CompsТаблица3.DefaultView, "kompOPK")
        DirectCast(_report, FastReport.Base).Report.GetDataSource("kompOPK").Enabled = True
        DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("dbCompOPK"), DataBand).DataSource = DirectCast(_report, FastReport.Base).Report.GetDataSource("kompOPK")
        DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("dbCompOPK2"), DataBand).DataSource = DirectCast(_report, FastReport.Base).Report.GetDataSource("kompOPK")


        _report.RegisterData(CompsТаблица4.DefaultView, "kompPK")
        DirectCast(_report, FastReport.Base).Report.GetDataSource("kompPK").Enabled = True
        DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("dbCompPK"), DataBand).DataSource = DirectCast(_report, FastReport.Base).Report.GetDataSource("kompPK")
        DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("dbCompPK2"), DataBand).DataSource = DirectCast(_report, FastReport.Base).Report.GetDataSource("kompPK")


        _report.RegisterData(CompsТаблица5.DefaultView, "kompPSK")
        DirectCast(_report, FastReport.Base).Report.GetDataSource("kompPSK").Enabled = True
        DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("dbCompPSK"), DataBand).DataSource = DirectCast(_report, FastReport.Base).Report.GetDataSource("kompPSK")
        DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("dbCompPSK2"), DataBand).DataSource = DirectCast(_report, FastReport.Base).Report.GetDataSource("kompPSK")

        ' A category with no rows hides its two data bands and its two heading bands, so no empty
        ' section is printed.
        If CompsТаблица.Rows.Count = 0 Then
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("dbCompOK"), DataBand).Visible = False
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("dbName1"), DataBand).Visible = False
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("dbCompOK2"), DataBand).Visible = False
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("dbName11"), DataBand).Visible = False
        End If
        If CompsТаблица2.Rows.Count = 0 Then
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("dbCompUK"), DataBand).Visible = False
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("dbName2"), DataBand).Visible = False
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("dbCompUK2"), DataBand).Visible = False
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("dbName22"), DataBand).Visible = False
        End If
        If CompsТаблица3.Rows.Count = 0 Then
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("dbCompOPK"), DataBand).Visible = False
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("dbName3"), DataBand).Visible = False
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("dbCompOPK2"), DataBand).Visible = False
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("dbName33"), DataBand).Visible = False

        End If
        If CompsТаблица4.Rows.Count = 0 Then
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("dbCompPK"), DataBand).Visible = False
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("dbName4"), DataBand).Visible = False
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("dbCompPK2"), DataBand).Visible = False
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("dbName44"), DataBand).Visible = False
        End If
        If CompsТаблица5.Rows.Count = 0 Then
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("dbCompPSK"), DataBand).Visible = False
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("dbName5"), DataBand).Visible = False
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("dbCompPSK2"), DataBand).Visible = False
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("dbName55"), DataBand).Visible = False
        End If


        ' The full-time hours table is built from the main plan. Nothing and an empty suffix tell
        ' GeneralTableHourse_MINOTIX_2019 to use its defaults for the main form.
        mytable = _report.FindObject("Table4")
        GeneralTableHourse_MINOTIX_2019(_report, mytable, mydis, Nothing, "", False)

        'Вставка таблицы очно-заочной формы
        If ExistOZF = True Then
            mytable = _report.FindObject("Table4OZ")
            GeneralTableHourse_MINOTIX_2019(_report, mytable, myrowOZF, wsOZF.plds, "OZ", False)
        Else
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("Data33OZ"), DataBand).Visible = False
        End If

        ' The extramural table also receives OFZdeleted, the only place that flag is used.
        If ExistZF = True Then
            mytable = _report.FindObject("Table4Z")
            GeneralTableHourse_MINOTIX_2019(_report, mytable, myrowZF, wsZF.plds, "Z", OFZdeleted)
        Else
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("Data33Z"), DataBand).Visible = False
        End If

        ' Each call filters the hours by this row's Код and one work-kind code, and names a column
        ' and cell pair in the template. Kinds 101, 102 and 103 pass True and the other three pass
        ' False. The Nothing and empty-suffix arguments select the main plan.
        WriteColl_2019(_report, mydis, "КодОбъекта=" & mydis.Код & " and КодВидаРаботы=101", "ColNewLec", "CellLec", True, Nothing, "")
        WriteColl_2019(_report, mydis, "КодОбъекта=" & mydis.Код & " and КодВидаРаботы=102", "ColNewLab", "CellLab", True, Nothing, "")
        WriteColl_2019(_report, mydis, "КодОбъекта=" & mydis.Код & " and КодВидаРаботы=103", "ColNewPr", "CellPr", True, Nothing, "")
        WriteColl_2019(_report, mydis, "КодОбъекта=" & mydis.Код & " and КодВидаРаботы=151", "ColNewIKR", "CellIKR", False, Nothing, "")
        WriteColl_2019(_report, mydis, "КодОбъекта=" & mydis.Код & " and КодВидаРаботы=150", "ColNewGKR", "CellGKR", False, Nothing, "")
        WriteColl_2019(_report, mydis, "КодОбъекта=" & mydis.Код & " and КодВидаРаботы=107", "ColNewSR", "CellSR", False, Nothing, "")


        ' NewKontRowsCount counts how many of kinds 101, 103 and 102 have hour-type 1 hours,
        ' giving 0 to 3. It widens the merged cells below. Compute returns DBNull when no row
        ' matches, so each sum goes through GetValueIsDBNull before it is compared.
        Dim NewKontRowsCount As Integer = 0
        If GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=101")) > 0 Then NewKontRowsCount = NewKontRowsCount + 1
        If GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=103")) > 0 Then NewKontRowsCount = NewKontRowsCount + 1
        If GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=102")) > 0 Then NewKontRowsCount = NewKontRowsCount + 1

        ' With no kind-4 hours, row RowNewKP is removed from its table. Otherwise cell CellKPIKR
        ' shows three times the summed amount; for example, a sum of 2 prints 6. Kind 5 is handled
        ' the same way just below.
        If GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=4")) = 0 Then
            DirectCast(_report.FindObject("RowNewKP"), Table.TableRow).Delete()
        Else
            DirectCast(_report.FindObject("CellKPIKR"), Table.TableCell).Text = 3 * GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=4"))
        End If
        If GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=5")) = 0 Then
            DirectCast(_report.FindObject("RowNewKR"), Table.TableRow).Delete()
        Else
            DirectCast(_report.FindObject("CellKRIKR"), Table.TableCell).Text = 3 * GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=5"))
        End If
        ' The kind-108 total goes into the first present column among lecture, practical and lab,
        ' with its span widened by NewKontRowsCount. For example, with lectures and practicals but
        ' no labs the count is 2, so CellKontLec spans 3+2=5 columns. With only labs it is
        ' CellKontLab spanning 1+1=2.
        If GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=108")) = 0 Then
            DirectCast(_report.FindObject("RowNewKont"), Table.TableRow).Delete()
        Else
            Dim NewKontText As String = GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=108"))
            If GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=101")) > 0 Then
                DirectCast(_report.FindObject("CellKontLec"), Table.TableCell).Text = NewKontText
                DirectCast(_report.FindObject("CellKontLec"), Table.TableCell).ColSpan = 3 + NewKontRowsCount
                DirectCast(_report.FindObject("CellKontLec"), Table.TableCell).HorzAlign = HorzAlign.Center
            ElseIf GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=103")) > 0 And GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=101")) = 0 Then
                DirectCast(_report.FindObject("CellKontPr"), Table.TableCell).Text = NewKontText
                DirectCast(_report.FindObject("CellKontPr"), Table.TableCell).ColSpan = 2 + NewKontRowsCount
                DirectCast(_report.FindObject("CellKontPr"), Table.TableCell).HorzAlign = HorzAlign.Center
            ElseIf GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=102")) > 0 And
             GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=103")) = 0 And GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=101")) = 0 Then
                DirectCast(_report.FindObject("CellKontLab"), Table.TableCell).Text = NewKontText
                DirectCast(_report.FindObject("CellKontLab"), Table.TableCell).ColSpan = 1 + NewKontRowsCount
                DirectCast(_report.FindObject("CellKontLab"), Table.TableCell).HorzAlign = HorzAlign.Center

            End If

        End If

        ' The contact-work heading follows the same lecture, practical, lab order with one column
        ' less. For example, lectures and practicals give CellContLec a span of 2+2=4, and labs
        ' alone give CellContLab 0+1=1.
        If GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=101")) > 0 Then
            DirectCast(_report.FindObject("CellContLec"), Table.TableCell).Text = "Контактная работа"
            DirectCast(_report.FindObject("CellContLec"), Table.TableCell).ColSpan = 2 + NewKontRowsCount
            DirectCast(_report.FindObject("CellContLec"), Table.TableCell).HorzAlign = HorzAlign.Center
        ElseIf GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=103")) > 0 And GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=101")) = 0 Then
            DirectCast(_report.FindObject("CellContPr"), Table.TableCell).Text = "Контактная работа"
            DirectCast(_report.FindObject("CellContPr"), Table.TableCell).ColSpan = 1 + NewKontRowsCount
            DirectCast(_report.FindObject("CellContPr"), Table.TableCell).HorzAlign = HorzAlign.Center
        ElseIf GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=102")) > 0 And
        GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=103")) = 0 And GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=101")) = 0 Then
            DirectCast(_report.FindObject("CellContLab"), Table.TableCell).Text = "Контактная работа"
            DirectCast(_report.FindObject("CellContLab"), Table.TableCell).ColSpan = 0 + NewKontRowsCount
            DirectCast(_report.FindObject("CellContLab"), Table.TableCell).HorzAlign = HorzAlign.Center

        ElseIf GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=151")) > 0 Then
            DirectCast(_report.FindObject("CellContIKR"), Table.TableCell).Text = "Контактная работа"
            DirectCast(_report.FindObject("CellContIKR"), Table.TableCell).ColSpan = 1
            DirectCast(_report.FindObject("CellContIKR"), Table.TableCell).HorzAlign = HorzAlign.Center
        End If
        ' NewRowsCount counts only kinds 102 and 103. With exactly one of them, that column is
        ' widened; with both, the semester name cell gains a column.
        Dim NewRowsCount As Integer = 0
        Dim mycell1 As New Table.TableCell
        'Перевод ячеек "Контакты с преподавателем" и "Самостоятельная работа"
        If GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=102")) > 0 Then
            NewRowsCount = NewRowsCount + 1
        End If
        If GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=103")) > 0 Then
            NewRowsCount = NewRowsCount + 1
        End If
        ' The width lost by ColNew0 equals the width gained by the doubled column, so the table's
        ' total width stays the same. For example, ColNew0 200 and ColNewPr 40 become 160 and 80,
        ' still 240 in all.
        If NewRowsCount = 1 Then
            Dim myds1 As Table.TableColumn
            Dim myds2 As Table.TableColumn
            myds1 = _report.FindObject("ColNew0")
            ' The bold font goes on CellNameSem when kind 102 is absent (so practicals are the
            ' single kind) and on CellNameSem2 otherwise. The cast to TextObject works because a
            ' FastReport table cell is a text object.
            DirectCast(If(GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=102")) = 0, _report.FindObject("CellNameSem"), _report.FindObject("CellNameSem2")), TextObject).Font = New Font("Times New Roman", 10, FontStyle.Bold)
            If GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=102")) > 0 Then
                myds2 = _report.FindObject("ColNewLab")
                myds1.Width = myds1.Width - myds2.Width
                myds2.Width = myds2.Width * 2
            End If
            If GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=103")) > 0 Then
                myds2 = _report.FindObject("ColNewPr")
                myds1.Width = myds1.Width - myds2.Width
                myds2.Width = myds2.Width * 2
            End If
        ElseIf NewRowsCount = 2 Then
            DirectCast(_report.FindObject("CellNameSem"), Table.TableCell).ColSpan = DirectCast(_report.FindObject("CellNameSem"), Table.TableCell).ColSpan + 1
        End If


        ' The part-time block repeats the main-form layout steps with "OZ" object names. Its sums
        ' come from wsOZF.plds and filter by myrowOZF.Код, because row codes belong to each plan's
        ' own dataset and do not match between plans.
        If ExistOZF = True Then 'Вставка строкНовые часы очно-заочной формы
            WriteColl_2019(_report, myrowOZF, "КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=101", "ColNewLecOZ", "CellLecOZ", True, wsOZF.plds, "OZ")
            WriteColl_2019(_report, myrowOZF, "КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=102", "ColNewLabOZ", "CellLabOZ", True, wsOZF.plds, "OZ")
            WriteColl_2019(_report, myrowOZF, "КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=103", "ColNewPrOZ", "CellPrOZ", True, wsOZF.plds, "OZ")
            WriteColl_2019(_report, myrowOZF, "КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=151", "ColNewIKROZ", "CellIKROZ", False, wsOZF.plds, "OZ")
            WriteColl_2019(_report, myrowOZF, "КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=150", "ColNewGKROZ", "CellGKROZ", False, wsOZF.plds, "OZ")
            WriteColl_2019(_report, myrowOZF, "КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=107", "ColNewSROZ", "CellSROZ", False, wsOZF.plds, "OZ")

            ' The counter is reset because it still holds the main form's value. The same reset
            ' happens before each extra form.
            NewKontRowsCount = 0
            If GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=101")) > 0 Then NewKontRowsCount = NewKontRowsCount + 1
            If GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=103")) > 0 Then NewKontRowsCount = NewKontRowsCount + 1
            If GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=102")) > 0 Then NewKontRowsCount = NewKontRowsCount + 1

            If GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=4")) = 0 Then
                DirectCast(_report.FindObject("RowNewKPOZ"), Table.TableRow).Delete()
            Else
                DirectCast(_report.FindObject("CellKPIKROZ"), Table.TableCell).Text = 3 * GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=4"))
            End If
            If GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=5")) = 0 Then
                DirectCast(_report.FindObject("RowNewKROZ"), Table.TableRow).Delete()
            Else
                DirectCast(_report.FindObject("CellKRIKROZ"), Table.TableCell).Text = 3 * GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=5"))
            End If
            If GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=108")) = 0 Then
                DirectCast(_report.FindObject("RowNewKontOZ"), Table.TableRow).Delete()
            Else
                Dim NewKontText As String = GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=108"))
                If GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=101")) > 0 Then
                    DirectCast(_report.FindObject("CellKontLecOZ"), Table.TableCell).Text = NewKontText
                    DirectCast(_report.FindObject("CellKontLecOZ"), Table.TableCell).ColSpan = 3 + NewKontRowsCount
                    DirectCast(_report.FindObject("CellKontLecOZ"), Table.TableCell).HorzAlign = HorzAlign.Center
                ElseIf GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=103")) > 0 And GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=101")) = 0 Then
                    DirectCast(_report.FindObject("CellKontPrOZ"), Table.TableCell).Text = NewKontText
                    DirectCast(_report.FindObject("CellKontPrOZ"), Table.TableCell).ColSpan = 2 + NewKontRowsCount
                    DirectCast(_report.FindObject("CellKontPrOZ"), Table.TableCell).HorzAlign = HorzAlign.Center
                ElseIf GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=102")) > 0 And
         GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=103")) = 0 And GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=101")) = 0 Then
                    DirectCast(_report.FindObject("CellKontLabOZ"), Table.TableCell).Text = NewKontText
                    DirectCast(_report.FindObject("CellKontLabOZ"), Table.TableCell).ColSpan = 1 + NewKontRowsCount
                    DirectCast(_report.FindObject("CellKontLabOZ"), Table.TableCell).HorzAlign = HorzAlign.Center

                End If
            End If

            If GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=101")) > 0 Then
                DirectCast(_report.FindObject("CellContLecOZ"), Table.TableCell).Text = "Контактная работа"
                DirectCast(_report.FindObject("CellContLecOZ"), Table.TableCell).ColSpan = 2 + NewKontRowsCount
                DirectCast(_report.FindObject("CellContLecOZ"), Table.TableCell).HorzAlign = HorzAlign.Center
            ElseIf GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=103")) > 0 And GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=101")) = 0 Then
                DirectCast(_report.FindObject("CellContPrOZ"), Table.TableCell).Text = "Контактная работа"
                DirectCast(_report.FindObject("CellContPrOZ"), Table.TableCell).ColSpan = 1 + NewKontRowsCount
                DirectCast(_report.FindObject("CellContPrOZ"), Table.TableCell).HorzAlign = HorzAlign.Center
            ElseIf GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=102")) > 0 And
        GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=103")) = 0 And GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=101")) = 0 Then
                DirectCast(_report.FindObject("CellContLabOZ"), Table.TableCell).Text = "Контактная работа"
                DirectCast(_report.FindObject("CellContLabOZ"), Table.TableCell).ColSpan = 0 + NewKontRowsCount
                DirectCast(_report.FindObject("CellContLabOZ"), Table.TableCell).HorzAlign = HorzAlign.Center

            ElseIf GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=151")) > 0 Then
                DirectCast(_report.FindObject("CellContIKROZ"), Table.TableCell).Text = "Контактная работа"
                DirectCast(_report.FindObject("CellContIKROZ"), Table.TableCell).ColSpan = 1
                DirectCast(_report.FindObject("CellContIKROZ"), Table.TableCell).HorzAlign = HorzAlign.Center
            End If
            ' NewRowsCount is reset for the same reason before the part-time column-width logic
            ' runs.
            NewRowsCount = 0
            mycell1 = New Table.TableCell
            'Перевод ячеек "Контакты с преподавателем" и "Самостоятельная работа"
            If GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=102")) > 0 Then
                NewRowsCount = NewRowsCount + 1
            End If
            If GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=103")) > 0 Then
                NewRowsCount = NewRowsCount + 1
            End If
            If NewRowsCount = 1 Then
                Dim myds1 As Table.TableColumn
                Dim myds2 As Table.TableColumn
                myds1 = _report.FindObject("ColNew0OZ")
                DirectCast(If(GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=102")) = 0, _report.FindObject("CellNameSemOZ"), _report.FindObject("CellNameSem2OZ")), TextObject).Font = New Font("Times New Roman", 10, FontStyle.Bold)
                If GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=102")) > 0 Then
                    myds2 = _report.FindObject("ColNewLabOZ")
                    myds1.Width = myds1.Width - myds2.Width
                    myds2.Width = myds2.Width * 2
                End If
                If GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowOZF.Код & " and КодВидаРаботы=103")) > 0 Then
                    myds2 = _report.FindObject("ColNewPrOZ")
                    myds1.Width = myds1.Width - myds2.Width
                    myds2.Width = myds2.Width * 2
                End If
            ElseIf NewRowsCount = 2 Then
                DirectCast(_report.FindObject("CellNameSemOZ"), Table.TableCell).ColSpan = DirectCast(_report.FindObject("CellNameSemOZ"), Table.TableCell).ColSpan + 1
            End If
        Else 'Delete row
            ' With no part-time match, band Data36OZ is hidden. This leaves the OZ rows and cells
            ' above untouched.
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("Data36OZ"), DataBand).Visible = False
        End If

        ' The extramural block repeats the same layout with "Z" object names, using wsZF.plds and
        ' myrowZF.Код.
        If ExistZF = True Then 'Вставка строк новые часы заочной формы
            WriteColl_2019(_report, myrowZF, "КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=101", "ColNewLecZ", "CellLecZ", True, wsZF.plds, "Z")
            WriteColl_2019(_report, myrowZF, "КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=102", "ColNewLabZ", "CellLabZ", True, wsZF.plds, "Z")
            WriteColl_2019(_report, myrowZF, "КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=103", "ColNewPrZ", "CellPrZ", True, wsZF.plds, "Z")
            WriteColl_2019(_report, myrowZF, "КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=151", "ColNewIKRZ", "CellIKRZ", False, wsZF.plds, "Z")
            WriteColl_2019(_report, myrowZF, "КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=150", "ColNewGKRZ", "CellGKRZ", False, wsZF.plds, "Z")
            WriteColl_2019(_report, myrowZF, "КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=107", "ColNewSRZ", "CellSRZ", False, wsZF.plds, "Z")


            NewKontRowsCount = 0
            If GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=101")) > 0 Then NewKontRowsCount = NewKontRowsCount + 1
            If GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=103")) > 0 Then NewKontRowsCount = NewKontRowsCount + 1
            If GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=102")) > 0 Then NewKontRowsCount = NewKontRowsCount + 1

            If GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=4")) = 0 Then
                DirectCast(_report.FindObject("RowNewKPZ"), Table.TableRow).Delete()
            Else
                DirectCast(_report.FindObject("CellKPIKRZ"), Table.TableCell).Text = 3 * GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=4"))
            End If
            If GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=5")) = 0 Then
                DirectCast(_report.FindObject("RowNewKRZ"), Table.TableRow).Delete()
            Else
                DirectCast(_report.FindObject("CellKRIKRZ"), Table.TableCell).Text = 3 * GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=5"))
            End If
            If GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=108")) = 0 Then
                DirectCast(_report.FindObject("RowNewKontZ"), Table.TableRow).Delete()
            Else
                Dim NewKontText As String = GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=108"))
                If GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=101")) > 0 Then
                    DirectCast(_report.FindObject("CellKontLecZ"), Table.TableCell).Text = NewKontText
                    DirectCast(_report.FindObject("CellKontLecZ"), Table.TableCell).ColSpan = 3 + NewKontRowsCount
                    DirectCast(_report.FindObject("CellKontLecZ"), Table.TableCell).HorzAlign = HorzAlign.Center
                ElseIf GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=103")) > 0 And GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=101")) = 0 Then
                    DirectCast(_report.FindObject("CellKontPrZ"), Table.TableCell).Text = NewKontText
                    DirectCast(_report.FindObject("CellKontPrZ"), Table.TableCell).ColSpan = 2 + NewKontRowsCount
                    DirectCast(_report.FindObject("CellKontPrZ"), Table.TableCell).HorzAlign = HorzAlign.Center
                ElseIf GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=102")) > 0 And
         GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=103")) = 0 And GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=101")) = 0 Then
                    DirectCast(_report.FindObject("CellKontLabZ"), Table.TableCell).Text = NewKontText
                    DirectCast(_report.FindObject("CellKontLabZ"), Table.TableCell).ColSpan = 1 + NewKontRowsCount
                    DirectCast(_report.FindObject("CellKontLabZ"), Table.TableCell).HorzAlign = HorzAlign.Center

                End If
            End If

            If GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=101")) > 0 Then
                DirectCast(_report.FindObject("CellContLecZ"), Table.TableCell).Text = "Контактная работа"
                DirectCast(_report.FindObject("CellContLecZ"), Table.TableCell).ColSpan = 2 + NewKontRowsCount
                DirectCast(_report.FindObject("CellContLecZ"), Table.TableCell).HorzAlign = HorzAlign.Center
            ElseIf GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=103")) > 0 And GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=101")) = 0 Then
                DirectCast(_report.FindObject("CellContPrZ"), Table.TableCell).Text = "Контактная работа"
                DirectCast(_report.FindObject("CellContPrZ"), Table.TableCell).ColSpan = 1 + NewKontRowsCount
                DirectCast(_report.FindObject("CellContPrZ"), Table.TableCell).HorzAlign = HorzAlign.Center
            ElseIf GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=102")) > 0 And
        GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=103")) = 0 And GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=101")) = 0 Then
                DirectCast(_report.FindObject("CellContLabZ"), Table.TableCell).Text = "Контактная работа"
                DirectCast(_report.FindObject("CellContLabZ"), Table.TableCell).ColSpan = 0 + NewKontRowsCount
                DirectCast(_report.FindObject("CellContLabZ"), Table.TableCell).HorzAlign = HorzAlign.Center

            ElseIf GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=151")) > 0 Then
                DirectCast(_report.FindObject("CellContIKRZ"), Table.TableCell).Text = "Контактная работа"
                DirectCast(_report.FindObject("CellContIKRZ"), Table.TableCell).ColSpan = 1
                DirectCast(_report.FindObject("CellContIKRZ"), Table.TableCell).HorzAlign = HorzAlign.Center
            End If
            NewRowsCount = 0
            mycell1 = New Table.TableCell
            'Перевод ячеек "Контакты с преподавателем" и "Самостоятельная работа"
            If GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=102")) > 0 Then
                NewRowsCount = NewRowsCount + 1
            End If
            If GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=103")) > 0 Then
                NewRowsCount = NewRowsCount + 1
            End If
            If NewRowsCount = 1 Then
                Dim myds1 As Table.TableColumn
                Dim myds2 As Table.TableColumn
                myds1 = _report.FindObject("ColNew0Z")
                DirectCast(If(GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=102")) = 0, _report.FindObject("CellNameSemZ"), _report.FindObject("CellNameSem2Z")), TextObject).Font = New Font("Times New Roman", 10, FontStyle.Bold)
                If GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=102")) > 0 Then
                    myds2 = _report.FindObject("ColNewLabZ")
                    myds1.Width = myds1.Width - myds2.Width
                    myds2.Width = myds2.Width * 2
                End If
                If GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & myrowZF.Код & " and КодВидаРаботы=103")) > 0 Then
                    myds2 = _report.FindObject("ColNewPrZ")
                    myds1.Width = myds1.Width - myds2.Width
                    myds2.Width = myds2.Width * 2
                End If
            ElseIf NewRowsCount = 2 Then
                DirectCast(_report.FindObject("CellNameSemZ"), Table.TableCell).ColSpan = DirectCast(_report.FindObject("CellNameSemZ"), Table.TableCell).ColSpan + 1
            End If
        Else 'Delete row
            ' With no extramural match, band Data36Z is hidden.
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("Data36Z"), DataBand).Visible = False
        End If
        ' strGopa gets a label only when exactly one of kinds 102, 103 and 104 has hours. Any mix
        ' or none leaves str_bf empty, which later prints the placeholder text. For example, labs
        ' and practicals together give the placeholder.
        str_bf = ""
        If GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=103")) > 0 And GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=102")) = 0 And GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=104")) = 0 Then
            str_bf = "практическое занятие"
        End If
        If GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=102")) > 0 And GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=103")) = 0 And GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=104")) = 0 Then
            str_bf = "лабораторные работы"
        End If
        If GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=104")) > 0 And GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=102")) = 0 And GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=103")) = 0 Then
            str_bf = "семинар"
        End If
        Dim k1 As Integer = 0
        Dim k2 As Integer = 0

        ' Without lecture hours, band DataLec is hidden. Otherwise k1 = floor(h/4) and k2 =
        ' ceil(h/2) − k1 set how many of the nine RowLec10x and RowLec20x rows stay. For example,
        ' 18 hours gives k1 4 and k2 5, deleting RowLec105–109 and RowLec206–209. At 40 hours both
        ' values exceed 9 and nothing is deleted.
        If GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=101")) = 0 Then
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("DataLec"), DataBand).Visible = False
        Else
            k1 = Math.Floor(GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=101")) / 4)
            k2 = Math.Ceiling(GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=101")) / 2) - k1
            For i = 9 To k1 + 1 Step -1
                DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("RowLec10" & i), Table.TableRow).Delete()
            Next
            For i = 9 To k2 + 1 Step -1
                DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("RowLec20" & i), Table.TableRow).Delete()
            Next
        End If

        ' The seminar section uses the combined hours of kinds 102, 103 and 104, with the same
        ' row-count rule as lectures applied to RowSem10x and RowSem20x.
        If GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and (КодВидаРаботы=102 or КодВидаРаботы=103 or КодВидаРаботы=104)")) = 0 Then
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("DataSem"), DataBand).Visible = False
        Else
            k1 = Math.Floor(GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and (КодВидаРаботы=102 or КодВидаРаботы=103 or КодВидаРаботы=104)")) / 4)
            k2 = Math.Ceiling(GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and (КодВидаРаботы=102 or КодВидаРаботы=103 or КодВидаРаботы=104)")) / 2) - k1
            For i = 9 To k1 + 1 Step -1
                DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("RowSem10" & i), Table.TableRow).Delete()
            Next
            For i = 9 To k2 + 1 Step -1
                DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("RowSem20" & i), Table.TableRow).Delete()
            Next
        End If
        ' Band DataSR is hidden when kind 107 has no hours. Unlike the lecture and seminar
        ' sections, no rows are trimmed here.
        If GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=107")) = 0 Then
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("DataSR"), DataBand).Visible = False
        End If

        ' When no single seminar-type kind was found, strGopa receives the prompt "укажите вид"
        ' instead of a label.
        If str_bf <> "" Then
            _report.SetParameterValue("strGopa", str_bf)
        Else
            _report.SetParameterValue("strGopa", "укажите вид")
        End If
        ' These four cells are fetched once so their spans and texts can be adjusted together
        ' below. Each name must exist in the template, because the later property writes need a
        ' real object.
        Dim mycellTemaKont As Table.TableCell = DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("CellTekKont"), Table.TableCell)
        Dim mycellContZ As Table.TableCell = DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("CellPromKontZ"), Table.TableCell)
        Dim mycellContZo As Table.TableCell = DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("CellPromKontZo"), Table.TableCell)
        Dim mycellContEx As Table.TableCell = DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("CellPromKontEx"), Table.TableCell)
        Dim hasZa As Boolean = False
        Dim hasZaO As Boolean = False
        Dim hasEx As Boolean = False
        ' If yields 0 or 1, and Option Strict Off converts that to False or True for the Boolean
        ' flags.
        hasZa = If(GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=2")) = 0, 0, 1)
        hasZaO = If(GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=3")) = 0, 0, 1)
        hasEx = If(GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=1")) = 0, 0, 1)
        ' A missing assessment kind hides its table row and its topic band. Kind 2 also hides band
        ' Data2Ball.
        If hasZa = False Then
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("RowZa"), Table.TableRow).Visible = False
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("DataZaTema"), DataBand).Visible = False
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("Data2Ball"), DataBand).Visible = False


        End If
        If hasZaO = False Then
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("RowZaO"), Table.TableRow).Visible = False
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("DataZaOTema"), DataBand).Visible = False
        End If
        If hasEx = False Then
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("RowEx"), Table.TableRow).Visible = False
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("DataExTema"), DataBand).Visible = False
        End If
        ' The first present promotional-control cell is stretched over the next present rows, and
        ' the later cells are blanked, so one merged cell carries the text. For example, kinds 2
        ' and 3 without kind 1 increase CellPromKontZ's RowSpan by 1 and empty CellPromKontZo. All
        ' three kinds increase it by 2.
        If hasZa = True And hasZaO = True And hasEx = False Then
            mycellContZ.RowSpan = mycellContZ.RowSpan + 1
            mycellContZo.Text = ""
        ElseIf hasZa = True And hasZaO = False And hasEx = True Then
            mycellContZ.RowSpan = mycellContZ.RowSpan + 1
            mycellContEx.Text = ""
        ElseIf hasZa = True And hasZaO = True And hasEx = True Then
            mycellContZ.RowSpan = mycellContZ.RowSpan + 2
            mycellContZo.Text = ""
            mycellContEx.Text = ""
        End If
        ' Without kind 2, the merge starts at CellPromKontZo instead, covering the kind-1 row,
        ' whose cell text is cleared.
        If hasZaO = True And hasZa = False And hasEx = True Then
            mycellContZo.RowSpan = mycellContZo.RowSpan + 1
            mycellContEx.Text = ""
        End If
        ' Band Data5Ball is hidden only when both kind 1 and kind 3 have no hours.
        If GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=1")) = 0 And GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=3")) = 0 Then
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("Data5Ball"), DataBand).Visible = False
        End If
        'Курсовые
        If GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=4")) = 0 Then
            mycellTemaKont.RowSpan = mycellTemaKont.RowSpan - 1
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("RowKP"), Table.TableRow).Visible = False
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("DataKPTema"), DataBand).Visible = False
        End If
        If GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=5")) = 0 Then
            mycellTemaKont.RowSpan = mycellTemaKont.RowSpan - 1
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("RowKR"), Table.TableRow).Visible = False
            DirectCast(DirectCast(_report, FastReport.Base).Report.FindObject("DataKRTema"), DataBand).Visible = False
        End If
        ' Prepare builds the pages from the edited template, so every parameter, binding and
        ' layout change above must happen before this call.
        _report.Prepare()

        _report.EndInit()
        ' Only the export and Word steps are guarded. An exception in the template edits above
        ' propagates out of the procedure with no message.
        Try
            ' The Word 2007 exporter is set to WYSIWYG, matrix-based layout with exact row
            ' heights. The Word pass below relaxes those heights for most tables.
            Dim depp As New FastReport.Export.OoXML.Word2007Export
            depp.Wysiwyg = True
            depp.RowHeightIs = "Exactly"
            depp.MatrixBased = True
            ' The file name joins the plan's ИмяФайла field with the discipline name passed
            ' through ZamenaSymbols. The whole string then goes through Obrezanie with 125.
            str_bf = Obrezanie(GetStrValueIsDBNull(MyPlanRow("ИмяФайла")) + ZamenaSymbols(mydis.Дисциплина), 125)
            ' The .docx exists on disk once this call returns. If Word then fails, the message
            ' below appears but the unadjusted export remains.
            _report.Export(depp, pathFoldet & "\" & str_bf & ".docx")
            ' Word is driven by late binding, which Option Strict Off allows. Any failure in
            ' export or Word is reported to the user in a message.
            Dim wa = CreateObject("Word.Application")
            wa.Visible = False
            wa.Documents.Open(pathFoldet & "\" & str_bf & ".docx")

            Dim k As Integer = 0
            ' Tables are counted in document order. The first five keep their exported formatting,
            ' and every later table is adjusted.
            For Each mytbl In wa.ActiveDocument.Tables
                k = k + 1
                If k > 5 Then
                    ' Spacing before and after is set to zero with the automatic options off, and
                    ' LineSpacingRule 0 is Word's single line spacing, giving compact rows.
                    With mytbl.Range.ParagraphFormat
                        .SpaceBefore = 0
                        .SpaceBeforeAuto = False
                        .SpaceAfter = 0
                        .SpaceAfterAuto = False
                        .LineSpacingRule = 0
                    End With
                    ' HeightRule 0 is Word's automatic row height. It replaces the exact heights
                    ' from the export, so rows can grow to fit their text.
                    mytbl.Rows.HeightRule = 0
                End If

            Next
            ' Style index −1 is Word's Normal style, so text without an explicit font becomes
            ' Times New Roman 12.
            wa.ActiveDocument.Styles(-1).Font.Name = "Times New Roman"
            wa.ActiveDocument.Styles(-1).Font.Size = 12
            ' Saving to the same path overwrites the exported file with the adjusted version.
            wa.ActiveDocument.SaveAs(pathFoldet & "\" & str_bf & ".docx")
            wa.ActiveDocument.Close()
            ' Word is closed explicitly. An exception before this point goes to the handler, which
            ' does not quit the Word instance.
            wa.Quit()
            wa = Nothing
        Catch ex As Exception
            ' The message names the discipline and the exception text, and the procedure then ends
            ' normally for the caller.
            MessageBox.Show("Ошибка при формировании документа: " & mydis.Дисциплина & vbNewLine & ex.Message)
        End Try
    End Sub

End Class
