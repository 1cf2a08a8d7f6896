' Builds Russian text fragments for a curriculum plan's documents: the form of the word for
' "percent" that agrees with a number, a normalized form of a string for comparisons, and a block
' listing the professional tasks of a specialization for a specialty code. ZadSpec reads the
' shared plan row MyPlanRow and the PlanDS dataset to choose between specializations by program
' name, so both must be set before it is called. None of the functions writes to shared state;
' each only returns a string.
Option Strict Off
Option Explicit On


Imports FastReport
Imports FastReport.Utils

Imports System.Windows.Forms
Imports System.Math

Imports SOLBEFEN
Imports SOLBEFEN.dsSOLBEFEN
Imports DRANOLOR
Imports FlexCell

Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes

Imports DevExpress.Utils

Imports DevExpress.XtraPrinting

Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native

Imports DevExpress.XtraSpreadsheet

Imports NHunspell

Partial Public Class CRUP

    ''' <summary>
    ''' Returns the form of "процент" that agrees with r by Russian number rules. A fractional value
    ''' takes the genitive singular, integers 11 to 19 take the genitive plural, and otherwise the
    ''' last digit decides. Traced examples: 2.5 gives "процента", 12 gives "процентов", 21 gives
    ''' "процент", 23 gives "процента" and 25 gives "процентов".
    ''' </summary>
    Private Function sNiceProc(ByVal r As Single) As String
        sNiceProc = ""
        ' Int floors the value, so any r with a fractional part differs from Int(r) and is handled
        ' here.
        If Int(r) <> r Then
            sNiceProc = "процента"
        ElseIf Int(r) > 10 And Int(r) < 20 Then
            ' Teen numbers take the plural whatever their last digit, which is why this test comes
            ' before the Mod 10 test; without it, 11 would yield "процент".
            sNiceProc = "процентов"
        Else
            ' r is whole at this point, so for non-negative values r Mod 10 is its last digit; 0
            ' and 5 through 9 fall to Case Else.
            Select Case r Mod 10
                Case 1
                    sNiceProc = "процент"
                Case 2, 3, 4
                    sNiceProc = "процента"
                Case Else
                    sNiceProc = "процентов"
            End Select
        End If
    End Function

    ''' <summary>
    ''' Normalizes a string so that variants differing only in these details compare equal. It
    ''' removes every semicolon and period, lower-cases the text, trims leading spaces and drops one
    ''' trailing comma. For example, "  Анализ данных;," becomes "анализ данных".
    ''' </summary>
    Private Function GoodStringForEqual(ByVal str As String) As String
        ' Only leading spaces are trimmed, so a comma followed by a space at the end is left in
        ' place by the next step.
        str = LCase(LTrim(Replace(Replace(str, ";", ""), ".", "")))
        ' The length check covers the empty string, for which reading the last character would
        ' throw.
        If str.Length > 0 AndAlso str(str.Length - 1) = "," Then str = str.Substring(0, str.Length - 1)
        GoodStringForEqual = str
    End Function


    ''' <summary>
    ''' Maps a specialty code to the task list of its specialization: a heading naming the
    ''' specialization number, then one task per line, joined with NewLine. Spaces in strCode are
    ''' ignored, so "10. 05. 01" matches "10.05.01". Codes 10.05.01, 10.05.03 and 23.05.01 each have
    ''' one fixed text; 10.05.02, 10.05.04, 11.05.01 and 12.05.01 choose between two texts by the
    ''' program name. An unknown code, or a program name matching neither phrase, yields an empty
    ''' string.
    ''' </summary>
    Private Function ZadSpec(ByVal strCode As String) As String
        ZadSpec = ""
        ' Each code test is a separate If rather than an ElseIf; because the codes are distinct,
        ' at most one of them sets the result.
        If Replace(strCode, " ", "") = "10.05.01" Then ZadSpec = _
"В соответствии со специализацией №1:" & ControlChars.NewLine & _
"анализ защищенности и поиск уязвимостей компьютерной системы, в том числе с использованием современных критериев и стандартов;" & ControlChars.NewLine & _
"оценка корректности и эффективности программных реализаций алгоритмов защиты информации;" & ControlChars.NewLine & _
"разработка, отладка и тестирование программного кода с использованием языков и систем программирования низкого уровня."
        If Replace(strCode, " ", "") = "10.05.03" Then ZadSpec = _
"В соответствии со специализацией №9:" & ControlChars.NewLine & _
"моделирование, разработка, реализация и управление процессами создания и эксплуатации автоматизированных систем в защищенном исполнении на всех стадиях и этапах их жизненного цикла;" & ControlChars.NewLine & _
"анализ достаточности мер по обеспечению информационной безопасности процессов создания и эксплуатации автоматизированных систем в защищенном исполнении."
        ' For this code, three activity-type subheadings sit inside the same list, each followed
        ' by its tasks, so the block has no separate structure for them.
        If Replace(strCode, " ", "") = "23.05.01" Then ZadSpec = _
"В соответствии со специализацией №1:" & ControlChars.NewLine & _
"научно-исследовательская деятельность:" & ControlChars.NewLine & _
"анализ состояния и перспективы развития автомобилей и тракторов, их технологического оборудования и комплексов на их базе;" & ControlChars.NewLine & _
"проведение теоретического и экспериментального научного исследования по поиску и проверке новых идей совершенствования автомобилей и тракторов;" & ControlChars.NewLine & _
"проектно-конструкторская деятельность:" & ControlChars.NewLine & _
"определение способов достижения целей проекта, выявления приоритета решения задач при производстве, модернизации и ремонте автомобилей и тракторов, их технологического оборудования и комплексов на их базе;" & ControlChars.NewLine & _
"разработка конкретных вариантов решения проблем производства, модернизации и ремонта автомобилей и тракторов, проведение анализа этих вариантов, осуществление прогнозирования последствий, нахождение компромиссных решений в условиях многокритериальности и неопределенности;" & ControlChars.NewLine & _
"использование прикладных программ расчета узлов, агрегатов и систем автомобилей и тракторов;" & ControlChars.NewLine & _
"разработка с использованием информационных технологий, конструкторско-технической документации для производства новых или модернизируемых образцов автомобилей и тракторов и их технологического оборудования;" & ControlChars.NewLine & _
"разработка технических условий, стандартов и технических описаний автомобилей и тракторов;" & ControlChars.NewLine & _
"производственно-технологическая деятельность:" & ControlChars.NewLine & _
"разработка технологической документации для производства, модернизации, эксплуатации, технического обслуживания и ремонта автомобилей и тракторов;" & ControlChars.NewLine & _
"контроль за параметрами технологических процессов производства и эксплуатации наземных автомобилей и тракторов и их технологического оборудования;" & ControlChars.NewLine & _
"проведение стандартных испытаний автомобилей и тракторов."
        ' This code has two specializations, No. 7 and No. 12, chosen by phrases in the program
        ' name.
        If Replace(strCode, " ", "") = "10.05.02" Then
            Dim strООП As String
            ' When the plan's own program code differs from the active one, the active program's
            ' name is looked up in PlanDS.ООП and lower-cased; otherwise the plan row's Титул is
            ' used. The lookup must find a row, since its Название field is read directly from the
            ' result.
            If MyPlanRow("КодООП") <> MyPlanRow("КодАктивногоООП") Then strООП = LCase(GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодАктивногоООП")))("Название"))) Else strООП = MyPlanRow("Титул")
            ' InStr returns the 1-based position of the phrase, or 0 when it is absent, and under
            ' the default binary comparison it matches case-sensitively against these lower-case
            ' phrases. If neither phrase occurs, ZadSpec stays empty for this code.
            If InStr(strООП, "разработка защищенных телекоммуникационных систем") > 0 Then
                ZadSpec = _
"В соответствии со специализацией №7:" & ControlChars.NewLine & _
"разработка алгоритмов преобразования информации и сигналов для защищенных телекоммуникационных систем на основе теоретико-числовых методов;" & ControlChars.NewLine & _
"разработка аппаратного и программного обеспечения узлов и устройств защищенных телекоммуникационных систем на базе сигнальных процессоров;" & ControlChars.NewLine & _
"участие в разработке систем управления информационной безопасностью телекоммуникационных систем, в том числе выбор методов и разработка алгоритмов принятия решений."
            ElseIf InStr(strООП, "безопасность телекоммуникационных систем информационного взаимодействия") > 0 Then
                ZadSpec = _
"В соответствии со специализацией №12:" & ControlChars.NewLine & _
"выбор и построение адекватных математических и алгоритмических моделей для эффективного проектирования телекоммуникационных систем информационного взаимодействия и систем управления их поведением;" & ControlChars.NewLine & _
"анализ информационных потоков в целях оценки и повышения уровня безопасности информационного взаимодействия;" & ControlChars.NewLine & _
"применение стандартных средств для анализа программного кода с целью оценки уровня его защиты от исследования и поиска несанкционированного или вредоносного вмешательства в работу телекоммуникационных систем информационного взаимодействия."
            End If
        End If

        ' Uses the same program-name selection as 10.05.02 to choose specialization No. 1 or No.
        ' 3.
        If Replace(strCode, " ", "") = "10.05.04" Then
            Dim strООП As String
            If MyPlanRow("КодООП") <> MyPlanRow("КодАктивногоООП") Then strООП = LCase(GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодАктивногоООП")))("Название"))) Else strООП = MyPlanRow("Титул")
            If InStr(strООП, "автоматизация информационно-аналитической деятельности") > 0 Then
                ZadSpec = _
"В соответствии со специализацией №1:" & ControlChars.NewLine & _
"разработка, анализ и применение формализованных моделей и методов решения аналитических задач;" & ControlChars.NewLine & _
"разработка и применение автоматизированных технологий обработки естественно-языковых текстов и формализованных данных при решении информационно-аналитических задач;" & ControlChars.NewLine & _
"решение задач анализа данных больших объемов."
            ElseIf InStr(strООП, "технологии информационно-аналитического мониторинга") > 0 Then
                ZadSpec = _
"В соответствии со специализацией №3:" & ControlChars.NewLine & _
"разработка и анализ формализованных моделей и методов информационно-аналитического мониторинга в сфере профессиональной деятельности;" & ControlChars.NewLine & _
"разработка и применение автоматизированных технологий дифференцированного распределения и специализированной обработки больших информационных потоков (массивов) информации из разнородных источников;" & ControlChars.NewLine & _
"разработка и эксплуатация автоматизированных систем информационно-аналитического мониторинга в сфере профессиональной деятельности;" & ControlChars.NewLine & _
"анализ, обобщение и интерпретация результатов мониторинга в сфере профессиональной деятельности."
            End If
        End If
        ' Uses the same program-name selection to choose between the radar specialization, No. 1,
        ' and the radio transmission specialization, No. 2.
        If Replace(strCode, " ", "") = "11.05.01" Then
            Dim strООП As String
            If MyPlanRow("КодООП") <> MyPlanRow("КодАктивногоООП") Then strООП = LCase(GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодАктивногоООП")))("Название"))) Else strООП = MyPlanRow("Титул")
            If InStr(strООП, "радиолокационные системы и комплексы") > 0 Then
                ZadSpec = _
"В соответствии со специализацией №1:" & ControlChars.NewLine & _
"оценка основных характеристик радиолокационных систем;" & ControlChars.NewLine & _
"оптимизация структур радиолокационных систем в соответствии с выбранными (или заданными) критериями качества;" & ControlChars.NewLine & _
"разработка алгоритмов обработки радиолокационной информации;" & ControlChars.NewLine & _
"проведение анализа и синтеза радиолокационных систем с высокой разрешающей способностью;" & ControlChars.NewLine & _
"решение задач распознавания радиолокационных объектов;" & ControlChars.NewLine & _
"проведение моделирования радиолокационных систем и устройств."
            ElseIf InStr(strООП, "радиоэлектронные системы передачи информации") > 0 Then
                ZadSpec = _
"В соответствии со специализацией №2:" & ControlChars.NewLine & _
"разработка структурных и функциональных схем мобильных широкополосных и спутниковых систем передачи информации;" & ControlChars.NewLine & _
"оценка основных показателей качества систем передачи информации с учетом характеристик каналов связи;" & ControlChars.NewLine & _
"проведение оптимизации радиосистем передачи информации и отдельных ее подсистем;" & ControlChars.NewLine & _
"проведение компьютерного проектирования и моделирования радиоэлектронных систем передачи информации и их подсистем."
            End If
        End If
        ' Uses the same program-name selection to choose specialization No. 2 or No. 3 for
        ' optoelectronic instruments.
        If Replace(strCode, " ", "") = "12.05.01" Then
            Dim strООП As String
            If MyPlanRow("КодООП") <> MyPlanRow("КодАктивногоООП") Then strООП = LCase(GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодАктивногоООП")))("Название"))) Else strООП = MyPlanRow("Титул")
            If InStr(strООП, "оптико-электронные информационно-измерительные приборы и системы") > 0 Then
                ZadSpec = _
"В соответствии со специализацией №2:" & ControlChars.NewLine & _
"использование при обосновании и решении инженерно-технических задач теоретических положений физических основ построения оптико-электронных информационно-измерительных систем;" & ControlChars.NewLine & _
"выполнение обработки изображений с использованием оптико-электронных информационно-измерительных приборов и специального программного обеспечения;" & ControlChars.NewLine & _
"планирование и организация безопасной эксплуатации современных оптико-электронных информационно-измерительных приборов и систем, средств технического обслуживания и ремонта."
            ElseIf InStr(strООП, "оптико-электронные приборы и системы специального назначения") > 0 Then
                ZadSpec = _
"В соответствии со специализацией №3:" & ControlChars.NewLine & _
"проведение математического моделирования оптико-электронных приборов и систем специального назначения на базе стандартных пакетов автоматизированного проектирования оптико-электронных систем;" & ControlChars.NewLine & _
"выбор и расчет типовых оптических схем, проведение расчета оптических и оптико-электронных приборов и систем;" & ControlChars.NewLine & _
"расчет и проектирование основных деталей и узлов оптических и оптико-электронных приборов и систем, предназначенных для научных исследований, ориентации и навигации, высокоточных линейных и угловых измерений, обработки информации."
            End If
        End If

        ' A non-empty result gets a leading line break, so the caller can append it directly after
        ' preceding text; an empty result stays empty and adds nothing. For example, "10.05.01"
        ' returns a newline followed by "В соответствии со специализацией №1:" and the three task
        ' lines.
        ZadSpec = IIf(ZadSpec = "", "", ControlChars.NewLine) & ZadSpec

    End Function

End Class
