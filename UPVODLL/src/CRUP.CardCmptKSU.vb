' Builds one competence card for each top-level competence of the loaded plan from a FastReport
' template, then exports all cards into one Word document and reformats its tables through Word
' automation. CreateCardCmptKSU reads shared plan state: PlanDS, MyPlanRow, PlanParamRow, the Edu*
' level flags and the CountC, CountI and CountS counters. For each competence it reloads the
' template, fills the report parameters, grows two tables row by row and appends the prepared
' pages to the same report object. The plan's ProfStdMode decides whether disciplines are matched
' through the competence itself or through its child competences. Only after every card is
' prepared does it ask for a folder, export the file and post-process it in Word.
Imports UPVODLL.CRUP
Imports SOLBEFEN
Imports SOLBEFEN.Global
Imports System.IO
Imports System.Math
Imports FastReport
Imports FastReport.Export.Pdf
Imports FastReport.Table
Imports System.Drawing.Color


Partial Public Class CRUP
    ''' <summary>
    ''' Expects the plan dataset and PlanParamRow to be loaded before the call. It shows a message
    ''' and returns early if the template file is missing, and it writes nothing unless the user
    ''' confirms a folder.
    ''' </summary>
    Sub CreateCardCmptKSU()
        Dim npath As String = Main.CorPath("Dat\KSUMapComp.frx") 'забираем путь к файлу отчета
        If File.Exists(npath) = False Then
            MsgBox(Convert.ToString("Не найден шаблон протокола! Путь: ") + npath, MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' Top-level competences are those with no parent. Sorting by Номер fixes the order in
        ' which the cards appear in the output, one card per row.
        Dim arrPart() As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow = PlanDS.ПланыКомпетенции.Select("КодРодителя Is null", "Номер ASC")


        Dim frep As New FastReport.Report()
        frep.Load(npath)

        If frep Is Nothing Then
            MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim Flag As Boolean = False
        Dim sOtherComp As String = ""
        For Each Part In arrPart

            ' The template is reloaded for each competence so the tables start again from their
            ' designed rows and cell spans. Without this, rows and RowSpan increments added for
            ' the previous competence would carry over.
            frep.Load(npath)
            frep.BeginInit()

            Dim DataHead As FastReport.DataBand = DirectCast(frep.FindObject("DataHead"), FastReport.DataBand)
            ' From the second card on, the DataHead band is hidden, so its content prints only
            ' with the first card.
            If Flag Then
                DataHead.Visible = False
            End If
            Flag = True

            ' The specialty code and name come from the ООП row referenced by the plan's КодООП,
            ' so they are the same on every card.
            frep.SetParameterValue("sSpecCode", GetStrValueIsDBNull(PlanDS.ООП.FindByКод(CType(GetValueIsDBNull(MyPlanRow.Item("КодООП")), Integer)).Item("Шифр")))
            frep.SetParameterValue("sSpecName", GetStrValueIsDBNull(PlanDS.ООП.FindByКод(CType(GetValueIsDBNull(MyPlanRow.Item("КодООП")), Integer)).Item("Название"))) 'Назва спеціальності
            ' The level flags are tested in this order and the first true one wins. If none is
            ' set, sProfilHeader and sUrovVO keep the template values.
            If EduBak Then
                frep.SetParameterValue("sProfilHeader", "Программа бакалавриата")
                frep.SetParameterValue("sUrovVO", "уровень бакалавриата")
            ElseIf EduSpec Then
                frep.SetParameterValue("sProfilHeader", "Программа специалитета")
                frep.SetParameterValue("sUrovVO", "уровень специалитета")
            ElseIf EduMag Then
                frep.SetParameterValue("sProfilHeader", "Программа магистратуры")
                frep.SetParameterValue("sUrovVO", "уровень магистратуры")
            ElseIf EduAsp Then
                frep.SetParameterValue("sProfilHeader", "Программа аспирантуры")
                frep.SetParameterValue("sUrovVO", "уровень аспирантуры")
            ElseIf EduAssist Then
                frep.SetParameterValue("sProfilHeader", "Программа ассистентуры-стажировки")
                frep.SetParameterValue("sUrovVO", "уровень ассистентуры-стажировки")
            ElseIf EduOrd Then
                frep.SetParameterValue("sProfilHeader", "Программа ординатуры")
                frep.SetParameterValue("sUrovVO", "уровень ординатуры")
            End If
            ' A non-empty ProfilHeader in the plan parameters overrides the level-based header set
            ' just above.
            If GetStrValueIsDBNull(PlanParamRow.Item("ProfilHeader")) <> "" Then
                frep.SetParameterValue("sProfilHeader", GetStrValueIsDBNull(PlanParamRow.Item("ProfilHeader")))
            End If

            ' The profile name is filled only when the active ООП differs from the plan's main
            ' ООП. Otherwise the parameter is cleared explicitly, because the template is reloaded
            ' for every card.
            If MyPlanRow("КодООП") <> MyPlanRow("КодАктивногоООП") Then
                frep.SetParameterValue("sNameProf", GetStrValueIsDBNull(PlanDS.ООП.FindByКод(CType(GetValueIsDBNull(MyPlanRow.Item("КодАктивногоООП")), Integer)).Item("Название")))
            Else
                frep.SetParameterValue("sNameProf", "")
            End If

            If EduSpec Then
                frep.SetParameterValue("sSpecType", "Специальность") 'Тип Спеціальності
                frep.SetParameterValue("sSpecTypeDat", "по специальности")
            Else
                frep.SetParameterValue("sSpecType", "Направление подготовки") 'Тип Спеціальності
                frep.SetParameterValue("sSpecTypeDat", "по направлению подготовки")
            End If

            ' The type is chosen from a substring of the competence code or from the Тип field,
            ' and the first matching branch wins. ОПК is tested before ПК because a code such as
            ' ОПК-1 also contains ПК and would otherwise be labelled professional. If nothing
            ' matches, sTypeComp keeps its template value.
            If InStrRev(GetStrValueIsDBNull(Part.Item("ШифрКомпетенции")), "ОК") > 0 Or GetValueIsDBNull(Part.Item("Тип")) = CmptType.ОбщКультКомп Then
                frep.SetParameterValue("sTypeComp", "общекультурная компетенция")
            ElseIf InStrRev(GetStrValueIsDBNull(Part.Item("ШифрКомпетенции")), "УК") > 0 Or GetValueIsDBNull(Part.Item("Тип")) = CmptType.УнивКомп Then
                frep.SetParameterValue("sTypeComp", "универсальная компетенция")
            ElseIf InStrRev(GetStrValueIsDBNull(Part.Item("ШифрКомпетенции")), "ОПК") > 0 Or GetValueIsDBNull(Part.Item("Тип")) = CmptType.ОбщПрофКомп Then
                frep.SetParameterValue("sTypeComp", "общепрофессиональная  компетенция")
            ElseIf InStrRev(GetStrValueIsDBNull(Part.Item("ШифрКомпетенции")), "ПК") > 0 Or GetValueIsDBNull(Part.Item("Тип")) = CmptType.ПрофКомп Then
                frep.SetParameterValue("sTypeComp", "профессиональная  компетенция")
            ElseIf InStrRev(GetStrValueIsDBNull(Part.Item("ШифрКомпетенции")), "ПСК") > 0 Or GetValueIsDBNull(Part.Item("Тип")) = CmptType.ПрофСпецКмп Then
                frep.SetParameterValue("sTypeComp", "профессионально-специализированная  компетенция")
            End If
            frep.SetParameterValue("sShifComp", GetStrValueIsDBNull(Part.Item("ШифрКомпетенции")))
            frep.SetParameterValue("sSoderComp", GetStrValueIsDBNull(Part.Item("Наименование")))

            ' sOtherComp is a scratch string reused below for several lists and finally for the
            ' output path, so it is reset before each use.
            sOtherComp = ""
            ' arrLinkSostComp holds the plan-row links of this competence, arrOpt holds its child
            ' competences in Номер order, and arrSostComp holds every other top-level competence.
            Dim arrLinkSostComp As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow() = PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & Part.Код)
            Dim arrOpt As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow() = PlanDS.ПланыКомпетенции.Select("КодРодителя = " & Part.Код, "Номер ASC")
            Dim arrSostComp As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow() = PlanDS.ПланыКомпетенции.Select("КодРодителя Is null and Код <> " & Part.Код, "Номер ASC")
            Dim bOK As Boolean = False

            ' Lists the other top-level competences that share at least one plan row with this
            ' one, skipping rows of type 6. In every mode except 2 the links of the competence
            ' itself are compared. Each other competence is added at most once, because the inner
            ' loop exits on the first shared row.
            If GetValueIsDBNull(PlanParamRow.Item("ProfStdMode")) <> 2 Then
                'Для всех
                For Each cmpt In arrSostComp
                    bOK = False
                    For Each linkRow In arrLinkSostComp
                        If GetValueIsDBNull(PlanDS.ПланыСтроки.FindByКод(linkRow.КодСтроки).Item("ТипОбъекта")) <> 6 AndAlso PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & cmpt.Код & " and КодСтроки= " & linkRow.КодСтроки).Length > 0 Then
                            sOtherComp += If(sOtherComp = "", "", vbCrLf) + GetStrValueIsDBNull(cmpt.Item("ШифрКомпетенции")) + " " + GetStrValueIsDBNull(cmpt.Item("Наименование"))
                            bOK = True
                            Exit For
                        End If
                    Next
                Next
            Else
                'Дисциплинарный
                For Each opt In arrSostComp
                    ' In mode 2 the links are compared through children. The links of this
                    ' competence's children are matched against the children of each other
                    ' top-level competence. On a match, the parent of the matching child, which is
                    ' opt itself, is added by code and name.
                    Dim arrCmps As dsSOLBEFEN.ПланыКомпетенцииRow() = PlanDS.ПланыКомпетенции.Select("КодРодителя = " & opt.Код, "Номер ASC")
                    bOK = False
                    For Each mycmp In arrOpt
                        Dim arrLink As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow() = PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & mycmp.Код)
                        For Each linkRow In arrLink
                            If GetValueIsDBNull(PlanDS.ПланыСтроки.FindByКод(linkRow.КодСтроки).Item("ТипОбъекта")) <> 6 Then
                                'Для всех строк плана кроме этапов
                                For Each cmp In arrCmps
                                    'Ищем в одной из КВ, что в той же ОП указана данная строка
                                    If PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & cmp.Код & " and КодСтроки= " & linkRow.КодСтроки).Length > 0 Then
                                        bOK = True
                                        sOtherComp += If(sOtherComp = "", "", vbCrLf) + GetStrValueIsDBNull(PlanDS.ПланыКомпетенции.FindByКод(cmp.КодРодителя).Item("ШифрКомпетенции")) + " " _
                                        + GetStrValueIsDBNull(PlanDS.ПланыКомпетенции.FindByКод(cmp.КодРодителя).Item("Наименование"))
                                        Exit For
                                    End If
                                Next
                                ' bOK carries the match out of the nested loops, so each other
                                ' competence is listed once. It is reset for every opt.
                                If bOK Then Exit For
                            End If
                        Next
                        If bOK Then Exit For
                    Next
                Next
            End If

            frep.SetParameterValue("sOtherComp", sOtherComp)

            Dim tbComp As TableObject = DirectCast(frep.FindObject("tbComp"), TableObject)
            ' With ProfStdMode above 1 the column is headed as achievement indicators; otherwise
            ' it is headed as planned learning results.
            DirectCast(frep.FindObject("CellHeadInd"), TableCell).Text = If(GetValueIsDBNull(PlanParamRow.Item("ProfStdMode")) > 1, "Индикаторы достижения компетенции", "Планируемые результаты обучения")
            Dim CellNameComp As TableCell = DirectCast(frep.FindObject("CellNameComp"), TableCell)
            Dim CellFirstDisc As TableCell = DirectCast(frep.FindObject("CellFirstDisc"), TableCell)
            Dim CellFirstID As TableCell = DirectCast(frep.FindObject("CellFirstId"), TableCell)
            Dim Rw As New TableRow
            Dim Cl As New TableCell

            'Строки дисциплин компетенции верхнего уровня
            sOtherComp = ""
            ' Fills the first row of tbComp, taking plan rows of types 2, 3 and 6 in Порядок
            ' order. With no children or in mode 1, the disciplines are those linked to the
            ' competence itself. In mode 2 they are those linked to the first child. In any other
            ' case, such as mode 0 with children, the cell stays empty.
            If arrOpt.Length = 0 Or GetValueIsDBNull(PlanParamRow.Item("ProfStdMode")) = 1 Then
                Dim arrLinkSpec As DataRow() = PlanDS.ПланыСтроки.Select("ТипОбъекта = 2 or ТипОбъекта = 3 or ТипОбъекта = 6", "Порядок ASC")
                For Each row In arrLinkSpec
                    Dim spRow As dsSOLBEFEN.ПланыСтрокиRow = DirectCast(row, dsSOLBEFEN.ПланыСтрокиRow)
                    For Each linkRow In arrLinkSostComp
                        If spRow.Код = linkRow.КодСтроки Then
                            ' Rows of types 2 and 3 get the oral and written assessment note
                            ' appended; type 6 rows are listed without it.
                            sOtherComp += If(sOtherComp = "", "", vbCrLf) + spRow.Дисциплина + If(spRow.ТипОбъекта <> 6, " (устный опрос, письменные работы)", "")
                        End If
                    Next
                Next
            ElseIf GetValueIsDBNull(PlanParamRow.Item("ProfStdMode")) = 2 Then
                Dim arrLinkSpec As DataRow() = PlanDS.ПланыСтроки.Select("ТипОбъекта = 2 or ТипОбъекта = 3 or ТипОбъекта = 6", "Порядок ASC")
                For Each row In arrLinkSpec
                    Dim spRow As dsSOLBEFEN.ПланыСтрокиRow = DirectCast(row, dsSOLBEFEN.ПланыСтрокиRow)
                    For Each linkRow In PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & arrOpt(0).Код)
                        Dim spCmpRow As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow = DirectCast(linkRow, dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow)
                        If spRow.Код = spCmpRow.КодСтроки Then
                            sOtherComp += If(sOtherComp = "", "", vbCrLf) + spRow.Дисциплина + If(spRow.ТипОбъекта <> 6, " (устный опрос, письменные работы)", "")
                        End If
                    Next
                Next
            End If
            CellFirstDisc.Text = sOtherComp
            ' The first indicator cell shows the first child's code and name only when the mode is
            ' above 0 and at least one child exists.
            If GetValueIsDBNull(PlanParamRow.Item("ProfStdMode")) > 0 AndAlso arrOpt.Length > 0 Then CellFirstID.Text = GetStrValueIsDBNull(arrOpt(0).Item("ШифрКомпетенции")) + " " + GetStrValueIsDBNull(arrOpt(0).Item("Наименование"))

            ' Adds the remaining rows of tbComp. With mode above 0 there is one row per child
            ' after the first: for example, 4 children give i = 2..4, which is three rows. With
            ' mode 0 two placeholder rows are always added (i = 2..3). With mode above 0 and zero
            ' or one child, the loop adds nothing.
            For i As Integer = 2 To If(GetValueIsDBNull(PlanParamRow.Item("ProfStdMode")) > 0, arrOpt.Length, 3)
                Rw = New TableRow
                tbComp.AddChild(Rw)
                Rw.AutoSize = True
                Cl = New TableCell
                Rw.AddChild(Cl)
                ' The first cell of each new row lies under CellNameComp. Its RowSpan grows by one
                ' per row, so the competence name spans every row of the table.
                COpt_KSU(Cl)
                CellNameComp.RowSpan += 1
                Cl = New TableCell
                Rw.AddChild(Cl)
                COpt_KSU(Cl)
                ' Child i-1 goes in row i because the first child already filled the template row.
                ' In mode 0 a single space is written instead.
                Cl.Text = If(GetValueIsDBNull(PlanParamRow.Item("ProfStdMode")) > 0, GetStrValueIsDBNull(arrOpt(i - 1).Item("ШифрКомпетенции")) + " " + GetStrValueIsDBNull(arrOpt(i - 1).Item("Наименование")), " ")
                For n As Integer = 1 To 3
                    Cl = New TableCell
                    Rw.AddChild(Cl)
                    COpt_KSU(Cl)
                Next
                Cl = New TableCell
                Rw.AddChild(Cl)
                COpt_KSU(Cl)
                ' The last cell is handled in one of two ways. Either CellFirstDisc's RowSpan is
                ' extended over it, so one discipline list spans every row, or in mode 2 it is
                ' filled with the disciplines linked to child i-1, built as for the first row.
                If arrOpt.Length = 0 Or GetValueIsDBNull(PlanParamRow.Item("ProfStdMode")) = 1 Then
                    CellFirstDisc.RowSpan += 1
                ElseIf GetValueIsDBNull(PlanParamRow.Item("ProfStdMode")) = 2 Then 'Дисциплинарный подход
                    sOtherComp = ""
                    Dim arrLinkSpec As DataRow() = PlanDS.ПланыСтроки.Select("ТипОбъекта = 2 or ТипОбъекта = 3 or ТипОбъекта = 6", "Порядок ASC")
                    For Each row In arrLinkSpec
                        Dim spRow As dsSOLBEFEN.ПланыСтрокиRow = DirectCast(row, dsSOLBEFEN.ПланыСтрокиRow)
                        For Each linkRow In PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & arrOpt(i - 1).Код)
                            Dim spCmpRow As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow = DirectCast(linkRow, dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow)
                            If spRow.Код = spCmpRow.КодСтроки Then
                                sOtherComp += If(sOtherComp = "", "", vbCrLf) + spRow.Дисциплина + If(spRow.ТипОбъекта <> 6, " (устный опрос, письменные работы)", "")
                            End If
                        Next
                    Next
                    Cl.Text = sOtherComp
                End If

            Next
            ' A CountS above zero switches the period caption from Семестр to Курс.
            frep.SetParameterValue("sNamePeriod", If(CountS > 0, "Курс", "Семестр"))
            Dim tbStageComp As TableObject = DirectCast(frep.FindObject("tbStageComp"), TableObject)
            Dim CellNameComp2 As TableCell = DirectCast(frep.FindObject("CellNameComp2"), TableCell)
            Dim CellStage As TableCell = DirectCast(frep.FindObject("CellStage"), TableCell)
            Dim CellSem As TableCell = DirectCast(frep.FindObject("CellSem"), TableCell)
            Dim CellDisStage As TableCell = DirectCast(frep.FindObject("CellDisStage"), TableCell)
            Dim intStage As Integer = 0
            bOK = False
            sOtherComp = ""
            ' Walks every course C and term I. For each pair it collects the plan rows whose hours
            ' of type 1 and work kind 1000 are positive in that course and term.
            For C As Integer = 1 To CountC
                For I As Integer = 1 To CountI

                    'Если есть хоть одна дисциплина выводим строку с номером семестра
                    'добавлен вывод дисциплин  05/11/2018

                    sOtherComp = ""
                    Dim arrLinkSpec As DataRow() = PlanDS.ПланыСтроки.Select("ТипОбъекта = 2 or ТипОбъекта = 3 or ТипОбъекта = 6", "Порядок ASC")
                    For Each row In arrLinkSpec
                        Dim spRow As dsSOLBEFEN.ПланыСтрокиRow = DirectCast(row, dsSOLBEFEN.ПланыСтрокиRow)
                        ' IsNull(Количество,0) treats a missing amount as zero, so rows without
                        ' hours in this term are excluded.
                        If PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & spRow.Код & " and КодТипаЧасов=" & 1 & " and Курс=" & C & " and Семестр=" & I & " and IsNull(Количество,0)>0 and КодВидаРаботы=1000").Length <> 0 Then
                            'Если задана нагрузка хотя бы в одном семестре, то берем строку в протокол

                            If GetValueIsDBNull(PlanParamRow.Item("ProfStdMode")) <> 2 Then

                                'Если дисциплина есть в текщей компетенции
                                If PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & Part.Код & " and КодСтроки = " & spRow.Код).Length <> 0 Then
                                    sOtherComp += If(sOtherComp = "", "", vbCrLf) + spRow.Дисциплина

                                End If
                            Else
                                'Если строки нет вообще в выбранных компетенциях верхнего, то нет
                                bOK = False

                                ' In mode 2 a row qualifies if any child of the competence is
                                ' linked to it. Exit For keeps the row from being listed twice.
                                For Each cmptRow In arrOpt
                                    If PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & cmptRow.Код & " and КодСтроки = " & spRow.Код).Length > 0 Then
                                        bOK = True
                                        sOtherComp += If(sOtherComp = "", "", vbCrLf) + spRow.Дисциплина
                                        Exit For
                                    End If
                                Next



                            End If
                        End If
                    Next
                    ' Only terms with at least one matching discipline become stages, so stage
                    ' numbers count non-empty terms rather than term positions.
                    If sOtherComp <> "" Then

                        intStage += 1

                        ' The first stage fills the template row. Each later stage adds a new
                        ' four-cell row and extends CellNameComp2's RowSpan over it.
                        If intStage = 1 Then
                            CellStage.Text = "I"
                            ' The term number runs on across courses. For example, with CountI =
                            ' 2, course 2 term 1 gives (2-1)*2+1 = 3.
                            CellSem.Text = CStr(((C - 1) * CountI) + I)
                            CellDisStage.Text = sOtherComp
                        Else
                            Rw = New TableRow
                            tbStageComp.AddChild(Rw)
                            Rw.AutoSize = True
                            Cl = New TableCell
                            Rw.AddChild(Cl)
                            COpt_KSU(Cl)
                            CellNameComp2.RowSpan += 1
                            Cl = New TableCell
                            Rw.AddChild(Cl)
                            COpt_KSU(Cl)
                            ' Stage numbers are written as Roman numerals up to XII. A thirteenth
                            ' or later stage gets an empty stage cell.
                            Select Case intStage
                                Case 1
                                    Cl.Text = "I"
                                Case 2
                                    Cl.Text = "II"
                                Case 3
                                    Cl.Text = "III"
                                Case 4
                                    Cl.Text = "IV"
                                Case 5
                                    Cl.Text = "V"
                                Case 6
                                    Cl.Text = "VI"
                                Case 7
                                    Cl.Text = "VII"
                                Case 8
                                    Cl.Text = "VIII"
                                Case 9
                                    Cl.Text = "IX"
                                Case 10
                                    Cl.Text = "X"
                                Case 11
                                    Cl.Text = "XI"
                                Case 12
                                    Cl.Text = "XII"
                            End Select
                            Cl = New TableCell
                            Rw.AddChild(Cl)
                            COpt_KSU(Cl)
                            Cl.Text = CStr(((C - 1) * CountI) + I)
                            Cl = New TableCell
                            Rw.AddChild(Cl)
                            COpt_KSU(Cl)
                            Cl.Text = sOtherComp
                        End If
                    End If
                Next

            Next

            frep.EndInit()
            ' Prepare(True) appends this card's pages to those already prepared instead of
            ' replacing them, so all cards are exported together below.
            frep.Prepare(True)
        Next

        ' The output name is the plan's file name plus a suffix. ZamenaSymbols is applied to it
        ' before it is joined to the chosen folder.
        Dim fileName As String = GetStrValueIsDBNull(MyPlanRow.Item("ИмяФайла")) + "_Карты_Компетенций"

        sOtherComp = ""
        Dim fbdDialog As New FolderBrowserDialog
        ' Nothing is exported if the dialog is cancelled. From here on, sOtherComp holds the full
        ' output path without its extension.
        If fbdDialog.ShowDialog() = DialogResult.OK Then
            sOtherComp = fbdDialog.SelectedPath
            fileName = ZamenaSymbols(fileName)
            sOtherComp = sOtherComp + "\" + fileName
            Dim word As New Export.OoXML.Word2007Export
            word.Wysiwyg = True
            word.MatrixBased = True
            word.Export(frep, sOtherComp + ".docx")

            'Выравниваем Интервал в ячейках в Документе

            Dim fObject As Object
            ' Word is driven through late binding, so it must be installed on the machine. The
            ' exported .docx is reopened only to adjust its formatting.
            fObject = CreateObject("Word.Application")
            fObject.Visible = False
            fObject.Documents.Open(sOtherComp + ".docx")
            ' Style index -1 is Word's Normal style, so text using that style is set to Times New
            ' Roman at 12 points.
            fObject.ActiveDocument.Styles(-1).Font.Name = "Times New Roman"
            fObject.ActiveDocument.Styles(-1).Font.Size = 12

            ' In every table, paragraph spacing before and after is set to zero and
            ' LineSpacingRule 0 selects single spacing. Setting HeightRule to 0 lets each row size
            ' to its content.
            For Each Table As Object In fObject.ActiveDocument.Tables
                With Table.Range.ParagraphFormat
                    .SpaceBefore = 0
                    .SpaceBeforeAuto = False
                    .SpaceAfter = 0
                    .SpaceAfterAuto = False
                    .LineSpacingRule = 0
                End With
                Table.Rows.HeightRule = 0
            Next
            ' The document is saved over the same .docx path, then the document is closed and the
            ' Word instance is shut down.
            fObject.ActiveDocument.SaveAs(sOtherComp + ".docx")
            fObject.ActiveDocument.Close()
            fObject.Quit()
            fObject = Nothing
            MsgBox("Протокол успешно создан в папке: " + sOtherComp + ".docx", MsgBoxStyle.Information)

        End If

    End Sub

End Class
