' Runs a series of optional checks of the loaded plan against normative values entered on Form,
' and writes the results into ResultXml. Each check runs only when its checkbox is ticked. It
' writes its own element with an "Отклонение" attribute: "0" with a text when the value fits, "1"
' with a text or with "subitem" children when it does not. Any deviation sets the shared flag
' bBench to False, and nothing here sets it back to True. The first check compares the discipline
' list in dtDisc with rows of PlanDS.ПланыСтроки. The week checks sum cells of
' PlanDS.ПланыГрафикиЯчейки or use totals from GYP and ModulPlan. The hour and percentage checks
' take their values from ModulPlan. The last check hands the tlBlocks tree nodes to
' CheckBlockHours. Inside every element the attributes are written before any child element, which
' XmlTextWriter requires.
Imports SOLBEFEN
Imports SOLBEFEN.dsSOLBEFEN
Imports SOLBEFEN.DB
Imports DevExpress.XtraSpreadsheet
Imports MMIS.DB
Imports fc = FlexCell
Imports VniiDocument

Partial Public Class cGlobalCheck

#Region "Configuration"
    ''' <summary>
    ''' ResultXml is only written to here, never replaced. idProf is passed on only to
    ''' ModulPlan.PlanCWE_FullSum in the practice checks.
    ''' </summary>
    Private Sub CheckSPOParam(ByRef ResultXml As Xml.XmlTextWriter, idProf As Integer)
        ' 10 'Соотвествие дисциплин, указанных в РУПе и в ФГОС
        If Form.chkDiscsFromFGOS.Checked Then
            ' Loads the standard's discipline list only when dtDisc has no rows, so a table filled
            ' by an earlier run is reused as it stands.
            If dtDisc.Rows.Count = 0 Then LoadDiscFull(False, dtDisc, Nothing, Nothing)

            ' Collects one message per problem found across all disciplines; the messages are
            ' written as subitems after the loop.
            Dim rs As New List(Of String)
            For Each row As DataRow In dtDisc.Rows
                ' Rows whose name is null or blank after STrim are skipped silently and never
                ' reported as missing.
                If IsDBNull(row("Название")) Then Continue For

                Dim discName As String = STrim(row("Название").ToString)
                If String.IsNullOrEmpty(discName) Then Continue For

                ' Both this name and each plan name at the comparison below are folded the same
                ' way (ё to е, upper case), so differences in these two points alone never cause a
                ' mismatch.
                discName = discName.Replace("ё", "е").ToUpper
                Dim disCode As String = STrim(row("ДисцШифр").ToString).ToUpper
                Dim disPartCode As String = ""
                ' The part code is the text before the first dot when the dot is past position 0;
                ' otherwise it is the first three characters when the code is longer than 2. For
                ' example "ПМ.01" gives "ПМ", "ОП05" gives "ОП0", and a two-letter code gives "".
                Dim discPart As Integer = disCode.IndexOf("."c)
                If 0 < discPart Then
                    disPartCode = disCode.Substring(0, discPart)
                ElseIf 2 < disCode.Length Then
                    disPartCode = disCode.Substring(0, 3)
                End If
                ' Holds the cycle named by the standard. When it is empty, a matching plan row is
                ' accepted without the cycle and index checks.
                Dim discPlaceCode As String = row("Шифр").ToString.ToUpper

                Dim bNo As Boolean = True
                Dim prefix As String = ""
                Dim select_str As String = ""

                ' The part code chooses both the message prefix and which plan rows are searched:
                ' ТипОбъекта 1 for "ПМ", ТипОбъекта 3 for "УП"/"ПП", and otherwise ТипОбъекта 2 or
                ' a ТипОбъекта 1 row that has a parent. All three filters are restricted to the
                ' OOP filter.
                If disPartCode = "ПМ." OrElse disPartCode = "ПМ" Then
                    prefix = "Модуль "
                    select_str = "ТипОбъекта = " & 1 & " AND " & DefFilterOOPCode("КодООП", 0)
                ElseIf disPartCode = "УП." OrElse disPartCode = "ПП." OrElse disPartCode = "УП" OrElse disPartCode = "ПП" Then
                    prefix = "Практика "
                    select_str = "ТипОбъекта = " & 3 & " AND " & DefFilterOOPCode("КодООП", 0)
                Else
                    prefix = "Дисциплина (МДК) "
                    Dim sfp As String = ModulPlan.FilterPP("КодБлока")
                    ' The block filter from ModulPlan.FilterPP is appended only when it is
                    ' non-empty, so the expression never ends in a dangling AND.
                    select_str = "(ТипОбъекта = " & 2 & " or (ТипОбъекта = " & 1 & " AND КодРодителя is not null)) AND " & DefFilterOOPCode("КодООП", 0) & If(sfp = "", "", " AND " & sfp)
                End If

                Dim find_row As ПланыСтрокиRow = Nothing
                Dim minH As Decimal = 0
                Dim maxH As Decimal = 0
                ' A value that fails to parse leaves the bound at 0, and a bound of 0 is treated
                ' below as "no limit". An empty "Мин" therefore disables the lower-bound check.
                Single.TryParse(row("Мин").ToString, minH)
                Single.TryParse(row("Макс").ToString, maxH)

                ' No sort order is given, so when several rows share the name, the first one in
                ' the table's own order is the one checked.
                Dim find_rows() As DataRow = PlanDS.ПланыСтроки.Select(select_str)
                For Each rp As ПланыСтрокиRow In find_rows
                    ' The first plan row whose folded name equals the standard's name counts as
                    ' the match, whatever its index.
                    If EqualStr(STrim(rp.Дисциплина.Replace("ё", "е").ToUpper), discName) Then
                        bNo = False
                        find_row = rp
                        If discPlaceCode = "" Then Exit For
                        Dim rp_code As String = STrim(rp.ДисциплинаКод.ToUpper)
                        ' The plan cycle identifier is cut at its first dot past position 0, for
                        ' example "ОП.01" becomes "ОП". It is then searched for as a substring of
                        ' the standard's cycle text.
                        Dim bc As String = PlanDS.ПланыЦиклы.FindByКод(rp.КодБлока).Идентификатор
                        discPart = bc.IndexOf("."c)
                        If 0 < discPart Then
                            bc = bc.Substring(0, discPart)
                        End If

                        ' The test is containment, not equality. A bc of "ОП" is accepted for a
                        ' standard cycle "ОП" or any longer text that contains it. An empty bc is
                        ' always accepted, because IndexOf of an empty string returns 0.
                        If discPlaceCode.IndexOf(bc) < 0 Then
                            ' The feminine ending "а" is added to "перемещен" for every prefix
                            ' except "Модуль ".
                            rs.Add(prefix & rp.ДисциплинаКод & " '" & rp.Дисциплина.ToUpper & "' перемещен" & If(prefix = "Модуль ", "", "а") & ": РУП - цикл '" & bc & "'; ФГОС - цикл '" & discPlaceCode & "'")
                        ElseIf Not Form.chkDiscsFromFGOS_NoInd.Checked Then
                            If disCode.IndexOf(rp_code) < 0 Then
                                rs.Add(prefix & rp.ДисциплинаКод & " '" & rp.Дисциплина.ToUpper & "' имеет индекс, отличающийся от указанного в стандарте: " & disCode)
                            End If
                        End If
                        ' The search stops at the first name match even if that row produced a
                        ' message, so at most one message per standard row comes from this loop.
                        Exit For
                    End If
                Next

                ' A missing discipline is reported with the standard's raw ДисцШифр, not the
                ' upper-cased copy used for matching.
                If bNo Then
                    rs.Add(prefix & row("ДисцШифр").ToString & " '" & discName.ToUpper & "' отсутствует в УП!")
                ElseIf find_row Is Nothing Then
                    Continue For
                ElseIf minH > 0 OrElse maxH > 0 Then
                    Dim tmp As Decimal = 0
                    For i As Integer = 1 To CountC
                        tmp += If(OST = 3.5, ModulPlan.HoursAud(find_row.Код, i, 0, 0), ModulPlan.HoursItog(find_row.Код, i, 0, 0))
                    Next
                    ' AndAlso binds tighter than OrElse, so this reads (min set and total below
                    ' it) or (max set and total above it). For example minH 100, maxH 0 and a
                    ' total of 90 gives a deviation.
                    If minH > 0 AndAlso tmp < minH OrElse maxH > 0 AndAlso tmp > maxH Then
                        ' Equal limits are shown as a single value. Otherwise the text shows "не
                        ' менее" when minH is set and "не более" when maxH is set, joined by
                        ' ", но " when both limits are set.
                        rs.Add(prefix & find_row.ДисциплинаКод & " '" & find_row.Дисциплина.ToUpper & "' / " & "Общий объём обязательной учебной нагрузки не соответствует требованию: РУП - " & tmp & "; ФГОС - " & If(minH = maxH, minH, If(minH > 0, "не менее " & minH, "") & If(maxH > 0, If(minH > 0, ", но ", "") & "не более " & maxH, "")))
                    End If
                End If
            Next

            ' The DiscExists element is written whenever the check is enabled, even when dtDisc
            ' has no usable rows, in which case it reports no deviations.
            ResultXml.WriteStartElement("DiscExists")
            If 0 < rs.Count Then
                ' The attribute must come before the subitem children, because XmlTextWriter
                ' cannot add attributes to an element after child content has been written.
                ResultXml.WriteAttributeString("Отклонение", "1") : bBench = False

                For Each s As String In rs
                    ResultXml.WriteStartElement("subitem")
                    ResultXml.WriteAttributeString("error", s)
                    ResultXml.WriteEndElement()
                Next
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
                ResultXml.WriteAttributeString("Текст", "Отклонений не выявлено")
            End If
            ResultXml.WriteEndElement()
        End If

        'Срок освоения ОП
        If Form.chkSrokOP_Weeks.Checked Then
            ResultXml.WriteStartElement("СрокОПНед")
            ' The total counts parts of a week. Each schedule cell adds MaxCountD divided by its
            ' number of parts per week. With MaxCountD 6, a whole-week cell adds 6 and a cell
            ' split into 2 parts adds 3.
            Dim CountC_Weeks As Integer = 0
            ' The sort order passed to Select does not affect the sum. Cells with
            ' КодВидаДеятельности 13 are the only ones left out.
            For Each r As ПланыГрафикиЯчейкиRow In PlanDS.ПланыГрафикиЯчейки.Select("КодВидаДеятельности <> " & 13, "Курс, Семестр, НомерНедели, НомерЧастиНедели")
                ' Each share is rounded when stored into the Integer total. With MaxCountD 6, a
                ' cell in 4 parts gives 1.5, which VB rounds to 2.
                CountC_Weeks += GYP.MaxCountD / GetValueIsDBNull(r("КоличествоЧастейВНеделе"))
            Next
            ' Uses real division, so a fractional total is compared exactly. With MaxCountD 6, a
            ' total of 243 gives 40.5 weeks, which fails a norm of 40.
            If CountC_Weeks / GYP.MaxCountD <> Form.numSrokOP_Weeks.Value Then
                ResultXml.WriteAttributeString("Отклонение", "1") : bBench = False
                ' Passes whole weeks and leftover parts separately. With MaxCountD 6, 243 gives 40
                ' weeks and 3 parts.
                ResultXml.WriteAttributeString("Текст", "Срок освоения ОП составляет " & ModulPlan.GetLenWeek(CountC_Weeks \ GYP.MaxCountD, CountC_Weeks Mod GYP.MaxCountD) & " нед., что не соответствует норме " & Form.numSrokOP_Weeks.Value & " нед.")
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
                ResultXml.WriteAttributeString("Текст", "Срок освоения ОП соответствует норме")
            End If
            ResultXml.WriteEndElement()
        End If
        'Срок обучения по учебным циклам
        If Form.chkSrokEduCycle.Checked Then
            ResultXml.WriteStartElement("PureTO_Week")
            ' The base total from GYP is used alone unless the with-practice option is ticked. In
            ' that case GYP.CWU_PracticeY and GYP.CWUsym(24) are added before the comparison.
            Dim CWU_pureT_verPlan As Integer = GYP.CWU_pureT_verPlan + If(Form.chkSrokEduCycleWithYPr.Checked, GYP.CWU_PracticeY + GYP.CWUsym(24), 0)
            If CWU_pureT_verPlan / GYP.MaxCountD <> Form.numSrokEduCycle.Value Then
                ResultXml.WriteAttributeString("Отклонение", "1") : bBench = False
                ResultXml.WriteAttributeString("Текст", "Срок обучения по учебным циклам составляет " & ModulPlan.GetLenWeek(CWU_pureT_verPlan \ GYP.MaxCountD, CWU_pureT_verPlan Mod GYP.MaxCountD) & " нед., что не соответствует норме " & Form.numSrokEduCycle.Value & " нед.")
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
                ResultXml.WriteAttributeString("Текст", "Срок обучения по учебным циклам соответствует норме")
            End If
            ResultXml.WriteEndElement()
        End If
        'Продолжительность учебной и производственной практики (суммарно, в календарных неделях)
        If Form.chkYPr.Checked Then
            ResultXml.WriteStartElement("PrY_Week")
            ' Sums PlanCWE_FullSum for code 6, and for code 7 too when the combined option is
            ' ticked. The result is compared with the norm in weeks multiplied by MaxCountD.
            Dim PractUYP_week As Integer = ModulPlan.PlanCWE_FullSum(6, True, idProf) + If(Form.chkYPrWithPr.Checked, ModulPlan.PlanCWE_FullSum(7, True, idProf), 0)
            Dim SName As String = "Продолжительность учебной" & If(Form.chkYPrWithPr.Checked, " и производственной (по профилю специальности)", "") & " практики"
            ResultXml.WriteAttributeString("SName", SName)
            If PractUYP_week <> Form.numYPr.Value * GYP.MaxCountD Then
                ResultXml.WriteAttributeString("Отклонение", "1") : bBench = False
                ' The message splits the total into weeks and remainder with a fixed divisor of 6,
                ' not MaxCountD.
                Dim _week As String = ModulPlan.GetLenWeek(PractUYP_week \ 6, PractUYP_week Mod 6)
                ' GetLenWeek can return blank text, for example for a zero total, and the message
                ' then shows "0".
                ResultXml.WriteAttributeString("Текст", SName & " составляет " & If(_week.Trim = "", "0", _week) & " нед., что не соответствует норме " & Form.numYPr.Value & " нед.")
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
                ResultXml.WriteAttributeString("Текст", SName & " соответствует норме")
            End If
            ResultXml.WriteEndElement()
        End If
        'Продолжительность производственной (по профилю специальности) практики (в календарных неделях)
        If Form.chkPr.Checked AndAlso Not Form.chkYPrWithPr.Checked Then
            ResultXml.WriteStartElement("PrO_Week")
            Dim PractO_week As Integer = ModulPlan.PlanCWE_FullSum(7, True, idProf)
            If PractO_week <> Form.numPr.Value * GYP.MaxCountD Then
                ResultXml.WriteAttributeString("Отклонение", "1") : bBench = False
                Dim _week As String = ModulPlan.GetLenWeek(PractO_week \ 6, PractO_week Mod 6)
                ResultXml.WriteAttributeString("Текст", "Продолжительность производственной (по профилю специальности) практики составляет " & If(_week.Trim = "", "0", _week) & " нед., что не соответствует норме " & Form.numPr.Value & " нед.")
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
                ResultXml.WriteAttributeString("Текст", "Продолжительность производственной (по профилю специальности) практики соответствует норме")
            End If
            ResultXml.WriteEndElement()
        End If
        'Продолжительность производственной (преддипломной) практики (в календарных неделях)
        If Form.chkDPr.Checked Then
            ResultXml.WriteStartElement("PrD_Week")
            ' The same comparison as the two practice checks above, applied to PlanCWE_FullSum for
            ' code 72 alone.
            Dim PractD_week As Integer = ModulPlan.PlanCWE_FullSum(72, True, idProf)
            If PractD_week <> Form.numDPr.Value * GYP.MaxCountD Then
                ResultXml.WriteAttributeString("Отклонение", "1") : bBench = False
                Dim _week As String = ModulPlan.GetLenWeek(PractD_week \ 6, PractD_week Mod 6)
                ResultXml.WriteAttributeString("Текст", "Продолжительность производственной (преддипломной) практики составляет " & If(_week.Trim = "", "0", _week) & " нед., что не соответствует норме " & Form.numDPr.Value & " нед.")
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
                ResultXml.WriteAttributeString("Текст", "Продолжительность производственной (преддипломной) практики соответствует норме")
            End If
            ResultXml.WriteEndElement()
        End If
        'Продолжительность промежуточной аттестации (в календарных неделях)
        If Form.chkPAtt.Checked Then
            ResultXml.WriteStartElement("Ex_Week")
            Dim CWUI_Ex As Integer = 0
            ' Sums the cells with КодВидаДеятельности 3, in week parts as in the term check above,
            ' and compares the result divided by MaxCountD with the norm.
            For Each r As ПланыГрафикиЯчейкиRow In PlanDS.ПланыГрафикиЯчейки.Select("КодВидаДеятельности = " & 3, "Курс, Семестр, НомерНедели, НомерЧастиНедели")
                CWUI_Ex += GYP.MaxCountD / GetValueIsDBNull(r("КоличествоЧастейВНеделе"))
            Next
            If CWUI_Ex / GYP.MaxCountD <> Form.numPAtt.Value Then
                ResultXml.WriteAttributeString("Отклонение", "1") : bBench = False
                ResultXml.WriteAttributeString("Текст", "Продолжительность промежуточной аттестации составляет " & ModulPlan.GetLenWeek(CWUI_Ex \ GYP.MaxCountD, CWUI_Ex Mod GYP.MaxCountD) & " нед., что не соответствует норме " & Form.numPAtt.Value & " нед.")
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
                ResultXml.WriteAttributeString("Текст", "Продолжительность промежуточной аттестации соответствует норме")
            End If
            ResultXml.WriteEndElement()
        End If

        'Продолжительность подготовки к государственной итоговой аттестации (в календарных неделях)
        If Form.chkPVKR.Checked Then
            ResultXml.WriteStartElement("PVKR_Week")
            Dim CWUI_PVKR As Integer = 0
            ' Here the cells with КодВидаДеятельности 50 or 8 are summed together.
            For Each r As ПланыГрафикиЯчейкиRow In PlanDS.ПланыГрафикиЯчейки.Select("КодВидаДеятельности = " & 50 & " OR КодВидаДеятельности = " & 8, "Курс, Семестр, НомерНедели, НомерЧастиНедели")
                CWUI_PVKR += GYP.MaxCountD / GetValueIsDBNull(r("КоличествоЧастейВНеделе"))
            Next
            If CWUI_PVKR / GYP.MaxCountD <> Form.numPVKR.Value Then
                ResultXml.WriteAttributeString("Отклонение", "1") : bBench = False
                ResultXml.WriteAttributeString("Текст", "Продолжительность подготовки к государственной итоговой аттестации составляет " & ModulPlan.GetLenWeek(CWUI_PVKR \ GYP.MaxCountD, CWUI_PVKR Mod GYP.MaxCountD) & " нед., что не соответствует норме " & Form.numPVKR.Value & " нед.")
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
                ResultXml.WriteAttributeString("Текст", "Продолжительность подготовки к государственной итоговой аттестации соответствует норме")
            End If
            ResultXml.WriteEndElement()
        End If
        'Продолжительность государственной итоговой аттестации (в календарных неделях)
        If Form.chkVKR.Checked Then
            ResultXml.WriteStartElement("VKR_Week")
            Dim CWUI_VKR As Integer = 0
            ' Here the cells with КодВидаДеятельности 11 or 7 are summed together.
            For Each r As ПланыГрафикиЯчейкиRow In PlanDS.ПланыГрафикиЯчейки.Select("КодВидаДеятельности = " & 11 & " OR КодВидаДеятельности = " & 7, "Курс, Семестр, НомерНедели, НомерЧастиНедели")
                CWUI_VKR += GYP.MaxCountD / GetValueIsDBNull(r("КоличествоЧастейВНеделе"))
            Next
            If CWUI_VKR / GYP.MaxCountD <> Form.numVKR.Value Then
                ResultXml.WriteAttributeString("Отклонение", "1") : bBench = False
                ResultXml.WriteAttributeString("Текст", "Продолжительность государственной итоговой аттестации составляет " & ModulPlan.GetLenWeek(CWUI_VKR \ GYP.MaxCountD, CWUI_VKR Mod GYP.MaxCountD) & " нед., что не соответствует норме " & Form.numVKR.Value & " нед.")
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
                ResultXml.WriteAttributeString("Текст", "Продолжительность государственной итоговой аттестации соответствует норме")
            End If
            ResultXml.WriteEndElement()
        End If
        'Общая продолжительность каникулярного времени (в календарных неделях)
        If Form.chkKanikItogo.Checked Then
            ResultXml.WriteStartElement("K_Week")
            Dim CWUI_K As Integer = 0
            ' Here only the cells with КодВидаДеятельности 12 are summed.
            For Each r As ПланыГрафикиЯчейкиRow In PlanDS.ПланыГрафикиЯчейки.Select("КодВидаДеятельности = " & 12, "Курс, Семестр, НомерНедели, НомерЧастиНедели")
                CWUI_K += GYP.MaxCountD / GetValueIsDBNull(r("КоличествоЧастейВНеделе"))
            Next
            If CWUI_K / GYP.MaxCountD <> Form.numKanikItogo.Value Then
                ResultXml.WriteAttributeString("Отклонение", "1") : bBench = False
                ResultXml.WriteAttributeString("Текст", "Общая продолжительность каникулярного времени составляет " & ModulPlan.GetLenWeek(CWUI_K \ GYP.MaxCountD, CWUI_K Mod GYP.MaxCountD) & " нед., что не соответствует норме " & Form.numKanikItogo.Value & " нед.")
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
                ResultXml.WriteAttributeString("Текст", "Общая продолжительность каникулярного времени соответствует норме")
            End If
            ResultXml.WriteEndElement()
        End If
        '1 Объем образовательной программы (в часах)
        If Form.chkMaxItogo.Checked Then
            ResultXml.WriteStartElement("Itogo_Max")
            ' The total comes from ModulPlan.ZETFullItog. For EduSPO3p or EduSPO3pp plans both the
            ' heading and the message speak of maximum study load rather than programme volume.
            Dim maxH As Decimal = ModulPlan.ZETFullItog(0, 0, False, False)
            Dim SName As String = "Соответствие " & If(EduSPO3p OrElse EduSPO3pp, " объема максимальной учебной нагрузки", " объема образовательной программы")
            ResultXml.WriteAttributeString("SName", SName)
            ' The form values are converted to Integer. A bound of 0 switches that side of the
            ' check off.
            Dim Min As Integer = Form.numMaxItogoMin.Value
            Dim Max As Integer = Form.numMaxItogoMax.Value
            If (Min > 0 AndAlso maxH < Min) OrElse (Max > 0 AndAlso maxH > Max) Then
                ResultXml.WriteAttributeString("Отклонение", "1") : bBench = False
                ' "не менее" is shown only when the total is below Min, otherwise "не более". For
                ' example Min 4000 and a total of 3000 gives "не менее 4000".
                ResultXml.WriteAttributeString("Текст", (If(EduSPO3p OrElse EduSPO3pp, "Объем максимальной учебной нагрузки", "Объем ОП")) & " составляет " & maxH & " ч., что не соответствует норме: " & If(maxH < Min, "не менее " & Min, "не более " & Max))
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
                ResultXml.WriteAttributeString("Текст", "Отклонений не выявлено")
            End If
            ResultXml.WriteEndElement()
        End If
        '2 Объем аудиторной учебной нагрузки обучающегося (в часах)
        If Form.chkAudItogo.Checked Then
            ResultXml.WriteStartElement("Itogo_Aud")
            ' The extra filter leaves out rows flagged NotCalcInSumKont and elective rows from the
            ' classroom-hours total.
            Dim audH As Decimal = ModulPlan.AudHItog(False, 0, " and NOT NotCalcInSumKont AND Elective=false")
            Dim SName As String = "Соответствие " & If(EduSPO3p OrElse EduSPO3pp, " объема обязательной учебной нагрузки", " объема аудиторных занятий")
            ResultXml.WriteAttributeString("SName", SName)
            ' Works like the programme volume check above: a zero bound is ignored, and the
            ' message names whichever bound the total missed.
            Dim Min As Integer = Form.numAudItogoMin.Value
            Dim Max As Integer = Form.numAudItogoMax.Value
            If (Min > 0 AndAlso audH < Min) OrElse (Max > 0 AndAlso audH > Max) Then
                ResultXml.WriteAttributeString("Отклонение", "1") : bBench = False
                ResultXml.WriteAttributeString("Текст", (If(EduSPO3p OrElse EduSPO3pp, "Объем обязательной учебной нагрузки", "Объем аудиторных занятий")) & " составляет " & audH & " ч., что не соответствует норме: " & If(audH < Min, "не менее " & Min, "не более " & Max))
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
                ResultXml.WriteAttributeString("Текст", "Отклонений не выявлено")
            End If
            ResultXml.WriteEndElement()
        End If

        '17 Доля обязательной части образовательной программы(по максимальной учебной нагрузке/по обязательной учебной нагрузке) (в процентах к общему объему времени на реализацию ОП)
        If Form.chkPercentAud.Checked Then
            ' Each variant is checked only when ModulPlan's matching column is reported visible.
            ' Mode 1 (maximum load) and mode 3 (mandatory load) must not exceed the norm.
            If CBool(DPlanModule.IsVarMaxVisible()) Then
                ResultXml.WriteStartElement("VarMaxBase")
                Dim btmp As Decimal = ModulPlan.PercentVarSPObyPP(1, False)
                If btmp > Form.numPercentAud.Value Then
                    ResultXml.WriteAttributeString("Отклонение", "1") : bBench = False
                    ' The "(по максимальной учебной нагрузке)" qualifier appears only when OST is
                    ' below 4.
                    ResultXml.WriteAttributeString("Текст", "Доля обязательной части образовательной программы " & If(OST < 4, "(по максимальной учебной нагрузке)", "") & " составляет " & btmp & "%, что не соответствует норме: не более " & Form.numPercentAud.Value & "%")
                Else
                    ResultXml.WriteAttributeString("Отклонение", "0")
                    ResultXml.WriteAttributeString("Текст", "Отклонений не выявлено")
                End If
                ResultXml.WriteEndElement()
            End If
            If CBool(DPlanModule.IsVarAudVisible()) Then
                ResultXml.WriteStartElement("VarAudBase")
                Dim btmp As Decimal = ModulPlan.PercentVarSPObyPP(3, False)
                If btmp > Form.numPercentAud.Value Then
                    ResultXml.WriteAttributeString("Отклонение", "1") : bBench = False
                    ResultXml.WriteAttributeString("Текст", "Доля обязательной части образовательной программы (по обязательной учебной нагрузке) составляет " & btmp & "%, что не соответствует норме: не более " & Form.numPercentAud.Value & "%")
                Else
                    ResultXml.WriteAttributeString("Отклонение", "0")
                    ResultXml.WriteAttributeString("Текст", "Отклонений не выявлено")
                End If
                ResultXml.WriteEndElement()
            End If

        End If

        '18 Доля вариативной части образовательной программы(по максимальной учебной нагрузке) (в процентах к общему объему времени на реализацию ОП)
        If Form.chkPercentVar.Checked Then
            ' Uses the same visibility flags as the mandatory-part check, with modes 2 and 4. Here
            ' the share is a lower bound: it fails only when it falls below the norm.
            If CBool(DPlanModule.IsVarMaxVisible()) Then
                ResultXml.WriteStartElement("VarMaxVar")
                Dim btmp As Decimal = ModulPlan.PercentVarSPObyPP(2, False)
                If btmp < Form.numPercentVar.Value Then
                    ResultXml.WriteAttributeString("Отклонение", "1") : bBench = False
                    ResultXml.WriteAttributeString("Текст", "Доля вариативной части образовательной программы " & If(OST < 4, "(по максимальной учебной нагрузке)", "") & " составляет " & btmp & "%, что не соответствует норме: не менее " & Form.numPercentVar.Value & "%")
                Else
                    ResultXml.WriteAttributeString("Отклонение", "0")
                    ResultXml.WriteAttributeString("Текст", "Отклонений не выявлено")
                End If
                ResultXml.WriteEndElement()
            End If
            If CBool(DPlanModule.IsVarAudVisible()) Then
                ResultXml.WriteStartElement("VarAudVar")
                Dim btmp As Decimal = ModulPlan.PercentVarSPObyPP(4, False)
                If btmp < Form.numPercentVar.Value Then
                    ResultXml.WriteAttributeString("Отклонение", "1") : bBench = False
                    ResultXml.WriteAttributeString("Текст", "Доля вариативной части образовательной программы (по обязательной учебной нагрузке) составляет " & btmp & "%, что не соответствует норме: не менее " & Form.numPercentVar.Value & "%")
                Else
                    ResultXml.WriteAttributeString("Отклонение", "0")
                    ResultXml.WriteAttributeString("Текст", "Отклонений не выявлено")
                End If
                ResultXml.WriteEndElement()
            End If
        End If


        '19 Доля учебных занятий и практик в образовательной программе
        If Form.chkPercentEduAndPract.Checked Then
            ResultXml.WriteStartElement("PercentEduAndPract")
            Dim btmp1 As Decimal = 0
            ' A single lower-bound comparison of the share returned by
            ' ModulPlan.PercentEduAndPract.
            btmp1 = ModulPlan.PercentEduAndPract()
            If btmp1 < Form.numPercentEduAndPract.Value Then
                ResultXml.WriteAttributeString("Отклонение", "1") : bBench = False
                ResultXml.WriteAttributeString("Текст", "Доля учебных занятий и практик в образовательной программе составляет " & btmp1 & "%, что не соответствует норме: не менее " & Form.numPercentEduAndPract.Value & "%")
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
                ResultXml.WriteAttributeString("Текст", "Отклонений не выявлено")
            End If
            ResultXml.WriteEndElement()
        End If

        '20 Доля практик в профессиональном цикле
        If Form.chkPercentPractInProfC.Checked Then
            ResultXml.WriteStartElement("PercentPractInProfC")
            ' The share is computed only when the plan has a cycle with СтарыйКод 69 (OST below 4)
            ' or 71 (otherwise). Without one, the check is reported as a deviation, because it
            ' cannot be evaluated.
            If 0 < PlanDS.ПланыЦиклы.Select("СтарыйКод = " & If(OST < 4, 69, 71)).Length Then
                Dim btmp2 As Decimal = 0
                btmp2 = ModulPlan.PercentPractInProfC()
                If btmp2 < Form.numPercentPractInProfC.Value Then
                    ResultXml.WriteAttributeString("Отклонение", "1") : bBench = False
                    ResultXml.WriteAttributeString("Текст", "Доля практик в профессиональном цикле составляет " & btmp2 & "%, что не соответствует норме: не менее " & Form.numPercentPractInProfC.Value & "%")
                Else
                    ResultXml.WriteAttributeString("Отклонение", "0")
                    ResultXml.WriteAttributeString("Текст", "Отклонений не выявлено")
                End If
            Else
                ResultXml.WriteAttributeString("Отклонение", "1") : bBench = False
                ResultXml.WriteAttributeString("Текст", "Не удалось найти профессиональный цикл, проверка показателя невозможна")
            End If
            ResultXml.WriteEndElement()
        End If
        '21 Доля обязательной/вариативной части по общеобразовательной подготовке (в процентах к общему объему времени на реализацию ОП)
        If Form.chkPercentMaxBaseG.Checked Then
            If CBool(DPlanModule.IsVarMaxVisible()) Then
                ResultXml.WriteStartElement("VarMaxBaseG")
                ' Both shares must match exactly. The variable share must equal the complement of
                ' the norm, so a norm of 60 requires 60 for the mandatory part and 40 for the
                ' variable part.
                Dim btmp As Decimal = ModulPlan.PercentVarSPObyOP(1, False)
                ' The exact decimal comparison means any rounding difference in the computed share
                ' counts as a deviation.
                If btmp <> Form.numPercentMaxBaseG.Value Then
                    ResultXml.WriteAttributeString("Отклонение", "1") : bBench = False
                    ResultXml.WriteAttributeString("Текст", "Доля обязательной части по общеобразовательной подготовке составляет " & btmp & "%, что не соответствует норме " & Form.numPercentMaxBaseG.Value & "%")
                Else
                    ResultXml.WriteAttributeString("Отклонение", "0")
                    ResultXml.WriteAttributeString("Текст", "Отклонений не выявлено")
                End If
                ResultXml.WriteEndElement()

                ResultXml.WriteStartElement("VarMaxVarG")
                btmp = ModulPlan.PercentVarSPObyOP(2, False)
                If btmp <> 100 - Form.numPercentMaxBaseG.Value Then
                    ResultXml.WriteAttributeString("Отклонение", "1") : bBench = False
                    ResultXml.WriteAttributeString("Текст", "Доля вариативной части по общеобразовательной подготовке составляет " & btmp & "%, что не соответствует норме " & 100 - Form.numPercentMaxBaseG.Value & "%")
                Else
                    ResultXml.WriteAttributeString("Отклонение", "0")
                    ResultXml.WriteAttributeString("Текст", "Отклонений не выявлено")
                End If
                ResultXml.WriteEndElement()
            End If
        End If
        'проверка по циклам на введение корректного объема трудоемкости
        If HasCheckedNode(Form.tlBlocks.Nodes) Then
            ResultXml.WriteStartElement("Block_Hours")
            Dim list As New List(Of String)

            For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In Form.tlBlocks.Nodes
                CheckBlockHours(node, list)
            Next

            ' Reports one subitem per message, writing the deviation attribute first for the same
            ' XmlTextWriter reason as in the discipline check.
            If list.Count > 0 Then
                ResultXml.WriteAttributeString("Отклонение", "1") : bBench = False

                For Each s As String In list
                    ResultXml.WriteStartElement("subitem")
                    ResultXml.WriteAttributeString("error", s)
                    ResultXml.WriteEndElement()
                Next
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
                ResultXml.WriteAttributeString("Текст", "Отклонений не выявлено")
            End If
            ResultXml.WriteEndElement()
        End If
    End Sub
#End Region

End Class
