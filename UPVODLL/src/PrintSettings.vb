''' <summary>
''' Holds the user's print choices. CElementsForPrint marks which document sections to print and
''' counts them, CPrintSettings holds per-section layout flags with their defaults plus ResetValues
''' to restore them, and PrintHeaderSettings holds header element switches. CPrintSettings owns
''' three PrintHeaderSettings instances, created with True for GYP_HeaderSettings and False for the
''' other two, and ResetValues passes the same arguments when resetting them. All fields are public
''' and set directly, with no checks.
''' </summary>
Public Class CElementsForPrint
    ''' <summary>
    ''' When set, Count returns 18 without looking at the individual section flags.
    ''' </summary>
    Public PrintAll As Boolean = False
    Public PrintTitle As Boolean = False
    Public PrintGYP As Boolean = False
    Public PrintPlan As Boolean = False
    Public PrintPlanSvod As Boolean = False
    Public PrintPlanEduPart As Boolean = False
    Public PrintPlanNIPart As Boolean = False
    Public PrintKP As Boolean = False
    Public PrintPractices As Boolean = False
    Public PrintCmpt As Boolean = False
    Public PrintCmptDistr As Boolean = False
    Public PrintCmptPS As Boolean = False
    Public PrintPSCmpt As Boolean = False
    Public PrintIGA As Boolean = False
    Public PrintSpec As Boolean = False
    Public PrintPivotTbl As Boolean = False 'Сводная таблица
    Public PrintCD As Boolean = False
    Public PrintReduceTbl As Boolean = False
    Public PrintNorms As Boolean = False 'Контингент
    Public PrintCourses As Boolean = False
    Public PrintKaf As Boolean = False
    Public PrintNote As Boolean = False
    Public PrintAuds As Boolean = False
    Public PrintPrPrep As Boolean = False
    Public PrintOPStruct As Boolean = False
    ''' <summary>
    ''' The only field in this class that defaults to True, and Count ignores it.
    ''' </summary>
    Public AllProfil As Boolean = True
    ''' <summary>
    ''' Counts the selected sections: each of the 24 Print flags after PrintAll adds one, so setting
    ''' PrintTitle, PrintPlan and PrintKP gives 3, and setting none gives 0.
    ''' </summary>
    Public ReadOnly Property Count As Integer
    Get
    ' PrintAll takes precedence: with PrintAll and PrintTitle both set the result is still 18, not
    ' 19.
    If PrintAll Then Return 18

    Dim cnt As Integer = 0
    If PrintTitle Then cnt += 1
    If PrintGYP Then cnt += 1
    If PrintPlan Then cnt += 1
    If PrintPlanSvod Then cnt += 1
    If PrintPlanEduPart Then cnt += 1
    If PrintPlanNIPart Then cnt += 1
    If PrintPractices Then cnt += 1
    If PrintIGA Then cnt += 1
    If PrintSpec Then cnt += 1
    If PrintCourses Then cnt += 1
    If PrintCmptDistr Then cnt += 1
    If PrintCmpt Then cnt += 1
    If PrintCmptPS Then cnt += 1
    If PrintPSCmpt Then cnt += 1
    If PrintKP Then cnt += 1
    If PrintPivotTbl Then cnt += 1
    If PrintCD Then cnt += 1
    If PrintReduceTbl Then cnt += 1
    If PrintKaf Then cnt += 1
    If PrintNorms Then cnt += 1
    If PrintNote Then cnt += 1
    If PrintAuds Then cnt += 1
    If PrintOPStruct Then cnt += 1
    If PrintPrPrep Then cnt += 1

    Return cnt
    End Get
    End Property
End Class

Public Class CPrintSettings

    ''' <summary>
    ''' Neither flag is assigned by ResetValues; both start False.
    ''' </summary>
    Public flagIsChanged As Boolean = False
    Public flagElectSign As Boolean = False

'Титульный лист
    Public Title_ReadablePDF As Boolean = True 'Для оформления титульного листа
    Public Title_MilTemplate As Boolean = False 'PrintServer #ВоенныйЛист
    Public Title_EditTemplate As Boolean = False  'Menu #РедактироватьТитулШаблон
    Public Title_HideKaf As Boolean = False  'Menu #СкрытьКафедру
    Public Title_HideFac As Boolean = False  'Menu #СкрытьФакультет
    Public Title_HideOdobr As Boolean = False  'Menu #СкрытьУтвержденоВУЧСоветом
    Public Title_HideOdobrProtocol As Boolean = False  'Menu #СкрытьПротоколОдобрено
    Public Title_HideUchYear As Boolean = False  'Menu #СкрытьУчебныйГод
    Public Title_HideYearBegin As Boolean = False  'Menu #СкрытьГодНачалаПодготовки
    Public Title_HideSpecCode As Boolean = False 'Menu #СкрытьКодНаименованиеНаправления
    Public Title_HideKvalif As Boolean = False  'Menu #СкрытьКвалификацию
    Public Title_HideVD As Boolean = True  'Menu #СкрытьВидДеятельности
    Public Title_HideCheckVD As Boolean = True  'Menu #СкрытьОтметкуПроверкиВидДеят
    Public Title_HideGrPS As Boolean = False  'Menu #СкрытьГрПрофСтандартов
    Public Title_HidePS As Boolean = False  'Menu #СкрытьПрофСтандарты
    Public Title_PrintPrefix As Boolean = False  'Menu #УтвКаждоеСтрокойПеред
    Public Title_HideDateUtv As Boolean = False  'Menu-Title-9 #СкрытьДатуУтверждения
    Public Title_HideUtv As Boolean = False  'Menu-Title-10 #СкрытьУтвержден
    Public Title_HideSogl As Boolean = False  'Menu-Title-11 #СкрытьСогласовано
    ''' <summary>
    ''' An integer mode rather than a flag; 0 is both its initial and its reset value.
    ''' </summary>
    Public Title_SPOProfInfoMode As Integer = 0  'Menu-PrintSPOProfInfo #ПечататьИнформациюОПрофессии
    Public ElectSignFIO As String = ""
    Public ElectSignDolg As String = ""
    ''' <summary>
    ''' Now is read when the instance is created, so each CPrintSettings starts with its own
    ''' creation time; ResetValues leaves all four ElectSign fields as they are.
    ''' </summary>
    Public ElectSignDate As Date = Now
    Public ElectSignKey As String = ""

'ГРАФИК УЧЕБНОГО ПРОЦЕССА
    Public GYP_Personal As Boolean = False 'Menu #ГрафикСтудента
    Public GYP_ReadablePDF As Boolean = True 'Menu #ОформлениеCDF
    Public GYP_HideEmptyCourses As Boolean = True 'Menu #СкрытьПустыеКурсы
    Public GYP_PrintActiveCourse As Boolean = False  'Menu #ТолькоАктивныйКурс
    Public GYP_PrintNumCourse As Boolean = False  'Menu-GYP-3 #ПечататьНомерКурса
    Public GYP_PrintCoursesWithCont As Boolean = False  'Menu-GYP-4 #НеПечататьКурсыГЭКДиплом
    Public GYP_PrintSvodActiveCourse As Boolean = False  'Menu-GYP-5 #ТолькоАктивныйКурс
    Public GYP_HideEmptyVD As Boolean = True  'Menu #СкрытьПустыеВД
    Public GYP_HideSesGr As Boolean = False  'Menu #СкрытьСессГр
    Public GYP_HideSesWithoutDate As Boolean = False  'Menu #СкрытьСессБезДат
    Public GYP_HideSvod As Boolean = False  'Menu-GYP-6 #СкрытьИтоговыйСвод
    Public GYP_HideSvodDO As Boolean = True  'Menu-GYP-6 #СкрытьИтоговыйСвод
    Public GYP_HideEdu As Boolean = False  'Menu-GYP-19 #СкрытьПрактики
    Public GYP_HideContingent As Boolean = False  'Menu-GYP-20 #СкрытьКонтингент
    Public GYP_HideDays As Boolean = False  'Menu-GYP-21 #СкрытьКоличество
    ''' <summary>
    ''' Built with True for the colontitle flag, while EduPart_HeaderSettings and
    ''' NIRPart_HeaderSettings get False.
    ''' </summary>
    Public GYP_HeaderSettings As New PrintHeaderSettings(True)

    'УЧЕБНЫЙ ПЛАН
    Public Plan_ViewTypePercent As Boolean = True  'Menu #ВидБюджетныйПроцент
    ''' <summary>
    ''' Paired with Plan_ViewTypePercent; 70 is both the initial and the reset value.
    ''' </summary>
    Public Plan_ViewTypeValue As Integer = 70  'Menu #ВидБюджетноеЗначение
    Public Plan_RowAlignLeft As Boolean = True  'Menu #ВидФИОПоЛевомуКраю
    Public Plan_PrintFooter As Boolean = False  'Menu #ФорматПечатать
    Public Plan_PrintWeekInHeader As Boolean = False  'Menu-Plan-3 #НеделиПроставлятьВШапке
    Public Plan_ExpandAllDetails As Boolean = True  'Menu-Plan-4 #ПодробноПереченьДисциплин
    Public Plan_HideColIsSelect As Boolean = False  'Menu-Plan-5 #НеПечататьВыборочные
    Public Plan_HideDateTime As Boolean = False  'Menu-Plan-6 #СкрытьДатуДокумента
    Public Plan_HideUserName As Boolean = False  'Menu-Plan-7 #СкрытьИмяПользователя
    ''' <summary>
    ''' Starts empty; ResetValues replaces it with a new list instead of clearing it, so a reference
    ''' taken earlier keeps the old items.
    ''' </summary>
    Public Plan_RepeatCl As New List(Of String)  'Menu-Plan-9 #ПовторятьПри
    Public Plan_HideVZWithoutHours As Boolean = False
    Public Plan_SetColorDiffPr As Boolean = False
    ''' <summary>
    ''' These two default to True and are reset to True.
    ''' </summary>
    Public Plan_PrintNIPartAttAsp2022 As Boolean = True
    Public Plan_PrintBasePartAttAsp2022 As Boolean = True
    ''' <summary>
    ''' Not assigned in ResetValues, so a reset keeps their current values.
    ''' </summary>
    Public Plan_HideColCmpt As Boolean = False
    Public Plan_HideColKafName As Boolean = False

'УЧЕБНЫЙ ПЛАН. СВОДНАЯ
    Public PlanSvod_HideKaf As Boolean = False  'Menu-PlanSvod-2 #СкрытьКафедры

    'Компетенции
    Public CmptPS_HideEmpty As Boolean = True  'Menu-CmptPS-10 #СкрытьНеиспользуемые
    Public CmptPS_OnlyVisible As Boolean = False  'Menu-CmptPS-11 #СкрытьНевидимые

'Сводная таблица плана
    Public Svod_WithNote As Boolean = False

'Приведенный контингент
    Public Reduce_HideOc As Boolean = False
    ''' <summary>
    ''' Unlike Reduce_HideOc, not assigned in ResetValues.
    ''' </summary>
    Public Reduce_HideNotReduce As Boolean = False

'Календарный план
    Public Courses_List As New List(Of Integer) 'Список номеров курсов всего графика учебного процесса
    ''' <summary>
    ''' Defaults to 2 and is reset to 2.
    ''' </summary>
    Public Courses_Mode As Integer = 2  'Menu-Courses-10 #ВсеКурсы  'Menu-Courses-11 #ПоГоду'Menu-Courses-12 #ТекущийГод
    Public Courses_HideDateTime As Boolean = False  'Menu-Courses-20 #СкрытьДатыКурса
    Public CourseStng_FIO As Boolean = False  'Menu-CourseStng-17 #ФИОБезСокращений

    Public HideHeaderFooter As Boolean = False
    ''' <summary>
    ''' The only flag of these two that defaults to True; ResetValues restores both.
    ''' </summary>
    Public SaveToXLSX As Boolean = True

    'Примечания
    Public Note_HideHeader As Boolean = False

    ''' <summary>
    ''' Both are created with False, unlike GYP_HeaderSettings, and ResetValues keeps that
    ''' difference.
    ''' </summary>
    Public EduPart_HeaderSettings As New PrintHeaderSettings(False)
    Public NIRPart_HeaderSettings As New PrintHeaderSettings(False)

    ''' <summary>
    ''' Assigns each field it names the same value as that field's initializer, so afterwards those
    ''' fields match a new instance. Fields it does not name, such as Title_HideYearBegin,
    ''' Title_HideSpecCode, Title_HideCheckVD, Title_HideDateUtv, GYP_PrintNumCourse, GYP_HideSvodDO
    ''' and the ElectSign fields, keep whatever values they hold.
    ''' </summary>
    Public Sub ResetValues()
        Title_ReadablePDF = True
        Title_MilTemplate = False
        Title_EditTemplate = False
        Title_HideKaf = False
        Title_HideFac = False
        Title_HideOdobr = False
        Title_HideOdobrProtocol = False
        Title_HideUchYear = False
        Title_HideKvalif = False
        Title_HideVD = True
        Title_HideGrPS = False
        Title_HidePS = False
        Title_PrintPrefix = False
        Title_SPOProfInfoMode = 0

        GYP_ReadablePDF = True
        GYP_Personal = False
        GYP_HideEmptyCourses = True
        GYP_HideEmptyVD = True
        GYP_HideSesGr = False
        GYP_HideSesWithoutDate = False
        GYP_HideSvod = False
        GYP_HideEdu = False
        GYP_HideContingent = False
        GYP_HideDays = False
        GYP_PrintActiveCourse = False
        GYP_PrintCoursesWithCont = False

        Plan_ViewTypePercent = True
        Plan_ViewTypeValue = 70
        Plan_RowAlignLeft = True
        Plan_PrintFooter = False
        Plan_PrintWeekInHeader = False
        Plan_ExpandAllDetails = True
        Plan_HideColIsSelect = False
        Plan_HideDateTime = False
        Plan_HideUserName = False
        Plan_RepeatCl = New List(Of String)
        Plan_HideVZWithoutHours = False
        Plan_SetColorDiffPr = False
        Plan_PrintNIPartAttAsp2022 = True
        Plan_PrintBasePartAttAsp2022 = True

        PlanSvod_HideKaf = False

        CmptPS_HideEmpty = True
        CmptPS_OnlyVisible = False

        Svod_WithNote = False

        Reduce_HideOc = False

        Courses_List = New List(Of Integer)
        Courses_Mode = 2
        Courses_HideDateTime = False
        CourseStng_FIO = False

        Note_HideHeader = False

        HideHeaderFooter = False
        SaveToXLSX = True

        ' The arguments match the constructor calls above, so each header block returns to its
        ' initial colontitle setting.
        GYP_HeaderSettings.ResetValues(True)
        EduPart_HeaderSettings.ResetValues(False)
        NIRPart_HeaderSettings.ResetValues(False)

    End Sub
End Class

''' <summary>
''' Header element switches for one printed section; every switch defaults to True except
''' PrintESign, and PrintColontitle takes its value from the constructor.
''' </summary>
Public Class PrintHeaderSettings
    Public PrintColontitle As Boolean = True
    Public PrintMinistery As Boolean = True
    Public PrintOrganisation As Boolean = True
    Public PrintOOP As Boolean = True
    Public PrintProfile As Boolean = True
    Public PrintApprove As Boolean = True
    Public PrintSigns As Boolean = True
    Public PrintCaption As Boolean = True
    Public PrintYearBegin As Boolean = True
    Public PrintCurrentYear As Boolean = True
    Public PrintEduForm As Boolean = True
    Public PrintLegend As Boolean = True
    Public PrintESign As Boolean = False
    Public PrintCoursesInPageCaption As Boolean = True

    ''' <summary>
    ''' Field initializers run before this body, so only PrintColontitle differs between instances
    ''' built with True and with False.
    ''' </summary>
    Public Sub New(colontitle As Boolean)
        PrintColontitle = colontitle
    End Sub

    ''' <summary>
    ''' Restores every field to its initializer value, taking PrintColontitle from the argument as
    ''' the constructor does.
    ''' </summary>
    Public Sub ResetValues(colontitle As Boolean)
        PrintColontitle = colontitle
        PrintMinistery = True
        PrintOrganisation = True
        PrintOOP = True
        PrintProfile = True
        PrintApprove = True
        PrintSigns = True
        PrintCaption = True
        PrintYearBegin = True
        PrintEduForm = True
        PrintLegend = True
        PrintCurrentYear = True
        PrintESign = False
        PrintCoursesInPageCaption = True
    End Sub
End Class
