' Runs a fixed series of consistency checks on a curriculum plan held in a CRUP, writes each
' outcome into an XML report file, and then opens a result form. IncomingInspection owns the
' XmlTextWriter: it copies four image files beside the report, writes the root element with the
' plan name, date and time, hands the open writer to Control, and only then flushes and closes it
' before creating frmRezultGlobalCheck. Control writes one child element per check in a fixed
' order. Each element carries an Отклонение attribute, "0" for no deviation and "1" or "2" for a
' deviation, and on failure may hold child elements listing the offending courses, semesters or
' disciplines. The flag isError is reused and reset between checks, while isError1 carries the
' missing-specialty result from the Код check into the Титул check.
Imports SOLBEFEN
Imports SOLBEFEN.Global

''' <summary>
''' Holds the plan to inspect and the form created by the latest IncomingInspection call.
''' </summary>
Public Class cInspection
    Dim FFormRezult As frmRezultGlobalCheck
    Dim FRup As CRUP
    Dim DesRup As CGD_RUP
   

    ''' <summary>
    ''' Only stores the references; no check runs until IncomingInspection is called.
    ''' </summary>
    Public Sub New(ByVal vRup As CRUP, ByVal vDesigner As CGD_RUP)
        FRup = vRup
        DesRup = vDesigner

    End Sub

    ''' <summary>
    ''' Nothing until IncomingInspection has run; afterwards it returns the form from the latest
    ''' run.
    ''' </summary>
    Public ReadOnly Property FormRezult() As frmRezultGlobalCheck
        Get
            Return FFormRezult
        End Get
    End Property


    Public ReadOnly Property Rup() As CRUP
        Get
            Return FRup
        End Get
    End Property

    '-----------------------
    Public Sub IncomingInspection()


        ' The writer is opened before the image copies, so the report file is created, or an
        ' existing one overwritten, even when every copy below fails.
        Dim mywriter As New System.Xml.XmlTextWriter(System.IO.Path.Combine(PathForGlCheckResults(), "CurResult.xml"), System.Text.Encoding.UTF8)

        ' Each image is copied in its own Try so that one failure does not stop the other copies
        ' or the report, and the exception is discarded. Such a failure could be a missing source
        ' file, or File.Copy refusing to overwrite a copy left by an earlier run.
        Try
            IO.File.Copy(IO.Path.Combine(PathForGlCheck(), "GoodMark.jpg"), System.IO.Path.Combine(PathForGlCheckResults(), "GoodMark.jpg"))
        Catch ex As Exception

        End Try

        Try
            IO.File.Copy(IO.Path.Combine(PathForGlCheck(), "BadMark.jpg"), System.IO.Path.Combine(PathForGlCheckResults(), "BadMark.jpg"))
        Catch ex As Exception

        End Try

        Try
            IO.File.Copy(IO.Path.Combine(PathForGlCheck(), "hide.jpg"), System.IO.Path.Combine(PathForGlCheckResults(), "hide.jpg"))
        Catch ex As Exception

        End Try

        Try
            IO.File.Copy(IO.Path.Combine(PathForGlCheck(), "show.jpg"), System.IO.Path.Combine(PathForGlCheckResults(), "show.jpg"))
        Catch ex As Exception

        End Try

        ' Indentation only changes the layout of the file; WriteStartDocument(False) writes the
        ' header with standalone="no".
        mywriter.Formatting = System.Xml.Formatting.Indented
        '' Write the Header
        mywriter.WriteStartDocument(False)
        ' Write the Root Element.
        mywriter.WriteStartElement("proverka_xml")

        '----------
        mywriter.WriteStartElement("Имя_План")

        ' An empty FileName is reported as "без названия", so the attribute always has a value.
        If Rup.FileName = "" Then
            mywriter.WriteAttributeString("Название", "без названия")
        Else
            mywriter.WriteAttributeString("Название", Rup.FileName)
        End If
        mywriter.WriteEndElement()

        mywriter.WriteStartElement("Дата_Пров")

        ' Date and time come from two separate reads of the local clock and use the current
        ' culture's short formats.
        mywriter.WriteAttributeString("Строка", Date.Now.ToShortDateString())
        mywriter.WriteEndElement()

        mywriter.WriteStartElement("Время_Пров")

        mywriter.WriteAttributeString("Строка", Date.Now.ToShortTimeString())
        mywriter.WriteEndElement()

        '----------
        Call Control(mywriter)

        ' Write the XML to file and close the writer.
        mywriter.Flush()
        ' The report is flushed and closed before the form below is constructed, so the file on
        ' disk is complete by the time the form exists.
        mywriter.Close()

        '----------
        FFormRezult = New frmRezultGlobalCheck(Rup, True, False, False, False)
        ' The new form is kept in FFormRezult, where callers reach it through FormRezult, and is
        ' shown without blocking.
        FFormRezult.Show()

    End Sub


    ''' <summary>
    ''' Writes the check elements inside the root element that the caller has already started; the
    ''' caller closes the writer afterwards. The counters are reused across sections, and because k
    ''' is an Integer, every value stored into it is rounded to a whole number.
    ''' </summary>
    Private Sub Control(ByRef ResultXml As System.Xml.XmlTextWriter)

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim d As Integer
        Dim g As Integer

        Dim m As Integer

        Dim txt As String
        Dim txtGood As String

        Dim channel As String

        Dim isError As Boolean
        Dim isError1 As Boolean

        isError = False
        isError1 = False

        txt = ""
        txtGood = ""


        '----------имя файла-----------------
        ResultXml.WriteStartElement("Имя_файла")

        txt = Rup.FileName

        ' InStr is 1-based and returns 0 when there is no underscore, so k - 1 is the length of
        ' the prefix. For "abc_62-21-1234-5", k = 4, the prefix is "abc" and the rest splits into
        ' 62, 21, 1234 and 5.
        k = InStr(1, txt, "_", CompareMethod.Text)

        ' A name with no underscore, including an empty FileName, is deviation 1, and all part
        ' checks are skipped.
        If k = 0 Then
            isError = True
            ResultXml.WriteAttributeString("Отклонение", "1")
        Else
            txtGood = Left(txt, k - 1)
            Dim chastvo() As String
            chastvo = Split(Mid(txt, k + 1), "-")

            ' Exactly four dash-separated parts are required. Any other count is deviation 1 and
            ' skips the part checks, so chastvo(0) to chastvo(3) are read only when all four
            ' exist.
            If chastvo.Length <> 4 Then
                ' Отклонение is written only on the first failure. Each later failure adds only
                ' its own attribute, and "0" is written at the end only when nothing failed.
                If Not isError Then
                    ResultXml.WriteAttributeString("Отклонение", "1")
                End If

                isError = True
            Else
                ' Part 0 must equal one of six literal codes; any other value adds КодКвалиф.
                If chastvo(0) <> "62" And chastvo(0) <> "68" And chastvo(0) <> "65" And chastvo(0) <> "78" And chastvo(0) <> "72" And chastvo(0) <> "75" Then
                    If Not isError Then
                        ResultXml.WriteAttributeString("Отклонение", "2")
                    End If
                    ResultXml.WriteAttributeString("КодКвалиф", "1")
                    '------------------
                    isError = True
                    '------------------
                End If

                ' IsMatch with "^[0-9]{2}$" passes only when the part is exactly two digits.
                If chastvo(1).Length <> 2 Or Not System.Text.RegularExpressions.Regex.IsMatch(chastvo(1), "^[0-9]{2}$") Then
                    If Not isError Then
                        ResultXml.WriteAttributeString("Отклонение", "2")
                    End If

                    ResultXml.WriteAttributeString("Год", "1")
                    '------------------
                    isError = True
                    '------------------
                End If

                ' The unanchored pattern passes when the part contains at least one digit
                ' anywhere, so the exact comparison below is what checks its content.
                If Not System.Text.RegularExpressions.Regex.IsMatch(chastvo(2), "[0-9]") Then
                    If Not isError Then
                        ResultXml.WriteAttributeString("Отклонение", "2")
                    End If

                    ResultXml.WriteAttributeString("Курсы", "1")
                    '------------------
                    isError = True
                    '------------------
                Else
                    ' The expected string appends the number of each course with Stud > 0, without
                    ' separators. With students in courses 1, 2 and 3 of four, it is "123".
                    txtGood = ""
                    For i = 1 To Rup.CountC
                        If Rup.GYP(i).Stud > 0 Then txtGood = txtGood & i
                    Next


                    ' When no course has students, a course counts instead when its nD_ day totals
                    ' divided by 6, plus its nW_ week totals, are positive. For example, nD_T = 12
                    ' with no weeks gives 2 > 0.
                    If txtGood = "" Then
                        For i = 1 To Rup.CountC
                            If (Rup.GYP(i).nD_Ex + Rup.GYP(i).nD_IGA + Rup.GYP(i).nD_K + Rup.GYP(i).nD_PracticeN + Rup.GYP(i).nD_PracticeO + Rup.GYP(i).nD_PracticeY + Rup.GYP(i).nD_T) / 6 + Rup.GYP(i).nW_Ex + Rup.GYP(i).nW_IGA + Rup.GYP(i).nW_K + Rup.GYP(i).nW_PracticeN + Rup.GYP(i).nW_PracticeO + Rup.GYP(i).nW_PracticeY + Rup.GYP(i).nW_T > 0 Then txtGood = txtGood & i
                        Next

                    End If

                    ' On a mismatch both the computed string (Норма) and the file-name part (Факт)
                    ' are recorded for the report.
                    If txtGood <> chastvo(2) Then
                        If Not isError Then
                            ResultXml.WriteAttributeString("Отклонение", "2")
                        End If

                        ResultXml.WriteAttributeString("Курсы", "2")
                        ResultXml.WriteAttributeString("Норма", txtGood)
                        ResultXml.WriteAttributeString("Факт", chastvo(2))
                        '------------------
                        isError = True
                        '------------------
                    End If
                End If

                ' Part 3 only has to contain a digit.
                If Not System.Text.RegularExpressions.Regex.IsMatch(chastvo(3), "[0-9]") Then
                    If Not isError Then
                        ResultXml.WriteAttributeString("Отклонение", "2")
                    End If
                    ResultXml.WriteAttributeString("РегНомер", "1")
                    '-------------------------
                    isError = True
                    '-------------------------
                End If
            End If

        End If


        ' Reached with isError False only when the name had an underscore, four parts and every
        ' part passed.
        If Not isError Then
            ResultXml.WriteAttributeString("Отклонение", "0")

        End If


        ResultXml.WriteEndElement() 'имя файла


        '-------------------------------------------------------------------------

        ResultXml.WriteStartElement("Код")

        ' EduForm 1 maps to "0" and every other value maps to "1"; the same mapping is repeated in
        ' the Титул element.
        ResultXml.WriteAttributeString("Направление", If(Rup.Title.EduForm = 1, "0", "1")) '1 -з



        ' SpecCode must appear somewhere in the file name, compared case-insensitively. An empty
        ' SpecCode is deviation 2 and is remembered in isError1 for the Титул check.
        If Rup.Title.SpecCode <> "" Then
            If InStr(1, Rup.FileName, Rup.Title.SpecCode, CompareMethod.Text) = 0 Then
                ResultXml.WriteAttributeString("Отклонение", "1")
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
        Else
            isError1 = True
            ResultXml.WriteAttributeString("Отклонение", "2")
        End If

        ResultXml.WriteEndElement() 'Код

        '----------------------------------------
        '        мажет быть не задано
        '----------------------------------------
        ResultXml.WriteStartElement("Титул")

        ResultXml.WriteAttributeString("Направление", If(Rup.Title.EduForm = 1, "0", "1")) '1 -з

        ' The file-name result is discarded here; from this point isError collects only the title
        ' flags.
        isError = False


        If isError1 Then
            isError = True
            ResultXml.WriteAttributeString("Специальность", "1")
        End If


        ' The qualification is read through GetStrValueIsDBNull and is flagged when it comes back
        ' as an empty string.
        If GetStrValueIsDBNull(Rup.MyPlanRow("Квалификация")) = "" Then
            isError = True
            ResultXml.WriteAttributeString("Квалификация", "1")
        End If

        '---

        txt = GetStrValueIsDBNull(Rup.MyPlanRow("Квалификация"))


        Dim isError2 As Boolean
        isError2 = False


        If txt <> "" Then


            ' Depending on EduForm, the qualification text must not name the other degree types.
            ' Form 1 rejects бакалавр and магистр, form 2 rejects специалист and магистр, and form
            ' 3 rejects специалист and бакалавр. Any other form, or an empty qualification, is
            ' never flagged here, and matching is case-insensitive by substring.
            Select Case Rup.Title.EduForm

                Case 2
                    If InStr(1, txt, "специалист", CompareMethod.Text) > 0 Or InStr(1, txt, "магистр", CompareMethod.Text) > 0 Then
                        isError2 = True
                    End If


                Case 1
                    If InStr(1, txt, "бакалавр", CompareMethod.Text) > 0 Or InStr(1, txt, "магистр", CompareMethod.Text) > 0 Then
                        isError2 = True
                    End If

                Case 3
                    If InStr(1, txt, "специалист", CompareMethod.Text) > 0 Or InStr(1, txt, "бакалавр", CompareMethod.Text) > 0 Then
                        isError2 = True
                    End If


            End Select


        End If

        If isError2 Then
            isError = True
            ResultXml.WriteAttributeString("Тип_макета", "1")
        End If
        '--
        If Rup.Title.SrokO(True) = "" And Rup.Title.SrokO(True) = "" And Rup.Title.SrokO(True) = "" Then
            ' Срок is flagged when SrokO(True) returns an empty string.
            isError = True
            ResultXml.WriteAttributeString("Срок", "1")
        End If


        ' The single title Отклонение sums up every flag above: any one of Специальность,
        ' Квалификация, Тип_макета or Срок makes it 1.
        If isError Then
            ResultXml.WriteAttributeString("Отклонение", "1")
        Else
            ResultXml.WriteAttributeString("Отклонение", "0")
        End If
        ResultXml.WriteEndElement() 'Титул

        '--------------------------------------------------------------
        ' Срок обучения
        '--------------------------------------------------------------
        k = 0
        d = 0
        ResultXml.WriteStartElement("Срок_Обучения")
        ' For each course and each symbol except code 13, the symbol's days divided by 6 plus its
        ' weeks are added to k. Each addition is rounded, because the sum is stored back into the
        ' Integer k.
        For i = 1 To Rup.CountC
            For Each s As CSymbol In Rup.GYP.SymbolsColl
                If s.Code <> 13 Then
                    k = k + Rup.GYP(i).nD_sym(Rup.GYP(i).CWUsym(s.Code)) / 6 + Rup.GYP(i).nW_sym(Rup.GYP(i).CWUsym(s.Code))
                End If
            Next

        Next
        ' d is the planned duration in months; 4 years and 0 months gives 48.
        d = GetValueIsDBNull(Rup.MyPlanRow("СрокОбучения")) * 12 + GetValueIsDBNull(Rup.MyPlanRow("СрокОбученияМесяцев"))
        g = GetValueIsDBNull(Rup.MyPlanRow("СрокОбучения"))
        m = GetValueIsDBNull(Rup.MyPlanRow("СрокОбученияМесяцев"))

        ' The week total is divided by 4.354 and rounded back into the Integer k, then compared
        ' with d. For example, 208 gives 47.77, which rounds to 48 and matches a plan of 4 years.
        k = k / 4.354


        If k <> d Then ''проверка срока обучения
            ResultXml.WriteAttributeString("Отклонение", "1")
            ' Years and months are written with Russian plural endings. A value of 1 gives год, 2
            ' to 4 give года, and 0 or 5 and above give лет, with months following the same split.
            ' For k = 45 the result is Годы "3 года" and Месяцы " 9 месяцев".
            ResultXml.WriteAttributeString("Годы", Int(k / 12) & If(Int(k / 12) = 1, " год", If(Int(k / 12) > 0 And Int(k / 12) < 5, " года", " лет")))
            If k - Int(k / 12) * 12 > 0 Then
                ResultXml.WriteAttributeString("Месяцы", " " & k - Int(k / 12) * 12 & If(k - Int(k / 12) * 12 = 1, " месяц", If(k - Int(k / 12) * 12 > 0 And k - Int(k / 12) * 12 < 5, " месяца", " месяцев")))
            End If
            '--------------------
            ResultXml.WriteAttributeString("Год", g & If(g = 1, " год", If(g > 0 And g < 5, " года", " лет")))
            ' The planned years and months from the plan row are reported beside the computed
            ' ones, and the month attribute appears only when m is positive.
            If m > 0 Then
                ResultXml.WriteAttributeString("Месяц", " " & m & If(m = 1, " месяц", If(m > 0 And m < 5, " месяца", " месяцев")))
            End If
        Else
            ResultXml.WriteAttributeString("Отклонение", "0")
        End If
        ResultXml.WriteEndElement() 'Срок_Обучения


        '--------------------------------------------------------------
        ' Свед_практ
        '--------------------------------------------------------------
        ResultXml.WriteStartElement("Нед_Практ")
        ' For each course i, interval j and practice type, both sides are converted to days as
        ' weeks × 6 + days. The first mismatch leaves all three loops.
        isError = False
        For i = 1 To Rup.Plan.CountC
            For j = 1 To Rup.Plan.CountI

                For Each rowVP As DataRow In Rup.PlanDS.СправочникВидыПрактик.Rows
                    ' Practice types 15 and 16 are left out of the comparison when DinIGA(False)
                    ' and GinIGA(False), respectively, return True.
                    If Not ((rowVP("Код") = CType(15, CNs) And Rup.DinIGA(False)) Or (rowVP("Код") = CType(16, CNs) And Rup.GinIGA(False))) Then
                        If Rup.GYP(i)(j).GrWeeks_Conc(GetValueIsDBNull(rowVP("Код"))) * 6 + Rup.GYP(i)(j).GrDays_Conc(GetValueIsDBNull(rowVP("Код"))) <> Rup.ModulPlan.PlanWeeks_Sum(i, j, GetValueIsDBNull(rowVP("Код")), True, False) * 6 + Rup.ModulPlan.PlanDays_Sum(i, j, GetValueIsDBNull(rowVP("Код")), True, False) Then
                            isError = True
                            Exit For
                        End If
                    End If
                Next

                If isError Then Exit For
            Next

            If isError Then Exit For
        Next

        If isError Then
            ResultXml.WriteAttributeString("Отклонение", "1")
        Else
            ResultXml.WriteAttributeString("Отклонение", "0")
        End If
        ResultXml.WriteEndElement() 'Нед_Практ


        '--------------------------------------------------------------
        ' аудиторные часы без трудоемкости
        '--------------------------------------------------------------
        If Rup.CountI = 1 Then 'если семестр весь
            ' With one interval per course, the element name ends in _Курс and the listing below
            ' is made per course instead of per semester.
            ResultXml.WriteStartElement("Ауд_без_ТО_Курс")
        Else
            ResultXml.WriteStartElement("Ауд_без_ТО")
        End If

        ' A period is flagged when it has auditory hours but nW_T + nD_T / 6 is zero. The first
        ' hit writes Отклонение and stops the search, and the listing pass below then revisits
        ' every period.
        isError = False
        For i = 1 To Rup.Plan.CountC
            For j = 1 To Rup.Plan.CountI
                If Rup.ModulPlan.HoursAudFullItogWithFTD(i, j, 0, True) > 0 And Rup.Plan.GYP(i)(j).nW_T + Rup.Plan.GYP(i)(j).nD_T / 6 = 0 Then
                    isError = True
                    ResultXml.WriteAttributeString("Отклонение", "1")

                    Exit For
                End If
            Next

            If isError Then Exit For
        Next

        If isError Then
            For i = 1 To Rup.Plan.CountC
                If Rup.CountI = 1 Then 'если семестр весь
                    ' In the per-course case, totals are read with interval 0 and from GYP(i)
                    ' itself rather than GYP(i)(j).
                    If Rup.ModulPlan.HoursAudFullItogWithFTD(i, 0, 0, True) > 0 And Rup.Plan.GYP(i).nW_T + Rup.Plan.GYP(i).nD_T / 6 = 0 Then
                        ResultXml.WriteStartElement("Курс")
                        ResultXml.WriteAttributeString("Ном", i)
                        ResultXml.WriteAttributeString("Ауд", Rup.ModulPlan.HoursAudFullItogWithFTD(i, 0, 0, True))
                        ResultXml.WriteEndElement()
                    End If
                Else
                    For j = 1 To Rup.Plan.CountI
                        If Rup.ModulPlan.HoursAudFullItogWithFTD(i, j, 0, True) > 0 And Rup.Plan.GYP(i)(j).nW_T + Rup.Plan.GYP(i)(j).nD_T / 6 = 0 Then
                            ResultXml.WriteStartElement("Семестр")
                            ' Semesters are numbered across the whole plan. With CountI = 2,
                            ' course 3, interval 2 is semester (3 - 1) * 2 + 2 = 6.
                            ResultXml.WriteAttributeString("Ном", (i - 1) * Rup.Plan.CountI + j)
                            ResultXml.WriteAttributeString("Ауд", Rup.ModulPlan.HoursAudFullItogWithFTD(i, j, 0, True))
                            ResultXml.WriteEndElement()
                        End If
                    Next

                End If
            Next
        Else
            ResultXml.WriteAttributeString("Отклонение", "0")
        End If
        ResultXml.WriteEndElement() ' аудиторные часы без трудоемкости

        '--------------------------------------------------------------
        ' трудоемкость без аудиторных часов
        '--------------------------------------------------------------
        If Rup.CountI = 1 Then 'если семестр весь
            ResultXml.WriteStartElement("ТО_без_УчНаг_Курс")
        Else
            ResultXml.WriteStartElement("ТО_без_УчНаг")
        End If

        isError = False
        For i = 1 To Rup.Plan.CountC
            For j = 1 To Rup.Plan.CountI
                ' The reverse of the previous check: a period with nW_T + nD_T / 6 above zero but
                ' no hours at all is flagged. Only the period number is listed, because its hours
                ' are zero.
                If Rup.ModulPlan.HoursFullItogWithFTD(i, j, 0) = 0 And Rup.Plan.GYP(i)(j).nW_T + Rup.Plan.GYP(i)(j).nD_T / 6 > 0 Then
                    isError = True
                    ResultXml.WriteAttributeString("Отклонение", "1")

                    Exit For
                End If
            Next

            If isError Then Exit For
        Next

        If isError Then
            For i = 1 To Rup.Plan.CountC
                If Rup.CountI = 1 Then 'если семестр весь
                    If Rup.ModulPlan.HoursFullItogWithFTD(i, 0, 0) = 0 And Rup.Plan.GYP(i).nW_T + Rup.Plan.GYP(i).nD_T / 6 > 0 Then
                        ResultXml.WriteStartElement("Курс")
                        ResultXml.WriteAttributeString("Ном", i)
                        ResultXml.WriteEndElement()
                    End If
                Else
                    For j = 1 To Rup.Plan.CountI
                        If Rup.ModulPlan.HoursFullItogWithFTD(i, j, 0) = 0 And Rup.Plan.GYP(i)(j).nW_T + Rup.Plan.GYP(i)(j).nD_T / 6 > 0 Then
                            ResultXml.WriteStartElement("Семестр")
                            ResultXml.WriteAttributeString("Ном", (i - 1) * Rup.Plan.CountI + j)
                            ResultXml.WriteEndElement()
                        End If
                    Next
                End If
            Next
        Else
            ResultXml.WriteAttributeString("Отклонение", "0")
        End If
        ResultXml.WriteEndElement() 

        '------------------------------------------------------------
        '--------------------------------------------------------------
        ' Аудиторная_дисциплина
        '--------------------------------------------------------------
        ResultXml.WriteStartElement("Ауд_Дисц")

        isError = False

        channel = ""

        ' Builds an extra filter clause from the auditory work types. IDs 101 and 102 give " and
        ' (КодВидаРаботы=101 or КодВидаРаботы=102)".
        For Each rowVZ As cVidZan In Rup.Plan.CollVZ
            If rowVZ.IsAud Then
                channel = channel & If(channel = "", " and (", " or ") & "КодВидаРаботы=" & rowVZ.ID
            End If
        Next

        ' When no work type is auditory, channel stays empty, so the queries below accept hours of
        ' any work type.
        channel = channel & If(channel = "", "", ")")

        ' Each discipline (ТипОбъекта 2) of this plan with more planned than studied hours needs
        ' at least one positive, non-reattested hours row of type 1 in an auditory work type. The
        ' first discipline without one sets the deviation, and the listing pass repeats the same
        ' two queries to name every such discipline.
        For Each rowPZ As dsSOLBEFEN.ПланыСтрокиRow In Rup.PlanDS.ПланыСтроки.Select("КодПлана=" & Rup.MyPlanRow.Код & " and ТипОбъекта=" & 2 & " and IsNull(ЧасовПоПлану,0)>IsNull(ЧасовИзучено,0)")
            If Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rowPZ.Код & channel & " and КодТипаЧасов=" & 1 & " and IsNull(Часы,0)>0 and Переаттестовано=false").Length = 0 Then
                isError = True
                ResultXml.WriteAttributeString("Отклонение", "1")

                Exit For
            End If
        Next

        If isError Then
            For Each rowPZ As dsSOLBEFEN.ПланыСтрокиRow In Rup.PlanDS.ПланыСтроки.Select("КодПлана=" & Rup.MyPlanRow.Код & " and ТипОбъекта=" & 2 & " and IsNull(ЧасовПоПлану,0)>IsNull(ЧасовИзучено,0)")
                If Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rowPZ.Код & channel & " and КодТипаЧасов=" & 1 & " and IsNull(Часы,0)>0 and Переаттестовано=false").Length = 0 Then
                    ResultXml.WriteStartElement("Дисц")
                    ' Disciplines are named as their code, a dot, then their name.
                    ResultXml.WriteAttributeString("Название", rowPZ.ДисциплинаКод & "." & rowPZ.Дисциплина)

                    ResultXml.WriteEndElement()
                End If
            Next
        Else
            ResultXml.WriteAttributeString("Отклонение", "0")
        End If

        ResultXml.WriteEndElement() 'Ауд_Дисц

        '--------------------------------------------------------------
        ' Безаудиторная_дисциплина
        '--------------------------------------------------------------
        ResultXml.WriteStartElement("УчНаг_Дисц")

        isError = False

        ' Flags disciplines with no planned hours whose credits differ from the credits already
        ' studied; IsNull turns missing values into 0 on both sides.
        If Rup.PlanDS.ПланыСтроки.Select("КодПлана=" & Rup.MyPlanRow.Код & " and ТипОбъекта=" & 2 & " and IsNull(ЧасовПоПлану,0)=0 and IsNull(ТрудоемкостьКредитов,0)<>IsNull(ЗЕТизучено,0)").Length > 0 Then
            isError = True

            ResultXml.WriteAttributeString("Отклонение", "1")

        End If


        If isError Then
            For Each rowPZ As dsSOLBEFEN.ПланыСтрокиRow In Rup.PlanDS.ПланыСтроки.Select("КодПлана=" & Rup.MyPlanRow.Код & " and ТипОбъекта=" & 2 & " and IsNull(ЧасовПоПлану,0)=0 and IsNull(ТрудоемкостьКредитов,0)<>IsNull(ЗЕТизучено,0)")
                ResultXml.WriteStartElement("Дисц")
                ResultXml.WriteAttributeString("Название", rowPZ.ДисциплинаКод & "." & rowPZ.Дисциплина)
                ResultXml.WriteEndElement()
            Next
        Else
            ResultXml.WriteAttributeString("Отклонение", "0")
        End If

        ResultXml.WriteEndElement() 'УчНаг_Дисц

        '--------------------------------------------------------------
        ' Аудиторная_семестр
        '--------------------------------------------------------------

        If Not Rup.ZaochF Then

            ' This per-semester check runs only when ZaochF is False; otherwise the Ауд_Сем
            ' element is not written at all.
            isError = False

            ResultXml.WriteStartElement("Ауд_Сем")

            For Each rowPZ As dsSOLBEFEN.ПланыСтрокиRow In Rup.PlanDS.ПланыСтроки.Select("КодПлана=" & Rup.MyPlanRow.Код & " and ТипОбъекта=" & 2 & " and IsNull(ЧасовПоПлану,0)>0")
                ' Each positive semester row of work type 1000 for the discipline must be matched
                ' by an auditory hours row with the same Курс and Семестр. With an empty channel,
                ' any work type matches, including that same 1000 row.
                For Each rowNH As dsSOLBEFEN.ПланыНовыеЧасыRow In CType(Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rowPZ.Код & " and КодВидаРаботы=" & 1000 & " and КодТипаЧасов=" & 1 & " and IsNull(Курс,0)>0 and IsNull(Семестр,0)>0 and IsNull(Часы,0)>0 and Переаттестовано=false"), dsSOLBEFEN.ПланыНовыеЧасыRow())
                    If Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rowPZ.Код & channel & " and КодТипаЧасов=" & 1 & " and IsNull(Курс,0)=" & rowNH.Курс & " and IsNull(Семестр,0)=" & rowNH.Семестр & " and IsNull(Часы,0)>0 and Переаттестовано=false").Length = 0 Then
                        If Not isError Then
                            ResultXml.WriteAttributeString("Отклонение", "1")
                        End If

                        isError = True
                    End If
                Next

                ' Detection leaves the outer loop after the first discipline with a gap. The guard
                ' above makes sure Отклонение is written only once, even when several semesters of
                ' that discipline fail.
                If isError Then Exit For
            Next

            If isError Then
                For Each rowPZ As dsSOLBEFEN.ПланыСтрокиRow In Rup.PlanDS.ПланыСтроки.Select("КодПлана=" & Rup.MyPlanRow.Код & " and ТипОбъекта=" & 2 & " and IsNull(ЧасовПоПлану,0)>0")
                    For Each rowNH As dsSOLBEFEN.ПланыНовыеЧасыRow In CType(Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rowPZ.Код & " and КодВидаРаботы=" & 1000 & " and КодТипаЧасов=" & 1 & " and IsNull(Курс,0)>0 and IsNull(Семестр,0)>0 and IsNull(Часы,0)>0 and Переаттестовано=false"), dsSOLBEFEN.ПланыНовыеЧасыRow())
                        If Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rowPZ.Код & channel & " and КодТипаЧасов=" & 1 & " and IsNull(Курс,0)=" & rowNH.Курс & " and IsNull(Семестр,0)=" & rowNH.Семестр & " and IsNull(Часы,0)>0 and Переаттестовано=false").Length = 0 Then
                            ResultXml.WriteStartElement("Дисциплина")
                            ResultXml.WriteAttributeString("Название", rowPZ.ДисциплинаКод & "." & rowPZ.Дисциплина)
                            ' The semester is numbered across the plan as (Курс - 1) * CountI +
                            ' Семестр, so course 2, semester 1 with CountI 2 gives 3.
                            ResultXml.WriteAttributeString("Семестр", (rowNH.Курс - 1) * Rup.CountI + rowNH.Семестр)
                            ResultXml.WriteEndElement()
                        End If
                    Next
                Next
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If

            ResultXml.WriteEndElement() 'Ауд_Сем

        End If 'аудиторная часть по семестрам
        '--------------------------------------------------------------


    End Sub

End Class
