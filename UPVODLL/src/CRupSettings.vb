' Holds the view, print and protocol settings of one plan object, the CRUP passed to the
' constructor and reached through RUP. Some settings live only in this object's fields. Many
' properties read and write columns of the parent's PlanParamRow or MyPlanRow, and fall back to a
' default when the row or value is missing; some also write that default back into the row. The
' Hide* properties decide whether a course, term or session column can be hidden by querying the
' parent's ModulPlan table and GYP symbol sums, with out-of-range course and session numbers
' clamped. UpdateVisibleHoursCourse and UpdateInfoSrok copy row values into the dictionaries, so
' they need the parent's rows to be loaded.
Imports DishPlanning = SOLBEFEN
Public Class CRupSettings
    Private fParentRUP As CRUP
    ''' <summary>
    ''' Print settings object; ResetValues resets it together with the local view flags.
    ''' </summary>
    Public Print As New CPrintSettings

    Public VisibleZETPlan As Boolean = True
    Public VisibleHoursPlan As Boolean = True
    Public VisibleHoursInWPlan As Boolean = False
    ''' <summary>
    ''' The constructor calls ResetValues, which overwrites this initial True with a result that
    ''' depends on Main.GetIndividualNumber.
    ''' </summary>
    Public VisibleETPlan As Boolean = True
    Public AutoRaspControlHours As Boolean = False
    Public ex_to_200aud As Boolean = False


    ''' <summary>
    ''' Backing flags for Sokr and Indiv. ResetValues clears only flagSokr, and it assigns the field
    ''' directly, so PreemInfo is left untouched.
    ''' </summary>
    Private flagSokr As Boolean = False
    Private flagIndiv As Boolean = False

    ''' <summary>
    ''' Protocol fields are kept only in this object and are never written to a data row. Both times
    ''' start as the construction moment.
    ''' </summary>
    Private dStartTime As DateTime = Now
    Private dEndTime As DateTime = Now
    Private iCountAll As Integer = 0
    Private iCountPresent As Integer = 0
    Private iCountZa As Integer = 0
    Private iCountProtiv As Integer = 0
    Private iCountVozderg As Integer = 0
    Private iComisAnswer As Integer = 0
    Private sAdditionAnswer As String = ""
    Private iCountVakant As Integer = 0
    Private iCountZayavl As Integer = 0
    Private fFirstDateObuch As Date
    Private fLastDateObuch As Date
    Private fStartDateLikvidRazn As Date
    Private fEndDateLikvidRazn As Date
    Private fFileNameProtok As String = ""
    ''' <summary>
    ''' The protocol save folder defaults to the current user's desktop until PathSaveProtok is set.
    ''' </summary>
    Private sPathSaveProtok As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)

    ''' <summary>
    ''' When False, HideCoursePlan and HideImestrPlan always return False, so plan course and term
    ''' columns are never hidden.
    ''' </summary>
    Public flagHideC As Boolean = True
    'возможность вывода в приложении 3 по приложение 2
    Public MagM3 As Boolean = False
    ''' <summary>
    ''' Both dictionaries are keyed by hour-type codes. The constructor adds keys 2, 4 and 5 to
    ''' both, plus 6 to VisibleHoursForm.
    ''' </summary>
    Public VisibleHoursForm As New Dictionary(Of Integer, Boolean), VisibleHoursCourse As New Dictionary(Of Integer, Boolean)
    Public VisiblePrPrepPercent As Boolean = False
    Public VisibleTypeObject As New Dictionary(Of Integer, Boolean)
    Public FormTypeForOPOP As New Dictionary(Of Integer, Boolean)
    ''' <summary>
    ''' Keyed by form-type codes 1, 2 and 3, the same keys as FormTypeForOPOP. The values start at 0
    ''' and are filled by UpdateInfoSrok.
    ''' </summary>
    Public SrokYearsForOPOP As New Dictionary(Of Integer, Integer)
    Public SrokMonthForOPOP As New Dictionary(Of Integer, Integer)
    Private fEduType As String = "АСПИРАНТУРЫ"

    ''' <summary>
    ''' ResetValues runs first and the dictionaries are filled afterwards. Dictionary.Add throws on
    ''' a repeated key, so these entries are added once per instance.
    ''' </summary>
    Public Sub New(ByVal vParentRUP As CRUP)
        fParentRUP = vParentRUP
        ResetValues()
        VisibleHoursForm.Add(2, False)
        VisibleHoursForm.Add(4, False)
        VisibleHoursForm.Add(5, False)
        VisibleHoursForm.Add(6, False)
        VisibleHoursCourse.Add(2, False)
        VisibleHoursCourse.Add(4, False)
        VisibleHoursCourse.Add(5, False)

        VisibleTypeObject.Add(1, False)
        VisibleTypeObject.Add(2, True)
        VisibleTypeObject.Add(3, True)
        VisibleTypeObject.Add(4, True)
        VisibleTypeObject.Add(5, False)
        VisibleTypeObject.Add(6, True)

        ' Exactly one of the three keys is True, the one equal to the parent's FormType. If
        ' FormType is none of 1, 2 or 3, all three are False.
        FormTypeForOPOP.Add(1, fParentRUP.FormType = 1)
        FormTypeForOPOP.Add(3, fParentRUP.FormType = 3)
        FormTypeForOPOP.Add(2, fParentRUP.FormType = 2)

        SrokYearsForOPOP.Add(1, 0)
        SrokYearsForOPOP.Add(3, 0)
        SrokYearsForOPOP.Add(2, 0)

        SrokMonthForOPOP.Add(1, 0)
        SrokMonthForOPOP.Add(3, 0)
        SrokMonthForOPOP.Add(2, 0)
    End Sub

    ''' <summary>
    ''' Restores only the local view flags and the print settings. Protocol counters, Indiv, the
    ''' dictionaries, ex_to_200aud and all row-backed settings keep their values.
    ''' </summary>
    Public Sub ResetValues()
        Print.ResetValues()
        AutoRaspControlHours = False
        flagSokr = False
        flagHideC = True
        MagM3 = False

        VisibleZETPlan = True
        VisibleHoursPlan = True
        VisibleHoursInWPlan = False
        VisibleETPlan = (Main.GetIndividualNumber = "5216")
    End Sub
    ReadOnly Property RUP() As CRUP
        Get
            Return fParentRUP
        End Get
    End Property
    Property Military() As Boolean
        Get
            ' A Boolean getter that returns Nothing yields False, so a missing RUP, a missing row
            ' and a null column all read as False.
            If RUP Is Nothing Then
                Return Nothing
            ElseIf RUP.MyPlanRow Is Nothing Then
                Return Nothing
            ElseIf RUP.MyPlanRow.IsВоенныеNull Then
                Return False
            Else
                Return RUP.MyPlanRow.Военные
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Writes go straight into MyPlanRow; if there is no plan row, the value is silently
            ' dropped.
            If RUP IsNot Nothing AndAlso RUP.MyPlanRow IsNot Nothing Then
                RUP.MyPlanRow.Военные = value
            End If
        End Set
    End Property
    Property TypeHours() As Integer
        Get
            If RUP Is Nothing Then
                Return 0
            ElseIf RUP.PlanParamRow Is Nothing Then
                Return 0
            ElseIf RUP.PlanParamRow.IsTypeHoursNull Then
                Return 0
            Else
                Return RUP.PlanParamRow.TypeHours
            End If
        End Get
        Set(ByVal value As Integer)
            If RUP IsNot Nothing AndAlso RUP.PlanParamRow IsNot Nothing Then
                RUP.PlanParamRow.TypeHours = value
            End If
        End Set
    End Property
    ReadOnly Property EduType() As String
        Get
            ' When there is no parameter row, the first default caption is returned.
            If RUP Is Nothing OrElse RUP.PlanParamRow Is Nothing Then
                Return "АСПИРАНТУРЫ"
            Else
                Dim sEduType As String = "АСПИРАНТУРЫ"
                ' Codes 0, 1 and 2 pick one of three captions. Any other code keeps the default,
                ' the same caption as code 0.
                Dim DBEduType = Main.GetValueIsDBNull(RUP.PlanParamRow("TypeNameEduType"))
                If DBEduType = 0 Then
                    sEduType = "АСПИРАНТУРЫ"
                ElseIf DBEduType = 1 Then
                    sEduType = "подготовки научно-педагогических кадров в аспирантуре"
                ElseIf DBEduType = 2 Then
                    sEduType = "подготовки научных и научно-педагогических кадров в аспирантуре"
                End If
                Return sEduType
            End If
        End Get
    End Property
    ReadOnly Property EduPartCaption() As String
        Get
            If RUP Is Nothing OrElse RUP.PlanParamRow Is Nothing Then
                Return "План образовательной деятельности"
            ElseIf RUP.PlanParamRow.IsaspEduPartCaptionNull Then
                Return "План образовательной деятельности"
            Else
                Return RUP.PlanParamRow.aspEduPartCaption
            End If
        End Get
    End Property
    ''' <summary>
    ''' Default property, so settings(n) calls it. A course number below 1 becomes 1 and one above
    ''' CountC becomes CountC; for example, course 0 with CountC 4 checks course 1.
    ''' </summary>
    Default ReadOnly Property HideCourseGYP(ByVal course As Integer) As Boolean
        Get
            If course < 1 Then course = 1
            If course > RUP.CountC Then course = RUP.CountC
            Dim iSymbolsM As Integer = RUP.GYP(course).SymbolsSumm
            ' The course counts as hidden when StringCountSymItemsFromInt yields an empty string
            ' for its summed GYP symbols.
            Return RUP.GYP.StringCountSymItemsFromInt(iSymbolsM) = ""
        End Get
    End Property
    ReadOnly Property HideImestrGYP(ByVal c As Integer, ByVal i As Integer) As Boolean
        Get
            ' Only the course is clamped; the term index i goes to RUP.GYP(c) unchecked.
            If c < 1 Then c = 1
            If c > RUP.CountC Then c = RUP.CountC
            Dim iSymbolsM As Integer = RUP.GYP(c)(i).SymbolsSumm
            Return RUP.GYP.StringCountSymItemsFromInt(iSymbolsM) = ""
        End Get
    End Property
    ReadOnly Property HideCoursePlan(ByVal course As Integer) As Boolean
        Get
            If course < 1 Then course = 1
            If course > RUP.CountC Then course = RUP.CountC
            ' Hidden only if no ModulPlan row has a positive ZET_Cn or ЧасовИтого_Cn value and
            ' flagHideC is True. For course 2 the filter is "ZET_C2>0 or ЧасовИтого_C2>0".
            Return RUP.ModulPlan(DishPlanning.Global.TypeDiscEdIzm.ДиспETЧасы).Select("ZET_C" + course.ToString + ">0 or ЧасовИтого_C" + course.ToString + ">0").Length = 0 And flagHideC
        End Get
    End Property
    ReadOnly Property HideImestrPlan(ByVal c As Integer, ByVal i As Integer) As Boolean
        Get
            If c < 1 Then c = 1
            If c > RUP.CountC Then c = RUP.CountC
            ' Terms are numbered across courses: (c-1)*CountI+i. With CountI 2, course 2, term 1
            ' gives 3, so columns ZET3 and ЧасовИтого3 are checked. The term index i is not
            ' clamped.
            Dim sI As String = ((c - 1) * RUP.CountI + i).ToString
            Return RUP.ModulPlan(DishPlanning.Global.TypeDiscEdIzm.ДиспETЧасы).Select("ZET" + sI + ">0 or ЧасовИтого" + sI + ">0").Length = 0 And flagHideC
        End Get
    End Property
    ReadOnly Property HideSessionPlan(ByVal course As Integer, ByVal session As Integer) As Boolean
        Get
            If course < 1 Then course = 1
            If course > RUP.CountC Then course = RUP.CountC
            If session < 1 Then session = 1
            If session > RUP.CountS Then session = RUP.CountS
            ' Sessions are numbered across courses: (course-1)*CountS+session. With CountS 3,
            ' course 2, session 1 gives 4, so ZET_S4, ЧасовИтого_S4 and ЧасовАуд_S4 are checked.
            ' flagHideC does not apply here.
            Return RUP.ModulPlan(DishPlanning.Global.TypeDiscEdIzm.ДиспETЧасы).Select("ZET_S" + ((course - 1) * RUP.CountS + session).ToString + ">0 or ЧасовИтого_S" + ((course - 1) * RUP.CountS + session).ToString + ">0 or ЧасовАуд_S" + ((course - 1) * RUP.CountS + session).ToString + ">0").Length = 0
        End Get
    End Property

    ReadOnly Property HideCourse(ByVal course As Integer) As Boolean
        Get
            ' A course is hidden only when both the plan table and the GYP symbols have nothing
            ' for it. And evaluates both sides.
            Return HideCoursePlan(course) And HideCourseGYP(course)
        End Get
    End Property
    ReadOnly Property HideImestr(ByVal c As Integer, ByVal i As Integer) As Boolean
        Get
            Return HideImestrPlan(c, i) And HideImestrGYP(c, i)
        End Get
    End Property
    ReadOnly Property HideSession(ByVal course As Integer, ByVal session As Integer) As Boolean
        Get
            ' The values are clamped here and then clamped again inside HideSessionPlan, which
            ' gives the same result.
            If course < 1 Then course = 1
            If course > RUP.CountC Then course = RUP.CountC
            If session < 1 Then session = 1
            If session > RUP.CountS Then session = RUP.CountS
            Return HideSessionPlan(course, session)
        End Get
    End Property

    ''' <summary>
    ''' Sokr and Indiv share RUP.PlanDS.PreemInfo. Setting either one clears that table, which drops
    ''' any entry added by the other.
    ''' </summary>
    Property Sokr() As Boolean
        Get
            Return flagSokr
        End Get
        Set(ByVal value As Boolean)
            ' The flag is stored first, so the getter shows the new value even when offline or
            ' when there is no plan row and the property exits early.
            flagSokr = value
            Try
                If Not OfflineDB Then
                    If RUP Is Nothing OrElse RUP.MyPlanRow Is Nothing Then Exit Property
                    RUP.PlanDS.PreemInfo.Clear()
                    If value = True Then
                        ' Only a True value registers a new PreemInfo entry through MyWS, keyed by
                        ' the plan's code and its КодАктивногоООП. Setting False just leaves
                        ' PreemInfo empty.
                        RUP.MyWS.AddPreemInfo(RUP.MyPlanRow.Код, RUP.MyPlanRow("КодАктивногоООП"), SOLBEFEN.Global.PreemInfo.Sokraschenie)
                    End If
                End If
            Catch
                Throw
            End Try
        End Set
    End Property
    Property Indiv() As Boolean
        Get
            Return flagIndiv
        End Get
        Set(ByVal value As Boolean)
            flagIndiv = value
            Try
                If Not OfflineDB Then
                    If RUP Is Nothing OrElse RUP.MyPlanRow Is Nothing Then Exit Property
                    RUP.PlanDS.PreemInfo.Clear()
                    If value = True Then
                        ' Same sequence as Sokr, but it registers the Индивидуальный kind of
                        ' PreemInfo entry.
                        RUP.MyWS.AddPreemInfo(RUP.MyPlanRow.Код, RUP.MyPlanRow("КодАктивногоООП"), SOLBEFEN.Global.PreemInfo.Индивидуальный)
                    End If
                End If
            Catch
                Throw
            End Try
        End Set
    End Property
    Property MarkingCxcFK() As Boolean
        Get
            If RUP Is Nothing Then
                Return Nothing
            ElseIf RUP.PlanParamRow Is Nothing Then
                Return Nothing
            ElseIf RUP.PlanParamRow.IscxcMarkingCtrlNull Then
                ' A null column defaults to True here, unlike the spo* flags, which default to
                ' False. A missing RUP or row still reads as False, because Nothing converts to
                ' False.
                Return True
            Else
                Return RUP.PlanParamRow.cxcMarkingCtrl
            End If
        End Get
        Set(ByVal value As Boolean)
            If RUP IsNot Nothing AndAlso RUP.PlanParamRow IsNot Nothing Then
                RUP.PlanParamRow.cxcMarkingCtrl = value
            End If
        End Set
    End Property

    Property spoTotalWithoutPAtt() As Boolean
        Get
            If RUP Is Nothing Then
                Return False
            ElseIf RUP.PlanParamRow Is Nothing Then
                Return False
            ElseIf RUP.PlanParamRow.IsspoTotalWithoutPAttNull Then
                Return False
            Else
                Return RUP.PlanParamRow.spoTotalWithoutPAtt
            End If
        End Get
        Set(ByVal value As Boolean)
            If RUP IsNot Nothing AndAlso RUP.PlanParamRow IsNot Nothing Then
                RUP.PlanParamRow.spoTotalWithoutPAtt = value
            End If
        End Set
    End Property
    Property spoTotalWithoutOP() As Boolean
        Get
            If RUP Is Nothing Then
                Return False
            ElseIf RUP.PlanParamRow Is Nothing Then
                Return False
            ElseIf RUP.PlanParamRow.IsspoTotalWithoutOPNull Then
                Return False
            Else
                Return RUP.PlanParamRow.spoTotalWithoutOP
            End If
        End Get
        Set(ByVal value As Boolean)
            If RUP IsNot Nothing AndAlso RUP.PlanParamRow IsNot Nothing Then
                RUP.PlanParamRow.spoTotalWithoutOP = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' True when at least one of the two SPO total options is on.
    ''' </summary>
    Public ReadOnly Property Spo3ppFooterSettingsON As Boolean
        Get
            Return spoTotalWithoutPAtt OrElse spoTotalWithoutOP
        End Get
    End Property
    ''' <summary>
    ''' Unlike the properties above, this and the following row-backed properties do not check RUP
    ''' for Nothing and assume a parent plan is present.
    ''' </summary>
    Property SaveParam() As Boolean
        Get
            If RUP.PlanParamRow Is Nothing Then
                Return False
            ElseIf RUP.PlanParamRow.IsFlagSaveParamViewNull Then
                ' Reading has a side effect: a null column is replaced with False in the row,
                ' which marks the row as changed.
                RUP.PlanParamRow.FlagSaveParamView = False
            End If
            Return RUP.PlanParamRow.FlagSaveParamView
        End Get
        Set(ByVal value As Boolean)
            If RUP.PlanParamRow IsNot Nothing Then RUP.PlanParamRow.FlagSaveParamView = value
        End Set
    End Property
    Property ViewDiagramm() As Integer
        Get
            If RUP.PlanParamRow Is Nothing Then
                ' Nothing converts to 0 for an Integer, so a missing row reads the same as the
                ' default diagram type.
                Return Nothing
            ElseIf RUP.PlanParamRow.IsDiagrammTypeNull Then
                RUP.PlanParamRow.DiagrammType = 0
            End If
            Return RUP.PlanParamRow.DiagrammType
        End Get
        Set(ByVal value As Integer)
            If RUP.PlanParamRow IsNot Nothing Then RUP.PlanParamRow.DiagrammType = value
        End Set
    End Property
    Property TypeNameVB() As Integer
        Get
            If RUP.PlanParamRow Is Nothing Then
                Return 0
            ElseIf RUP.PlanParamRow.IsTypeNameVBNull Then
                RUP.PlanParamRow.TypeNameVB = 0 'по умолчанию
            End If
            Return RUP.PlanParamRow.TypeNameVB
        End Get
        Set(ByVal value As Integer)
            If RUP.PlanParamRow IsNot Nothing Then RUP.PlanParamRow.TypeNameVB = value
        End Set
    End Property
    ''' <summary>
    ''' Reads and writes the TypeIndexDV column, not a column named after the property.
    ''' </summary>
    Property TypeIndexVB() As Integer
        Get
            If RUP.PlanParamRow Is Nothing Then
                Return 0
            ElseIf RUP.PlanParamRow.IsTypeIndexDVNull Then
                RUP.PlanParamRow.TypeIndexDV = 0
            End If
            Return RUP.PlanParamRow.TypeIndexDV
        End Get
        Set(ByVal value As Integer)
            If RUP.PlanParamRow IsNot Nothing Then RUP.PlanParamRow.TypeIndexDV = value
        End Set
    End Property
    Property PeriodName() As String
        Get
            Const sDefault = "Семестр"
            If RUP.PlanParamRow Is Nothing Then
                Return sDefault
            ElseIf RUP.PlanParamRow.IsPeriodNameNull OrElse RUP.PlanParamRow.PeriodName = "" Then
                RUP.PlanParamRow.PeriodName = sDefault
            End If
            Return RUP.PlanParamRow.PeriodName
        End Get
        Set(ByVal value As String)
            If RUP.PlanParamRow IsNot Nothing Then RUP.PlanParamRow.PeriodName = value
        End Set
    End Property
    Property PeriodAbbr() As String
        Get
            Const sDefault = "Сем."
            If RUP.PlanParamRow Is Nothing Then
                Return sDefault
            ElseIf RUP.PlanParamRow.IsPeriodAbbrNull OrElse RUP.PlanParamRow.PeriodAbbr = "" Then
                RUP.PlanParamRow.PeriodAbbr = sDefault
            End If
            Return RUP.PlanParamRow.PeriodAbbr
        End Get
        Set(ByVal value As String)
            If RUP.PlanParamRow IsNot Nothing Then RUP.PlanParamRow.PeriodAbbr = value
        End Set
    End Property

    Property VisibleOnlyHoursForm(ByVal vTypeH As Integer) As Boolean
        Get
            If RUP.PlanParamRow Is Nothing Then
                ' With no parameter row, only the practical-preparation hour type reads as True.
                Return vTypeH = DishPlanning.Global.TypeHours.ПрактическаяПодготовкаЧасы
            Else
                ' Each hour type maps to its own Show*InPrPrep column. Any other type matches no
                ' case and returns False.
                Select Case vTypeH
                    Case DishPlanning.Global.TypeHours.КонтактнаяРабота
                        Return Main.GetValueIsDBNull(RUP.PlanParamRow("ShowHInterInPrPrep"))
                    Case DishPlanning.Global.TypeHours.ЗанятияСПреподавателем
                        Return Main.GetValueIsDBNull(RUP.PlanParamRow("ShowHDistInPrPrep"))
                    Case DishPlanning.Global.TypeHours.ПрактическаяПодготовкаЧасы
                        Return Main.GetValueIsDBNull(RUP.PlanParamRow("ShowHPrPrepInPrPrep"))
                End Select
            End If
        End Get
        Set(ByVal value As Boolean)
            ' The setter expects a parameter row to exist. Unmatched hour types are ignored.
            Select Case vTypeH
                Case DishPlanning.Global.TypeHours.КонтактнаяРабота
                    RUP.PlanParamRow.ShowHInterInPrPrep = value
                Case DishPlanning.Global.TypeHours.ЗанятияСПреподавателем
                    RUP.PlanParamRow.ShowHDistInPrPrep = value
                Case DishPlanning.Global.TypeHours.ПрактическаяПодготовкаЧасы
                    RUP.PlanParamRow.ShowHPrPrepInPrPrep = value
                Case Else
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Refreshes keys 2, 4 and 5 from the parameter row's course-list flags. Assigning by key
    ''' replaces the values added in the constructor.
    ''' </summary>
    Public Sub UpdateVisibleHoursCourse()
        VisibleHoursCourse(2) = CBool(Main.GetValueIsDBNull(RUP.PlanParamRow("ShowHInterInCourseList")))
        VisibleHoursCourse(4) = CBool(Main.GetValueIsDBNull(RUP.PlanParamRow("ShowHDistInCourseList")))
        VisibleHoursCourse(5) = CBool(Main.GetValueIsDBNull(RUP.PlanParamRow("ShowHPrPrepInCourseList")))
    End Sub
    Property OPStructView() As Integer
        Get
            If RUP.PlanParamRow Is Nothing Then
                Return Nothing
            ElseIf RUP.PlanParamRow.IsOPStructViewNull Then
                RUP.PlanParamRow.OPStructView = 0
            End If
            Return RUP.PlanParamRow.OPStructView
        End Get
        Set(ByVal value As Integer)
            If RUP.PlanParamRow IsNot Nothing Then RUP.PlanParamRow.OPStructView = value
        End Set
    End Property

    ''' <summary>
    ''' The summary table captions the volume group in hours rather than credit units (CGDPivotTbl).
    ''' Kept in this object only, like the protocol counters; False until set.
    ''' </summary>
    Public Property All102 As Boolean

    ''' <summary>
    ''' Period attestation is allowed unless the plan is EduSPO3p. For EduSPO3pp it is allowed only
    ''' while SPOPAttMode is not 1.
    ''' </summary>
    Public ReadOnly Property AllowPAtt
        Get
            Return Not RUP.EduSPO3p AndAlso (Not RUP.EduSPO3pp OrElse Not RUP.Settings.SPOPAttMode = 1)
        End Get
    End Property

    Property SPOPAttMode() As Integer
        Get
            If RUP.PlanParamRow Is Nothing Then
                Return Nothing
            ElseIf RUP.PlanParamRow.IsspoPAttModeNull Then
                RUP.PlanParamRow.spoPAttMode = 0
            End If
            Return RUP.PlanParamRow.spoPAttMode
        End Get
        Set(ByVal value As Integer)
            If RUP.PlanParamRow IsNot Nothing Then RUP.PlanParamRow.spoPAttMode = value
        End Set
    End Property

    ''' <summary>
    ''' Builds a multi-line text from the print settings' signature fields, joined with vbLf. The
    ''' signature date is joined with &amp;, so it is converted to text, and the key goes on its own
    ''' line after its label.
    ''' </summary>
    Public Function GetESignInfo()
        Return "Настройки электронной подписи: " + vbLf + _
                "ФИО: " + RUP.Settings.Print.ElectSignFIO + vbLf + _
                "Должность: " + RUP.Settings.Print.ElectSignDolg + vbLf + _
                "Дата подписания: " & RUP.Settings.Print.ElectSignDate & vbLf + _
                "Уникальный программный ключ: " + vbLf + RUP.Settings.Print.ElectSignKey
    End Function

    Property StartTime() As DateTime
        Get
            Return dStartTime
        End Get
        Set(ByVal value As DateTime)
            dStartTime = value
        End Set
    End Property
    Property EndTime() As DateTime
        Get
            Return dEndTime
        End Get
        Set(ByVal value As DateTime)
            dEndTime = value
        End Set
    End Property
    Property CountAll() As Integer
        Get
            Return iCountAll
        End Get
        Set(ByVal value As Integer)
            iCountAll = value
        End Set
    End Property
    Property CountPresent() As Integer
        Get
            Return iCountPresent
        End Get
        Set(ByVal value As Integer)
            iCountPresent = value
        End Set
    End Property
    Property CountZa() As Integer
        Get
            Return iCountZa
        End Get
        Set(ByVal value As Integer)
            iCountZa = value
        End Set
    End Property
    Property CountProtiv() As Integer
        Get
            Return iCountProtiv
        End Get
        Set(ByVal value As Integer)
            iCountProtiv = value
        End Set
    End Property
    Property CountVozderg() As Integer
        Get
            Return iCountVozderg
        End Get
        Set(ByVal value As Integer)
            iCountVozderg = value
        End Set
    End Property
    Property ComisAnswer() As Integer
        Get
            Return iComisAnswer
        End Get
        Set(ByVal value As Integer)
            iComisAnswer = value
        End Set
    End Property
    Property CountVakant() As Integer
        Get
            Return iCountVakant
        End Get
        Set(ByVal value As Integer)
            iCountVakant = value
        End Set
    End Property
    Property CountZayavl() As Integer
        Get
            Return iCountZayavl
        End Get
        Set(ByVal value As Integer)
            iCountZayavl = value
        End Set
    End Property
    Property FirstDateObuch() As Date
        Get
            Return fFirstDateObuch
        End Get
        Set(ByVal value As Date)
            fFirstDateObuch = value
        End Set
    End Property
    Property LastDateObuch() As Date
        Get
            Return fLastDateObuch
        End Get
        Set(ByVal value As Date)
            fLastDateObuch = value
        End Set
    End Property
    Property StartDateLikvidRazn() As Date
        Get
            Return fStartDateLikvidRazn
        End Get
        Set(ByVal value As Date)
            fStartDateLikvidRazn = value
        End Set
    End Property
    Property EndDateLikvidRazn() As Date
        Get
            Return fEndDateLikvidRazn
        End Get
        Set(ByVal value As Date)
            fEndDateLikvidRazn = value
        End Set
    End Property
    Property PathSaveProtok() As String
        Get
            Return sPathSaveProtok
        End Get
        Set(ByVal value As String)
            sPathSaveProtok = value
        End Set
    End Property
    Property FileNameProtok() As String
        Get
            Return fFileNameProtok
        End Get
        Set(ByVal value As String)
            fFileNameProtok = value
        End Set
    End Property
    Property AdditionAnswer() As String
        Get
            Return sAdditionAnswer
        End Get
        Set(ByVal value As String)
            sAdditionAnswer = value
        End Set
    End Property

    ''' <summary>
    ''' The parent's MyPlanRow must exist. Every form-type key gets the same СрокОбучения years, but
    ''' only the key equal to FormType gets СрокОбученияМесяцев. For example, with FormType 3, key 3
    ''' holds the months and keys 1 and 2 hold 0.
    ''' </summary>
    Public Sub UpdateInfoSrok()
        SrokYearsForOPOP(1) = Main.GetValueIsDBNull(fParentRUP.MyPlanRow("СрокОбучения"))
        SrokYearsForOPOP(3) = Main.GetValueIsDBNull(fParentRUP.MyPlanRow("СрокОбучения"))
        SrokYearsForOPOP(2) = Main.GetValueIsDBNull(fParentRUP.MyPlanRow("СрокОбучения"))

        SrokMonthForOPOP(1) = If(fParentRUP.FormType = 1, Main.GetValueIsDBNull(fParentRUP.MyPlanRow("СрокОбученияМесяцев")), 0)
        SrokMonthForOPOP(3) = If(fParentRUP.FormType = 3, Main.GetValueIsDBNull(fParentRUP.MyPlanRow("СрокОбученияМесяцев")), 0)
        SrokMonthForOPOP(2) = If(fParentRUP.FormType = 2, Main.GetValueIsDBNull(fParentRUP.MyPlanRow("СрокОбученияМесяцев")), 0)
    End Sub
End Class
