' Builds the object lists that a FastReport template reads for a curriculum plan report, taking
' every value from the plan dataset and helpers of the CRUP passed to the constructor. The
' constructor runs CreateData, which fills only the single title object: organization, faculty,
' department, program parameters, approval and activity types. FillDataRep must be called
' separately to fill competencies, professional standards, discipline rows, tracks, employers,
' practice, final attestation and the per-block credit summary. RowDiscOOP and RowDiscOOPFull turn
' one plan row into a discipline object for those sections. RegisterData then registers the lists
' under the names the template uses, so calling it before FillDataRep hands the report empty
' lists.
Option Explicit On

Imports SOLBEFEN.dsSOLBEFEN
Imports SOLBEFEN.Global

Public Class clDataReport
    ''' <summary>
    ''' Source of every value read here: the plan dataset (PlanDS), the current plan row
    ''' (MyPlanRow), its parameter row and helper methods; it must be set before CreateData runs in
    ''' the constructor.
    ''' </summary>
    Private fRUP As CRUP
    ''' <summary>
    ''' Stored only to be returned by ParamProt; nothing in this class reads it.
    ''' </summary>
    Private fParamProt As clParamProt
    ''' <summary>
    ''' Holds exactly one clTitle after construction, because CreateData adds one object at its end;
    ''' registered as the Титул source.
    ''' </summary>
    Private lstTitle As New List(Of clTitle)
    ''' <summary>
    ''' Registered as ФормыОбучения; Form exposes only its first element.
    ''' </summary>
    Private lstForm As New List(Of clFormEdu)
    Private lstRabot As New List(Of clRabotodate)
    ''' <summary>
    ''' Competency objects from both passes of FillDataRep: the non-professional ones first, then
    ''' the professional ones, each group in Номер order.
    ''' </summary>
    Private lstCmpt As New List(Of clCmpt)
    ''' <summary>
    ''' Flat list of indicator and parent-competency pairs; both competency passes append to it, so
    ''' it mirrors the indicators nested inside lstCmpt.
    ''' </summary>
    Private lstInd As New List(Of clIndComp)
    Private lstPS As New List(Of clPrStd)
    Private lstObl As New List(Of clOblProfDeat)
    Private lstDopParamOOP As New List(Of clDopParamOOP)
    Private lstPP As New List(Of clPracPodg)
    Private lstPrac As New List(Of clPractica)
    Private lstGIA As New List(Of clGIA)
    Private lstStudent As New List(Of clStudent)
    Private lstComis As New List(Of clComis)
    Private lstDisc As New List(Of clInfoIzuch)
    Private lstOsnova As New List(Of clOsnov)
    Private lstAllOsnova As New List(Of clAllOsnov)
    ''' <summary>
    ''' Discipline rows of the current program in Порядок order, filled by FillDataRep through
    ''' RowDiscOOPFull and registered as СтрокиПлана.
    ''' </summary>
    Private lstDiscOOP As New List(Of clDiscOOPFull)
    Private lstSvodOOP As New List(Of clSvodOOP)
    ''' <summary>
    ''' Filled only when fRUP.IsCALVOVIO is set, which is the same condition under which
    ''' RegisterData registers it.
    ''' </summary>
    Private lstTrack As New List(Of clTrack)
    '//_______________________________________________________________________________________________________________//
    Public Sub New(ByVal vRUP As CRUP, ByVal vParamProt As clParamProt)
        ' Both fields are assigned before CreateData because it reads fRUP throughout; FillDataRep
        ' is not called here, so every list except the title stays empty until a caller invokes
        ' it.
        fParamProt = vParamProt
        fRUP = vRUP
        CreateData()
    End Sub
    '//_______________________________________________________________________________________________________________//
    Public ReadOnly Property ParamProt() As clParamProt
        Get
            Return fParamProt
        End Get
    End Property
    '//_______________________________________________________________________________________________________________//
    Public ReadOnly Property Form() As clFormEdu
        Get
            ' Returns Nothing instead of throwing when the list is empty, so callers must check
            ' the result.
            If lstForm.Count = 0 Then
                Return Nothing
            Else
                Return lstForm.Item(0)
            End If
        End Get
    End Property
    '//_______________________________________________________________________________________________________________//
    Public ReadOnly Property Employers() As List(Of clRabotodate)
        Get
            ' Like the other list properties, returns the field itself rather than a copy, so
            ' items a caller adds or removes appear in what RegisterData later hands to the
            ' report.
            Return lstRabot
        End Get
    End Property
    '//_______________________________________________________________________________________________________________//
    Public ReadOnly Property EduForm() As List(Of clFormEdu)
        Get
            Return lstForm
        End Get
    End Property
    '//_______________________________________________________________________________________________________________//
    Public ReadOnly Property Cmpt() As List(Of clCmpt)
        Get
            Return lstCmpt
        End Get
    End Property
    '//_______________________________________________________________________________________________________________//
    Public ReadOnly Property Ind() As List(Of clIndComp)
        Get
            Return lstInd
        End Get
    End Property
    '//_______________________________________________________________________________________________________________//
    Public ReadOnly Property PS() As List(Of clPrStd)
        Get
            Return lstPS
        End Get
    End Property
    '//_______________________________________________________________________________________________________________//
    Public ReadOnly Property Obl() As List(Of clOblProfDeat)
        Get
            Return lstObl
        End Get
    End Property
    '//_______________________________________________________________________________________________________________//
    Public ReadOnly Property DopParamOOP() As List(Of clDopParamOOP)
        Get
            Return lstDopParamOOP
        End Get
    End Property
    '//_______________________________________________________________________________________________________________//
    Public ReadOnly Property PP() As List(Of clPracPodg)
        Get
            Return lstPP
        End Get
    End Property
    '//_______________________________________________________________________________________________________________//
    Public ReadOnly Property Practica() As List(Of clPractica)
        Get
            Return lstPrac
        End Get
    End Property
    '//_______________________________________________________________________________________________________________//
    Public ReadOnly Property GIA() As List(Of clGIA)
        Get
            Return lstGIA
        End Get
    End Property
    '//_______________________________________________________________________________________________________________//
    Public ReadOnly Property Student() As List(Of clStudent)
        Get
            Return lstStudent
        End Get
    End Property
    '//_______________________________________________________________________________________________________________//
    Public ReadOnly Property Comis() As List(Of clComis)
        Get
            Return lstComis
        End Get
    End Property
    '//_______________________________________________________________________________________________________________//
    Public ReadOnly Property Disc() As List(Of clInfoIzuch)
        Get
            Return lstDisc
        End Get
    End Property
    '//_______________________________________________________________________________________________________________//
    Public ReadOnly Property Osn() As List(Of clOsnov)
        Get
            Return lstOsnova
        End Get
    End Property
    '//_______________________________________________________________________________________________________________//
    Public ReadOnly Property AllOsn() As List(Of clAllOsnov)
        Get
            Return lstAllOsnova
        End Get
    End Property
    '//_______________________________________________________________________________________________________________//
    Public ReadOnly Property DiscOOP() As List(Of clDiscOOPFull)
        Get
            Return lstDiscOOP
        End Get
    End Property
    '//_______________________________________________________________________________________________________________//
    Public ReadOnly Property SvodOOP() As List(Of clSvodOOP)
        Get
            Return lstSvodOOP
        End Get
    End Property
    '//_______________________________________________________________________________________________________________//
    Public ReadOnly Property Track() As List(Of clTrack)
        Get
            Return lstTrack
        End Get
    End Property
    '//_______________________________________________________________________________________________________________//
    Private Sub CreateData()
        ' Each FindBy lookup yields Nothing when the code is absent, and the If(... IsNot Nothing
        ' ...) expressions below turn that into a default object. Organization and branch are both
        ' looked up in the Филиалы table and differ only in which plan column supplies the key.
        Dim oOrg As ФилиалыRow = fRUP.PlanDS.Филиалы.FindByКод_филиала(GetValueIsDBNull(fRUP.MyPlanRow.Item("КодОрганизации")))
        Dim oFil As ФилиалыRow = fRUP.PlanDS.Филиалы.FindByКод_филиала(GetValueIsDBNull(fRUP.MyPlanRow.Item("КодПодразделения")))
        Dim oFac As ФакультетыRow = fRUP.PlanDS.Факультеты.FindByКод(GetValueIsDBNull(fRUP.MyPlanRow.Item("КодФакультета")))
        Dim oKaf As КафедрыRow = fRUP.PlanDS.Кафедры.FindByКод(GetValueIsDBNull(fRUP.MyPlanRow.Item("КодПрофКафедры")))
        ' The title starts from the ministry text of fRUP.Title; the following steps add one item
        ' to each of its sub-lists.
        Dim oTitle As New clTitle(fRUP.Title.RUPMinistry)
        Dim Str As String = ""
        Dim Str1 As String = ""
        oTitle.Организация.Add(If(oOrg IsNot Nothing, New clOrganization(oOrg.Полное_название, oOrg.Краткое_Название), New clOrganization()))
        oTitle.Филиал.Add(If(oFil IsNot Nothing, New clOrganization(oFil.Полное_название, oFil.Краткое_Название), New clOrganization()))
        ' Officials attached to the plan who are not approvers (Тип=0, Утвердил=False); reused by
        ' both name searches below.
        Dim arrDol() As ДолжЛица_ПланыRow = fRUP.PlanDS.ДолжЛица_Планы.Select("Тип=0 and Утвердил=False")
        ' Dean name: when the faculty row's Декан field is empty, the ФИО of the first listed
        ' official whose position contains 'Декан' is taken, with a case-sensitive match;
        ' otherwise the field itself is used. With no faculty row the name stays empty.
        If oFac IsNot Nothing AndAlso (GetStrValueIsDBNull(oFac("Декан")) = "") Then
            For Each row As ДолжЛица_ПланыRow In arrDol
                If InStrRev(GetStrValueIsDBNull(fRUP.PlanDS.ДолжностныеЛица.FindByКод(row.КодДолжЛица).Item("Должность")), "Декан") > 0 Then
                    Str = GetStrValueIsDBNull(fRUP.PlanDS.ДолжностныеЛица.FindByКод(row.КодДолжЛица).Item("ФИО"))
                    Exit For
                End If
            Next
        Else
            If oFac IsNot Nothing Then
                Str = GetStrValueIsDBNull(oFac("Декан"))
            End If
        End If
        ' With no faculty row a default clFacultet is added, so Факультет always holds one item.
        oTitle.Факультет.Add(If(oFac IsNot Nothing, New clFacultet(oFac.Факультет, oFac.Сокращение, oFac.Тип, Str), New clFacultet()))
        ' Str is reset so a dean name found above cannot carry over into the department head.
        Str = ""
        ' Same fallback for the department head; searching for 'афедр' without its first letter
        ' lets both 'Кафедр' and 'кафедр' match under the case-sensitive comparison.
        If oKaf IsNot Nothing AndAlso (GetStrValueIsDBNull(oKaf("ЗавКафедрой")) = "") Then
            For Each row As ДолжЛица_ПланыRow In arrDol
                If InStrRev(GetStrValueIsDBNull(fRUP.PlanDS.ДолжностныеЛица.FindByКод(row.КодДолжЛица).Item("Должность")), "афедр") > 0 Then
                    Str = GetStrValueIsDBNull(fRUP.PlanDS.ДолжностныеЛица.FindByКод(row.КодДолжЛица).Item("ФИО"))
                    Exit For
                End If
            Next
        Else
            If oKaf IsNot Nothing Then
                Str = GetStrValueIsDBNull(oKaf("ЗавКафедрой"))
            End If

        End If
        oTitle.Кафедра.Add(If(oKaf IsNot Nothing, New clKafedra(oKaf.Название, oKaf.Сокращение, oKaf.Номер, Str), New clKafedra()))
        Dim oCourseSem As New clListPadeg
        ' Period wording: when fRUP.CountS is positive the six case forms of 'Курс' are used,
        ' otherwise those of 'Семестр'; the wording classes below take their forms in the same
        ' case order.
        If fRUP.CountS > 0 Then
            oCourseSem = New clListPadeg("Курс", "Курса", "Курсу", "Курс", "Курсом", "Курсе")
        Else
            oCourseSem = New clListPadeg("Семестр", "Семестра", "Семестру", "Семестр", "Семестром", "Семестре")
        End If
        oTitle.НаименованиеПериодов.Add(oCourseSem)

        Str = ""
        ' Str carries the active program's name only when the plan's КодАктивногоООП differs from
        ' its КодООП; when they match it stays empty. It is passed into clOOP below.
        If GetValueIsDBNull(fRUP.MyPlanRow.Item("КодООП")) <> GetValueIsDBNull(fRUP.MyPlanRow.Item("КодАктивногоООП")) Then Str = GetStrValueIsDBNull(fRUP.PlanDS.ООП.FindByКод(CInt(GetValueIsDBNull(fRUP.MyPlanRow.Item("КодАктивногоООП")))).Item("Название"))
        Str1 = ""
        ' Str1 is the profile heading: the ProfilHeader parameter when set, otherwise a default
        ' chosen by fRUP.EduSpec.
        If GetStrValueIsDBNull(fRUP.PlanParamRow("ProfilHeader")) = "" Then
            Str1 = If(fRUP.EduSpec, "Специализация", "Направленность (профиль)")
        Else
            Str1 = GetStrValueIsDBNull(fRUP.PlanParamRow("ProfilHeader"))
        End If
        Dim oTypeProg As clTypeProg = Nothing
        ' Program-type wording by EduForm: codes 1 and 4 use 'Специальность', 6 'Профессия', 7
        ' 'Научная специальность', and every other code 'Направление подготовки', so oTypeProg is
        ' never Nothing.
        Select Case fRUP.EduForm
            Case 1, 4
                oTypeProg = New clTypeProg("Специальность", "Специальности", "Специальности", "Специальность", "Специальностью", "Специальности")
            Case 6
                oTypeProg = New clTypeProg("Профессия", "Профессии", "Профессии", "Профессию", "Профессией", "Профессии")
            Case 7
                oTypeProg = New clTypeProg("Научная специальность", "Научной специальности", "Научной специальности", "Научную специальность", "Научной специальностью", "Научной специальности")
            Case Else
                oTypeProg = New clTypeProg("Направление подготовки", "Направления подготовки", "Направлению подготовки", "Направление подготовки", "Направлением подготовки", "Направлении подготовки")
        End Select
        Dim oUrovEdu As clUrovEdu = Nothing
        ' Level wording by EduForm; codes 4, 5, 6 and any code not listed leave oUrovEdu as
        ' Nothing, and codes 7 and 10 get empty qualification forms, so consumers of clOOP must
        ' accept both.
        Select Case fRUP.EduForm
            Case 2
                oUrovEdu = New clUrovEdu("Бакалавриат", "Бакалавриата", "Бакалавриату", "Бакалавриат", "Бакалавриатом", "Бакалавриате", "Бакалавр", "Бакалавра", "Бакалавру", "Бакалавра", "Бакалавром", "Бакалавре")
            Case 3
                oUrovEdu = New clUrovEdu("Магистратура", "Магистратуры", "Магистратуре", "Магистратуру", "Магистратурой", "Магистратуре", "Магистр", "Магистра", "Магистру", "Магистра", "Магистром", "Магистре")
            Case 1
                oUrovEdu = New clUrovEdu("Специалитет", "Специалитета", "Специалитету", "Специалитет", "Специалитетом", "Специалитете", "Специалист", "Специалиста", "Специалисту", "Специалиста", "Специалистом", "Специалисте")
            Case 7
                oUrovEdu = New clUrovEdu("Аспирантура", "Аспирантуры", "Аспирантуре", "Аспирантуру", "Аспирантурой", "Аспирантуре", "", "", "", "", "", "")
            Case 10
                oUrovEdu = New clUrovEdu("Ординатура", "Ординатуры", "Ординатуре", "Ординатуру", "Ординатурой", "Ординатуре", "", "", "", "", "", "")
            Case 4, 5, 6
        End Select
        ' CrAll totals ZETBlockItog over top-level cycles of object types 2 (only rows with
        ' Факультативы = False), 3 and 6, with no КодПлана filter; Cr is just the subtotal per
        ' type. Values stay Single and are not truncated, unlike the block summary in FillDataRep.
        Dim Cr As Single = 0
        Dim CrAll As Single = 0
        For Each rowModul As ПланыЦиклыRow In fRUP.PlanDS.ПланыЦиклы.Select("КодРодителя Is null And ТипОбъекта = 2 And Факультативы = False")
            Cr += fRUP.ModulPlan.ZETBlockItog(rowModul.Код, 0, 0, False, False)
        Next
        CrAll += Cr
        Cr = 0
        For Each rowModul As ПланыЦиклыRow In fRUP.PlanDS.ПланыЦиклы.Select("КодРодителя Is null And ТипОбъекта = 3")
            Cr += fRUP.ModulPlan.ZETBlockItog(rowModul.Код, 0, 0, False, False)
        Next
        CrAll += Cr
        Cr = 0
        For Each rowModul As ПланыЦиклыRow In fRUP.PlanDS.ПланыЦиклы.Select("КодРодителя Is null And ТипОбъекта = 6")
            Cr += fRUP.ModulPlan.ZETBlockItog(rowModul.Код, 0, 0, False, False)
        Next
        CrAll += Cr

        Dim strDekan As String = ""
        Dim strZamDekan As String = ""
        Dim odprDekan As String = ""
        Dim oprDekan As String = ""
        Dim strZavKaf As String = ""
        Dim strZamZavKaf As String = ""
        ' Scans the same non-approving officials for three roles by substring of the lowercased
        ' position. Unlike the searches above there is no Exit For, so when several officials
        ' match a role the last one in the array wins; ФИО and Звание of that official fill each
        ' pair of variables.
        For Each row As ДолжЛица_ПланыRow In fRUP.PlanDS.ДолжЛица_Планы.Select("Тип=0 and Утвердил=False")
            If InStrRev(LCase(GetStrValueIsDBNull(fRUP.PlanDS.ДолжностныеЛица.FindByКод(CInt(GetValueIsDBNull(row.Item("КодДолжЛица")))).Item("Должность"))), "руководитель", -1, CompareMethod.Binary) > 0 Then
                strDekan = GetStrValueIsDBNull(fRUP.PlanDS.ДолжностныеЛица.FindByКод(CInt(GetValueIsDBNull(row.Item("КодДолжЛица")))).Item("ФИО"))
                strZamDekan = GetStrValueIsDBNull(fRUP.PlanDS.ДолжностныеЛица.FindByКод(CInt(GetValueIsDBNull(row.Item("КодДолжЛица")))).Item("Звание"))
            End If
            ' This role needs both substrings 'нмс' and 'угн' in the lowercased position.
            If InStrRev(LCase(GetStrValueIsDBNull(fRUP.PlanDS.ДолжностныеЛица.FindByКод(CInt(GetValueIsDBNull(row.Item("КодДолжЛица")))).Item("Должность"))), "нмс", -1, CompareMethod.Binary) > 0 And InStrRev(LCase(GetStrValueIsDBNull(fRUP.PlanDS.ДолжностныеЛица.FindByКод(CInt(GetValueIsDBNull(row.Item("КодДолжЛица")))).Item("Должность"))), "угн", -1, CompareMethod.Binary) > 0 Then
                oprDekan = GetStrValueIsDBNull(fRUP.PlanDS.ДолжностныеЛица.FindByКод(CInt(GetValueIsDBNull(row.Item("КодДолжЛица")))).Item("ФИО"))
                odprDekan = GetStrValueIsDBNull(fRUP.PlanDS.ДолжностныеЛица.FindByКод(CInt(GetValueIsDBNull(row.Item("КодДолжЛица")))).Item("Звание"))
            End If
            If InStrRev(LCase(GetStrValueIsDBNull(fRUP.PlanDS.ДолжностныеЛица.FindByКод(CInt(GetValueIsDBNull(row.Item("КодДолжЛица")))).Item("Должность"))), "афедр", -1, CompareMethod.Binary) > 0 Then
                strZavKaf = GetStrValueIsDBNull(fRUP.PlanDS.ДолжностныеЛица.FindByКод(CInt(GetValueIsDBNull(row.Item("КодДолжЛица")))).Item("ФИО"))
                strZamZavKaf = GetStrValueIsDBNull(fRUP.PlanDS.ДолжностныеЛица.FindByКод(CInt(GetValueIsDBNull(row.Item("КодДолжЛица")))).Item("Звание"))
            End If
        Next
        Dim strCodeImenProgramm11 As String = ""
        Dim strCodeOOP As String = ""
        'Для вывода отрасли прализации
        For Each rowPS As ПланыПрофСтандартыRow In fRUP.PlanDS.ПланыПрофСтандарты.Select(fRUP.DefFilterOOPCode("КодООП", 0) & " and IsNull(КодПС, 0)>0", "КодГруппыПС ASC")
            ' Comma-separated list of 'НомерВГруппе name' for the program's linked standards in
            ' КодГруппыПС order, passed to clOOP as strCodeImenProgramm11.
            strCodeImenProgramm11 &= If(strCodeImenProgramm11 = "", "", ", ") & fRUP.PlanDS.псСтандарты.FindByКод(rowPS.КодПС).Item("НомерВГруппе") & " " & fRUP.ZamenaBigOnSmall(fRUP.PlanDS.псСтандарты.FindByКод(rowPS.КодПС).НаименованиеСтандарта)
        Next
        ' Total type-5 hours over the program's rows of object types 2, 3 and 6, counting only
        ' entries with positive Курс and Семестр; rows whose sum is not positive add nothing. The
        ' practice-oriented section of FillDataRep uses the same filter, so this total equals the
        ' sum of the hours listed there.
        Dim СуммаЧасовФормКонтроля As Decimal = 0
        For Each row As ПланыСтрокиRow In fRUP.PlanDS.ПланыСтроки.Select(fRUP.DefFilterOOPCode("КодООП", 0) & " and Дисциплина<>'' and (ТипОбъекта = 3 or ТипОбъекта = 2 or ТипОбъекта = 6)", "Порядок ASC")
            If GetValueIsDBNull(fRUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодТипаЧасов=5" & " and КодОбъекта=" & row.Код & " and Курс>0 and Семестр>0")) > 0 Then
                СуммаЧасовФормКонтроля += GetValueIsDBNull(fRUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодТипаЧасов=5" & " and КодОбъекта=" & row.Код & " and Курс>0 and Семестр>0"))
            End If
        Next
        '// Дорабатываем код обозначения программы
        Dim oRowOOP As ООПRow = fRUP.PlanDS.ООП.FindByКод(CInt(GetValueIsDBNull(fRUP.MyPlanRow.Item("КодООП"))))
        ' Program code prefix, only when ТипГОСа is below 4: the first two characters of Шифр,
        ' left-trimmed, plus '.00.00', so '09.03.01' gives '09.00.00'. Шифр must be at least two
        ' characters long here; otherwise strCodeOOP stays empty.
        If (oRowOOP IsNot Nothing AndAlso Not oRowOOP.IsШифрNull) And fRUP.MyPlanRow.ТипГОСа < 4 Then
            strCodeOOP = LTrim(oRowOOP.Шифр.Substring(0, 2)) & ".00.00"
        End If
        ' The full parameter object is built only when the ООП row exists and has a Шифр;
        ' otherwise a default clOOP is added, so ПараметрыОП always holds one item. A null
        ' ДатаГОСа is replaced by today's date.
        oTitle.ПараметрыОП.Add(If(oRowOOP IsNot Nothing AndAlso Not oRowOOP.IsШифрNull, New clOOP(oRowOOP.Шифр, GetStrValueIsDBNull(oRowOOP("Название")), GetStrValueIsDBNull(fRUP.MyPlanRow.Item("НомерФГОС")), CDate(If(IsDBNull(fRUP.MyPlanRow.Item("ДатаГОСа")), Now.Date, fRUP.MyPlanRow.Item("ДатаГОСа"))), Str, Str1, oTypeProg, oUrovEdu, CStr(CrAll), strDekan, strZamDekan, strCodeImenProgramm11, GetStrValueIsDBNull(fRUP.MyPlanRow.Item("Квалификация")), СуммаЧасовФормКонтроля.ToString, If(fRUP.MyPlanRow.IsГодНачалаПодготовкиNull, "", fRUP.MyPlanRow.ГодНачалаПодготовки.ToString), strCodeOOP, odprDekan, oprDekan, strZamZavKaf, strZavKaf), New clOOP()))
        ' Every non-approving official becomes a clSoglas with Date.MinValue and an empty last
        ' argument; the list is attached to the approval object below and is not used when no
        ' approver exists.
        Dim lstSoglas As New List(Of clSoglas)
        For Each rowDol_Planы As ДолжЛица_ПланыRow In fRUP.PlanDS.ДолжЛица_Планы.Select("Тип=0 and Утвердил=False")
            lstSoglas.Add(New clSoglas(GetStrValueIsDBNull(fRUP.PlanDS.ДолжностныеЛица.FindByКод(CInt(GetValueIsDBNull(rowDol_Planы.Item("КодДолжЛица")))).Item("ФИО")), GetStrValueIsDBNull(fRUP.PlanDS.ДолжностныеЛица.FindByКод(CInt(GetValueIsDBNull(rowDol_Planы.Item("КодДолжЛица")))).Item("Должность")), Date.MinValue, GetStrValueIsDBNull(fRUP.PlanDS.ДолжностныеЛица.FindByКод(CInt(GetValueIsDBNull(rowDol_Planы.Item("КодДолжЛица")))).Item("Звание")), ""))
        Next
        ' Only the first approving official is used (Exit For); with none, an empty clUtvergdenie
        ' is added so Утверждение never stays empty. A null Дата falls back to today and a null
        ' НомерПриказа to an empty string.
        If fRUP.PlanDS.ДолжЛица_Планы.Select("Тип=0 and Утвердил=True").Length > 0 Then
            Dim arrDolPlan() As DataRow = fRUP.PlanDS.ДолжЛица_Планы.Select("Тип=0 and Утвердил=True")
            For Each rowDol_Planы As ДолжЛица_ПланыRow In arrDolPlan
                oTitle.Утверждение.Add(New clUtvergdenie(GetStrValueIsDBNull(fRUP.PlanDS.ДолжностныеЛица.FindByКод(CInt(GetValueIsDBNull(rowDol_Planы.Item("КодДолжЛица")))).Item("ФИО")), GetStrValueIsDBNull(fRUP.PlanDS.ДолжностныеЛица.FindByКод(CInt(GetValueIsDBNull(rowDol_Planы.Item("КодДолжЛица")))).Item("Должность")), CDate(If(IsDBNull(rowDol_Planы.Item("Дата")), Now.Date, rowDol_Planы.Item("Дата"))), GetStrValueIsDBNull(fRUP.PlanDS.ДолжностныеЛица.FindByКод(CInt(GetValueIsDBNull(rowDol_Planы.Item("КодДолжЛица")))).Item("Звание")), CStr(If(Not IsDBNull(rowDol_Planы.Item("НомерПриказа")), rowDol_Planы.Item("НомерПриказа"), "")), lstSoglas))
                Exit For
            Next
        Else
            oTitle.Утверждение.Add(New clUtvergdenie())
        End If
        ' Council approval is always added; a null ДатаУтверСоветом becomes today's date.
        oTitle.Одобрение.Add(New clOdobrenie(GetStrValueIsDBNull(fRUP.MyPlanRow.Item("ПланОдобрен")), CDate(If(IsDBNull(fRUP.MyPlanRow.Item("ДатаУтверСоветом")), Now.Date, fRUP.MyPlanRow.Item("ДатаУтверСоветом"))), GetStrValueIsDBNull(fRUP.MyPlanRow.Item("НомПротокСовета"))))

        Dim oRowTypes() As ПланыВидыДеятельностиRow
        ' Activity types come from the active program (КодАктивногоООП), not КодООП, and only rows
        ' marked IsSelect; each adds one clTypeZad.
        oRowTypes = fRUP.PlanDS.ПланыВидыДеятельности.Select("КодООП=" & GetValueIsDBNull(fRUP.MyPlanRow.Item("КодАктивногоООП")) & " and IsSelect=true")
        For Each oRowType As ПланыВидыДеятельностиRow In oRowTypes
            oTitle.ТипыЗадач.Add(New clTypeZad(oRowType.ВидыДеятельностиRow.Наименование))
        Next
        ' The title object is added last, after all its sub-lists are filled.
        lstTitle.Add(oTitle)
    End Sub
    '//_______________________________________________________________________________________________________________//
    Public Sub FillDataRep()
        ' Fills competencies, indicators, standards, areas, discipline rows, tracks, employers,
        ' practice, attestation and the block summary. It only appends, so a second call
        ' duplicates every entry; it must run after construction and before RegisterData.
        Dim str As String = ""
        Dim str1 As String = ""
        ' Distinct IdGroupPS values seen so far in the areas-of-activity loop.
        Dim lstCompIndDisk As New List(Of Integer)
        '//__________________________Индикаторы и РПД по компетенциям____________________________//
        Dim oCmpt As clCmpt
        ' One clOblProfDeat per task/object row of the program with a nonzero standard group,
        ' ordered by group then activity type; a missing group row yields an empty group code and
        ' name.
        For Each rowIndCompetenc As plTasksAndObjForVDOblRow In fRUP.PlanDS.plTasksAndObjForVDObl.Select(fRUP.DefFilterOOPCode("IdOOP", 0) & " and IsNull(IdGroupPS,0)<>0", "IdGroupPS ASC, IdVD ASC")
            If Not lstCompIndDisk.Contains(rowIndCompetenc.IdGroupPS) Then
                lstCompIndDisk.Add(rowIndCompetenc.IdGroupPS)
            End If
            Dim New_oIndComp As New clOblProfDeat(If(rowIndCompetenc.псГруппыRow IsNot Nothing, rowIndCompetenc.псГруппыRow.Item("КодГруппы").ToString, ""), If(rowIndCompetenc.псГруппыRow IsNot Nothing, fRUP.ZamenaBigOnSmall(CStr(rowIndCompetenc.псГруппыRow.Item("Группа"))).ToString, ""), rowIndCompetenc.ВидыДеятельностиRow.Наименование & If(lstCompIndDisk.Count \ 2 = 0, " ", ""), GetStrValueIsDBNull(rowIndCompetenc.Item("Task")), GetStrValueIsDBNull(rowIndCompetenc.Item("Object")))
            lstObl.Add(New_oIndComp)
        Next
        oCmpt = Nothing
        ' First pass: top-level competencies that are not professional. A row is skipped when its
        ' Тип equals CmptType.type_Pk or its trimmed, upper-cased code starts with 'ПК' (InStr
        ' returns 1): 'ПК-3' is skipped, while 'ОПК-1' gives 2 and is kept. Skipped rows are
        ' handled by the second pass.
        For Each row As ПланыКомпетенцииRow In fRUP.PlanDS.ПланыКомпетенции.Select(fRUP.DefFilterOOPCode("КодООП", 0) & " and КодРодителя Is null", "Номер ASC")
            If Not GetValueIsDBNull(row.Item("Тип")) = CmptType.type_Pk AndAlso InStr(UCase(Trim(row.Item("ШифрКомпетенции"))), "ПК") <> 1 Then
                ' Per competency: str1 joins its indicator lines with ';' and a line break, and
                ' lstCode deduplicates discipline rows across all its indicators.
                str1 = ""
                Dim lstCode As New List(Of Integer)
                Dim lstIndic As New List(Of clIndicator)
                Dim lstDiscOOP As New List(Of clDiscOOP)
                Dim oIndicator As clIndicator

                ' Each child row is an indicator; it goes both into the flat lstInd and, as a
                ' clIndicator, into this competency.
                For Each row1 As ПланыКомпетенцииRow In fRUP.PlanDS.ПланыКомпетенции.Select("КодРодителя = " & row.Код, "Номер ASC")
                    Dim oIndComp As New clIndComp(GetStrValueIsDBNull(row1.Item("ШифрКомпетенции")), Trim(GetStrValueIsDBNull(row1.Item("Наименование"))), GetStrValueIsDBNull(row.Item("ШифрКомпетенции")), Trim(GetStrValueIsDBNull(row.Item("Наименование"))))
                    lstInd.Add(oIndComp)
                    str1 &= If(str1 = "", "", ";" & vbNewLine) & GetStrValueIsDBNull(row1.Item("ШифрКомпетенции")) & " " & Trim(GetStrValueIsDBNull(row1.Item("Наименование")))
                    Dim lstRabDisc As New List(Of clDiscOOP)
                    Dim oDisc As New clDiscOOP
                    ' Scans every plan row with a discipline name except object types 1 and 5,
                    ' without the program filter, and keeps those linked to this indicator.
                    ' lstRabDisc gets every match; lstDiscOOP gets a row only the first time its
                    ' Код is seen, so a discipline linked to two indicators appears once for the
                    ' competency.
                    For Each rowIndCompDiscOOP As ПланыСтрокиRow In fRUP.PlanDS.ПланыСтроки.Select("Дисциплина<>'' and ТипОбъекта <> 5 and ТипОбъекта <> 1", "Порядок ASC")
                        If fRUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & row1.Код & " and КодСтроки=" & rowIndCompDiscOOP.Код).Length <> 0 Then
                            oDisc = New clDiscOOP()
                            RowDiscOOP(oDisc, rowIndCompDiscOOP)
                            lstRabDisc.Add(oDisc)
                            If Not lstCode.Contains(rowIndCompDiscOOP.Код) Then
                                lstCode.Add(rowIndCompDiscOOP.Код)
                                lstDiscOOP.Add(oDisc)
                            End If
                        End If
                    Next
                    'На всякий случает
                    If lstDiscOOP.Count = 0 And fRUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & row.Код).Length <> 0 Then
                        ' Fallback when no discipline was found through indicators: rows linked
                        ' directly to the parent competency. It sits inside the indicator loop, so
                        ' it is retried after each indicator until lstDiscOOP is non-empty; a
                        ' competency without indicators never reaches it.
                        For Each rowIndCompDiscOOP As ПланыСтрокиRow In fRUP.PlanDS.ПланыСтроки.Select("Дисциплина<>'' and ТипОбъекта <> 5 and ТипОбъекта <> 1", "Порядок ASC")
                            If fRUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & row.Код & " and КодСтроки=" & rowIndCompDiscOOP.Код).Length <> 0 Then
                                oDisc = New clDiscOOP()
                                RowDiscOOP(oDisc, rowIndCompDiscOOP)
                                lstDiscOOP.Add(oDisc)
                            End If
                        Next
                    End If
                    ' The indicator keeps its own discipline list lstRabDisc, which can repeat
                    ' rows also present in the competency list.
                    oIndicator = New clIndicator(GetStrValueIsDBNull(row1.Item("ШифрКомпетенции")), Trim(GetStrValueIsDBNull(row1.Item("Наименование"))), lstRabDisc, 0, "", "", "", "", "")
                    lstIndic.Add(oIndicator)
                Next
                Dim Code As String = If(row.ВидыДеятельностиRow IsNot Nothing, row.ВидыДеятельностиRow.Наименование, "")
                ' Non-professional competencies get empty strings for the three standard-related
                ' fields that the second pass fills; the activity-type name is empty when no
                ' ВидыДеятельности row is linked.
                oCmpt = New clCmpt(GetStrValueIsDBNull(row.Item("ШифрКомпетенции")), Trim(GetStrValueIsDBNull(row.Item("Наименование"))), lstIndic, lstDiscOOP, GetValueIsDBNull(row.Item("Тип")), GetStrValueIsDBNull(row.Item("Категория")), str1, "", "", "", Code)
                lstCmpt.Add(oCmpt)
            End If
        Next
        '//__________________________Профстандарты____________________________//
        Dim Name As String
        Dim oPrStd As clPrStd
        Dim Name1 As String
        ' One clPrStd per linked standard of the program in КодГруппыПС order. A generalized
        ' function is listed only if some link row references it by КодОТФ, and a function only if
        ' referenced by КодТФ; these checks span all competencies. Str collects
        ' generalized-function lines and Name function lines, each joined by line breaks.
        For Each rowPSRow As ПланыПрофСтандартыRow In fRUP.PlanDS.ПланыПрофСтандарты.Select(fRUP.DefFilterOOPCode("КодООП", 0) & " and IsNull(КодПС, 0)>0", "КодГруппыПС ASC")
            If rowPSRow.псСтандартыRow IsNot Nothing Then
                Dim PSRow As псСтандартыRow = rowPSRow.псСтандартыRow
                Dim PSGroupRow As псГруппыRow = PSRow.псГруппыRow
                ' Str is this method's local str, since identifiers ignore case; it is reset for
                ' each standard.
                Str = ""
                Name = ""
                oPrStd = New clPrStd(PSRow.НомерВГруппе.ToString(), fRUP.ZamenaBigOnSmall(GetStrValueIsDBNull(PSRow("НаименованиеСтандарта"))), fRUP.ZamenaBigOnSmall(PSGroupRow.Группа), PSGroupRow.КодГруппы, PSRow.ПриказДата, PSRow.ПриказНомер, "", "", Nothing)
                For Each rowOBF As псОбобщенныеФункцииRow In fRUP.PlanDS.псОбобщенныеФункции.Select("КодСтандарта=" & PSRow.Код)
                    If fRUP.PlanDS.ПланыКомпетенцииПрофСтандарты.Select("КодОТФ=" & rowOBF.Код).Length <> 0 Then
                        Str &= If(Str = "", "", vbNewLine) & rowOBF.Шифр.ToString() & " " & GetStrValueIsDBNull(rowOBF("ОбобщеннаяФункция"))
                        Dim oOtf As New clOTF(rowOBF.Шифр.ToString(), GetStrValueIsDBNull(rowOBF("ОбобщеннаяФункция")), PSRow.НомерВГруппе.ToString(), fRUP.ZamenaBigOnSmall(GetStrValueIsDBNull(PSRow("НаименованиеСтандарта"))), Nothing)
                        For Each rowTF As псФункцииRow In fRUP.PlanDS.псФункции.Select("КодОбщФункции=" & rowOBF.Код)
                            If fRUP.PlanDS.ПланыКомпетенцииПрофСтандарты.Select("КодТФ=" & rowTF.Код).Length <> 0 Then
                                Dim otf As New clTF(rowTF.Шифр.ToString(), GetStrValueIsDBNull(rowTF("Функция")), rowOBF.Код, GetStrValueIsDBNull(rowTF("Функция")))
                                Name &= If(Name = "", "", vbNewLine) & rowTF.Шифр.ToString() & " " & GetStrValueIsDBNull(rowTF("Функция"))
                                oOtf.ДочерниеЭлементы.Add(otf)
                            End If
                        Next
                        oPrStd.ОТФ.Add(oOtf)
                    End If
                Next
                oPrStd.СписокОТФ = Str
                oPrStd.СписокТФ = Name
                lstPS.Add(oPrStd)
            End If
        Next

        '//__________________________Объемы преоподавания__________________________//
        Dim oDiscPlan As clDiscOOP
        'Если Шифр строки ОП не пустой то выводим строку
        oDiscPlan = Nothing
        ' Discipline rows of the program only (DefFilterOOPCode), excluding object types 1 and 5,
        ' in Порядок order; each gets its competencies through RowDiscOOPFull.
        For Each row As ПланыСтрокиRow In fRUP.PlanDS.ПланыСтроки.Select(fRUP.DefFilterOOPCode("КодООП", 0) & " and Дисциплина<>'' and ТипОбъекта <> 5 and ТипОбъекта <> 1", "Порядок ASC")
            oDiscPlan = New clDiscOOPFull()
            RowDiscOOPFull(oDiscPlan, row)
            lstDiscOOP.Add(oDiscPlan)
        Next
        '//_________________________________________________________________//

        ''========= Треки =================
        If fRUP.IsCALVOVIO Then
            ' StrTrack is a comma-separated list of program codes for the IN filter: the КодООП of
            ' every live ПланыПрофили row under asAspFGT2022, otherwise just the plan's КодООП.
            ' Deleted rows are skipped because reading their current values throws, and detached
            ' rows are skipped as well.
            Dim oTrack As New clTrack
            Dim StrTrack As String = ""
            If fRUP.asAspFGT2022 Then
                For Each _row As ПланыПрофилиRow In fRUP.PlanDS.ПланыПрофили
                    If _row.RowState <> DataRowState.Deleted AndAlso _row.RowState <> DataRowState.Detached Then
                        StrTrack &= (If(StrTrack = "", "", ", ") & _row.КодООП)
                    End If
                Next
            Else
                StrTrack = GetValueIsDBNull(fRUP.MyPlanRow.Item("КодООП"))
            End If
            For Each rowDisc As ТрекиRow In fRUP.PlanDS.Треки.Select("КодООП IN (" & StrTrack & ")")
                ' A track is reported only if at least one plan row is linked to it; missing
                ' department or official rows give empty strings, except the supervisor name,
                ' which becomes a single space.
                If fRUP.PlanDS.ПланыСтроки_Треки.Select("КодТрека=" & rowDisc.Код).Length <> 0 Then
                    oTrack = New clTrack
                    oTrack.Наименование = GetStrValueIsDBNull(rowDisc.Item("Наименование"))
                    oTrack.КодКафедры = If(rowDisc.КафедрыRow IsNot Nothing, GetStrValueIsDBNull(rowDisc.КафедрыRow.Item("Номер")), "")
                    oTrack.НаименованиеКафедры = If(rowDisc.КафедрыRow IsNot Nothing, GetStrValueIsDBNull(rowDisc.КафедрыRow.Item("Название")), "")
                    oTrack.ФИОРуковод = If(rowDisc.ДолжностныеЛицаRow IsNot Nothing, GetStrValueIsDBNull(rowDisc.ДолжностныеЛицаRow.Item("ФИО")), " ")
                    oTrack.КонтактРуковод = If(rowDisc.ДолжностныеЛицаRow IsNot Nothing, GetStrValueIsDBNull(rowDisc.ДолжностныеЛицаRow.Item("EMail")), "")
                    oTrack.СферыДеятел = GetStrValueIsDBNull(rowDisc.Item("СферыДеятельности"))
                    oTrack.Должности = GetStrValueIsDBNull(rowDisc.Item("Должности"))
                    oTrack.ТемаНаучИсслед = GetStrValueIsDBNull(rowDisc.Item("НИР"))
                    oTrack.ЗнанУменНавыки = GetStrValueIsDBNull(rowDisc.Item("Знания"))
                    oTrack.ДолжнФункции = GetStrValueIsDBNull(rowDisc.Item("Функции"))
                    oTrack.КарьерВозмож = GetStrValueIsDBNull(rowDisc.Item("Карьера"))
                    oTrack.Зарплата = GetStrValueIsDBNull(rowDisc.Item("Зарплата"))
                    oTrack.МаксимумСлушателей = GetStrValueIsDBNull(rowDisc.Item("МаксСтудентов"))
                    Dim intFacCode As Integer = 0
                    ' The institute is the faculty abbreviation reached through the track's
                    ' department; with no department the code is 0, and the field is empty when no
                    ' faculty has that code.
                    intFacCode = If(rowDisc.КафедрыRow IsNot Nothing, GetValueIsDBNull(rowDisc.КафедрыRow.Item("Код_Факультета")), 0)
                    Dim rowFac As ФакультетыRow = fRUP.PlanDS.Факультеты.FindByКод(intFacCode)
                    oTrack.Институт = If(rowFac IsNot Nothing, GetStrValueIsDBNull(rowFac.Item("Сокращение")), "")
                    ' Every plan row linked to this track, not only the program's rows, is built
                    ' as a full discipline row.
                    For Each rowDiscEdu As ПланыСтрокиRow In fRUP.PlanDS.ПланыСтроки.Select("Дисциплина<>'' and ТипОбъекта <> 5 and ТипОбъекта <> 1", "Порядок ASC")
                        If fRUP.PlanDS.ПланыСтроки_Треки.Select("КодТрека=" & rowDisc.Код & " and КодСтроки=" & rowDiscEdu.Код).Length <> 0 Then
                            oDiscPlan = New clDiscOOPFull
                            RowDiscOOPFull(oDiscPlan, rowDiscEdu)
                            oTrack.Дисциплины.Add(oDiscPlan)
                        End If
                    Next
                    lstTrack.Add(oTrack)
                End If
            Next
        End If
        ' Second pass, for professional competencies: the existence test counts rows at any level,
        ' while the loop takes only top-level ones. The match is Тип = type_Pk or a code starting
        ' with 'ПК', which is what the first pass skips apart from its trimming and upper-casing.
        If fRUP.PlanDS.ПланыКомпетенции.Select(fRUP.DefFilterOOPCode("КодООП", 0) & " and (Тип = " & CmptType.type_Pk & " or ШифрКомпетенции Like 'ПК%')").Length > 0 Then
            Dim arrKompetencii() As ПланыКомпетенцииRow = fRUP.PlanDS.ПланыКомпетенции.Select(fRUP.DefFilterOOPCode("КодООП", 0) & " and КодРодителя Is null and (Тип = " & CmptType.type_Pk & " or ШифрКомпетенции Like 'ПК%')", "Номер ASC")
            For Each rowПланыКомпетенции As ПланыКомпетенцииRow In arrKompetencii
                str1 = ""
                Dim lstCode As New List(Of Integer)
                Dim lstIndic As New List(Of clIndicator)
                Dim lstDiscOOP As New List(Of clDiscOOP)

                ' A zero Тип is written back into the dataset row as type_Pk, so the clCmpt built
                ' below and any later reader of the plan see the professional type.
                If GetValueIsDBNull(rowПланыКомпетенции.Item("Тип")) = 0 Then rowПланыКомпетенции.Тип = CmptType.type_Pk

                For Each row1 As ПланыКомпетенцииRow In fRUP.PlanDS.ПланыКомпетенции.Select("КодРодителя = " & rowПланыКомпетенции.Код, "Номер ASC")
                    Dim oIndComp1 As New clIndComp(GetStrValueIsDBNull(row1.Item("ШифрКомпетенции")), Trim(GetStrValueIsDBNull(row1.Item("Наименование"))), GetStrValueIsDBNull(rowПланыКомпетенции.Item("ШифрКомпетенции")), Trim(GetStrValueIsDBNull(rowПланыКомпетенции.Item("Наименование"))))
                    lstInd.Add(oIndComp1)
                    ' Here an indicator's code and name are separated by a line break and
                    ' indicators by a line break too, unlike the ';' join of the first pass.
                    str1 &= If(str1 = "", "", vbNewLine) & GetStrValueIsDBNull(row1.Item("ШифрКомпетенции")) & vbNewLine & Trim(GetStrValueIsDBNull(row1.Item("Наименование")))
                    Dim lstRabDisc As New List(Of clDiscOOP)
                    Dim oDisc As New clDiscOOP
                    For Each rowIndCompDiscOOP As ПланыСтрокиRow In fRUP.PlanDS.ПланыСтроки.Select("Дисциплина<>'' and ТипОбъекта <> 5 and ТипОбъекта <> 1", "Порядок ASC")
                        ' Unlike the first pass, the link lookup is also restricted by
                        ' DefFilterOOPCode on КодПрофиля.
                        If fRUP.PlanDS.ПланыКомпетенцииДисциплины.Select(fRUP.DefFilterOOPCode("КодПрофиля", 0) & " and КодКомпетенции=" & row1.Код & " and КодСтроки=" & rowIndCompDiscOOP.Код).Length <> 0 Then
                            oDisc = New clDiscOOP()
                            RowDiscOOP(oDisc, rowIndCompDiscOOP)
                            lstRabDisc.Add(oDisc)
                            If Not lstCode.Contains(rowIndCompDiscOOP.Код) Then
                                lstCode.Add(rowIndCompDiscOOP.Код)
                                lstDiscOOP.Add(oDisc)
                            End If
                        End If
                    Next
                    'На всякий случает
                    If lstDiscOOP.Count = 0 And fRUP.PlanDS.ПланыКомпетенцииДисциплины.Select(fRUP.DefFilterOOPCode("КодПрофиля", 0) & " and КодКомпетенции=" & rowПланыКомпетенции.Код).Length <> 0 Then
                        ' The same direct-link fallback as in the first pass, with the КодПрофиля
                        ' filter added.
                        For Each rowIndCompDiscOOP As ПланыСтрокиRow In fRUP.PlanDS.ПланыСтроки.Select("Дисциплина<>'' and ТипОбъекта <> 5 and ТипОбъекта <> 1", "Порядок ASC")
                            If fRUP.PlanDS.ПланыКомпетенцииДисциплины.Select(fRUP.DefFilterOOPCode("КодПрофиля", 0) & " and КодКомпетенции=" & rowПланыКомпетенции.Код & " and КодСтроки=" & rowIndCompDiscOOP.Код).Length <> 0 Then
                                oDisc = New clDiscOOP()
                                RowDiscOOP(oDisc, rowIndCompDiscOOP)
                                lstDiscOOP.Add(oDisc)
                            End If
                        Next
                    End If
                    Dim oIndicator1 As clIndicator = New clIndicator(GetStrValueIsDBNull(row1.Item("ШифрКомпетенции")), Trim(GetStrValueIsDBNull(row1.Item("Наименование"))), lstRabDisc, 0, "", "", "", "", "")
                    lstIndic.Add(oIndicator1)
                Next
                ' ListTFFull holds standard codes already written to Name1, ListOTF generalized
                ' functions already listed, and ListTF function codes reached only through a
                ' generalized function.
                Dim ListOTF As New List(Of Integer)
                Dim ListTF As New List(Of Integer)
                Dim ListTFFull As New List(Of Integer)
                Dim strObsch As String = ""
                Dim strTFReport As String = ""
                Name1 = ""
                ' Walks each standard link of the competency that names a standard, generalized
                ' function or function. Name1 gets each distinct standard once; each distinct
                ' generalized function goes into both strObsch and strTFReport; a directly linked
                ' function adds its line to strObsch only, once per link row.
                For Each rowPlanCompPS As ПланыКомпетенцииПрофСтандартыRow In fRUP.PlanDS.ПланыКомпетенцииПрофСтандарты.Select("(isNull(КодПС,0)>0 or isNull(КодОТФ,0)>0 or isNull(КодТФ,0)>0) and КодКомпетенции=" & rowПланыКомпетенции.Код)
                    Dim PSRow As псСтандартыRow = rowPlanCompPS.псСтандартыRow
                    Dim OTFRow As псОбобщенныеФункцииRow = rowPlanCompPS.псОбобщенныеФункцииRow
                    Dim TFRow As псФункцииRow = rowPlanCompPS.псФункцииRow
                    'ПС
                    If PSRow IsNot Nothing AndAlso Not ListTFFull.Contains(PSRow.Код) Then
                        Name1 &= If(Name1 = "", "", vbNewLine) & PSRow.НомерВГруппе & " " & fRUP.ZamenaBigOnSmall(GetStrValueIsDBNull(PSRow.Item("НаименованиеСтандарта")))
                        ListTFFull.Add(PSRow.Код)
                    End If
                    'ОТФ
                    If OTFRow IsNot Nothing Then
                        'Для отчета - Обобщенные трудовые функции соответствующие профессиональным стандартам
                        If Not ListOTF.Contains(OTFRow.Код) Then
                            strObsch &= If(strObsch = "", "", vbNewLine) & GetStrValueIsDBNull(OTFRow.Item("Шифр")) & " " & fRUP.ZamenaBigOnSmall(GetStrValueIsDBNull(OTFRow.Item("ОбобщеннаяФункция")))
                            strTFReport &= If(strTFReport = "", "", vbNewLine) & GetStrValueIsDBNull(OTFRow.Item("Шифр")) & " " & fRUP.ZamenaBigOnSmall(GetStrValueIsDBNull(OTFRow.Item("ОбобщеннаяФункция")))
                            ListOTF.Add(OTFRow.Код)
                        End If
                        If TFRow IsNot Nothing Then
                            'Если есть Профстандарт и ОТФ и ТФ
                            strObsch &= If(strObsch = "", "", vbNewLine) & GetStrValueIsDBNull(TFRow.Item("Шифр")) & " " & fRUP.ZamenaBigOnSmall(GetStrValueIsDBNull(TFRow.Item("Функция")))
                        Else
                            'Если есть Профстандарт и ОТФ и Нет ТФ
                            'Находим привязанные ТФ к ОТФ
                            Dim strArrTF As String = ""
                            ' When a link names a generalized function but no function, that
                            ' function's child codes are gathered, then each of them linked to
                            ' this competency's indicators is added once to ListTF for
                            ' strTFReport.
                            For Each rowTF As псФункцииRow In fRUP.PlanDS.псФункции.Select("КодОбщФункции=" & OTFRow.Код)
                                strArrTF &= If(strArrTF = "", "", ", ") & rowTF.Код.ToString
                            Next
                            If strArrTF <> "" Then
                                'Получаем строки компетенций по ОП
                                For Each rowПланыКомпетенции1 As ПланыКомпетенцииRow In fRUP.PlanDS.ПланыКомпетенции.Select("КодРодителя = " & rowПланыКомпетенции.Код, "Номер ASC")
                                    'Получаем привязки компетенций к ТФ
                                    For Each rowПланыКомпетенцииПрофСтандарты As ПланыКомпетенцииПрофСтандартыRow In fRUP.PlanDS.ПланыКомпетенцииПрофСтандарты.Select("isNull(КодТФ,0) in (" & strArrTF & ") and КодКомпетенции=" & rowПланыКомпетенции1.Код)
                                        If Not ListTF.Contains(rowПланыКомпетенцииПрофСтандарты.КодТФ) Then
                                            ListTF.Add(rowПланыКомпетенцииПрофСтандарты.КодТФ)
                                        End If
                                    Next
                                Next
                            End If
                        End If

                    End If
                Next
                ' With no standard at all, the fixed text replaces strObsch, discarding any
                ' generalized-function lines gathered, and Name1 becomes '-'.
                If Name1 = "" Then
                    strObsch = "Определена на основе анализа требований к профессиональным компетенциям, предъявляемых к выпускникам на рынке труда, обобщения отечественного и зарубежного опыта, проведения консультаций с ведущими работодателями, объединениями работодателей отрасли, в которой востребованы выпускники, иных источников"
                    Name1 = "-"
                End If
                ' Sorting by code puts function lines in code order, not plan order: codes 17 and
                ' 4 are appended as 4, then 17, after the generalized-function lines already in
                ' strTFReport.
                ListTF.Sort()
                For Each intTF As Integer In ListTF
                    Dim rowTF As псФункцииRow = fRUP.PlanDS.псФункции.FindByКод(intTF)
                    strTFReport &= If(strTFReport = "", "", vbNewLine) & GetStrValueIsDBNull(rowTF.Item("Шифр")) & " " & fRUP.ZamenaBigOnSmall(GetStrValueIsDBNull(rowTF.Item("Функция")))
                Next
                ' strTFReport gets the fixed text only when it is still empty, that is, when no
                ' generalized function and no indirectly reached function was found.
                If strTFReport = "" Then strTFReport = "Определена на основе анализа требований к профессиональным компетенциям, предъявляемых к выпускникам на рынке труда, обобщения отечественного и зарубежного опыта, проведения консультаций с ведущими работодателями, объединениями работодателей отрасли, в которой востребованы выпускники, иных источников"
                Dim Code1 As String = If(rowПланыКомпетенции.ВидыДеятельностиRow IsNot Nothing, rowПланыКомпетенции.ВидыДеятельностиRow.Наименование, "")
                oCmpt = New clCmpt(GetStrValueIsDBNull(rowПланыКомпетенции.Item("ШифрКомпетенции")), Trim(GetStrValueIsDBNull(rowПланыКомпетенции.Item("Наименование"))), lstIndic, lstDiscOOP, GetValueIsDBNull(rowПланыКомпетенции.Item("Тип")), GetStrValueIsDBNull(rowПланыКомпетенции.Item("Категория")), str1, Name1, strObsch, strTFReport, Code1)
                lstCmpt.Add(oCmpt)
            Next
        End If

        '//__________________________Планирующие работодатели____________________________//
        Dim oRabota As clRabotodate = Nothing
        ' One clRabotodate per external official linked to the plan by IdPlan, with company, name
        ' and post read from ExternalOfficials.
        For Each rowSt As PlanyExternalOfficialsRow In fRUP.PlanDS.PlanyExternalOfficials.Select("IdPlan=" & fRUP.MyPlanRow.Код)
            oRabota = New clRabotodate(GetStrValueIsDBNull(fRUP.PlanDS.ExternalOfficials.FindById(rowSt.IdExtOfficials).Item("Company")), GetStrValueIsDBNull(fRUP.PlanDS.ExternalOfficials.FindById(rowSt.IdExtOfficials).Item("Name")), GetStrValueIsDBNull(fRUP.PlanDS.ExternalOfficials.FindById(rowSt.IdExtOfficials).Item("Post")))
            lstRabot.Add(oRabota)
        Next
        '//_________________________________________________________________//

        '//__________________________Плпактико-ориентированная подготовка____________________________//
        Dim oDisciplinaL As clDisc = Nothing
        Dim oPPB As New clPracPodg
        Dim intCoutnsPract As Integer = 0
        ' Rows of object types 2, 3 and 6 whose type-5 hours in positive course and semester sum
        ' above zero are listed in Порядок order; intCoutnsPract numbers them 1, 2, 3 and is
        ' passed as the last argument. lstPP always receives exactly one clPracPodg, empty when no
        ' row qualifies.
        For Each rowDisc As ПланыСтрокиRow In fRUP.PlanDS.ПланыСтроки.Select(fRUP.DefFilterOOPCode("КодООП", 0) & " and Дисциплина<>'' and (ТипОбъекта = 3 or ТипОбъекта = 2 or ТипОбъекта = 6)", "Порядок ASC")
            If GetValueIsDBNull(fRUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодТипаЧасов=5" & " and КодОбъекта=" & rowDisc.Код & " and Курс>0 and Семестр>0")) > 0 Then
                intCoutnsPract += 1
                oDisciplinaL = New clDisc(GetStrValueIsDBNull(rowDisc.Item("ДисциплинаКод")), GetStrValueIsDBNull(rowDisc.Item("Дисциплина")), GetValueIsDBNull(rowDisc.Item("ЗЕТфакт")).ToString, GetValueIsDBNull(rowDisc.Item("ЧасовПоПлану")).ToString, GetValueIsDBNull(fRUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодТипаЧасов=5" & " and КодОбъекта=" & rowDisc.Код & " and Курс>0 and Семестр>0")).ToString, If(rowDisc.КафедрыRow IsNot Nothing, GetValueIsDBNull(rowDisc.КафедрыRow.Item("Номер")), ""), If(rowDisc.КафедрыRow IsNot Nothing, GetStrValueIsDBNull(rowDisc.КафедрыRow.Item("Название")), ""), intCoutnsPract.ToString)
                oPPB.Дисциплина.Add(oDisciplinaL)
            End If
        Next
        lstPP.Add(oPPB)

        '//___________________ГИА__________________//
        Dim PracGIA As String = ""
        Dim oGIA As clGIA
        Dim PracPost As Boolean = False
        Dim PraktGIA As Boolean = False
        Dim DisciplinaGISGOS As String = ""
        Str = ""
        Dim DisciplinaGIAGOS As String = ""
        Dim PracGOS As String = ""
        Dim CompListGOS As String = ""
        oGIA = Nothing
        ' Each CompGIAStroka call receives one of these lists; none of them is read again in this
        ' method.
        Dim lstIndicGOSGIA As New List(Of String)
        Dim lstIndicGisGIA1 As New List(Of String)
        Dim lstIndicTaskGIA1 As New List(Of String)
        'ГИА
        For Each row As ПланыСтрокиRow In fRUP.PlanDS.ПланыСтроки.Select(fRUP.DefFilterOOPCode("КодООП", 0) & " and Дисциплина<>'' and СчитатьВПлане=true and ТипОбъекта = 6", "Порядок ASC")
            ' Rows of object type 6 counted in the plan, in Порядок order; every name is
            ' lowercased in Str.
            Str &= If(Str = "", "", ", ") & LCase(row.Дисциплина)
            PracGIA &= If(PracGIA = "", "", ", ") & fRUP.CompGIAStroka(row.Код, lstIndicGOSGIA)
            ' A row joins the state-exam group when ВидПрактики is 16 or its lowercased name
            ' contains both 'гос' and 'экз'; both substring tests run regardless of the first. In
            ' each group the first name keeps its case and later ones are lowercased, so 'Aaa'
            ' then 'Bbb' give 'Aaa, bbb'.
            If GetValueIsDBNull(row.Item("ВидПрактики")) = 16 Or (InStrRev(LCase(row.Дисциплина), "гос", -1, CompareMethod.Binary) > 0 And InStrRev(LCase(row.Дисциплина), "экз", -1, CompareMethod.Binary) > 0) Then
                DisciplinaGIAGOS &= If(DisciplinaGIAGOS <> "", ", " & LCase(row.Дисциплина), row.Дисциплина & "")
                CompListGOS &= If(CompListGOS = "", "", ", ") & fRUP.CompGIAStroka(row.Код, lstIndicTaskGIA1)
                PraktGIA = True
            Else
                DisciplinaGISGOS &= If(DisciplinaGISGOS <> "", ", " & LCase(row.Дисциплина), row.Дисциплина & "")
                PracGOS &= If(PracGOS = "", "", ", ") & fRUP.CompGIAStroka(row.Код, lstIndicGisGIA1)
                PracPost = True
            End If
        Next
        ' lstGIA always gets one object, with empty strings and False flags when no row qualifies.
        oGIA = New clGIA(Str, DisciplinaGISGOS, DisciplinaGIAGOS, PracGIA, PracGOS, CompListGOS, PracPost, PraktGIA)
        lstGIA.Add(oGIA)
        '//_________________________________________________________________//
        '//_________________________________Свод по ОПОП________________________________//
        Dim oSvOOP As New clSvodOOP
        ' These counters serve all three blocks and are reset before each. Every module's value is
        ' truncated by Int before summing, so modules of 3.5 and 2.5 credits give 3 + 2 = 5, not
        ' 6.
        Dim ZEBlok1 As Integer = 0
        Dim ZEBlok1Min As Integer = 0
        Dim ZEBlok1Max As Integer = 0

        'Теоретико практические занятия
        '==========================================================
        '//______________________________________________________________________________________//
        For Each rowModul As ПланыЦиклыRow In fRUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & fRUP.MyPlanRow.Код & " and ТипОбъекта=2 and ТипБлока=1 and Факультативы=false")
            ' Block 1 takes this plan's cycles of object type 2 with ТипБлока=1 and Факультативы
            ' false; ЗЕТмин and ЗЕТмакс are summed alongside.
            ZEBlok1 += Int(fRUP.ModulPlan.ZETBlockItog(rowModul.Item("Код"), 0, 0, False, False))
            ZEBlok1Min += Int(GetValueIsDBNull(rowModul.Item("ЗЕТмин")))
            ZEBlok1Max += Int(GetValueIsDBNull(rowModul.Item("ЗЕТмакс")))
        Next
        ' The maximum is shown for blocks 1 and 2 whenever TypeViewSvod is not 1; block 3 uses
        ' FlagVisibleMaxGIA instead.
        oSvOOP.ЕстьМаксБ1 = GetValueIsDBNull(fRUP.PlanParamRow.Item("TypeViewSvod")) <> 1
        oSvOOP.ЗЕБ1 = ZEBlok1.ToString()
        oSvOOP.МаксЗЕБ1 = ZEBlok1Max.ToString()
        oSvOOP.МинЗЕБ1 = ZEBlok1Min.ToString()

        'Блок 2 - Практики, ГИА, научно-исследовательская работа
        '==========================================================
        ZEBlok1 = 0
        ZEBlok1Min = 0
        ZEBlok1Max = 0
        '//______________________________________________________________________________________//
        For Each rowModul As ПланыЦиклыRow In fRUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & fRUP.MyPlanRow.Код & " and ТипОбъекта=3 and ТипБлока=1")
            ' Block 2 takes object type 3 with no Факультативы filter.
            ZEBlok1 += Int(fRUP.ModulPlan.ZETBlockItog(rowModul.Item("Код"), 0, 0, False, False))
            ZEBlok1Min += Int(GetValueIsDBNull(rowModul.Item("ЗЕТмин")))
            ZEBlok1Max += Int(GetValueIsDBNull(rowModul.Item("ЗЕТмакс")))
        Next
        oSvOOP.ЗЕБ2 = ZEBlok1.ToString()
        oSvOOP.ЕстьМаксБ2 = GetValueIsDBNull(fRUP.PlanParamRow.Item("TypeViewSvod")) <> 1
        oSvOOP.МаксЗЕБ2 = ZEBlok1Max.ToString()
        oSvOOP.МинЗЕБ2 = ZEBlok1Min.ToString()

        'Блок 3 - ГИА
        '==========================================================
        ZEBlok1 = 0
        ZEBlok1Min = 0
        ZEBlok1Max = 0
        '//______________________________________________________________________________________//
        For Each rowModul As ПланыЦиклыRow In fRUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & fRUP.MyPlanRow.Код & " and ТипОбъекта=6 and ТипБлока=1")
            ' Block 3 takes object type 6.
            ZEBlok1 += Int(fRUP.ModulPlan.ZETBlockItog(rowModul.Item("Код"), 0, 0, False, False))
            ZEBlok1Min += Int(GetValueIsDBNull(rowModul.Item("ЗЕТмин")))
            ZEBlok1Max += Int(GetValueIsDBNull(rowModul.Item("ЗЕТмакс")))
        Next
        oSvOOP.ЕстьМаксБ3 = GetValueIsDBNull(fRUP.PlanParamRow.FlagVisibleMaxGIA)
        oSvOOP.ЗЕБ3 = ZEBlok1.ToString()
        oSvOOP.МаксЗЕБ3 = ZEBlok1Max.ToString()
        oSvOOP.МинЗЕБ3 = ZEBlok1Min.ToString()
        ' lstSvodOOP receives one summary per call.
        lstSvodOOP.Add(oSvOOP)
    End Sub
    ''' <summary>
    ''' Copies one plan row into oDiscOOP: index, name, credits, hours, object type, semester list,
    ''' control-form list and a track flag. Used for the per-indicator and per-competency lists,
    ''' whose objects carry no competencies.
    ''' </summary>
    Public Sub RowDiscOOP(ByRef oDiscOOP As clDiscOOP, ByVal disc As ПланыСтрокиRow)
        Dim str As String = ""
        Dim oCmpt As New clCmpt()
        oDiscOOP.ИндексвПлане = disc.ДисциплинаКод
        oDiscOOP.Наименование = disc.Дисциплина
        oDiscOOP.ВсегоЗЕ = GetValueIsDBNull(disc.Item("ЗЕТфакт")).ToString
        oDiscOOP.ВсегоЧасов = GetValueIsDBNull(disc.Item("ЧасовПоПлану")).ToString
        oDiscOOP.ТипСтроки = disc.ТипОбъекта
        'Подсчет семестров
        str = ""
        ' Semesters are numbered across courses: for course 1..CountC and term 1..CountI a term is
        ' listed when it has positive type-1 hours with КодВидаРаботы 1000, numbered (course − 1)
        ' × CountI + term. With CountI = 2, course 3 term 1 gives 5.
        For intKurs As Integer = 1 To fRUP.CountC
            For intSem As Integer = 1 To fRUP.CountI
                If fRUP.PlanDS.ПланыНовыеЧасы.Select("КодТипаЧасов=1 and КодОбъекта=" & disc.Код & " and IsNull(Количество,0)>0 and КодВидаРаботы=1000 and Курс=" & intKurs.ToString & " and Семестр=" & intSem.ToString).Length > 0 Then
                    str &= If(str = "", "", ", ") & (intKurs - 1) * fRUP.CountI + intSem
                End If
            Next
        Next
        oDiscOOP.СписокСеместров = str
        str = ""
        ' Control forms are type-1 hour entries with КодВидаРаботы from 1 to 48 and a positive
        ' course, in course then semester order; each entry adds its work kind's name, so a form
        ' used in two semesters appears twice.
        Dim row_NewCh() As ПланыНовыеЧасыRow = fRUP.PlanDS.ПланыНовыеЧасы.Select("КодТипаЧасов=1 And КодОбъекта=" & disc.Код & " And IsNull(Количество, 0) > 0 And КодВидаРаботы > 0 And КодВидаРаботы < 49 and IsNull(Курс,0)>0", "Курс ASC, Семестр ASC")
        For Each rowPlan_NewCh As ПланыНовыеЧасыRow In row_NewCh
            str &= If(str = "", "", "," & vbNewLine) & GetStrValueIsDBNull(fRUP.PlanDS.СправочникВидыРабот.FindByКод(rowPlan_NewCh.КодВидаРаботы).Item("Название"))
        Next
        oDiscOOP.СписокФормКонтр = str
        ' The flag is true only when Global.HasTracks equals the compared literal and the row has
        ' at least one link in ПланыСтроки_Треки; And evaluates the Select even when the first
        ' test fails.
        oDiscOOP.ЕстьТрек = SOLBEFEN.Global.HasTracks = "2950" And fRUP.PlanDS.ПланыСтроки_Треки.Select("КодСтроки=" & disc.Код).Length > 0
    End Sub
    ''' <summary>
    ''' Repeats RowDiscOOP's fields and also attaches competencies; used for СтрокиПлана and track
    ''' disciplines.
    ''' </summary>
    Public Sub RowDiscOOPFull(ByRef oDiscOOP As clDiscOOPFull, ByVal disc As ПланыСтрокиRow)
        Dim str As String = ""
        Dim oCmpt As New clCmpt()
        oDiscOOP.ИндексвПлане = disc.ДисциплинаКод
        oDiscOOP.Наименование = disc.Дисциплина
        oDiscOOP.ВсегоЗЕ = GetValueIsDBNull(disc.Item("ЗЕТфакт")).ToString
        oDiscOOP.ВсегоЧасов = GetValueIsDBNull(disc.Item("ЧасовПоПлану")).ToString
        oDiscOOP.ТипСтроки = disc.ТипОбъекта
        'Подсчет семестров
        str = ""
        For intKurs As Integer = 1 To fRUP.CountC
            For intSem As Integer = 1 To fRUP.CountI
                If fRUP.PlanDS.ПланыНовыеЧасы.Select("КодТипаЧасов=1 and КодОбъекта=" & disc.Код & " and IsNull(Количество,0)>0 and КодВидаРаботы=1000 and Курс=" & intKurs.ToString & " and Семестр=" & intSem.ToString).Length > 0 Then
                    str &= If(str = "", "", ", ") & (intKurs - 1) * fRUP.CountI + intSem
                End If
            Next
        Next
        oDiscOOP.СписокСеместров = str
        str = ""
        Dim row_NewCh() As ПланыНовыеЧасыRow = fRUP.PlanDS.ПланыНовыеЧасы.Select("КодТипаЧасов=1 And КодОбъекта=" & disc.Код & " And IsNull(Количество, 0) > 0 And КодВидаРаботы > 0 And КодВидаРаботы < 49 and IsNull(Курс,0)>0", "Курс ASC, Семестр ASC")
        For Each rowPlan_NewCh As ПланыНовыеЧасыRow In row_NewCh
            str &= If(str = "", "", "," & vbNewLine) & GetStrValueIsDBNull(fRUP.PlanDS.СправочникВидыРабот.FindByКод(rowPlan_NewCh.КодВидаРаботы).Item("Название"))
        Next
        oDiscOOP.СписокФормКонтр = str
        Dim strCOMPDisc As String
        ' For each top-level competency of the program a clCmpt is added when strCOMPDisc is
        ' non-empty. With TypeWorkIndicator = 2 only indicators linked to this row are listed;
        ' otherwise all indicators are listed without checking links, so every competency that has
        ' indicators attaches to every row.
        For Each rowComp As ПланыКомпетенцииRow In fRUP.PlanDS.ПланыКомпетенции.Select(fRUP.DefFilterOOPCode("КодООП", 0) & " and IsNull(КодРодителя,0)=0", "Номер ASC")
            strCOMPDisc = ""
            'Проверяем признак выводить названия индикаторов или кодов
            If fRUP.TypeWorkIndicator = 2 Then
                For Each rowComp1 As ПланыКомпетенцииRow In fRUP.PlanDS.ПланыКомпетенции.Select("IsNull(КодРодителя,0)=" & rowComp.Код)
                    'Получаем строки компетенций по ОП
                    If fRUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & rowComp1.Код & " and КодСтроки=" & disc.Код).Length <> 0 Then
                        strCOMPDisc &= If(strCOMPDisc = "", "", ";" & vbNewLine) & GetStrValueIsDBNull(rowComp1.Item("ШифрКомпетенции")) & " " & Trim(GetStrValueIsDBNull(rowComp1.Item("Наименование")))
                    End If
                Next
            Else
                For Each rowComp1 As ПланыКомпетенцииRow In fRUP.PlanDS.ПланыКомпетенции.Select("IsNull(КодРодителя,0)=" & rowComp.Код)
                    'Получаем строки компетенций по ОП
                    strCOMPDisc &= If(strCOMPDisc = "", "", ";" & vbNewLine) & GetStrValueIsDBNull(rowComp1.Item("ШифрКомпетенции")) & " " & Trim(GetStrValueIsDBNull(rowComp1.Item("Наименование")))
                Next
            End If
            If strCOMPDisc <> "" Then
                Dim strCode As String = If(rowComp.ВидыДеятельностиRow IsNot Nothing, rowComp.ВидыДеятельностиRow.Наименование, "")
                ' These objects carry no indicator or discipline lists (Nothing) and empty
                ' standard fields; strCOMPDisc goes into the same slot as str1 in FillDataRep.
                oCmpt = New clCmpt(GetStrValueIsDBNull(rowComp.Item("ШифрКомпетенции")), Trim(GetStrValueIsDBNull(rowComp.Item("Наименование"))), Nothing, Nothing, GetValueIsDBNull(rowComp.Item("Тип")), GetStrValueIsDBNull(rowComp.Item("Категория")), strCOMPDisc, "", "", "", strCode)
                oDiscOOP.Компетенции.Add(oCmpt)
            End If
        Next

        oDiscOOP.ЕстьТрек = SOLBEFEN.Global.HasTracks = "2950" And fRUP.PlanDS.ПланыСтроки_Треки.Select("КодСтроки=" & disc.Код).Length > 0

    End Sub
    '//_______________________________________________________________________________________________________________//
    Public Sub RegisterData(ByRef vReport As FastReport.Report)
        ' Clearing first removes sources registered by an earlier call, so the method can run
        ' again on the same report.
        vReport.Dictionary.ClearRegisteredData()
        ' The third argument of RegisterData limits how many levels of nested business-object
        ' members FastReport exposes, for example 4 for the title and its sub-lists.
        vReport.RegisterData(lstTitle, "Титул", 4)
        vReport.GetDataSource("Титул").Enabled = True
        vReport.RegisterData(lstForm, "ФормыОбучения", 2)
        vReport.GetDataSource("ФормыОбучения").Enabled = True
        ' Individual or shortened plans, each flag null-checked first, get the student,
        ' commission, discipline and basis sources; all other plans get the program sources. Title
        ' and forms are registered in both cases.
        If (Not fRUP.MyPlanRow.IsИндивидуальныйNull AndAlso fRUP.MyPlanRow.Индивидуальный) Or (Not fRUP.MyPlanRow.IsСокращённоеNull AndAlso fRUP.MyPlanRow.Сокращённое) Then
            vReport.RegisterData(lstStudent, "ИнформСтудента", 4)
            vReport.GetDataSource("ИнформСтудента").Enabled = True
            vReport.RegisterData(lstComis, "Комиссия", 3)
            vReport.GetDataSource("Комиссия").Enabled = True
            vReport.RegisterData(lstDisc, "Дисциплины", 3)
            vReport.GetDataSource("Дисциплины").Enabled = True
            vReport.RegisterData(lstOsnova, "Основание", 2)
            vReport.GetDataSource("Основание").Enabled = True
            vReport.RegisterData(lstAllOsnova, "СписокОснований", 1)
            vReport.GetDataSource("СписокОснований").Enabled = True
        Else
            vReport.RegisterData(lstRabot, "Работодатели", 2)
            vReport.GetDataSource("Работодатели").Enabled = True
            vReport.RegisterData(lstCmpt, "Компетенции", 4)
            vReport.GetDataSource("Компетенции").Enabled = True
            vReport.RegisterData(lstInd, "ИндикаторыКомпетенций", 1)
            vReport.GetDataSource("ИндикаторыКомпетенций").Enabled = True
            vReport.RegisterData(lstPS, "ПрофСтандарты", 3)
            vReport.GetDataSource("ПрофСтандарты").Enabled = True
            vReport.RegisterData(lstObl, "ОбластиПрофДеят", 2)
            vReport.GetDataSource("ОбластиПрофДеят").Enabled = True
            vReport.RegisterData(lstDopParamOOP, "ДопПарамОПОП", 1)
            vReport.GetDataSource("ДопПарамОПОП").Enabled = True
            vReport.RegisterData(lstPP, "ПрактическаяПодготовка", 3)
            vReport.GetDataSource("ПрактическаяПодготовка").Enabled = True
            vReport.RegisterData(lstPrac, "Практика", 1)
            vReport.GetDataSource("Практика").Enabled = True
            vReport.RegisterData(lstGIA, "ГИА", 1)
            vReport.GetDataSource("ГИА").Enabled = True
            vReport.RegisterData(lstDiscOOP, "СтрокиПлана", 3)
            vReport.GetDataSource("СтрокиПлана").Enabled = True
            vReport.RegisterData(lstSvodOOP, "ИтогЗЕБлоки", 1)
            vReport.GetDataSource("ИтогЗЕБлоки").Enabled = True
            ' Tracks are registered under the same IsCALVOVIO condition used when they are filled.
            If fRUP.IsCALVOVIO Then
                vReport.RegisterData(lstTrack, "Треки", 2)
                vReport.GetDataSource("Треки").Enabled = True
            End If
        End If
        ' Every registered source and, recursively, each nested business-object source is enabled,
        ' so the template can bind to nested lists such as indicators inside competencies.
        For Each source As FastReport.Data.DataSourceBase In vReport.Dictionary.DataSources
            EnabledSources(source)
        Next
    End Sub
    ''' <summary>
    ''' Recursion follows only children that are BusinessObjectDataSource; other child objects are
    ''' left as they are.
    ''' </summary>
    Private Sub EnabledSources(ByVal parentSource As FastReport.Data.DataSourceBase)
        parentSource.Enabled = True
        For Each child As Object In parentSource.ChildObjects
            If TypeOf child Is FastReport.Data.BusinessObjectDataSource Then
                EnabledSources(child)
            End If
        Next
    End Sub
End Class
