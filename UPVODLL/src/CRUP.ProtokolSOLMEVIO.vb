' Builds a commission protocol for one student's study plan from a FastReport template and, when
' the user gives an output folder, saves it as a Word document. CreateProtokol_SOLMEVIO reads the
' class state: MyPlanRow, the plands dataset, Title, EduSpec, FormType, CountS, CountI, TypeReduce
' and Settings. It turns that state into scalar report parameters and four in-memory tables, each
' bound to a named data band. A dialog then collects the vote counts, the funding basis, the
' decision and the dates. The recommendation text follows, then the report is prepared and
' exported to .docx. Finally Word, driven through late-bound COM, reformats the exported file and
' saves it.
Imports SOLBEFEN
Imports SOLBEFEN.DB
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraPrinting
Imports System.IO
Imports DevExpress.Spreadsheet
Imports FastReport.Export.Html
Imports DRANOLOR
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Utils.Drawing
Imports System.Drawing
Partial Public Class CRUP

#Region "Регистрация студентов"

    ''' <summary>
    ''' Everything runs inside one BeginInit/EndInit pair. Every parameter, data source and band
    ''' binding is set before Prepare, so Prepare works on the full data.
    ''' </summary>
    Public Sub CreateProtokol_SOLMEVIO()
        ' The template is resolved from CorPath. If it is missing, the method stops with an error
        ' message before any data is read.
        Dim TemplatePath As String = CorPath("Dat\ProtokolReport_SOLMEVIO.frx")
        If Not File.Exists(TemplatePath) Then
            MsgBox("Не найден шаблон протокола! Путь: " & TemplatePath, MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' Load fills the new Report object in place, so rep still refers to the same instance
        ' afterwards.
        Dim rep As New FastReport.Report()
        rep.Load(TemplatePath)
        If rep Is Nothing Then
            MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", MsgBoxStyle.Critical)
            Exit Sub
        End If
        rep.BeginInit()
        '----Обычные поля-----------

        Dim StrInsitute As String = ""
        ' strSpecCode, strOP, strProf and strForm hold copies of the values sent to the template.
        ' They are used again at the end to assemble the recommendation sentence.
        Dim strSpecCode As String = ""
        Dim strOP As String = ""
        Dim strProf As String = ""
        ' A null SpecCode leaves both sSpecCode and strSpecCode unset. The recommendation then
        ' just has an empty code where the code would go.
        If Title.SpecCode IsNot Nothing Then
            strSpecCode = Title.SpecCode
            rep.SetParameterValue("sSpecCode", Title.SpecCode)
        End If
        ' The programme name is looked up by КодООП in the ООП table. The lookup runs twice: once
        ' for the parameter and once for strOP.
        rep.SetParameterValue("sSpecName", GetStrValueIsDBNull(plands.ООП.FindByКод(CInt(GetStrValueIsDBNull(MyPlanRow("КодООП")))).Название))
        strOP = CStr(GetStrValueIsDBNull(plands.ООП.FindByКод(CInt(GetStrValueIsDBNull(MyPlanRow("КодООП")))).Название))
        ' The profile name is filled only when ПланыПрофили has rows. In that case it comes from
        ' the ООП row whose key is КодАктивногоООП. Otherwise the profile is blank in both places.
        If plands.ПланыПрофили.Rows.Count > 0 Then
            rep.SetParameterValue("sProfName", plands.ООП.FindByКод(CInt(GetValueIsDBNull(MyPlanRow("КодАктивногоООП")))).Название)
            strProf = plands.ООП.FindByКод(CInt(GetValueIsDBNull(MyPlanRow("КодАктивногоООП")))).Название
        Else
            rep.SetParameterValue("sProfName", "")
            strProf = ""
        End If

        Dim strvid As String = ""
        ' EduSpec chooses the wording used in the report and in the recommendation:
        ' "специальность" when true, "направление подготовки" otherwise.
        If EduSpec Then
            strvid = "специальность"
            rep.SetParameterValue("sSpecVin", "специальность")
        Else
            strvid = "направление подготовки"
            rep.SetParameterValue("sSpecVin", "направление подготовки")
        End If

        Dim strForm As String = ""
        ' Form codes 1, 3 and 2 map to full-time, mixed and extramural. Any other FormType leaves
        ' sFormType unset and strForm empty.
        Select Case FormType
            Case 1
                rep.SetParameterValue("sFormType", "очную")
                strForm = "очную"
            Case 3
                rep.SetParameterValue("sFormType", "очно-заочную")
                strForm = "очно-заочную"
            Case 2
                rep.SetParameterValue("sFormType", "заочную")
                strForm = "заочную"
        End Select

        ' A positive CountS makes the term column header read "Курс"; zero gives "Семестр". The
        ' same CountS test decides how term numbers are computed further down.
        rep.SetParameterValue("sTypeSem", If(CountS > 0, "Курс", "Семестр"))

        ' The institute is the full name of the Филиалы row keyed by КодПодразделения. A null code
        ' sends an empty string.
        If IsDBNull(MyPlanRow("КодПодразделения")) = False Then
            StrInsitute = plands.Филиалы.FindByКод_филиала(CInt(GetValueIsDBNull(MyPlanRow("КодПодразделения")))).Полное_название
            rep.SetParameterValue("sInstitute", StrInsitute)
        Else
            rep.SetParameterValue("sInstitute", "")
        End If

        ' The protocol date falls back to today when ДатаПротокКомиссии is null. It is split into
        ' day, month text (from MonthRod) and year to fill three separate template fields.
        Dim sDtProt As Date = Now.Date
        If IsDBNull(MyPlanRow("ДатаПротокКомиссии")) = False Then
            sDtProt = CDate(MyPlanRow("ДатаПротокКомиссии"))
        End If
        rep.SetParameterValue("sDateDay", sDtProt.Day)
        rep.SetParameterValue("sDateMLong", MonthRod(sDtProt))
        rep.SetParameterValue("sDateY", sDtProt.Year)

        If IsDBNull(MyPlanRow("НомерПротокКомиссии")) = False Then
            rep.SetParameterValue("sNumProtokol", MyPlanRow("НомерПротокКомиссии"))
        End If

        ' ОснованиеИУП chooses the template cell that gets the tick, shifted by one. For example,
        ' a value of 0 marks CellOsn1 and a value of 2 marks CellOsn3.
        If IsDBNull(MyPlanRow("ОснованиеИУП")) = False Then
            TryCast(rep.FindObject("CellOsn" + (MyPlanRow("ОснованиеИУП") + 1).ToString), FastReport.Table.TableCell).Text = "V"
        End If

        ' The student's full name is joined from three ProtRepCaseValue calls with form 1, one
        ' each for surname, first name and patronymic.
        rep.SetParameterValue("sStudentFIORod", ProtRepCaseValue("Планы", "ФамилияСтуд", 1, 0) + " " + ProtRepCaseValue("Планы", "ИмяСтуд", 1, 0) + " " + ProtRepCaseValue("Планы", "ОтчествоСтуд", 1, 0))

        ' StrInsitute is reused as a scratch buffer from here on. It next collects the prior
        ' education documents, later the chairman line, and finally the recommendation.
        StrInsitute = ""
        For Each MyPredOrRow As dsSOLBEFEN.ПредОбразованиеRow In plands.ПредОбразование.Select("")
            ' Each document becomes one line starting with "- ". Series, number and issuing
            ' organisation are appended only when non-empty, and the organisation name is taken
            ' through ProtRepCaseValue for that row's Код.
            StrInsitute = StrInsitute + If(StrInsitute = "", "- ", vbCrLf + "- ") + GetStrValueIsDBNull(MyPredOrRow("НаименованиеДокумента")) + If(GetStrValueIsDBNull(MyPredOrRow("СерияДокумента")) = "", "", " серия " + GetStrValueIsDBNull(MyPredOrRow("СерияДокумента"))) + If(GetStrValueIsDBNull(MyPredOrRow("НомерДокумента")) = "", "", " № " + GetStrValueIsDBNull(MyPredOrRow("НомерДокумента"))) + If(GetStrValueIsDBNull(MyPredOrRow("ОбразоватОрганизация")) = "", "", ", выдан(а) " + ProtRepCaseValue("ПредОбразование", "ОбразоватОрганизация", 4, MyPredOrRow.Код))
        Next
        rep.SetParameterValue("sDocIm", StrInsitute)
        '----Таблица пересдача-------
        Dim Rn As Integer = 0
        ' dt (pass 1) and dt2 (pass 2) share one five-column layout. dt2 is a Clone of dt, so it
        ' has the columns but no rows.
        Dim dt As New DataTable
        Dim drEnd As DataRow = Nothing
        Dim Sem As String = ""
        ' The work-type lookup defaults to plands. With Constants.OfflineDB set, it comes instead
        ' from the dataset of a newly built clsWorkSpace.
        Dim viddb As dsSOLBEFEN.СправочникВидыРаботDataTable = plands.СправочникВидыРабот

        If Constants.OfflineDB Then
            Dim ws As New clsWorkSpace(True, 0, 0, "", "", "", True, Nothing)
            viddb = ws.plds.СправочникВидыРабот
        End If

        dt.Columns.Add("Number", Type.GetType("System.String"))
        dt.Columns.Add("Name", Type.GetType("System.String"))
        dt.Columns.Add("Value", Type.GetType("System.String"))
        dt.Columns.Add("Control", Type.GetType("System.String"))
        dt.Columns.Add("Sem", Type.GetType("System.String"))

        Dim dt2 As New DataTable
        dt2 = dt.Clone

        Dim usl As String = ""
        Dim uslZ As String = ""
        ' The two passes differ only in their filters. Pass 1 takes ТипПерезачета/ТипЗачета 1 or 4
        ' into dt, bound as Perezach. Pass 2 takes 2 or 5 into dt2, bound as Pereatt. Rn restarts
        ' at 1 for each pass.
        For i As Integer = 1 To 2
            Rn = 0
            If i = 1 Then
                usl = "(isNull(ТипПерезачета, 0) = 1 or isNull(ТипПерезачета, 0) = 4)"
                uslZ = "(isNull(ТипЗачета, 0) = 1 or isNull(ТипЗачета, 0) = 4)"
            Else
                usl = "(isNull(ТипПерезачета, 0) = 2 or isNull(ТипПерезачета, 0) = 5)"
                uslZ = "(isNull(ТипЗачета, 0) = 2 or isNull(ТипЗачета, 0) = 5)"
            End If
            'выборка строк строк перезачета
            For Each MyPlanStrokaRow As dsSOLBEFEN.ПланыСтрокиRow In plands.ПланыСтроки.Select("ТипОбъекта<>" & 5 & " and " & "ТипОбъекта<>" & 1 & " and isNull(ТипПерезачета,0)>0 and " & usl)
                ' Plan lines with ТипОбъекта 1 or 5 are excluded. With TypeReduce = 2, a line is
                ' also dropped when it has no ПереаттестацияДетали row matching the pass filter.
                ' Any other TypeReduce keeps every selected line. VB And does not short-circuit,
                ' so the detail Select runs either way.
                If (TypeReduce = 2 And plands.ПереаттестацияДетали.Select("КодСтроки=" & MyPlanStrokaRow.Код & " and " & uslZ).Length = 0) = False Then
                    Rn = Rn + 1
                    If i = 1 Then
                        drEnd = dt.NewRow
                    Else
                        drEnd = dt2.NewRow
                    End If
                    Sem = ""

                    drEnd("Number") = CStr(Rn)
                    drEnd("Name") = GetStrValueIsDBNull(MyPlanStrokaRow("Дисциплина"))
                    ' The value cell stacks hours over credits. For example, 72 hours and 2
                    ' credits give "72", a line break, then "(2)".
                    drEnd("Value") = CStr(GetValueIsDBNull(MyPlanStrokaRow("ЧасовИзучено"))) + vbCrLf + "(" + CStr(GetValueIsDBNull(MyPlanStrokaRow("ЗЕТизучено"))) + ")"

                    If TypeReduce = 2 Then
                        For Each MyRedRow As dsSOLBEFEN.ПереаттестацияДеталиRow In plands.ПереаттестацияДетали.Select("КодСтроки=" & MyPlanStrokaRow.Код & " and КодВидаРабот<49 and " & uslZ, "Курс ASC, Семестр ASC, КодВидаРабот DESC")
                            ' Control lines list one detail each, ordered by year, term and work
                            ' type descending. Each holds the short grade, followed by "-" and the
                            ' work-type name unless КодВидаРабот is 2.
                            Sem = Sem + If(Sem = "", "", vbCrLf) + strOcenkaShort(CInt(GetValueIsDBNull(MyRedRow("Оценка")))) + If(MyRedRow.КодВидаРабот = 2, "", "-" + GetStrValueIsDBNull(viddb.FindByКод(CInt(GetStrValueIsDBNull(MyRedRow("КодВидаРабот"))))("Название")))
                        Next
                    End If
                    drEnd("Control") = Sem
                    Sem = ""

                    '------------------------------------------------
                    If TypeReduce = 2 Then
                        For Each MyRedRow As dsSOLBEFEN.ПереаттестацияДеталиRow In plands.ПереаттестацияДетали.Select("КодСтроки=" & MyPlanStrokaRow.Код & " and (КодВидаРабот=50 or КодВидаРабот=1000) and " & uslZ, "Курс ASC, Семестр ASC, КодВидаРабот DESC")
                            ' With CountS = 0 the term is numbered across years: Курс 2, Семестр 1
                            ' and CountI 2 give (2-1)*2+1 = 3. Otherwise only Курс is shown.
                            ' Entries are joined with ", ".
                            Sem = Sem + If(Sem = "", "", ", ") + If(CountS = 0, ((GetValueIsDBNull(MyRedRow("Курс")) - 1) * CountI + GetValueIsDBNull(MyRedRow("Семестр"))).ToString, GetValueIsDBNull(MyRedRow("Курс")).ToString)
                        Next
                    End If
                    '----------------------------------------------------
                    drEnd("Sem") = Sem

                    If i = 1 Then
                        dt.Rows.Add(drEnd)
                    Else
                        dt2.Rows.Add(drEnd)
                    End If
                End If
            Next
            ' Registering the DefaultView under a fixed name and then assigning that source to the
            ' template's band lets the band print these rows. The source name and band name must
            ' match the template.
            If i = 1 Then
                rep.RegisterData(dt.DefaultView, "Perezach")
                rep.GetDataSource("Perezach").Enabled = True
                TryCast(rep.FindObject("DbPereZachTable"), FastReport.DataBand).DataSource = rep.GetDataSource("Perezach")
            Else
                rep.RegisterData(dt2.DefaultView, "Pereatt")
                rep.GetDataSource("Pereatt").Enabled = True
                TryCast(rep.FindObject("DbPereAttTable"), FastReport.DataBand).DataSource = rep.GetDataSource("Pereatt")
            End If
        Next
        '----Таблица доосвид-------
        Dim Rn1 As Integer = 0
        ' dt1 lists the academic difference. It takes plan lines with any re-credit type and keeps
        ' them, under TypeReduce = 2, only when they have a ТипЗачета = 3 detail.
        Dim dt1 As New DataTable
        Dim drEnd1 As DataRow = Nothing
        dt1.Columns.Add("Number", Type.GetType("System.String"))
        dt1.Columns.Add("Name", Type.GetType("System.String"))
        dt1.Columns.Add("Value", Type.GetType("System.String"))
        dt1.Columns.Add("Control", Type.GetType("System.String"))
        dt1.Columns.Add("Sem", Type.GetType("System.String"))
        'выборка строк строк перезачета

        For Each MyPlanStrokaRow As dsSOLBEFEN.ПланыСтрокиRow In plands.ПланыСтроки.Select("ТипОбъекта<>" & 5 & " and " & "ТипОбъекта<>" & 1 & " and isNull(ТипПерезачета,0)>0")
            If (TypeReduce = 2 And plands.ПереаттестацияДетали.Select("КодСтроки=" & MyPlanStrokaRow.Код & " and ТипЗачета=3").Length = 0) = False Then
                Rn1 = Rn1 + 1
                drEnd1 = dt1.NewRow
                drEnd1("Number") = CStr(Rn1)
                Sem = ""
                drEnd1("Name") = GetStrValueIsDBNull(MyPlanStrokaRow("Дисциплина"))
                Sem = ""
                If TypeReduce = 2 Then
                    For Each MyRedRow As dsSOLBEFEN.ПереаттестацияДеталиRow In plands.ПереаттестацияДетали.Select("КодСтроки=" & MyPlanStrokaRow.Код & " and ТипЗачета=3 and КодВидаРабот<50", "Курс ASC, Семестр ASC")
                        ' Terms follow the same formula as in the earlier tables, but they come
                        ' from details with КодВидаРабот below 50 and are separated by line
                        ' breaks, not commas.
                        Sem = Sem + If(Sem = "", "", vbCrLf) + CStr(If(CountS = 0, (GetValueIsDBNull(MyRedRow("Курс")) - 1) * CountI + GetValueIsDBNull(MyRedRow("Семестр")), GetValueIsDBNull(MyRedRow("Курс"))))
                    Next
                End If
                drEnd1("Sem") = Sem
                ' The difference is plan minus studied. For example, 144 planned and 72 studied
                ' hours with 4 and 2 credits give "72 (2)".
                drEnd1("Value") = CStr(GetValueIsDBNull(MyPlanStrokaRow("ЧасовПоПлану")) - GetValueIsDBNull(MyPlanStrokaRow("ЧасовИзучено"))) + " (" + CStr(GetValueIsDBNull(MyPlanStrokaRow("ЗЕТфакт")) - GetValueIsDBNull(MyPlanStrokaRow("ЗЕТизучено"))) + ")"
                Sem = ""
                If TypeReduce = 2 Then
                    For Each MyRedRow As dsSOLBEFEN.ПереаттестацияДеталиRow In plands.ПереаттестацияДетали.Select("КодСтроки=" & MyPlanStrokaRow.Код & " and ТипЗачета=3 and КодВидаРабот<49", "Курс ASC, Семестр ASC, КодВидаРабот DESC")
                        Sem = Sem + If(Sem = "", "", vbCrLf) + GetStrValueIsDBNull(viddb.FindByКод(CInt(GetStrValueIsDBNull(MyRedRow("КодВидаРабот"))))("Название"))
                    Next
                End If
                drEnd1("Control") = Sem

                dt1.Rows.Add(drEnd1)
            End If
        Next
        rep.RegisterData(dt1.DefaultView, "Dosd")
        rep.GetDataSource("Dosd").Enabled = True
        TryCast(rep.FindObject("DbDosdTable"), FastReport.DataBand).DataSource = rep.GetDataSource("Dosd")


        ' Only the first approving commission row is used, because of Exit For. With none,
        ' sComissPredBig and sComissPred are never set. The long form adds the position after a
        ' comma when there is one.
        For Each MyDLPRow As dsSOLBEFEN.ДолжЛица_ПланыRow In plands.ДолжЛица_Планы.Select("Тип=1 and Утвердил=True")
            StrInsitute = "Председатель комиссии: " + GetStrValueIsDBNull(plands.ДолжностныеЛица.FindByКод(CInt(GetValueIsDBNull(MyDLPRow("КодДолжЛица"))))("ФИО")) + If(GetStrValueIsDBNull(plands.ДолжностныеЛица.FindByКод(CInt(GetStrValueIsDBNull(MyDLPRow("КодДолжЛица"))))("Должность")) = "", "", ", " + GetStrValueIsDBNull(plands.ДолжностныеЛица.FindByКод(CInt(GetStrValueIsDBNull(MyDLPRow("КодДолжЛица"))))("Должность")))
            rep.SetParameterValue("sComissPredBig", StrInsitute)
            rep.SetParameterValue("sComissPred", GetStrValueIsDBNull(plands.ДолжностныеЛица.FindByКод(CInt(GetValueIsDBNull(MyDLPRow("КодДолжЛица"))))("ФИО")))
            Exit For
        Next

        '---------------
        Dim dtCom As New DataTable
        Dim drEndCom As DataRow = Nothing

        dtCom.Columns.Add("Left", Type.GetType("System.String"))
        dtCom.Columns.Add("FIO", Type.GetType("System.String"))

        ' ComRows keeps all non-approving commission rows. Its length later seeds the vote counts,
        ' so secretary rows are included in that count.
        Dim ComRows() As dsSOLBEFEN.ДолжЛица_ПланыRow = plands.ДолжЛица_Планы.Select("Тип=1 and Утвердил=False")
        Dim lft As Boolean = False
        For Each MyDLPRow As dsSOLBEFEN.ДолжЛица_ПланыRow In ComRows
            ' A lowercase position containing "екретар" marks the secretary. If several rows
            ' match, the last one processed sets sComissSecr, and none of them goes into the
            ' members list.
            If (InStrRev(LCase(GetStrValueIsDBNull(plands.ДолжностныеЛица.FindByКод(CInt(GetStrValueIsDBNull(MyDLPRow("КодДолжЛица"))))("Должность"))), "екретар") > 0) Then
                rep.SetParameterValue("sComissSecr", GetStrValueIsDBNull(plands.ДолжностныеЛица.FindByКод(CInt(GetValueIsDBNull(MyDLPRow("КодДолжЛица"))))("ФИО")))
            Else
                drEndCom = dtCom.NewRow
                ' Only the first member row has the "Члены комиссии:" label. Later rows leave that
                ' column empty, so the label prints once at the top of the list.
                drEndCom("Left") = If(lft, "", "Члены комиссии:")
                lft = True
                drEndCom("FIO") = GetStrValueIsDBNull(plands.ДолжностныеЛица.FindByКод(CInt(GetValueIsDBNull(MyDLPRow("КодДолжЛица"))))("ФИО")) + If(GetStrValueIsDBNull(plands.ДолжностныеЛица.FindByКод(CInt(GetStrValueIsDBNull(MyDLPRow("КодДолжЛица"))))("Должность")) = "", "", ", " + GetStrValueIsDBNull(plands.ДолжностныеЛица.FindByКод(CInt(GetStrValueIsDBNull(MyDLPRow("КодДолжЛица"))))("Должность")))
                dtCom.Rows.Add(drEndCom)
            End If
        Next
        rep.RegisterData(dtCom.DefaultView, "Commis")
        rep.GetDataSource("Commis").Enabled = True
        TryCast(rep.FindObject("dtCom"), FastReport.DataBand).DataSource = rep.GetDataSource("Commis")


        ' The dialog is adjusted before showing: place info and the first liquidation date are
        ' hidden. The remaining end-date editor moves into the freed position.
        Dim formComFin As New dlgCreateProtokol(Me, Nothing)

        formComFin.pPlaceInfo.Visible = False
        '------------
        formComFin.DateEditLikvidRaznF.Visible = False
        formComFin.lblLikvidRaznUpTo.Visible = False
        formComFin.DateEditLikvidRaznL.Location = formComFin.DateEditLikvidRaznF.Location
        '------------


        Settings.CountPresent = ComRows.Length + 1
        ' Vote counts are seeded as all present voting yes: three non-approving rows give 4
        ' present and 4 for. Whatever Settings holds after the dialog closes is what gets printed.
        Settings.CountZa = ComRows.Length + 1
        Settings.CountProtiv = 0
        Settings.CountVozderg = 0

        Dim dlgres As New DialogResult
        dlgres = formComFin.ShowDialog()
        ' Cancel ends the method after the data is bound but before Prepare, so no report or file
        ' is produced.
        If dlgres = Windows.Forms.DialogResult.Cancel Then Exit Sub

        rep.SetParameterValue("sComisCountAll", Settings.CountPresent.ToString)
        rep.SetParameterValue("sComisCountYES", Settings.CountZa.ToString)
        rep.SetParameterValue("sComisCountNO", Settings.CountProtiv.ToString)
        rep.SetParameterValue("sComisCountNothing", Settings.CountVozderg.ToString)


        StrInsitute = ""

        Dim sredinP As String = ""
        ' The funding basis comes from the dialog lookup, where 0, 1 and 2 map to the three
        ' phrases. Any other value leaves sredinP empty inside the sentence.
        Select Case formComFin.LookUpEditOsnova.EditValue
            Case 0
                sredinP = "на место, финансируемое за счет бюджетных ассигнований федерального бюджета"
            Case 1
                sredinP = "на место, финансируемое за счет бюджетных ассигнований бюджета ХМАО"
            Case 2
                sredinP = "на платное место"
        End Select
        ' Otkazl records a refusal. When set, it suppresses the two closing bullets about prior
        ' results and the curriculum difference.
        Dim Otkazl As Boolean = False

        ' A null ОснованиеИУП skips the decision text, so the recommendation holds only the
        ' closing bullets. A dialog answer of 0 means approval; any other value builds a refusal
        ' with the typed reason.
        If IsDBNull(MyPlanRow("ОснованиеИУП")) = False Then

            Select Case MyPlanRow.ОснованиеИУП
                Case 0
                    ' Approval for basis 0 also names the previous organisation, through
                    ' ProtRepCaseValue form 1. Bases 1 and 2 build the same sentence without it.
                    ' Each sentence appends the semester only when CountS is 0.
                    If formComFin.LookUpEditComisAnswer.EditValue = 0 Then
                        StrInsitute = StrInsitute + tblComisAnswer.Rows.Find(formComFin.LookUpEditComisAnswer.EditValue)("Name") + " из " + ProtRepCaseValue("ПредОбразование", "ОбразоватОрганизация", 1, 0) + " на " + GetValueIsDBNull(MyPlanRow("КурсНачалаОбуч")).ToString + " курс" + If(CountS = 0, ", " + GetValueIsDBNull(MyPlanRow("СеместрНачалаОбуч")).ToString + " семестр", "") + ", в группу " + formComFin.txtGroupName.Text + ", по " + strvid + " " + strSpecCode + " " + strOP + If(strProf = "", "", ", " + strProf) + ", " + strForm + " форму обучения," + " " + sredinP + ", c " + formComFin.DateEditFirstO.Text
                    Else
                        StrInsitute = "отказать в зачислении по причине " + formComFin.txtAdditionAnswer.Text
                        Otkazl = True
                    End If
                Case 1
                    If formComFin.LookUpEditComisAnswer.EditValue = 0 Then
                        StrInsitute = StrInsitute + tblComisAnswer.Rows.Find(formComFin.LookUpEditComisAnswer.EditValue)("Name") + " на " + GetValueIsDBNull(MyPlanRow("КурсНачалаОбуч")).ToString + " курс" + If(CountS = 0, ", " + GetValueIsDBNull(MyPlanRow("СеместрНачалаОбуч")).ToString + " семестр", "") + ", в группу " + formComFin.txtGroupName.Text + ", по " + strvid + " " + strSpecCode + " " + strOP + If(strProf = "", "", ", " + strProf) + ", " + strForm + " форму обучения," + " " + sredinP + ", c " + formComFin.DateEditFirstO.Text
                    Else
                        StrInsitute = "отказать в переводе по причине " + formComFin.txtAdditionAnswer.Text
                        Otkazl = True
                    End If
                Case 2
                    If formComFin.LookUpEditComisAnswer.EditValue = 0 Then
                        StrInsitute = StrInsitute + tblComisAnswer.Rows.Find(formComFin.LookUpEditComisAnswer.EditValue)("Name") + " на " + GetValueIsDBNull(MyPlanRow("КурсНачалаОбуч")).ToString + " курс" + If(CountS = 0, ", " + GetValueIsDBNull(MyPlanRow("СеместрНачалаОбуч")).ToString + " семестр", "") + ", в группу " + formComFin.txtGroupName.Text + ", по " + strvid + " " + strSpecCode + " " + strOP + If(strProf = "", "", ", " + strProf) + ", " + strForm + " форму обучения," + " " + sredinP + ", c " + formComFin.DateEditFirstO.Text
                    Else
                        StrInsitute = "отказать в восстановлении в число обучающихся Университета по причине " + formComFin.txtAdditionAnswer.Text
                        Otkazl = True
                    End If
                Case 3
                    If formComFin.LookUpEditComisAnswer.EditValue = 0 Then
                        ' Basis 3 takes its verb phrase from ProtRepCaseValue on ОснованиеИУП with
                        ' form 2. The refusals for bases 3–5 use form 5.
                        StrInsitute = StrInsitute + "рекомендовать к " + ProtRepCaseValue("Планы", "ОснованиеИУП", 2, 0) + " на " + GetValueIsDBNull(MyPlanRow("КурсНачалаОбуч")).ToString + " курс" + If(CountS = 0, ", " + GetValueIsDBNull(MyPlanRow("СеместрНачалаОбуч")).ToString + " семестр", "") + ", в группу " + formComFin.txtGroupName.Text + ", по " + strvid + " " + strSpecCode + " " + strOP + If(strProf = "", "", ", " + strProf) + ", " + strForm + " форму обучения, " + sredinP + ", c " + formComFin.DateEditFirstO.Text
                    Else
                        StrInsitute = "отказать в " + ProtRepCaseValue("Планы", "ОснованиеИУП", 5, 0) + " по причине " + formComFin.txtAdditionAnswer.Text
                        Otkazl = True
                    End If
                Case 4
                    If formComFin.LookUpEditComisAnswer.EditValue = 0 Then
                        ' Bases 4 and 5 append to an empty buffer, so their text starts with a
                        ' line break. They carry the study period from DateEditFirstO to
                        ' DateEditLastO, and basis 5 adds the text returned by SrokNice.
                        StrInsitute = StrInsitute + Chr(13) + Chr(10) + "- рекомендовать обучение по индивидуальному учебному плану c " + formComFin.DateEditFirstO.Text + " по " + formComFin.DateEditLastO.Text
                    Else
                        StrInsitute = "отказать в " + ProtRepCaseValue("Планы", "ОснованиеИУП", 5, 0) + " по причине " + formComFin.txtAdditionAnswer.Text
                        Otkazl = True
                    End If
                Case 5
                    If formComFin.LookUpEditComisAnswer.EditValue = 0 Then
                        StrInsitute = StrInsitute + Chr(13) + Chr(10) + "- рекомендовать обучение по индивидуальному учебному плану с ускорением сроков обучения (" + SrokNice(Nothing, False, 0) + ") с " + formComFin.DateEditFirstO.Text + " по " + formComFin.DateEditLastO.Text
                    Else
                        StrInsitute = "отказать в " + ProtRepCaseValue("Планы", "ОснованиеИУП", 5, 0) + " по причине " + formComFin.txtAdditionAnswer.Text
                        Otkazl = True
                    End If
            End Select
        End If
        If Otkazl = False Then
            ' A row in either re-credit table leads to recommending the prior results for credit.
            ' Only when both are empty does the "no prior results" line appear.
            If dt.Rows.Count > 0 Or dt2.Rows.Count > 0 Then
                StrInsitute = StrInsitute + Chr(13) + Chr(10) + "- рекомендовать к зачету приведенные выше результаты предшествующего обучения"
            Else
                StrInsitute = StrInsitute + Chr(13) + Chr(10) + "- не имеет резуль-татов предшествующего обучения"
            End If

            ' Any difference row adds a line on closing the difference by the dialog's liquidation
            ' end date. Otherwise the text states that there is no difference.
            If dt1.Rows.Count > 0 Then
                StrInsitute = StrInsitute + Chr(13) + Chr(10) + "- рекомендовать ликвидировать приведенную выше разницу в учебных планах в соответствии с индивидуальным учебным планом в срок до " + formComFin.DateEditLikvidRaznL.Text
            Else
                StrInsitute = StrInsitute + Chr(13) + Chr(10) + "- академическая разница в учебных планах отсутствует"
            End If
        End If

        rep.SetParameterValue("sRecom", StrInsitute)

        ' Prepare builds the pages from the parameters and bound sources set above. It must run
        ' before export.
        rep.Prepare()
        rep.EndInit()

        Dim fName As String = ""
        ' The file name is the dialog text after ZamenaSymbols. If that comes back empty, the name
        ' "Протокол" is used.
        If ZamenaSymbols(formComFin.txtFileName.Text) = "" Then
            fName = "Протокол"
        Else
            fName = ZamenaSymbols(formComFin.txtFileName.Text)
        End If
        strProf = ""
        ' Export happens only when a copy folder is given. With an empty folder the method ends
        ' after Prepare and writes nothing to disk. strProf is reused here as the full path
        ' without extension.
        If formComFin.txtPathForCopy.Text <> "" Then
            strProf = formComFin.txtPathForCopy.Text
            strProf = strProf + "\" + fName

            ' Word2007Export writes the .docx with Wysiwyg and MatrixBased turned on. Word then
            ' opens and rewrites the same path.
            Dim export As New FastReport.Export.OoXML.Word2007Export()
            export.Wysiwyg = True
            export.MatrixBased = True

            Try
                ' An export exception shows its error text, with the open-file hint for I/O
                ' errors, and the method leaves without starting Word.
                export.Export(rep, strProf + ".docx")
            Catch ex As Exception

                ' After the message, the method returns before Word is started.
                MsgBox(ExportErrorText(ex))
                export = Nothing
                Exit Sub

            End Try
            Dim objApp As Object
            ' Word is late-bound, so every member call after this is resolved at run time. The
            ' inner Try/Finally quits Word if any step throws before objApp is cleared.
            objApp = CreateObject("Word.Application")
            Try

            objApp.Visible = False
            objApp.Documents.Open(strProf + ".docx")

            ' Find runs over the whole document body with its formatting cleared. Every range it
            ' reports as found has its text blanked, and the search is repeated until Found is
            ' false.
            Dim objFind As Object = objApp.Documents(1).Content
            objFind.Find.ClearFormatting()
            objFind.Find.Forward = True
            objFind.Find.Execute()

            Dim iii As Integer = 0
            Do While objFind.Find.Found = True
                iii = iii + 1
                If iii > 0 Then
                    objFind.Text = ""
                End If
                objFind.Find.Execute()
            Loop


            ' Style index -1 is Word's Normal style, set to Times New Roman 11 pt here.
            objApp.ActiveDocument.Styles(-1).Font.Name = "Times New Roman"
            objApp.ActiveDocument.Styles(-1).Font.Size = 11
            ' Each table loses spacing before and after its paragraphs and gets single line
            ' spacing (rule 0). Row height rule 0 lets rows size automatically.
            For Each atb As Object In objApp.ActiveDocument.Tables
                With atb.Range.ParagraphFormat
                    .SpaceBefore = 0
                    .SpaceBeforeAuto = False
                    .SpaceAfter = 0
                    .SpaceAfterAuto = False
                    .LineSpacingRule = 0
                End With
                atb.Rows.HeightRule = 0
            Next

            ' SaveAs overwrites the exported path. If it fails, a "file busy" message is shown and
            ' Word quits without saving.
            Try
                objApp.ActiveDocument.SaveAs(strProf + ".docx")
            Catch exx As Exception
                MsgBox("Файл занят другим процессом!")
                objApp.Quit(0)
                objApp = Nothing
                Exit Sub
            End Try

            ' objApp is cleared after a normal quit, so the Finally block does not call Quit a
            ' second time.
            objApp.ActiveDocument.Close()
            objApp.Quit()
            objApp = Nothing
            Finally
                If objApp IsNot Nothing Then objApp.Quit(0)
            End Try

            ' The success message repeats the full path of the saved .docx.
            MsgBox("Протокол успешно создан в папке: " + strProf + ".docx", MsgBoxStyle.Information)
        End If
    End Sub

#End Region
End Class
