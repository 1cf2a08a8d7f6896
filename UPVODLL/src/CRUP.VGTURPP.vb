' Builds two FastReport documents for one practice entry of the curriculum, a work program from
' ReportZALRITRA_RPP.frx and an annotation from ReportZALRITRAAnn_RPP.frx, and saves each as a
' .docx file in pathFoldet. CreatVGTURPP reads the main plan from the class's PlanDS and
' MyPlanRow. When the очно-заочная (wsOZF) and заочная (wsZF) workspaces are given, it also reads
' their matching rows, then fills report parameters and named template objects. It exports both
' reports and reopens each file through Word automation to fix fonts and table layout. The wsZF
' dataset is rewritten in place before any report work, so the caller sees its changed hour rows
' afterwards.
Imports SOLBEFEN.DB
Imports SOLBEFEN.StaticConst
Imports System.Data.SqlDbType
Imports System.Runtime.InteropServices
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraBars
Imports System.IO
Imports UPVODLL.RupVypDLL
Imports System.Math
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraSpreadsheet.Commands
Imports FastReport
Imports FastReport.Export.OoXML
Imports FastReport.Export
Imports FastReport.Export.Html

Partial Public Class CRUP

    ''' <summary>
    ''' mydis must be a row of PlanDS. The optional workspaces are matched to it by the Дисциплина
    ''' text, not by key, so a renamed practice in an extra plan is reported as not found.
    ''' </summary>
    Public Sub CreatVGTURPP(ByVal mydis As dsSOLBEFEN.ПланыСтрокиRow, ByVal selDisc As String, ByVal zadDisc As String, ByVal iRazdel As Integer, Optional ByVal pathFoldet As String = "", Optional ByVal wsOZF As clsWorkSpace = Nothing, Optional ByVal wsZF As clsWorkSpace = Nothing)
        Dim SelLineOZF As dsSOLBEFEN.ПланыСтрокиRow
        Dim SelLineZF As dsSOLBEFEN.ПланыСтрокиRow

        Dim FileExcel, FileWord As String
        ' Both templates are checked before anything else, so a missing file stops the method with
        ' a message before either dataset is altered.
        FileWord = CorPath("Dat\ReportZALRITRA_RPP.frx")
        FileExcel = CorPath("Dat\ReportZALRITRAAnn_RPP.frx")

        If Not File.Exists(FileWord) Then
            MsgBox(Convert.ToString("Не найден шаблон РПД! Путь:  ") & FileWord, MsgBoxStyle.Critical)
            Exit Sub
        End If
        If Not File.Exists(FileExcel) Then
            MsgBox(Convert.ToString("Не найден шаблон аннотации! Путь: ") & FileExcel, MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim checkWordApp As Object
        Dim report, report2 As Report
        report = New Report
        report2 = New Report
        Dim dateUtv As DateTime


        ' haveOZF and haveZF gate every later use of the extra plans. SelLineOZF and SelLineZF are
        ' assigned only when a match exists, so they may be read only under these flags.
        Dim haveOZF As Boolean = False
        Dim haveZF As Boolean = False
        If wsOZF IsNot Nothing Then
            ' Single quotes are doubled because DataTable filter expressions delimit strings with
            ' them; a title such as A'B becomes A''B in the filter. Only the first matching row is
            ' kept.
            For Each r As System.Data.DataRow In wsOZF.plds.ПланыСтроки.Select("Дисциплина='" & Replace(mydis.Дисциплина, "'", "''") & "'")
                SelLineOZF = r
                Exit For
            Next r

            If wsOZF.plds.ПланыСтроки.Select("Дисциплина='" & Replace(mydis.Дисциплина, "'", "''") & "'").Length = 0 Then
                haveOZF = False
                MessageBox.Show("В плане очно-заочной формы не найдена практика: " & mydis.Дисциплина)
            Else
                haveOZF = True
            End If
        End If
        If wsZF IsNot Nothing Then
            haveZF = If(wsZF.plds Is Nothing, False, True)
            For Each r As System.Data.DataRow In wsZF.plds.ПланыСтроки.Select("Дисциплина='" & Replace(mydis.Дисциплина, "'", "''") & "'")
                SelLineZF = r
                Exit For
            Next r
            If wsZF.plds.ПланыСтроки.Select("Дисциплина='" & Replace(mydis.Дисциплина, "'", "''") & "'").Length = 0 Then
                haveZF = False
                MessageBox.Show("В плане заочной формы не найдена практика: " & mydis.Дисциплина)
            Else
                haveZF = True
            End If
        End If

        ' When the заочная plan counts sessions, its dataset is rebuilt in place: this practice's
        ' semester-based hour rows are dropped, session rows are renumbered as semesters, and ЗЕТ
        ' rows are added. The plan is then marked with no sessions and two semesters per course.
        ' Because ЧислоСессий ends at 0, a second call with the same workspace skips this block.
        If haveZF Then
            If GetValueIsDBNull(wsZF.plds.Планы(0)("ЧислоСессий")) > 0 Then
                ' Removal must come before the renumbering loop; otherwise the rows converted
                ' below would also match this filter and be deleted. Select returns an array, so
                ' removing rows while iterating it does not disturb the loop.
                For Each r As dsSOLBEFEN.ПланыНовыеЧасыRow In wsZF.plds.ПланыНовыеЧасы.Select("КодТипаЧасов=" & 1 & " And КодОбъекта=" & SelLineZF.Код & " And IsNull(Количество, 0) > 0 And IsNull(Курс,0) >0 And IsNull(Семестр,0) >0")
                    wsZF.plds.ПланыНовыеЧасы.Rows.Remove(r)
                Next r

                For Each r As dsSOLBEFEN.ПланыНовыеЧасыRow In wsZF.plds.ПланыНовыеЧасы.Select("КодТипаЧасов=" & 1 & " And КодОбъекта=" & SelLineZF.Код & " And IsNull(Количество, 0) > 0 And IsNull(Курс,0) >0 And IsNull(Сессия,0) >0")
                    ' With one or two sessions per course the number carries over, so Сессия 2
                    ' becomes Семестр 2. With more sessions, consecutive pairs form a semester:
                    ' Сессия 3 gives Floor(2/2)+1 = 2 and Сессия 1 gives 1. Сессия is then cleared
                    ' so the row reads as semester-based.
                    If GetValueIsDBNull(wsZF.plds.Планы(0)("ЧислоСессий")) = 1 Or GetValueIsDBNull(wsZF.plds.Планы(0)("ЧислоСессий")) = 2 Then
                        r.Семестр = r.Сессия
                        r.Сессия = 0
                    ElseIf GetValueIsDBNull(wsZF.plds.Планы(0)("ЧислоСессий")) > 2 Then
                        r.Семестр = Floor((r.Сессия - 1) / 2) + 1
                        r.Сессия = 0
                    End If
                Next r

                ' Each row with КодВидаРаботы 1000 gets a copy with КодВидаРаботы 50 that holds
                ' the hours as ЗЕТ, rounded to two places; 108 hours at 36 per ЗЕТ gives 3. The
                ' amount is 0 when ЧасовВЗЕТ is zero, which also avoids dividing by zero, or when
                ' СчитатьБезЗЕТ and ПризнакФизкультуры are both set.
                For Each r As dsSOLBEFEN.ПланыНовыеЧасыRow In wsZF.plds.ПланыНовыеЧасы.Select("КодТипаЧасов=" & 1 & " And КодОбъекта=" & SelLineZF.Код & " And IsNull(Количество, 0) > 0 And IsNull(Курс,0) >0 And IsNull(Семестр,0) >0 and КодВидаРаботы=1000")
                    Dim nr As System.Data.DataRow = wsZF.plds.ПланыНовыеЧасы.NewRow
                    ' The fresh row's own Код is saved before ItemArray copies the source over it
                    ' and is restored afterwards. This gives the added row a new key instead of
                    ' duplicating the source row's key.
                    Dim keyold As Integer = nr("Код")
                    nr.ItemArray = r.ItemArray
                    nr("КодОбъекта") = r.КодОбъекта
                    nr("КодВидаРаботы") = 50
                    If GetValueIsDBNull(SelLineZF("ЧасовВЗЕТ")) <> 0 AndAlso (Not SelLineZF.СчитатьБезЗЕТ Or Not SelLineZF.ПризнакФизкультуры) Then
                        nr("Количество") = Math.Round(r.Количество / SelLineZF.ЧасовВЗЕТ, 2)
                    Else
                        nr("Количество") = 0
                    End If
                    nr("Код") = keyold
                    wsZF.plds.ПланыНовыеЧасы.Rows.Add(nr)
                Next r
                wsZF.plds.Планы(0).ЧислоСессий = 0
                wsZF.plds.Планы(0).СеместровНаКурсе = 2
            End If
        End If

        report.Load(FileWord)
        report2.Load(FileExcel)

        If report Is Nothing Then
            MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", MsgBoxStyle.Critical)
            Exit Sub
        End If


        ' BeginInit is paired with EndInit inside the Try below, after Prepare; everything in
        ' between only sets parameters and edits template objects.
        report.BeginInit()
        report2.BeginInit()

        ' The program code and name come from the ООП row keyed by КодООП. When that key reads as
        ' 0, both parameters keep their template values.
        If GetValueIsDBNull(MyPlanRow("КодООП")) <> 0 Then
            report.SetParameterValue("strCodeOP", Main.GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодООП")))("Шифр")))
            report.SetParameterValue("strNameOP", Main.GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодООП")))("Название")))
            report2.SetParameterValue("strCodeOP", Main.GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодООП")))("Шифр")))
            report2.SetParameterValue("strNameOP", Main.GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодООП")))("Название")))
        End If

        ' EduSpec switches the wording in both reports between specialization/specialty and
        ' profile/direction of training.
        If EduSpec = True Then
            report2.SetParameterValue("sTypeProf", "Специализация")
            report2.SetParameterValue("strSpec", "Специальность")
            report.SetParameterValue("sTypeProf", "Специализация")
            report.SetParameterValue("strSpec", "Специальность")
        Else
            report2.SetParameterValue("sTypeProf", "Профиль")
            report2.SetParameterValue("strSpec", "Направление подготовки")
            report.SetParameterValue("sTypeProf", "Профиль")
            report.SetParameterValue("strSpec", "Направление подготовки")
        End If
        ' When profile rows exist, sProfilName is the name of the active ООП. Otherwise it is
        ' blanked only if an active ООП code is set, and it is left as in the template when that
        ' code is 0.
        If PlanDS.ПланыПрофили.Rows.Count > 0 Then
            report.SetParameterValue("sProfilName", Main.GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодАктивногоООП")))("Название")))
            report2.SetParameterValue("sProfilName", Main.GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодАктивногоООП")))("Название")))
        ElseIf GetValueIsDBNull(MyPlanRow("КодАктивногоООП")) <> 0 Then
            report.SetParameterValue("sProfilName", "")
            report2.SetParameterValue("sProfilName", "")
        End If

        If Not IsDBNull(MyPlanRow("Квалификация")) Then
            report.SetParameterValue("strKvalif", MyPlanRow("Квалификация"))
            report2.SetParameterValue("strKvalif", MyPlanRow("Квалификация"))
        End If

        Dim strSrokNice As String
        strSrokNice = ""
        ' The period text is the SrokNice result for the main plan, followed by that of each
        ' matched extra plan. The parts are joined with " / " in main, очно-заочная, заочная
        ' order.
        strSrokNice = Me.SrokNice(PlanDS, False, 0)
        If haveOZF Then
            strSrokNice = strSrokNice & " / " & Me.SrokNice(wsOZF.plds, False, 0)
        End If
        If haveZF Then
            strSrokNice = strSrokNice & " / " & Me.SrokNice(wsZF.plds, False, 0)
        End If

        report.SetParameterValue("sSrok", strSrokNice)
        report2.SetParameterValue("sSrok", strSrokNice)

        strSrokNice = ""
        ' sFormType names only the main plan's form, from FormType 1, 3 or 2, and any other value
        ' leaves it empty. sFormTypeTitle appends the matched extra forms, so FormType 1 with both
        ' extras gives "очная / очно-заочная / заочная".
        Select Case Me.FormType
            Case 1
                strSrokNice = "очная"
            Case 3
                strSrokNice = "очно-заочная"
            Case 2
                strSrokNice = "заочная"
        End Select
        report.SetParameterValue("sFormType", strSrokNice)
        report2.SetParameterValue("sFormType", strSrokNice)
        If haveOZF Then strSrokNice = strSrokNice & " / очно-заочная"
        If haveZF Then strSrokNice = strSrokNice & " / заочная"
        report.SetParameterValue("sFormTypeTitle", strSrokNice)
        report2.SetParameterValue("sFormTypeTitle", strSrokNice)
        strSrokNice = ""

        report.SetParameterValue("sYear", Main.GetStrValueIsDBNull(MyPlanRow("ГодНачалаПодготовки")))
        report2.SetParameterValue("sYear", Main.GetStrValueIsDBNull(MyPlanRow("ГодНачалаПодготовки")))

        Dim srtSQLFIO As String
        srtSQLFIO = ""

        ' sDekan takes the first official of Тип 0 who is not marked as approver and whose
        ' position contains "Декан". It is set only on the work program and stays as in the
        ' template when nobody matches.
        Dim FIORows() As dsSOLBEFEN.ДолжЛица_ПланыRow = PlanDS.ДолжЛица_Планы.Select("Тип=0 and Утвердил=False")
        For Each r As dsSOLBEFEN.ДолжЛица_ПланыRow In FIORows
            If InStrRev(Main.GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(r("КодДолжЛица")))("Должность")), "Декан") > 0 Then
                report.SetParameterValue(
                    "sDekan", ChangeFIO(Main.GetStrValueIsDBNull(
                                            PlanDS.ДолжностныеЛица.FindByКод(
                                                GetValueIsDBNull(r("КодДолжЛица")))("ФИО"))))
                Exit For
            End If
        Next

        ' Without a council approval date, strYear falls back to the current year.
        If Not IsDBNull(MyPlanRow("ДатаУтверСоветом")) Then
            dateUtv = MyPlanRow("ДатаУтверСоветом")
        Else
            dateUtv = Now
        End If
        report.SetParameterValue("strYear", dateUtv.Year)

        report.SetParameterValue("sSelDisc", selDisc)
        report.SetParameterValue("sZadDisc", zadDisc)
        report2.SetParameterValue("sSelDisc", selDisc)
        report2.SetParameterValue("sZadDisc", zadDisc)

        ' strKafedra is set only on the work program, and only when a department is assigned to
        ' the practice.
        If Not IsDBNull(mydis("КодКафедры")) Then
            report.SetParameterValue("strKafedra", PlanDS.Кафедры.FindByКод(mydis("КодКафедры")).Название)
        End If
        report.SetParameterValue("strDisc", mydis.Дисциплина)
        report2.SetParameterValue("strDisc", mydis.Дисциплина)

        ' Only blocks that have a parent get strBlockDisc, which is the parent's Идентификатор.
        ' For OST 3.5, ТипБлока 2 gives "базовой части"; for 3.75 it gives "обязательной части";
        ' other types get the variable-part wording. A ВидОбъекта other than 1 adds " (дисциплина
        ' по выбору)". Any other OST leaves strPartDisc unset.
        If GetValueIsDBNull(PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(mydis("КодБлока"))).КодРодителя) <> 0 Then
            report.SetParameterValue("strBlockDisc", GetStrValueIsDBNull(PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(mydis("КодБлока"))).КодРодителя)).Идентификатор))
            If OST = 3.5 Then
                report.SetParameterValue("strPartDisc", If(GetValueIsDBNull(PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(mydis("КодБлока"))).ТипБлока) = 2, "базовой части", "вариативной части") & If(mydis.ВидОбъекта = 1, "", " (дисциплина по выбору)"))
            ElseIf OST = 3.75 Then
                report.SetParameterValue("strPartDisc", If(GetValueIsDBNull(PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(mydis("КодБлока"))).ТипБлока) = 2, "обязательной части", "части, формируемой участниками образовательных отношений") & If(mydis.ВидОбъекта = 1, "", " (дисциплина по выбору)"))

            End If
        End If

        ' ВидПрактики 6 is labelled as educational practice and any other non-zero value as
        ' production practice. A value of 0 puts a prompt to fill in the kind into the document.
        If GetValueIsDBNull(mydis("ВидПрактики")) = 6 Then
            report.SetParameterValue("sVidPr", "Учебная практика")
        ElseIf GetValueIsDBNull(mydis("ВидПрактики")) <> 0 Then
            report.SetParameterValue("sVidPr", "Производственная практика")
        Else
            report.SetParameterValue("sVidPr", "Укажите вид практики")
        End If

        ' These named cells and bands are looked up outside the Try. A template lacking any of
        ' them therefore raises an exception to the caller instead of showing the error message
        ' below.
        TryCast(report.Report.FindObject("Cell672"), FastReport.Table.TableCell).Text = GetValueIsDBNull(mydis("ЧасовПоПлану"))
        Dim ppass As Single = 0
        ' ppass is the total Количество of hours type 5 with Сессия 0 for this practice in the
        ' given plan. The same total fills both PP cells in that form's row.
        ppass = GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 5 & " and Сессия=0 and КодОбъекта=" & mydis.Код))
        TryCast(report.Report.FindObject("CellPP0"), FastReport.Table.TableCell).Text = ppass.ToString
        TryCast(report.Report.FindObject("CellPP1"), FastReport.Table.TableCell).Text = ppass.ToString
        If haveOZF Then
            TryCast(report.Report.FindObject("CellAllOZ"), FastReport.Table.TableCell).Text = GetValueIsDBNull(SelLineOZF("ЧасовПоПлану"))
            ppass = GetValueIsDBNull(wsOZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 5 & " and Сессия=0 and КодОбъекта=" & SelLineOZF.Код))
            TryCast(report.Report.FindObject("CellPP0OZ"), FastReport.Table.TableCell).Text = ppass.ToString
            TryCast(report.Report.FindObject("CellPP1OZ"), FastReport.Table.TableCell).Text = ppass.ToString
        Else
            ' A plan that did not match hides its whole data band rather than printing empty
            ' cells.
            TryCast(report.Report.FindObject("DataOZ"), FastReport.DataBand).Visible = False
        End If

        If haveZF Then
            TryCast(report.Report.FindObject("CellAllZ"), FastReport.Table.TableCell).Text = GetValueIsDBNull(SelLineZF("ЧасовПоПлану"))
            ppass = GetValueIsDBNull(wsZF.plds.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 5 & " and Сессия=0 and КодОбъекта=" & SelLineZF.Код))
            TryCast(report.Report.FindObject("CellPP0Z"), FastReport.Table.TableCell).Text = ppass.ToString
            TryCast(report.Report.FindObject("CellPP1Z"), FastReport.Table.TableCell).Text = ppass.ToString
        Else
            TryCast(report.Report.FindObject("DataZ"), FastReport.DataBand).Visible = False
        End If

        Dim tbTZPK As FastReport.Table.TableObject
        tbTZPK = report.FindObject("tbTZPK")

        Dim CountVPr As Integer = 0
        ' Adds one table row per selected activity kind of this ООП, numbered by CountVPr. Each
        ' row lists, in Номер order, the codes of linked competencies that are Тип 4 or start with
        ' ПК. A kind with no linked competency still gets a row with an empty list.
        For Each r As dsSOLBEFEN.ПланыВидыДеятельностиRow In PlanDS.ПланыВидыДеятельности.Select("IsSelect=true and КодООП=" & mydis.КодООП)
            CountVPr = CountVPr + 1
            strSrokNice = ""
            For Each rc As dsSOLBEFEN.ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции.Select(DefFilterOOPCode("КодООП", GetValueIsDBNull(MyPlanRow("КодАктивногоООП"))) & " And IsNull(КодВидаДеятельности, 0) = " & r.КодВидаДеятельности & " And (Тип = 4 Or ШифрКомпетенции Like 'ПК%' )", "Номер ASC")
                If PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & mydis.Код & " and КодКомпетенции=" & rc.Код).Length > 0 Then
                    strSrokNice = strSrokNice & If(strSrokNice = "", "", ", ") & rc.ШифрКомпетенции
                End If
            Next
            RowPPVor(tbTZPK, CountVPr, GetStrValueIsDBNull(PlanDS.ВидыДеятельности.FindByКод(r.КодВидаДеятельности)("Наименование")), strSrokNice)
        Next
        strSrokNice = ""
        ' Competencies without an activity kind are collected the same way. They add one extra row
        ' with no kind name, only when at least one is linked, and it reuses the last CountVPr
        ' instead of incrementing it; with two kinds, this row is also numbered 2.
        For Each rc As dsSOLBEFEN.ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции.Select(DefFilterOOPCode("КодООП", GetValueIsDBNull(MyPlanRow("КодАктивногоООП"))) & " And IsNull(КодВидаДеятельности, 0) = 0 And (Тип = 4 Or ШифрКомпетенции Like 'ПК%' )", "Номер ASC")
            If PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & mydis.Код & " and КодКомпетенции=" & rc.Код).Length > 0 Then
                strSrokNice = strSrokNice & If(strSrokNice = "", "", ", ") & rc.ШифрКомпетенции
            End If
        Next
        If strSrokNice <> "" Then
            RowPPVor(tbTZPK, CountVPr, "", strSrokNice)
        End If

        strSrokNice = ""
        ' A concentrated practice shows its length in weeks and days. A dispersed practice, with
        ' РассредПрактика true, shows its planned hours instead.
        If Not mydis("РассредПрактика") Then
            Dim LastDay, LastNed As Integer

            LastNed = 0
            LastDay = 0
            ' Days beyond whole weeks are folded in at six days per week. 3 weeks and 14 days give
            ' 3 + Floor(14/6) = 5 weeks and 14 Mod 6 = 2 days, printed as "5 недель и 2 дня".
            LastNed = GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("Sum(Недель)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=51"))
            LastDay = GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("Sum(Дней)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and КодВидаРаботы=51"))
            LastNed = LastNed + Floor(LastDay / 6)
            LastDay = LastDay Mod 6
            strSrokNice = CStr(LastNed)
            ' Russian plural choice: 11 to 19 take "недель"; otherwise the last digit decides. So
            ' 1 and 21 give "неделя", 2 to 4 and 22 give "недели", and the rest give "недель".
            If LastNed > 10 And LastNed < 20 Then
                strSrokNice = strSrokNice & " недель"
            Else
                Select Case LastNed Mod 10
                    Case 1
                        strSrokNice = strSrokNice & " неделя"
                    Case 2, 3, 4
                        strSrokNice = strSrokNice & " недели"
                    Case Else
                        strSrokNice = strSrokNice & " недель"
                End Select

            End If
            ' After Mod 6, LastDay is 0 to 5, so only the last-digit rule is needed, and nothing
            ' is added when it is 0.
            If LastDay > 0 Then
                strSrokNice = strSrokNice & If(strSrokNice = "", "", " и ") & CStr(LastDay)

                Select Case LastDay Mod 10
                    Case 1
                        strSrokNice = strSrokNice & " день"
                    Case 2, 3, 4
                        strSrokNice = strSrokNice & " дня"
                    Case Else
                        strSrokNice = strSrokNice & " дней"
                End Select
            End If

        Else
            strSrokNice = strSrokNice & CStr(GetValueIsDBNull(mydis("ЧасовПоПлану")))
            Dim ostvChas As Integer
            ' Hours may be fractional: the text shows the full value while its integer part picks
            ' the word. So 72 gives "72 часа", 108 gives "108 часов" and 15 gives "15 часов".
            ostvChas = Conversion.Int(GetValueIsDBNull(mydis("ЧасовПоПлану")))

            If ostvChas > 10 And ostvChas < 20 Then
                strSrokNice = strSrokNice & " часов"
            Else
                Select Case ostvChas Mod 10
                    Case 1
                        strSrokNice = strSrokNice & " час"
                    Case 2, 3, 4
                        strSrokNice = strSrokNice & " часа"
                    Case Else
                        strSrokNice = strSrokNice & " часов"
                End Select

            End If
        End If
        report.SetParameterValue("sNedeli", strSrokNice)

        Dim str1 As String = ""
        Dim rw As New FastReport.Table.TableRow
        Dim f1r As New Font("Times New Roman", 14)
        Dim f2 As New Font("Times New Roman", 10)

        Dim tbCompet1, tbCompet2, tbCompet3, tbCompet4 As FastReport.Table.TableObject
        tbCompet1 = report.FindObject("tComp1")
        tbCompet2 = report.FindObject("tComp2")
        tbCompet3 = report.FindObject("tComp3")
        tbCompet4 = report.FindObject("tComp4")

        Dim sOchPart As String = ""
        Dim IsZuZuU As Boolean = False
        Dim DraPr, DraPr1, DraPr2, DraPr3 As New FastReport.Table.TableCell()

        ' Handles each competency of the active ООП linked to this practice, in Номер order. Three
        ' rows знать/уметь/владеть go to tComp1, with the code only on the first, and a "code -
        ' name" line is added to sOchPart. Three rows with 2/1/0 grading scales go to tComp3.
        For Each r As dsSOLBEFEN.ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции.Select(DefFilterOOPCode("КодООП", GetValueIsDBNull(MyPlanRow("КодАктивногоООП"))), "Номер ASC")
            If PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & mydis.Код & " and КодКомпетенции=" & r.Код).Length > 0 Then
                str1 = str1 & If(str1 = "", "", ", ") & r.ШифрКомпетенции

                Dim DraPZZ As New FastReport.Table.TableCell()

                Draw3CEll(tbCompet1, DraPZZ, f1r, r.ШифрКомпетенции, "знать")
                Draw3CEll(tbCompet1, DraPZZ, f1r, "", "уметь")
                Draw3CEll(tbCompet1, DraPZZ, f1r, "", "владеть")

                sOchPart = sOchPart & If(sOchPart <> "", vbNewLine, "") & r.ШифрКомпетенции & " - " & r.Наименование

                Dim DraPrr As New FastReport.Table.TableCell()

                Draw8CEll_RPP(IsZuZuU, report, tbCompet3, DraPrr, DraPr, DraPr1, DraPr2, DraPr3, f2, r.ШифрКомпетенции, "знать (переносится из раздела 4 рабочей программы)", "2 - полное освоение знания" & vbNewLine & "1 – неполное освоение знания" & vbNewLine & "0 – знание не освоено")
                Draw8CEll_RPP(IsZuZuU, report, tbCompet3, DraPrr, DraPr, DraPr1, DraPr2, DraPr3, f2, "", "уметь (переносится из раздела 4 рабочей программы)", "2 - полное приобретение умения" & vbNewLine & "1 – неполное приобретение умения" & vbNewLine & "0 – умение не приобретено")
                Draw8CEll_RPP(IsZuZuU, report, tbCompet3, DraPrr, DraPr, DraPr1, DraPr2, DraPr3, f2, "", "владеть (переносится из раздела 4 рабочей программы)", "2 - полное приобретение владения" & vbNewLine & "1 – неполное приобретение владения" & vbNewLine & "0 – владение не приобретено")
            End If
        Next
        ' The ColOcen column is removed from the template only after tComp3 has been filled.
        TryCast(report.Report.FindObject("ColOcen"), FastReport.Table.TableColumn).Delete()
        str1 = "Процесс прохождения практики «" & mydis.Дисциплина & "» направлен на формирование следующих компетенций:"
        str1 = str1 & vbNewLine & sOchPart


        ' Both reports show the same competency paragraph: an intro naming the practice, followed
        ' by one "code - name" line per linked competency.
        Dim fr As New TextObject
        fr = report.FindObject("Text204")
        fr.Text = str1

        fr = New TextObject
        fr = report2.FindObject("Text215")
        fr.Text = str1

        ' When СчитатьБезЗЕТ is false, the value is ЗЕТфакт with the unit "зачетные единицы"
        ' ("з.е." in the annotation). Otherwise ЧасовПоПлану is shown as hours.
        report.SetParameterValue("strTypeDisc", If(Not mydis.СчитатьБезЗЕТ, "зачетные единицы", "часов"))
        report.SetParameterValue("strZetDisc", If(Not mydis.СчитатьБезЗЕТ, CStr(mydis.ЗЕТфакт), CStr(mydis.ЧасовПоПлану)))

        report2.SetParameterValue("strTypeDisc", If(Not mydis.СчитатьБезЗЕТ, "з.е.", "часов"))
        report2.SetParameterValue("strZetDisc", If(Not mydis.СчитатьБезЗЕТ, CStr(mydis.ЗЕТфакт), CStr(mydis.ЧасовПоПлану)))

        ' The last control is found in two steps. First comes the highest Курс having a control
        ' row (КодВидаРаботы 1 to 3, positive amount), then within it the highest Семестр, or the
        ' highest Сессия when CountS is non-zero. The Название values of all control kinds in that
        ' term are joined with ", " and lowercased into strLastContr.
        Dim LastKurs, LastSes As Integer
        LastKurs = GetValueIsDBNull(
                PlanDS.ПланыНовыеЧасы.Compute("Max(Курс)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код &
                                            " and IsNull(Количество,0)>0 and КодВидаРаботы>0 and КодВидаРаботы<4"))
        LastSes = GetValueIsDBNull(
            PlanDS.ПланыНовыеЧасы.Compute(If(CountS = 0, "Max(Семестр)", "Max(Сессия)"), "КодТипаЧасов=" & 1 &
                                          " and КодОбъекта=" & mydis.Код &
                                          " and IsNull(Количество,0)>0 and КодВидаРаботы>0 and КодВидаРаботы<4" &
                                          " and Курс=" & LastKurs))

        strSrokNice = ""
        For Each r As dsSOLBEFEN.ПланыНовыеЧасыRow In PlanDS.ПланыНовыеЧасы.Select("КодТипаЧасов=" & 1 & " And КодОбъекта=" & mydis.Код & " And IsNull(Количество, 0) > 0 And КодВидаРаботы > 0 And КодВидаРаботы < 4 And Курс = " & LastKurs & If(CountS > 0, " and Сессия=", " and Семестр=") & LastSes)
            strSrokNice = strSrokNice + If(strSrokNice = "", "", ", ") + GetStrValueIsDBNull(PlanDS.СправочникВидыРабот.FindByКод(r.КодВидаРаботы)("Название"))
        Next
        report.SetParameterValue("strLastContr", LCase(strSrokNice))
        report2.SetParameterValue("strLastContr", LCase(strSrokNice))

        Dim LastVid, LastVidP, LastKurSem As String
        LastVid = ""
        LastVidP = ""
        LastKurSem = ""

        ' StrSem lists a semester number for each control row of kind 1, 2 or 3, sorted by course
        ' and semester. A row's number is (Курс - 1) * CountI + Семестр. With CountI 2, a row in
        ' course 2, semester 1 gives 3, so the text reads "в 3 семестре для очной формы обучения".
        For Each r As dsSOLBEFEN.ПланыНовыеЧасыRow In PlanDS.ПланыНовыеЧасы.Select("КодТипаЧасов=" & 1 & " and КодОбъекта=" & mydis.Код & " and IsNull(Количество,0)>0 and КодВидаРаботы>0 and КодВидаРаботы<4", "Курс ASC, Семестр ASC")
            Select Case r("КодВидаРаботы")
                Case 2
                    LastVid = LastVid & If(LastVid = "", "", ", ") & "зачете"
                    LastKurSem = LastKurSem & If(LastKurSem = "", "", ", ") & CStr((r.Курс - 1) * CountI + r.Семестр)
                Case 3
                    LastVid = LastVid & If(LastVid = "", "", ", ") & "зачете с оценкой"
                    LastKurSem = LastKurSem & If(LastKurSem = "", "", ", ") & CStr((r.Курс - 1) * CountI + r.Семестр)
                Case 1
                    LastVid = LastVid & If(LastVid = "", "", ", ") & "экзамене"
                    LastKurSem = LastKurSem & If(LastKurSem = "", "", ", ") & CStr((r.Курс - 1) * CountI + r.Семестр)
            End Select
            Select Case r("КодВидаРаботы")
                Case 2
                    LastVidP = LastVidP & If(LastVidP = "", "", ", ") & "зачетом"
                Case 3
                    LastVidP = LastVidP & If(LastVidP = "", "", ", ") & "зачетом с оценкой"
                Case 1
                    LastVidP = LastVidP & If(LastVidP = "", "", ", ") & "экзаменом"
            End Select
        Next
        LastKurSem = "в " & LastKurSem & " семестре для очной формы обучения"

        ' Each matched extra plan appends its numbers after a comma, followed by its own form
        ' suffix. This gives text like "в 3 семестре для очной формы обучения, 4 семестре для
        ' очно-заочной формы обучения". The same CountI is used for every plan, and the заочная
        ' semesters come from the session conversion at the top.
        If haveOZF Then
            For Each r As dsSOLBEFEN.ПланыНовыеЧасыRow In wsOZF.plds.ПланыНовыеЧасы.Select("КодТипаЧасов=" & 1 & " and КодОбъекта=" & SelLineOZF.Код & " and IsNull(Количество,0)>0 and КодВидаРаботы>0 and КодВидаРаботы<4", "Курс ASC, Семестр ASC")
                Select Case r("КодВидаРаботы")
                    Case 2
                        LastVid = LastVid & If(LastVid = "", "", ", ") & "зачете"
                        LastKurSem = LastKurSem & If(LastKurSem = "", "", ", ") & CStr((r.Курс - 1) * CountI + r.Семестр)
                    Case 3
                        LastVid = LastVid & If(LastVid = "", "", ", ") & "зачете с оценкой"
                        LastKurSem = LastKurSem & If(LastKurSem = "", "", ", ") & CStr((r.Курс - 1) * CountI + r.Семестр)
                    Case 1
                        LastVid = LastVid & If(LastVid = "", "", ", ") & "экзамене"
                        LastKurSem = LastKurSem & If(LastKurSem = "", "", ", ") & CStr((r.Курс - 1) * CountI + r.Семестр)
                End Select
                Select Case r("КодВидаРаботы")
                    Case 2
                        LastVidP = LastVidP & If(LastVidP = "", "", ", ") & "зачетом"
                    Case 3
                        LastVidP = LastVidP & If(LastVidP = "", "", ", ") & "зачетом с оценкой"
                    Case 1
                        LastVidP = LastVidP & If(LastVidP = "", "", ", ") & "экзаменом"
                End Select
            Next
            LastKurSem = LastKurSem & " семестре для очно-заочной формы обучения"

        End If
        If haveZF Then
            For Each r As dsSOLBEFEN.ПланыНовыеЧасыRow In wsZF.plds.ПланыНовыеЧасы.Select("КодТипаЧасов=" & 1 & " and КодОбъекта=" & SelLineZF.Код & " and IsNull(Количество,0)>0 and КодВидаРаботы>0 and КодВидаРаботы<4", "Курс ASC, Семестр ASC")
                Select Case r("КодВидаРаботы")
                    Case 2
                        LastVid = LastVid & If(LastVid = "", "", ", ") & "зачете"
                        LastKurSem = LastKurSem & If(LastKurSem = "", "", ", ") & CStr((r.Курс - 1) * CountI + r.Семестр)
                    Case 3
                        LastVid = LastVid & If(LastVid = "", "", ", ") & "зачете с оценкой"
                        LastKurSem = LastKurSem & If(LastKurSem = "", "", ", ") & CStr((r.Курс - 1) * CountI + r.Семестр)
                    Case 1
                        LastVid = LastVid & If(LastVid = "", "", ", ") & "экзамене"
                        LastKurSem = LastKurSem & If(LastKurSem = "", "", ", ") & CStr((r.Курс - 1) * CountI + r.Семестр)
                End Select
                Select Case r("КодВидаРаботы")
                    Case 2
                        LastVidP = LastVidP & If(LastVidP = "", "", ", ") & "зачетом"
                    Case 3
                        LastVidP = LastVidP & If(LastVidP = "", "", ", ") & "зачетом с оценкой"
                    Case 1
                        LastVidP = LastVidP & If(LastVidP = "", "", ", ") & "экзаменом"
                End Select
            Next
            LastKurSem = LastKurSem & " семестре для заочной формы обучения"

        End If

        report.SetParameterValue("StrSem", LastKurSem)

        ' Prepare builds the pages from the parameters and edited objects set above. Any error
        ' from here to the end, Word automation included, is caught and reported with one generic
        ' message.
        Try
            report.Prepare()
            report.EndInit()
            report2.Prepare()
            report2.EndInit()
            Dim name As String = "_"

            ' A title of several words gives a leading "_" plus the first letter of each non-empty
            ' word, upper-cased for words longer than two letters and lower-cased otherwise;
            ' "Практика по получению" gives "_ПпП". A one-word title is used whole, without the
            ' underscore.
            If InStr(Trim(mydis.Дисциплина), " ") > 0 Then
                Dim part As String() = Split(Trim(mydis.Дисциплина), " ")
                For Each p As String In part
                    If p <> "" Then
                        name = name & If(p.Length > 2, UCase(p(0)), LCase(p(0)))
                    End If
                Next
            Else
                name = Trim(mydis.Дисциплина)
            End If


            ' Suffixes are appended in this order, each after "_": the active ООП Префикс when
            ' profiles exist, the approval date as a short date string, then the start year.
            If PlanDS.ПланыПрофили.Rows.Count > 0 Then
                name = name + "_" + GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодАктивногоООП")))("Префикс"))
            End If
            If Not IsDBNull(MyPlanRow("ДатаУтверСоветом")) Then
                name = name + "_" + MyPlanRow("ДатаУтверСоветом").ToShortDateString
            End If
            If Not IsDBNull(MyPlanRow("ГодНачалаПодготовки")) Then
                name = name & "_" & CStr(MyPlanRow("ГодНачалаПодготовки"))
            End If

            str1 = ""
            Dim WordMainExportProgr As Word2007Export
            WordMainExportProgr = New Word2007Export

            WordMainExportProgr.Wysiwyg = False
            WordMainExportProgr.MatrixBased = True

            ' The work program is named "Раб_Прогр_" plus the name after ZamenaSymbols, passed to
            ' Main.Obrezanie with limit 125. It is written into pathFoldet with a separator added
            ' here, so pathFoldet is expected without a trailing one.
            str1 = Main.Obrezanie("Раб_Прогр_" & ZamenaSymbols(name), 125)
            WordMainExportProgr.Export(report, pathFoldet & "\" & str1 & ".docx")

            ' Word is started through late binding to reformat the exported file, and Styles(-1),
            ' the Normal style, is set to Times New Roman 14. Every table except the first gets
            ' zero spacing before and after, single line spacing and automatic row height. The
            ' document is then saved over itself and Word is closed.
            checkWordApp = CreateObject("Word.Application")
            checkWordApp.Visible = False
            checkWordApp.Documents.Open(pathFoldet & "\" & str1 & ".docx")

            checkWordApp.ActiveDocument.Styles(-1).Font.Name = "Times New Roman"
            checkWordApp.ActiveDocument.Styles(-1).Font.Size = 14

            Dim i As Integer = 0
            For Each tb In checkWordApp.ActiveDocument.Tables
                i = i + 1
                If i > 1 Then
                    With tb.Range.ParagraphFormat
                        .SpaceBefore = 0
                        .SpaceBeforeAuto = False
                        .SpaceAfter = 0
                        .SpaceAfterAuto = False
                        .LineSpacingRule = 0
                    End With
                    tb.Rows.HeightRule = 0
                End If
            Next

            checkWordApp.ActiveDocument.SaveAs(pathFoldet & "\" & str1 & ".docx")
            checkWordApp.ActiveDocument.Close()
            checkWordApp.Quit()
            checkWordApp = Nothing


            str1 = ""
            Dim WordMainExportAnnot = New Word2007Export

            ' The annotation is exported WYSIWYG with exact row heights. Word afterwards sets
            ' every table, the first one included, back to automatic row height.
            WordMainExportAnnot.Wysiwyg = True
            WordMainExportAnnot.RowHeightIs = "Exactly"
            WordMainExportAnnot.MatrixBased = True

            str1 = Main.Obrezanie("Аннот_" & ZamenaSymbols(name), 125)
            WordMainExportAnnot.Export(report2, pathFoldet & "\" & str1 & ".docx")

            checkWordApp = New Object
            checkWordApp = CreateObject("Word.Application")
            checkWordApp.Visible = False
            checkWordApp.Documents.Open(pathFoldet & "\" & str1 & ".docx")

            checkWordApp.ActiveDocument.Styles(-1).Font.Name = "Times New Roman"
            checkWordApp.ActiveDocument.Styles(-1).Font.Size = 14


            For Each tb In checkWordApp.ActiveDocument.Tables
                tb.Rows.HeightRule = 0
            Next

            checkWordApp.ActiveDocument.SaveAs(pathFoldet & "\" & str1 & ".docx")
            checkWordApp.ActiveDocument.Close()
            checkWordApp.Quit()
            checkWordApp = Nothing

            MsgBox("Шаблоны РПД и аннотации созданы в: " & pathFoldet & "\", vbOKOnly)

        Catch ex As Exception
            ' On failure, a running Word instance is quit without saving changes, and any error
            ' raised by Quit itself is ignored. Files already exported stay in pathFoldet.
            If checkWordApp IsNot Nothing Then
                Try
                    checkWordApp.Quit(False)
                Catch
                End Try
                checkWordApp = Nothing
            End If
            MsgBox("Произошла ошибка. Обратитесь к разработчикам программы")

        End Try
    End Sub
End Class
