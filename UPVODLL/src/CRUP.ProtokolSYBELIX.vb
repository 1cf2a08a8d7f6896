' Builds a protocol document for the current plan from a FastReport template and, when the user
' names a target folder, saves it as a Word file. CreateProtokol_SYBELIX loads the template and
' shows a dlgCreateProtokol with most of its controls hidden. Only when that dialog is not
' cancelled does it fill report parameters from MyPlanRow and the PlanDS tables. Three in-memory
' tables become report data sources: discipline parts ("Perezach"), ТипЗачета 3 parts ("Dosd") and
' commission members ("Commis"). After Prepare, the report is exported to .docx, and Word is then
' driven over COM to empty Find matches, reset the Normal style font and tighten table spacing
' before saving over the same file.
Imports SOLBEFEN
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.Drawing.Text
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.Spreadsheet
Imports MMIS
Imports DevExpress.Charts.Native
Imports FastReport
Imports net = System.Net

Partial Public Class CRUP

    ''' <summary>
    ''' Plan state is read from class members (MyPlanRow, PlanDS, FormType, EduSpec, CountS, CountC,
    ''' CountI, TypeReduce), so these must already describe the plan when this is called.
    ''' </summary>
    Public Sub CreateProtokol_SYBELIX()

        ' The template is required: if it is missing, the message shows the full path and the
        ' method returns before any dialog or report object exists.
        Dim sReportPath As String = CorPath("Dat\ProtokolReport_SYBELIX.frx")

        If Not System.IO.File.Exists(sReportPath) Then
            MsgBox(Convert.ToString("Не найден шаблон протокола! Путь: ") & sReportPath, MsgBoxStyle.Critical)
            Return
        End If

        Dim Report1 As New Report()
        Report1.Load(sReportPath)

        If Report1 Is Nothing Then
            MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", MsgBoxStyle.Critical)
            Return
        End If

        ' BeginInit is paired with EndInit after Prepare further down, and every parameter and
        ' data source is set between the two calls.
        Report1.BeginInit()

        ' Place, commission, group, duration, liquidation, answer, basis and time controls are
        ' hidden; in this method only the dialog's file-name and target-folder boxes are read
        ' later.
        Dim dldOo As New dlgCreateProtokol(Me, Nothing)
        dldOo.pPlaceInfo.Visible = False
        dldOo.grbComisInfo.Visible = False
        dldOo.lblGroupName.Visible = False
        dldOo.txtGroupName.Visible = False

        dldOo.pSrokObuch.Visible = False
        dldOo.pLikvidRazn.Visible = False

        dldOo.pComisAnswer.Visible = False
        dldOo.pPlaceInfo.Visible = False
        dldOo.Label3.Visible = False
        dldOo.Label4.Visible = False
        dldOo.LookUpEditOsnova.Visible = False
        dldOo.EndTimeEdit.Visible = False
        dldOo.StartTimeEdit.Visible = False
        dldOo.lblEndTime.Visible = False
        dldOo.lblStartTime.Visible = False

        ' Any result other than Cancel counts as confirmation; on Cancel control jumps straight to
        ' the disposal at the end.
        If dldOo.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then


            ' Without a title spec code, sSpecCode keeps whatever value the loaded template holds.
            If Not (Title.SpecCode Is Nothing) Then
                Dim sSpecCode As String = CType(Title.SpecCode, String)
                Report1.SetParameterValue("sSpecCode", Title.SpecCode)
            End If

            ' The ООП lookup result is dereferenced without a check, so the plan's КодООП must
            ' match an existing ООП row.
            Report1.SetParameterValue("sSpecName", GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetStrValueIsDBNull(MyPlanRow("КодООП"))).Название))


            Dim sSpecName As String = GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetStrValueIsDBNull(MyPlanRow("КодООП"))).Название) 'название ооп


            ' When any profile rows exist, the profile name comes from the ООП row of
            ' КодАктивногоООП; with no profile rows the parameter is emptied.
            If PlanDS.ПланыПрофили.Rows.Count > 0 Then
                Report1.SetParameterValue("sProfName", PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодАктивногоООП"))).Название)
            Else
                Report1.SetParameterValue("sProfName", "")
            End If
            If EduSpec = True Then
                Report1.SetParameterValue("sSpecTypeDat", "специальности")
            Else
                Report1.SetParameterValue("sSpecTypeDat", "направлению подготовки")
            End If

            ' Only codes 1, 3 and 2 are mapped; any other FormType leaves sFormTypeIm unset.
            Select Case FormType
                Case 1
                    Report1.SetParameterValue("sFormTypeIm", "очная")
                Case 3
                    Report1.SetParameterValue("sFormTypeIm", "очно-заочная")
                Case 2
                    Report1.SetParameterValue("sFormTypeIm", "заочная")
            End Select

            ' A positive CountS labels the period column "Курс"; zero or less gives "Семестр".
            Report1.SetParameterValue("sTypeSem", If(CountS > 0, "Курс", "Семестр"))


            Dim sFacultet As String = ""
            ' The faculty lookup runs only for a non-null code; a null code gives an empty
            ' faculty.
            If Not IsDBNull(MyPlanRow("КодФакультета")) Then
                sFacultet = PlanDS.Факультеты.FindByКод(GetValueIsDBNull(MyPlanRow("КодФакультета"))).Факультет
                Report1.SetParameterValue("sFacultet", sFacultet)
            Else
                Report1.SetParameterValue("sFacultet", "")
            End If

            ' The three FIO parameters differ only in the third ProtRepCaseValue argument: 1 for
            ' sStudentFIORod, 0 for sStudentFIOIm and 2 for sStudentFIODat, with the parts joined
            ' by single spaces.
            Report1.SetParameterValue("sStudentFIORod", ProtRepCaseValue("Планы", "ФамилияСтуд", 1, 0) & " " & ProtRepCaseValue("Планы", "ИмяСтуд", 1, 0) & " " & ProtRepCaseValue("Планы", "ОтчествоСтуд", 1, 0))
            Report1.SetParameterValue("sStudentFIOIm", ProtRepCaseValue("Планы", "ФамилияСтуд", 0, 0) & " " & ProtRepCaseValue("Планы", "ИмяСтуд", 0, 0) & " " & ProtRepCaseValue("Планы", "ОтчествоСтуд", 0, 0))
            Report1.SetParameterValue("sStudentFIODat", ProtRepCaseValue("Планы", "ФамилияСтуд", 2, 0) & " " &
            ProtRepCaseValue("Планы", "ИмяСтуд", 2, 0) & " " &
            ProtRepCaseValue("Планы", "ОтчествоСтуд", 2, 0))

            ' With a null ОснованиеИУП both basis parameters stay unset; otherwise they are filled
            ' with case arguments 1 and 5.
            If Not IsDBNull(MyPlanRow("ОснованиеИУП")) Then
                Report1.SetParameterValue("sOsnovRod", ProtRepCaseValue("Планы", "ОснованиеИУП", 1, 0))
                Report1.SetParameterValue("sOsnovPred", ProtRepCaseValue("Планы", "ОснованиеИУП", 5, 0))
            End If

            Dim sDOC As String = ""
            Dim sORG As String = ""


            ' Each previous-education row adds one ", "-separated entry to sDOC, and empty fields
            ' are dropped; for example, series 10 and number 123 give "<name> серия 10 № 123,
            ' выданного(ой) <organisation>".
            For Each drPred As dsSOLBEFEN.ПредОбразованиеRow In PlanDS.ПредОбразование.Select("")
                sDOC = sDOC & If(sDOC = "", "", ", ") &
                If(GetStrValueIsDBNull(drPred("НаименованиеДокумента")) = "", "", ProtRepCaseValue("ПредОбразование", "НаименованиеДокумента", 1, drPred.Код)) &
                 If(GetStrValueIsDBNull(drPred("СерияДокумента")) = "", "", " серия " & GetStrValueIsDBNull(drPred("СерияДокумента"))) &
                 If(GetStrValueIsDBNull(drPred("НомерДокумента")) = "", "", " № " & GetStrValueIsDBNull(drPred("НомерДокумента"))) &
                 If(GetStrValueIsDBNull(drPred("ОбразоватОрганизация")) = "", "", ", выданного(ой) " & ProtRepCaseValue("ПредОбразование", "ОбразоватОрганизация", 4, drPred.Код))
                ' sORG collects only the organisation names, using case argument 5, in the same
                ' row order as sDOC.
                sORG = sORG & If(sORG = "", "", ", ") & If(GetStrValueIsDBNull(drPred("ОбразоватОрганизация")) = "", "", ProtRepCaseValue("ПредОбразование", "ОбразоватОрганизация", 5, drPred.Код))
            Next
            Report1.SetParameterValue("sDocRod", sDOC)
            Report1.SetParameterValue("sNameOrgPred", sORG)

            ' ПолСтудента 0 selects the first set of four forms and any other non-null value the
            ' second; a null leaves all four sex parameters unset.
            If Not IsDBNull(MyPlanRow("ПолСтудента")) Then
                If MyPlanRow("ПолСтудента") = 0 Then
                    Report1.SetParameterValue("sSexIm", "обучающийся")
                    Report1.SetParameterValue("sSexDat", "обучающемуся")
                    Report1.SetParameterValue("sSexRod", "студента")
                    Report1.SetParameterValue("sSexDat2", "студенту")
                Else
                    Report1.SetParameterValue("sSexIm", "обучающаяся")
                    Report1.SetParameterValue("sSexDat", "обучающейся")
                    Report1.SetParameterValue("sSexRod", "студентки")
                    Report1.SetParameterValue("sSexDat2", "студентке")
                End If
            End If

            ' Qualification, starting course and starting semester are passed as stored, and only
            ' when not null.
            If Not IsDBNull(MyPlanRow("Квалификация")) Then Report1.SetParameterValue("sKvalif", MyPlanRow("Квалификация"))
            If Not IsDBNull(MyPlanRow("КурсНачалаОбуч")) Then Report1.SetParameterValue("sCourse", MyPlanRow("КурсНачалаОбуч"))
            If Not IsDBNull(MyPlanRow("СеместрНачалаОбуч")) Then Report1.SetParameterValue("sSem", MyPlanRow("СеместрНачалаОбуч"))
            Report1.SetParameterValue("sSrok", SrokNice(Nothing, False, 0))

            Dim iv As Integer = 0

            Dim dt As New DataTable
            Dim dr As DataRow = Nothing


            ' CW23 is the work-kind reference used later to turn a КодВидаРабот into its name in
            ' Dosd; in offline mode it comes from a newly built clsWorkSpace's plds instead of
            ' PlanDS.
            Dim CW23 As dsSOLBEFEN.СправочникВидыРаботDataTable
            CW23 = PlanDS.СправочникВидыРабот
            If OfflineDB Then
                Dim CW = New clsWorkSpace(True, 0, 0.0F, "", "", "", True, Nothing)
                CW23 = CW.plds.СправочникВидыРабот
            End If

            ' All eight columns are strings, and dt2 is later cloned from this schema, so a column
            ' added here appears in both tables.
            dt.Columns.Add("Number", Type.GetType("System.String"))
            dt.Columns.Add("Name", Type.GetType("System.String"))

            dt.Columns.Add("ValueHAll", Type.GetType("System.String"))
            dt.Columns.Add("ValueZEAll", Type.GetType("System.String"))
            dt.Columns.Add("ValueHIz", Type.GetType("System.String"))
            dt.Columns.Add("ValueZEIz", Type.GetType("System.String"))

            dt.Columns.Add("Control", Type.GetType("System.String"))
            dt.Columns.Add("Sem", Type.GetType("System.String"))

            Dim CountDis As Integer = 0

            ' Candidate lines exclude object types 5 and 1 and need a positive ТипПерезачета, with
            ' null counted as 0.
            For Each r1 As dsSOLBEFEN.ПланыСтрокиRow In PlanDS.ПланыСтроки.Select("ТипОбъекта<>" & 5 & " And ТипОбъекта<>" & 1 & " And isNull(ТипПерезачета,0) > 0")
                ' The TypeReduce test sits inside the loop, so for any value other than 2 every
                ' line is skipped and Perezach is registered empty.
                If TypeReduce = 2 Then
                    ' Length serves as the condition: any detail of this line whose ТипЗачета is
                    ' not 3 lets it in, while type-3 details are handled by the Dosd pass below.
                    If PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & r1.Код & " And ТипЗачета<>3").Length Then
                        CountDis = 0
                        ' Each course j from 1 to CountC and term k from 1 to CountI that has such
                        ' details yields one output row, which is one part of the discipline.
                        For j As Integer = 1 To CountC

                            For k As Integer = 1 To CountI  'новое дополнение для подсчета перезачтенных дисциплин ДЖУ
                                If PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & r1.Код & " And ТипЗачета<>3 And Курс=" & j.ToString & " And Семестр=" & k.ToString).Length Then

                                    ' iv numbers rows across all disciplines, while CountDis
                                    ' restarts for each line and numbers only its parts.
                                    iv = iv + 1
                                    CountDis = CountDis + 1
                                    dr = dt.NewRow
                                    dr("Number") = CStr(iv)
                                    dr("Name") = GetStrValueIsDBNull(r1("Дисциплина")) & ", часть " & CountDis.ToString

                                    ' The ЗЕ columns are sums of КоличествоБыло and
                                    ' КоличествоИзучено over work kind 50, limited to this course
                                    ' and term.
                                    dr("ValueZEAll") = GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоБыло)", "КодСтроки=" & r1.Код & " And КодВидаРабот=50 And ТипЗачета<>3 And Курс=" & j.ToString & " And Семестр=" & k.ToString))
                                    dr("ValueZEIz") = GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоИзучено)", "КодСтроки=" & r1.Код & " And КодВидаРабот=50 And ТипЗачета<>3 And Курс=" & j.ToString & " And Семестр=" & k.ToString))
                                    ' With СчитатьБезЗЕТ the hours come straight from work kind
                                    ' 1000; otherwise the kind-50 sums are multiplied by
                                    ' ЧасовВЗЕТ, so 3 units at 36 hours each give 108.
                                    If r1.СчитатьБезЗЕТ Then
                                        dr("ValueHAll") = GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоБыло)", "КодСтроки=" & r1.Код & " And КодВидаРабот=1000 And ТипЗачета<>3 And Курс=" & j.ToString & " And Семестр=" & k.ToString))
                                        dr("ValueHIz") = GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоИзучено)", "КодСтроки=" & r1.Код & " And КодВидаРабот=1000 And ТипЗачета<>3 And Курс=" & j.ToString & " And Семестр=" & k.ToString))
                                    Else
                                        dr("ValueHAll") = GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоБыло)", "КодСтроки=" & r1.Код & " And КодВидаРабот=50 And ТипЗачета<>3 And Курс=" & j.ToString & " And Семестр=" & k.ToString)) * r1.ЧасовВЗЕТ
                                        dr("ValueHIz") = GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоИзучено)", "КодСтроки=" & r1.Код & " And КодВидаРабот=50 And ТипЗачета<>3 And Курс=" & j.ToString & " And Семестр=" & k.ToString)) * r1.ЧасовВЗЕТ
                                    End If
                                    ' Sem is a running term number: with CountI = 2, course 3 term
                                    ' 1 gives (3 - 1) * 2 + 1 = 5.
                                    dr("Sem") = ((j - 1) * CountI + k).ToString

                                    Dim CT As String = ""

                                    ' Control holds one strOcenka result per detail whose work
                                    ' kind is below 49, ordered by descending work kind and joined
                                    ' with line breaks.
                                    For Each r5 As dsSOLBEFEN.ПереаттестацияДеталиRow In PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & r1.Код & " And КодВидаРабот<49 And ТипЗачета<>3 And Курс=" & j.ToString & " And Семестр=" & k.ToString, "Курс ASC, Семестр ASC, КодВидаРабот DESC")
                                        CT = CT & If(CT = "", "", vbCrLf) & strOcenka(CInt(GetValueIsDBNull(r5("Оценка"))), False, True)
                                    Next
                                    dr("Control") = CT
                                    dt.Rows.Add(dr)
                                End If
                            Next k

                        Next j
                        ' dr still refers to the last row added, so a discipline with a single
                        ' part loses its ", часть 1" suffix, while multi-part disciplines keep
                        ' their numbered names.
                        If CountDis = 1 Then
                            dr("Name") = GetStrValueIsDBNull(r1("Дисциплина"))
                        End If
                    End If

                End If
            Next

            ' The view is registered as "Perezach" and bound to band dbPerezTb; the TryCast result
            ' is used directly, so the template must contain a DataBand with that name.
            Report1.RegisterData(dt.DefaultView, "Perezach")
            Report1.GetDataSource("Perezach").Enabled = True
            TryCast(Report1.FindObject("dbPerezTb"), FastReport.DataBand).DataSource = Report1.GetDataSource("Perezach")


            '****************Начало кода процедуры ДОСД****************************'

            iv = 0

            Dim dt2 As New DataTable 'для прохождения ДОСД
            Dim dr2 As DataRow = Nothing
            ' Clone copies dt's columns without any rows and replaces the table created just
            ' above; because iv was reset, Dosd numbering starts again at 1.
            dt2 = dt.Clone

            If TypeReduce = 2 Then
                ' This pass also runs only for TypeReduce 2. Unlike Perezach, it also drops
                ' ВидОбъекта 3, orders lines by Порядок and uses a plain ТипПерезачета>0 test.
                For Each r1 As dsSOLBEFEN.ПланыСтрокиRow In PlanDS.ПланыСтроки.Select("ВидОбъекта<>3 And ТипОбъекта<>" & 5 & " and ТипОбъекта<>" & 1 & " and ТипПерезачета>0", "Порядок ASC")

                    ' Only lines with at least one ТипЗачета 3 detail enter; the course and term
                    ' expansion and the part naming follow the Perezach loop.
                    If PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & r1.Код & " And ТипЗачета=" & 3).Length Then

                        CountDis = 0

                        For l As Integer = 1 To CountC
                            For m As Integer = 1 To CountI 'новое дополнение для подсчета перезачтенных дисциплин ДЖУ
                                If PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & r1.Код & " And ТипЗачета=3 And Курс=" & l.ToString & " And Семестр=" & m.ToString).Length Then
                                    iv = iv + 1
                                    CountDis = CountDis + 1
                                    dr2 = dt2.NewRow
                                    dr2("Number") = CStr(iv)
                                    dr2("Name") = GetStrValueIsDBNull(r1("Дисциплина")) & ", часть " & CountDis.ToString

                                    ' Only the overall ЗЕ and hour values are filled, so the two
                                    ' "Iz" columns stay empty in Dosd rows.
                                    dr2("ValueZEAll") = GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоБыло)", "КодСтроки=" & r1.Код & " And КодВидаРабот=50 And ТипЗачета=" & 3 & " And Курс=" & l.ToString & " And Семестр=" & m.ToString))
                                    If r1.СчитатьБезЗЕТ Then
                                        dr2("ValueHAll") = GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоБыло)", "КодСтроки=" & r1.Код & " And КодВидаРабот=1000 And ТипЗачета=" & 3 & " And Курс=" & l.ToString & " And Семестр=" & m.ToString))
                                    Else
                                        dr2("ValueHAll") = GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоБыло)", "КодСтроки=" & r1.Код & " And КодВидаРабот=50 And ТипЗачета=" & 3 & " And Курс=" & l.ToString & " And Семестр=" & m.ToString)) * r1.ЧасовВЗЕТ
                                    End If
                                    dr2("Sem") = ((l - 1) * CountI + m).ToString


                                    Dim CT As String = ""

                                    ' Here Control lists work-kind names from CW23 instead of
                                    ' grades; the lookup result is indexed directly, so every
                                    ' КодВидаРабот below 49 must exist in CW23.
                                    For Each r5 As dsSOLBEFEN.ПереаттестацияДеталиRow In PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & r1.Код & " And КодВидаРабот<49 And ТипЗачета=" & 3 & " And Курс=" & l.ToString & " And Семестр=" & m.ToString, "Курс ASC, Семестр ASC, КодВидаРабот DESC")
                                        CT = CT & If(CT = "", "", vbCrLf) & GetStrValueIsDBNull(CW23.FindByКод(CInt(GetStrValueIsDBNull(r5("КодВидаРабот"))))("Название"))
                                    Next
                                    dr2("Control") = CT
                                    dt2.Rows.Add(dr2)
                                End If
                            Next
                        Next

                        If CountDis = 1 Then
                            dr2("Name") = GetStrValueIsDBNull(r1("Дисциплина"))
                        End If
                    End If
                Next
            End If

            Report1.RegisterData(dt2.DefaultView, "Dosd")
            Report1.GetDataSource("Dosd").Enabled = True
            TryCast(Report1.FindObject("dbDosdTb"), FastReport.DataBand).DataSource = Report1.GetDataSource("Dosd")

            '**************************************Конец кода процедуры  ДОСД**************************************'

            If dt2.Rows.Count = 0 Then
                ' With no Dosd rows, both its header and data bands are hidden and Step is 0;
                ' otherwise Step is 1.
                TryCast(Report1.FindObject("dbHeaderDosdTb"), FastReport.DataBand).Visible = False
                TryCast(Report1.FindObject("dbDosdTb"), FastReport.DataBand).Visible = False

                Report1.SetParameterValue("Step", 0)
            Else
                Report1.SetParameterValue("Step", 1)
            End If
            ' Exit For means only the first approving type-1 official becomes chairman; with none,
            ' both chairman parameters stay unset.
            For Each dlp0 As dsSOLBEFEN.ДолжЛица_ПланыRow In PlanDS.ДолжЛица_Планы.Select("Тип=1 And Утвердил=True")
                'председатель
                Dim sComiss As String = "" 'состав комиссии
                ' If the official's record is missing, the chairman line still carries the
                ' "Председатель комиссии:" prefix, with an empty name and no position.
                Dim dl0 As dsSOLBEFEN.ДолжностныеЛицаRow = PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(dlp0("КодДолжЛица")))
                sComiss = "Председатель комиссии:  " & If(Not (dl0 Is Nothing), GetStrValueIsDBNull(dl0("ФИО")), "") &
                If(dl0 Is Nothing OrElse GetStrValueIsDBNull(dl0("Должность")) = "", "", ", " & GetStrValueIsDBNull(dl0("Должность")))
                Report1.SetParameterValue("sComissPredBig", sComiss)
                Report1.SetParameterValue("sComissPred", If(Not (dl0 Is Nothing), GetStrValueIsDBNull(dl0("ФИО")), ""))
                Exit For
            Next
            Dim sComisss As String = ""
            Dim dtCom As New DataTable 'для таблицы комиссии
            Dim drCom As DataRow = Nothing
            dtCom.Columns.Add("Left", Type.GetType("System.String"))
            dtCom.Columns.Add("FIO", Type.GetType("System.String"))
            Dim bLeftSet As Boolean = False
            ' Each non-approving type-1 official gives one Commis row, even when the official's
            ' record is missing.
            For Each dlp As dsSOLBEFEN.ДолжЛица_ПланыRow In PlanDS.ДолжЛица_Планы.Select("Тип=1 and Утвердил=False")

                'члены комиссии

                Dim dl As dsSOLBEFEN.ДолжностныеЛицаRow = PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(dlp("КодДолжЛица")))

                drCom = dtCom.NewRow
                ' bLeftSet puts the "Члены комиссии:" label only on the first row, so it prints
                ' once beside the list.
                drCom("Left") = If(bLeftSet, "", "Члены комиссии:")
                bLeftSet = True
                ' Missing officials are left out of the one-line list but still leave an empty row
                ' in the table.
                If Not dl Is Nothing Then
                    sComisss = sComisss & If(sComisss = "", "", ", ") & GetStrValueIsDBNull(dl("ФИО"))
                End If
                drCom("FIO") = If(Not (dl Is Nothing), GetStrValueIsDBNull(dl("ФИО")), "")
                dtCom.Rows.Add(drCom)

            Next
            Report1.RegisterData(dtCom.DefaultView, "Commis")
            Report1.GetDataSource("Commis").Enabled = True
            TryCast(Report1.FindObject("dtCom"), FastReport.DataBand).DataSource = Report1.GetDataSource("Commis")

            Report1.SetParameterValue("sComisAllinLine", sComisss)

            ' CurDate is reused for both dates, and ToLongDateString follows the current culture.
            ' A null protocol date leaves sDateProtCommis unset, while the order date and number
            ' fall back to empty strings.
            Dim CurDate As Date = Now.Date
            If Not IsDBNull(MyPlanRow("ДатаПротокКомиссии")) Then
                CurDate = MyPlanRow("ДатаПротокКомиссии")
                Report1.SetParameterValue("sDateProtCommis", CurDate.ToLongDateString)

            End If

            If Not IsDBNull(MyPlanRow("НомерПротокКомиссии")) Then
                Report1.SetParameterValue("sNumProtokol", MyPlanRow("НомерПротокКомиссии"))
            End If
            If Not IsDBNull(MyPlanRow("ДатаПриказаСоздКомиссии")) Then
                CurDate = MyPlanRow("ДатаПриказаСоздКомиссии")
                Report1.SetParameterValue("sDateUtvCom", CurDate.ToLongDateString)
            Else
                Report1.SetParameterValue("sDateUtvCom", "")
            End If

            If Not IsDBNull(MyPlanRow("НомерПриказаСоздКомиссии")) Then
                Report1.SetParameterValue("sNumUtvCom", MyPlanRow("НомерПриказаСоздКомиссии"))
            Else
                Report1.SetParameterValue("sNumUtvCom", "")
            End If

            ' Prepare builds the pages from the parameters and data sources set above, so all of
            ' them must be in place before this call.
            Report1.Prepare()
            Report1.EndInit()

            Dim AW As Object

            Dim sPNames As String = ""
            ' The typed name passes through ZamenaSymbols; an empty result falls back to
            ' "Протокол", and ".docx" is appended at export.
            If ZamenaSymbols(dldOo.txtFileName.Text) = "" Then
                sPNames = "Протокол"
            Else
                sPNames = ZamenaSymbols(dldOo.txtFileName.Text)
            End If

            Dim sPathNew As String = ""

            ' With an empty target folder, nothing is exported or saved and no message appears;
            ' the prepared report is just disposed at the end.
            If dldOo.txtPathForCopy.Text <> "" Then
                sPathNew = dldOo.txtPathForCopy.Text
                sPathNew = sPathNew & "\" & sPNames

                Dim word As New FastReport.Export.OoXML.Word2007Export()
                word.Wysiwyg = True
                word.MatrixBased = True
                ' An export exception shows its error text, with the open-file hint for I/O
                ' errors, and the method stops before Word is started.
                Try
                    word.Export(Report1, sPathNew & ".docx")
                Catch ex As Exception
                    MsgBox(ExportErrorText(ex))
                    word = Nothing
                    dldOo.Dispose()
                    Report1.Dispose()
                    Exit Sub
                End Try

                ' Word is started late-bound through COM and kept hidden, so it must be installed.
                ' The exported file becomes Documents(1) and the active document.
                AW = CreateObject("Word.Application")
                AW.Visible = False

                AW.Documents.Open(sPathNew & ".docx")

                ' Find runs over the whole content, forward, with formatting criteria cleared, and
                ' otherwise uses the search settings the Find object already holds.
                Dim objSelection As Object = AW.Documents(1).Content
                objSelection.Find.ClearFormatting()
                objSelection.Find.Forward = True
                objSelection.Find.Execute()

                Dim cc As Integer = 0

                ' cc is incremented before the test, so every match is emptied; each Execute then
                ' continues from the changed range until nothing more is found.
                Do While objSelection.Find.Found = True
                    cc = cc + 1
                    If cc > 0 Then
                        objSelection.Text = ""
                    End If
                    objSelection.Find.Execute()
                Loop

                ' Style -1 is Word's built-in Normal style, so text based on it becomes Times New
                ' Roman 11.
                AW.ActiveDocument.Styles(-1).Font.Name = "Times New Roman"
                AW.ActiveDocument.Styles(-1).Font.Size = 11

                ' Every table gets zero paragraph spacing before and after, single line spacing
                ' and automatic row height (HeightRule 0), so rows shrink to fit their text.
                For Each table As Object In AW.ActiveDocument.Tables
                    With table.Range.ParagraphFormat
                        .SpaceBefore = 0
                        .SpaceBeforeAuto = False
                        .SpaceAfter = 0
                        .SpaceAfterAuto = False
                        .LineSpacingRule = 0 'wdLineSpaceSingle
                    End With
                    table.Rows.HeightRule = 0
                Next

                ' SaveAs writes over the file just exported. On failure the message says the file
                ' is busy, Word quits without saving (Quit(0)), and the method returns after
                ' disposing the dialog and the report.
                Try
                    AW.ActiveDocument.SaveAs(sPathNew & ".docx")
                Catch ex As Exception
                    MsgBox("Файл занят другим процессом!")
                    AW.Quit(0)
                    AW = Nothing
                    dldOo.Dispose()
                    Report1.Dispose()
                    Exit Sub
                End Try

                ' After a successful save the document is closed and Word is released.
                AW.ActiveDocument.Close()
                AW.Quit()
                AW = Nothing
                ' The message shows the full saved path, including the .docx extension.
                MsgBox("Протокол успешно создан в папке: " & sPathNew & ".docx", MsgBoxStyle.Information)

            End If


        End If

        ' This is reached after Cancel and after a completed or skipped export; the early-exit
        ' paths above dispose these same two objects themselves.
        dldOo.Dispose()
        Report1.Dispose()

    End Sub

End Class
