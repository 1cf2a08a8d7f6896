' Supplies the text fragments for a plan's protocol document, reading the plan row and related
' tables of the dataset held by the CRUP passed to the constructor. Most properties turn a
' nullable column into a string and yield an empty string when the value or the looked-up row is
' missing. The indexed properties return Russian word forms by grammatical case index: 0
' nominative, 1 genitive, 2 dative, 3 accusative, 4 instrumental and 5 prepositional. For pronoun
' forms, the student's gender from IsMan picks the masculine or feminine word. The prior-education
' properties read the ПредОбразование row with the highest Код, and the commission-chair
' properties read the first matching ДолжЛица_Планы row; nothing is cached, so each read queries
' the dataset again.
Imports SOLBEFEN

Public Class clParamProt
    ''' <summary>
    ''' The CRUP that supplies the education-level flags, Title, CountS and the dataset;
    ''' FormType(i), NameLastOrg, the LastOb properties and the ComissPred properties read through
    ''' it at call time instead of through the two fields below.
    ''' </summary>
    Private fRup As CRUP
    Private PlanDS As dsSOLBEFEN
    Private MyPlanRow As dsSOLBEFEN.ПланыRow

    ''' <summary>
    ''' Copies vRup's dataset and plan-row references once; if vRup later points at other objects,
    ''' members using PlanDS and MyPlanRow keep the old ones while members reading fRup see the new
    ''' ones.
    ''' </summary>
    Public Sub New(ByVal vRup As CRUP)
        fRup = vRup
        PlanDS = fRup.PlanDS
        MyPlanRow = fRup.MyPlanRow
    End Sub

    Public ReadOnly Property IsMan() As Boolean
        Get
            ' A missing gender counts as male; a stored 0 also gives True, and any other value
            ' gives False.
            If Not IsDBNull(MyPlanRow("ПолСтудента")) Then
                If MyPlanRow("ПолСтудента") = 0 Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return True
            End If
        End Get
    End Property

    Public ReadOnly Property UrovObr() As String
        Get
            ' The flags are tested in the order specialist, bachelor, master, so the first True
            ' one wins; with none set the result is an empty string.
            If fRup.EduSpec = True Then
                Return "Специалитет"
            ElseIf fRup.EduBak = True Then
                Return "Бакалавриат"
            ElseIf fRup.EduMag = True Then
                Return "Магистратура"
            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property SpecCode() As String
        Get
            ' A plan title without a specialty code yields an empty string, so callers can
            ' concatenate the result without checking for Nothing.
            If fRup.Title.SpecCode Is Nothing Then
                Return ""
            Else
                Return fRup.Title.SpecCode
            End If
        End Get
    End Property

    Public ReadOnly Property SpecName() As String
        Get
            ' Looks up the ООП row by the plan's КодООП and returns its name, or an empty string
            ' when there is no such row or its name is Nothing; the lookup runs up to three times
            ' per read.
            If PlanDS.ООП.FindByКод(Main.GetValueIsDBNull(MyPlanRow("КодООП"))) Is Nothing OrElse PlanDS.ООП.FindByКод(Main.GetValueIsDBNull(MyPlanRow("КодООП"))).Название Is Nothing Then
                Return ""
            Else
                Return PlanDS.ООП.FindByКод(Main.GetStrValueIsDBNull(MyPlanRow("КодООП"))).Название
            End If
        End Get
    End Property

    Public ReadOnly Property ProfName() As String
        Get
            ' Uses КодАктивногоООП rather than КодООП, and only when ПланыПрофили has rows, so a
            ' plan without profile rows gives an empty string even if the active code would
            ' resolve.
            If PlanDS.ПланыПрофили.Rows.Count > 0 AndAlso PlanDS.ООП.FindByКод(Main.GetValueIsDBNull(MyPlanRow("КодАктивногоООП"))) IsNot Nothing Then
                Return PlanDS.ООП.FindByКод(Main.GetValueIsDBNull(MyPlanRow("КодАктивногоООП"))).Название
            Else
                Return ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' As the Default property, an instance can be indexed directly by case. Each branch assigns
    ''' the property name and falls out of the Select, which returns that value. Cases 0 and 3 share
    ''' a form because these nouns have the same nominative and accusative. Example: i = 4 on a
    ''' non-specialist plan gives "направлением подготовки"; an index outside 0 to 5 gives an empty
    ''' string.
    ''' </summary>
    Default Public ReadOnly Property SpecType(ByVal i As Integer) As String
        Get
            Select Case i
                Case 0, 3
                    If fRup.EduSpec Then
                        SpecType = "специальность"
                    Else
                        SpecType = "направление подготовки"
                    End If
                Case 1
                    If fRup.EduSpec Then
                        SpecType = "специальности"
                    Else
                        SpecType = "направления подготовки"
                    End If
                Case 2
                    If fRup.EduSpec Then
                        SpecType = "специальности"
                    Else
                        SpecType = "направлению подготовки"
                    End If
                Case 4
                    If fRup.EduSpec Then
                        SpecType = "специальностью"
                    Else
                        SpecType = "направлением подготовки"
                    End If
                Case 5
                    If fRup.EduSpec Then
                        SpecType = "специальности"
                    Else
                        SpecType = "направлении подготовки"
                    End If
                Case Else
                    Return ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Case forms of the noun for a student; bigFirst capitalises the first letter. Example: i = 2
    ''' with bigFirst True gives "Обучающемуся". Indexes 1 and 3 share the genitive-accusative form,
    ''' and indexes outside 0 to 5 give an empty string.
    ''' </summary>
    Public ReadOnly Property SexObuchMem(ByVal i As Integer, Optional ByVal bigFirst As Boolean = False) As String
        Get
            Select Case i
                'Обучающийся
                Case 0
                    If Not bigFirst Then
                        Return "обучающийся"
                    Else
                        Return "Обучающийся"
                    End If
                    'Обучающегося
                Case 1, 3
                    If Not bigFirst Then
                        Return "обучающегося"
                    Else
                        Return "Обучающегося"
                    End If
                    'Обучающемуся
                Case 2
                    If Not bigFirst Then
                        Return "обучающемуся"
                    Else
                        Return "Обучающемуся"
                    End If
                    'Обучающимся
                Case 4
                    If Not bigFirst Then
                        Return "обучающимся"
                    Else
                        Return "Обучающимся"
                    End If
                    'Обучающемся
                Case 5
                    If Not bigFirst Then
                        Return "обучающемся"
                    Else
                        Return "Обучающемся"
                    End If
                Case Else
                    Return ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Returns the same string as SexObuchMem for every index and bigFirst value.
    ''' </summary>
    Public ReadOnly Property SexObuchWom(ByVal i As Integer, Optional ByVal bigFirst As Boolean = False) As String
        Get
            Select Case i
                'обучающийся
                Case 0
                    If Not bigFirst Then
                        Return "обучающийся"
                    Else
                        Return "Обучающийся"
                    End If
                    'обучающегося
                Case 1, 3
                    If Not bigFirst Then
                        Return "обучающегося"
                    Else
                        Return "Обучающегося"
                    End If
                    'обучающемуся
                Case 2
                    If Not bigFirst Then
                        Return "обучающемуся"
                    Else
                        Return "Обучающемуся"
                    End If
                    'обучающимся
                Case 4
                    If Not bigFirst Then
                        Return "обучающимся"
                    Else
                        Return "Обучающимся"
                    End If
                    'обучающемся
                Case 5
                    If Not bigFirst Then
                        Return "обучающемся"
                    Else
                        Return "Обучающемся"
                    End If
                Case Else
                    Return ""
            End Select
        End Get
    End Property


    ''' <summary>
    ''' Picks the masculine or feminine pronoun from IsMan, so a plan with no stored gender gets the
    ''' masculine form. The feminine forms for cases 2 and 4 are both "ей".
    ''' </summary>
    Public ReadOnly Property SexHeOrShe(ByVal i As Integer) As String
        Get
            Select Case i
                'он, она
                Case 0
                    If IsMan Then
                        Return "он"
                    Else
                        Return "она"
                    End If
                    'его, ее
                Case 1, 3
                    If IsMan Then
                        Return "его"
                    Else
                        Return "ее"
                    End If
                    'ему, ей
                Case 2
                    If IsMan Then
                        Return "ему"
                    Else
                        Return "ей"
                    End If
                    'им, ей
                Case 4
                    If IsMan Then
                        Return "им"
                    Else
                        Return "ей"
                    End If
                    'нем, ней
                Case 5
                    If IsMan Then
                        Return "нем"
                    Else
                        Return "ней"
                    End If
                Case Else
                    Return ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' This is a suffix for feminine past-tense verb forms, e.g. "поступил" &amp; SymA gives
    ''' "поступила". It is empty for a male student (IsMan).
    ''' </summary>
    Public ReadOnly Property SymA() As String
        Get
            If IsMan Then
                Return ""
            Else
                Return "а"
            End If
        End Get
    End Property

    ''' <summary>FormType of the plan's own study form (Планы.КодФормыОбучения) in case i.</summary>
    Public ReadOnly Property FormType(ByVal i As Integer) As String
        Get
            ' Reads the typed КодФормыОбучения column, which on a strongly typed row throws if the
            ' value is DBNull. The result is the full lowercase phrase with the noun, per the
            ' overload's defaults.
            Return FormType(fRup.MyPlanRow.КодФормыОбучения, i)
        End Get
    End Property

    ''' <summary>
    ''' Form code 1 is full-time, 2 is correspondence and 3 is part-time. Any other code, or a case
    ''' index outside 0 to 5, falls through to the final empty string. bWithoutF drops the noun, and
    ''' bSmallFirst False capitalises. Example: FormType(3, 3) gives "очно-заочную форму";
    ''' FormType(1, 4, True, False) gives "Очной".
    ''' </summary>
    Public ReadOnly Property FormType(ByVal iForm As Integer, ByVal i As Integer, Optional ByVal bWithoutF As Boolean = False, Optional ByVal bSmallFirst As Boolean = True) As String
        Get
            If iForm = 1 Then
                Select Case i
                    'очная форма
                    Case 0
                        Return (If(bSmallFirst, "очная", "Очная")) & (If(Not bWithoutF, " форма", ""))
                    Case 1
                        Return (If(bSmallFirst, "очной", "Очной")) & (If(Not bWithoutF, " формы", ""))
                    Case 2, 5
                        Return (If(bSmallFirst, "очной", "Очной")) & (If(Not bWithoutF, " форме", ""))
                    Case 3
                        Return (If(bSmallFirst, "очную", "Очную")) & (If(Not bWithoutF, " форму", ""))
                    Case 4
                        Return (If(bSmallFirst, "очной", "Очной")) & (If(Not bWithoutF, " формой", ""))
                End Select
            End If

            If iForm = 3 Then
                Select Case i
                    'очно-заочная форма
                    Case 0
                        Return (If(bSmallFirst, "очно-заочная", "Очно-заочная")) & (If(Not bWithoutF, " форма", ""))
                    Case 1
                        Return (If(bSmallFirst, "очно-заочной", "Очно-заочной")) & (If(Not bWithoutF, " формы", ""))
                    Case 2, 5
                        Return (If(bSmallFirst, "очно-заочной", "Очно-заочной")) & (If(Not bWithoutF, " форме", ""))
                    Case 3
                        Return (If(bSmallFirst, "очно-заочную", "Очно-заочную")) & (If(Not bWithoutF, " форму", ""))
                    Case 4
                        Return (If(bSmallFirst, "очно-заочной", "Очно-заочной")) & (If(Not bWithoutF, " формой", ""))
                End Select
            End If

            If iForm = 2 Then
                Select Case i
                    'заочная форма
                    Case 0
                        Return (If(bSmallFirst, "заочная", "Заочная")) & (If(Not bWithoutF, " форма", ""))
                    Case 1
                        Return (If(bSmallFirst, "заочной", "Заочной")) & (If(Not bWithoutF, " формы", ""))
                    Case 2, 5
                        Return (If(bSmallFirst, "заочной", "Заочной")) & (If(Not bWithoutF, " форме", ""))
                    Case 3
                        Return (If(bSmallFirst, "заочную", "Заочную")) & (If(Not bWithoutF, " форму", ""))
                    Case 4
                        Return (If(bSmallFirst, "заочной", "Заочной")) & (If(Not bWithoutF, " формой", ""))
                End Select
            End If

            ' Reached for an unknown form code or for a case index that none of the Select blocks
            ' matched.
            Return ""
        End Get
    End Property

    Public ReadOnly Property SemType() As String
        Get
            ' A zero or negative CountS gives "Семестр", and any positive count gives "Курс".
            If fRup.CountS <= 0 Then
                Return "Семестр"
            Else
                Return "Курс"
            End If
        End Get
    End Property

    Public ReadOnly Property DateProtCommis() As String
        Get
            If Not IsDBNull(MyPlanRow("ДатаПротокКомиссии")) Then
                ' The typed accessor is used only after the DBNull check. ToLongDateString formats
                ' with the current thread culture, so the date text depends on that culture.
                Return MyPlanRow.ДатаПротокКомиссии.ToLongDateString
            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property CourseBegin() As String
        Get
            If Not IsDBNull(MyPlanRow("КурсНачалаОбуч")) Then
                ' The stored value is converted implicitly to String on return.
                Return MyPlanRow("КурсНачалаОбуч")
            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property DateUtvCom() As String
        Get
            If Not IsDBNull(MyPlanRow("ДатаПриказаСоздКомиссии")) Then
                Return MyPlanRow.ДатаПриказаСоздКомиссии.ToLongDateString
            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property NumProtokol() As String
        Get
            If Not IsDBNull(MyPlanRow("НомерПротокКомиссии")) Then
                Return MyPlanRow("НомерПротокКомиссии")
            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property NumUtvCom() As String
        Get
            If Not IsDBNull(MyPlanRow("НомерПриказаСоздКомиссии")) Then
                Return MyPlanRow("НомерПриказаСоздКомиссии")
            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property NameLastOrg(ByVal i As Integer) As String
        Get
            ' Walks prior-education rows in ascending Код and returns at the first one that has
            ' any stored case form of ОбразоватОрганизация for case i. Example: if rows with Код 2
            ' and 5 both have values, row 2's value is returned, unlike the LastOb properties,
            ' which use the highest Код. The case index is spliced into the filter text with CStr.
            For Each row As dsSOLBEFEN.ПредОбразованиеRow In fRup.PlanDS.ПредОбразование.Select("", "Код ASC")
                ' Subtracting one from the match count gives the index of the last matching row,
                ' or -1 when there is none; the same query is run again on the next line to fetch
                ' that row.
                Dim iLastRowPred As Integer = GetValueIsDBNull(fRup.PlanDS.ПадежныеЗначения.Select("ИмяТаблицы='ПредОбразование' And ИмяСтолбца = 'ОбразоватОрганизация' AND Падеж=" & CStr(i) & " And КодПредОбразования=" & CStr(row.Код)).Length) - 1
                If iLastRowPred >= 0 Then
                    Return GetStrValueIsDBNull(fRup.PlanDS.ПадежныеЗначения.Select("ИмяТаблицы='ПредОбразование' And ИмяСтолбца = 'ОбразоватОрганизация' AND Падеж=" & CStr(i) & " And КодПредОбразования=" & CStr(row.Код))(iLastRowPred)("Значение"))
                End If
            Next
            Return ""
        End Get
    End Property

    Public ReadOnly Property LastObCourse() As String
        Get
            ' Sorting by Код ascending and taking the last index selects the row with the highest
            ' Код. Example: rows with Код 3, 8 and 12 give index 2, the row with Код 12; an empty
            ' table gives -1 and an empty string.
            Dim iLastRowPred As Integer = GetValueIsDBNull(fRup.PlanDS.ПредОбразование.Select("", "Код ASC").Length) - 1

            If iLastRowPred >= 0 Then
                Return GetStrValueIsDBNull(fRup.PlanDS.ПредОбразование.Select("", "Код ASC")(iLastRowPred)("Курс"))
            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property LastObSpecName() As String
        Get
            ' Same row choice as LastObCourse, returning the specialty name of that row.
            Dim iLastRowPred As Integer = GetValueIsDBNull(fRup.PlanDS.ПредОбразование.Select("", "Код ASC").Length) - 1

            If iLastRowPred >= 0 Then
                Return GetStrValueIsDBNull(fRup.PlanDS.ПредОбразование.Select("", "Код ASC")(iLastRowPred)("НаименованиеНаправления"))
            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property LastObSpecCode() As String
        Get
            ' Same row choice as LastObCourse, returning the specialty code of that row.
            Dim iLastRowPred As Integer = GetValueIsDBNull(fRup.PlanDS.ПредОбразование.Select("", "Код ASC").Length) - 1

            If iLastRowPred >= 0 Then
                Return GetStrValueIsDBNull(fRup.PlanDS.ПредОбразование.Select("", "Код ASC")(iLastRowPred)("КодНаправления"))
            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property LastObOsnovaOb() As String
        Get
            ' Same row choice as LastObCourse, returning the basis of study of that row.
            Dim iLastRowPred As Integer = GetValueIsDBNull(fRup.PlanDS.ПредОбразование.Select("", "Код ASC").Length) - 1

            If iLastRowPred >= 0 Then
                Return GetStrValueIsDBNull(fRup.PlanDS.ПредОбразование.Select("", "Код ASC")(iLastRowPred)("ОсноваОбучения"))
            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property LastObFormType() As String
        Get
            Dim iLastRowPred As Integer = GetValueIsDBNull(fRup.PlanDS.ПредОбразование.Select("", "Код ASC").Length) - 1

            ' The AndAlso chain checks in order that a row exists, that its form code is not
            ' DBNull and that the code exists in ФормаОбучения, so CInt and the lookup in the next
            ' line never meet DBNull or a missing row. This returns the stored form name, not the
            ' case forms built by FormType.
            If iLastRowPred >= 0 AndAlso Not IsDBNull(fRup.PlanDS.ПредОбразование.Select("", "Код ASC")(iLastRowPred)("КодФормыОбучения")) AndAlso fRup.PlanDS.ФормаОбучения.FindByКод(CInt(fRup.PlanDS.ПредОбразование.Select("", "Код ASC")(iLastRowPred)("КодФормыОбучения"))) IsNot Nothing Then
                Return GetStrValueIsDBNull(fRup.PlanDS.ФормаОбучения.FindByКод(CInt(fRup.PlanDS.ПредОбразование.Select("", "Код ASC")(iLastRowPred)("КодФормыОбучения")))("ФормаОбучения"))
            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property ComissPredDol() As String
        Get
            Dim gr1 As dsSOLBEFEN.ДолжЛица_ПланыRow
            ' The filter picks approved officials of type 1 that have a code, with no sort order,
            ' so the first row Select returns is used and the loop exits at once; with no match
            ' the result is an empty string. ComissPredFIO and ComissPredZv use the same filter,
            ' so all three describe one row as long as the table is unchanged between reads.
            For Each gr1 In fRup.PlanDS.ДолжЛица_Планы.Select("Тип=1 And Утвердил=True and not КодДолжЛица Is null")
                Return GetStrValueIsDBNull(fRup.PlanDS.ДолжностныеЛица.FindByКод(GetStrValueIsDBNull(gr1("КодДолжЛица")))("Должность"))
            Next
            Return ""
        End Get
    End Property

    Public ReadOnly Property ComissPredFIO() As String
        Get
            Dim gr1 As dsSOLBEFEN.ДолжЛица_ПланыRow
            For Each gr1 In fRup.PlanDS.ДолжЛица_Планы.Select("Тип=1 And Утвердил=True and not КодДолжЛица Is null")
                Return GetStrValueIsDBNull(fRup.PlanDS.ДолжностныеЛица.FindByКод(GetStrValueIsDBNull(gr1("КодДолжЛица")))("ФИО"))
            Next
            Return ""
        End Get
    End Property

    Public ReadOnly Property ComissPredZv() As String
        Get
            Dim gr1 As dsSOLBEFEN.ДолжЛица_ПланыRow
            For Each gr1 In fRup.PlanDS.ДолжЛица_Планы.Select("Тип=1 And Утвердил=True and not КодДолжЛица Is null")
                Return GetStrValueIsDBNull(fRup.PlanDS.ДолжностныеЛица.FindByКод(GetStrValueIsDBNull(gr1("КодДолжЛица")))("Звание"))
            Next
            Return ""
        End Get
    End Property

    Public ReadOnly Property NamePlan() As String
        Get
            ' Returns the plan's stored file name, converted implicitly to String.
            If Not IsDBNull(MyPlanRow("ИмяФайла")) Then
                Return MyPlanRow("ИмяФайла")
            Else
                Return ""
            End If
        End Get
    End Property

End Class
