' Builds and checks a working copy of a curriculum's discipline rows. ImportInformAboutDisc copies
' rows from RUP.ModulPlan into DTable and records data errors. DistributeForVidZan and
' DistributHoursForEx then spread each discipline's ZET-based hour budget over activity types,
' control hours and sessions, and the Export methods write the results back into RUP.PlanDS and
' the module rows. TableError is shared state: ProvDiscInfo, ProvPogelanij,
' isBuildPlanForZeroExHours, isDistributeHoursGood and DistributHoursForEx append coded rows to
' it, and WriteXMLError turns them into an XML report. Import must run first because the
' distribution, check and export steps all read DTable, while DistributHoursForEx and
' isBuildPlanForZeroExHours clear TableError before they fill it.
Imports UPVODLL.SOLBEFEN.Global

Public Class cDistributeZET
    ''' <summary>
    ''' Working copy of discipline rows with the schema of RUP.ModulPlan(DisciplineModul); filled by
    ''' ImportInformAboutDisc, rewritten by the distribution methods and read back by the Export
    ''' methods.
    ''' </summary>
    Public DTable As DataTable
    ''' <summary>
    ''' Week multiplier per course and semester, indexed from 1 so row and column 0 stay unused;
    ''' weekly hours times this value give semester hours, and every cell is 1 when hours are
    ''' entered as totals rather than per week.
    ''' </summary>
    Public WeekTOKrat As Integer(,)
    ''' <summary>
    ''' Collected check results, one row per finding, with IDError as the error code and Course,
    ''' Imestr or Session locating it; WriteErrorFromTable groups its rows by these codes.
    ''' </summary>
    Private TableError As DataTable

    Private FRUP As CRUP
    Private FForm As frmParamDistribute
    Private FFormZ As frmParamDistributeZ
    Private FMyGridFizkult As cFizkultGridDesinger
    Private FMyGridFizkultZ As cFizkultGridDesingerZ
    Private FMyGridWeekTOFact As cWeekFactGridDesinger
    Private FFirstCours As Integer
    Private FLastCours As Integer
    ''' <summary>
    ''' Starts True and is set False through isGoodBuild by ProvDiscInfo and DistributHoursForEx
    ''' when they log an error; DistributHoursForEx resets it to True before its own checks.
    ''' </summary>
    Private FisGoodBuild As Boolean
    Private fisChangeVZCol As Boolean
    ''' <summary>
    ''' True when hours are stored as semester totals: the checks then read the plain hour columns
    ''' instead of the ВНед columns, WeekTOKrat is all 1, and WriteXMLError reports ЧасыВНеделю as
    ''' 0.
    ''' </summary>
    Private FisNotHinWeek As Boolean
    Public sngZETCourse As Single = 60 'это чтобы считать минимальный зачет =0,5
    Public sngZETinWeek As Single
    Public EpsZET As Single = 0.5
    Public lEps As Single = 0.00001

    Public Sub New(ByVal vGYP As CGYP, ByVal vRUP As CRUP, ByVal vIsDistribute As Boolean,
                    ByVal vNotHinWeek As Boolean)

        FRUP = vRUP
        DTable = New DataTable
        ' Clone copies only columns and constraints, including the primary key that
        ' ImportInformAboutDisc needs for Rows.Find, so DTable starts with no rows.
        DTable = RUP.ModulPlan(GroupTypeModul.DisciplineModul).Clone
        FFirstCours = 0
        FLastCours = 0
        FisGoodBuild = True
        fisChangeVZCol = False
        FisNotHinWeek = vNotHinWeek
        ''ищем имя физкультуры
        Dim NameRows() As DataRow = FRUP.PlanDS.ПланыСтроки.Select("СчитатьВПлане=true and ПризнакФизкультуры=true")
        Dim MyNameFizkult As String = "Физическая культура"
        If NameRows.Length > 0 Then
            MyNameFizkult = NameRows(0)("Дисциплина")
        End If
        ' Correspondence plans with sessions (ZaochF and CountS > 0) get the Z form and Z grid;
        ' all other plans get frmParamDistribute and both grids, so exactly one of FForm and
        ' FFormZ is set. DistributeForVidZan and ProvPogelanij test the same condition before they
        ' read Form.isChetn.
        If RUP.ZaochF And CountS > 0 Then
            FFormZ = New frmParamDistributeZ(Me, vIsDistribute, FRUP.Plan, MyNameFizkult)
        Else
            FForm = New frmParamDistribute(Me, vIsDistribute, FRUP.Plan, MyNameFizkult, vNotHinWeek)
        End If
        ' Filled before the grids are built; with vNotHinWeek each cell is 1 so the columns are
        ' taken as totals, otherwise Plan.WeekTOFact supplies the weeks, e.g. 17 turns 2 hours a
        ' week into 34 hours.
        ReDim WeekTOKrat(CountC, CountI)
        For i As Integer = 1 To CountC
            For s As Integer = 1 To CountI
                WeekTOKrat(i, s) = If(vNotHinWeek, 1, FRUP.Plan.WeekTOFact(i, s))
            Next
        Next
        ' Form and FormZ return the fields assigned above, so this block has to follow the form
        ' creation.
        If RUP.ZaochF And CountS > 0 Then
            FMyGridFizkultZ = New cFizkultGridDesingerZ(FormZ.GridForFizkult, CountC, CountI, Me, vIsDistribute, FRUP.Plan)
        Else
            FMyGridFizkult = New cFizkultGridDesinger(Form.GridForFizkult, CountC, CountI, Me, vIsDistribute, FRUP.Plan)
            FMyGridWeekTOFact = New cWeekFactGridDesinger(Form.GridWeekTOFact, CountC, CountI, Me, FRUP)
        End If
        ' Every check that adds findings depends on the column schema created here.
        TableError = New DataTable()
        CreateTableError()

    End Sub

    ''' <summary>
    ''' Set only for plans that are not correspondence plans with sessions; Nothing otherwise, and
    ''' FormZ is then the one that is set.
    ''' </summary>
    Public ReadOnly Property Form() As frmParamDistribute
        Get
            Return FForm
        End Get

    End Property
    Public ReadOnly Property FormZ() As frmParamDistributeZ
        Get
            Return FFormZ
        End Get

    End Property

    Public ReadOnly Property RUP() As CRUP
        Get
            Return FRUP
        End Get
    End Property
    Public ReadOnly Property MyGridFizkult() As cFizkultGridDesinger
        Get
            Return FMyGridFizkult
        End Get
    End Property
    Public ReadOnly Property MyGridFizkultZ() As cFizkultGridDesingerZ
        Get
            Return FMyGridFizkultZ
        End Get
    End Property
    Public ReadOnly Property MyGridWeekTOFact() As cWeekFactGridDesinger
        Get
            Return FMyGridWeekTOFact
        End Get
    End Property

    ''' <summary>
    ''' Counts come from FRUP: CountC courses, CountI semesters per course and CountS sessions per
    ''' course; cell suffixes are (course - 1) × CountI + semester or (course - 1) × CountS +
    ''' session, e.g. course 2, semester 1 with CountI = 2 gives suffix 3.
    ''' </summary>
    Public ReadOnly Property CountC() As Integer
        Get
            Return FRUP.CountC
        End Get
    End Property

    Public ReadOnly Property CountI() As Integer
        Get
            Return FRUP.CountI
        End Get
    End Property
    Public ReadOnly Property CountS() As Integer
        Get
            Return FRUP.CountS
        End Get
    End Property

    ''' <summary>
    ''' Looks up the first DTable row flagged IsPhizk on every call and returns Nothing when none
    ''' was imported; ExportInformPhizDisc needs a non-Nothing result.
    ''' </summary>
    Public ReadOnly Property DPhizRow() As DataRow
        Get
            Dim r2() As DataRow = DTable.Select("IsPhizk=true")
            If r2.Length > 0 Then Return r2(0) Else Return Nothing
        End Get
    End Property


    ''' <summary>
    ''' Returns the first course whose FRUP.Settings entry is False; when no course qualifies, the
    ''' value cached by an earlier call is returned, 0 on the first call.
    ''' </summary>
    Public ReadOnly Property FirstCours() As Integer
        Get
            For i As Integer = 1 To CountC
                If FRUP.Settings(i) = False Then
                    FFirstCours = i
                    Exit For
                End If
            Next

            Return FFirstCours

        End Get
    End Property

    ''' <summary>
    ''' Scans from the last course down. ExportInformAboutDisc uses the result as its upper course
    ''' bound, so courses after the last course with Settings False are not exported; with no match
    ''' the cached value, initially 0, is returned and nothing is exported.
    ''' </summary>
    Public ReadOnly Property LastCours() As Integer
        Get

            For i As Integer = CountC To 1 Step -1

                If FRUP.Settings(i) = False Then
                    FLastCours = i
                    Exit For
                End If
            Next

            Return FLastCours


        End Get

    End Property

    ''' <summary>
    ''' These norms come straight from FRUP.Plan: MinHoursToEx is both the control hours charged per
    ''' exam and the lower bound of error 16, and MaxHoursToEx is the upper bound of error 15.
    ''' </summary>
    Public ReadOnly Property MinHoursToEx() As Integer
        Get
            Return FRUP.Plan.MinHoursForEx
        End Get
    End Property
    Public ReadOnly Property MaxHoursToEx() As Integer
        Get
            Return FRUP.Plan.MaxHoursForEx
        End Get
    End Property

    Public ReadOnly Property HoursForZach() As Integer
        Get
            Return FRUP.Plan.HoursForZach
        End Get

    End Property

    Public ReadOnly Property HoursForZachO() As Integer
        Get
            Return FRUP.Plan.HoursForZachO
        End Get

    End Property

    ''' <summary>
    ''' MaxHinWTO is the weekly load limit for theoretical weeks and MaxHinWEx the weekly load for
    ''' exam weeks; both are also divided by 6 to give a per-day figure.
    ''' </summary>
    Public ReadOnly Property MaxHinWTO() As Integer
        Get
            Return FRUP.Plan.MaxHinWTO
        End Get
    End Property

    Public ReadOnly Property MaxHinWEx() As Integer
        Get
            Return FRUP.Plan.MaxHinWEx
        End Get
    End Property


    Public Property isGoodBuild() As Boolean
        Set(v As Boolean)
            FisGoodBuild = v
        End Set
        Get
            Return FisGoodBuild
        End Get
    End Property


    ''' <summary>
    ''' Set True by DistributeForVidZan when it adds the КСР activity columns to the plan; this
    ''' class never resets it.
    ''' </summary>
    Public Property isChangeVZCol() As Boolean
        Set(ByVal value As Boolean)
            fisChangeVZCol = value
        End Set
        Get
            Return fisChangeVZCol
        End Get
    End Property

    ''' <summary>
    ''' Counts, over all DTable rows, the ПланыНовыеЧасы records of the exam work type in course C;
    ''' GetValueIsDBNull turns a null Compute result into 0.
    ''' </summary>
    Default Public ReadOnly Property CountEx(ByVal C As Integer) As Integer
        Get
            Dim rD() As DataRow = DTable.Select
            Dim cEx As Integer = 0
            For Each r As DataRow In rD
                cEx += GetValueIsDBNull(FRUP.PlanDS.ПланыНовыеЧасы.Compute("Count(Код)", "КодОбъекта=" & r("ID") & " and КодВидаРаботы=" & ControlsType.Экзамен & " and Курс=" & C))

            Next
            Return cEx
        End Get
    End Property

    ''' <summary>
    ''' ID autoincrements so repeated findings stay distinct rows; Course, Imestr and Session stay
    ''' null when a finding is not tied to a course, semester or session.
    ''' </summary>
    Private Sub CreateTableError()
        RUP.AddColumn(TableError, "ID", System.Type.GetType("System.Int32"))
        TableError.Columns("ID").AutoIncrement = True
        RUP.AddColumn(TableError, "IDError", System.Type.GetType("System.Int32"))
        RUP.AddColumn(TableError, "Index", System.Type.GetType("System.String"))
        RUP.AddColumn(TableError, "Name", System.Type.GetType("System.String"))
        RUP.AddColumn(TableError, "Course", System.Type.GetType("System.Int32"))
        RUP.AddColumn(TableError, "Imestr", System.Type.GetType("System.Int32"))
        RUP.AddColumn(TableError, "Session", System.Type.GetType("System.Int32"))

    End Sub

    ''' <summary>
    ''' Writes the report to ErrResult.xml in Main.PathForGlCheckResults, replacing an existing
    ''' file, so it belongs after the checks that fill TableError. The header records the plan name,
    ''' whether each course has a single semester and whether hours are weekly.
    ''' </summary>
    Public Sub WriteXMLError()


        Dim ErrXml As New Xml.XmlTextWriter(System.IO.Path.Combine(Main.PathForGlCheckResults, "ErrResult.xml"), System.Text.Encoding.UTF8)
        ErrXml.Formatting = Xml.Formatting.Indented
        ErrXml.WriteStartDocument(False)

        ErrXml.WriteStartElement("Error_xml")
        ErrXml.WriteStartElement("ДляМИСИС")
        ErrXml.WriteAttributeString("Значение", "0")
        ErrXml.WriteEndElement()

        ErrXml.WriteStartElement("Заголовок")
        ErrXml.WriteAttributeString("Строка", "Ошибки построения учебного плана")
        ErrXml.WriteEndElement()

        ErrXml.WriteStartElement("Имя_План")
        ' An empty file name is reported as без названия.
        If RUP.FileName = "" Then
            ErrXml.WriteAttributeString("Название", "без названия")
        Else
            ErrXml.WriteAttributeString("Название", RUP.FileName)
        End If
        ' ПоКурсам is 1 when each course has one semester (CountI = 1), which also makes the error
        ' sections list courses instead of semesters.
        ErrXml.WriteAttributeString("ПоКурсам", If(RUP.CountI = 1, "1", "0"))
        ErrXml.WriteAttributeString("ЧасыВНеделю", If(FisNotHinWeek, "0", "1"))
        ErrXml.WriteEndElement()

        ErrXml.WriteStartElement("Дата_Пров")
        ErrXml.WriteAttributeString("Строка", Date.Now.ToShortDateString)
        ErrXml.WriteEndElement()

        ErrXml.WriteStartElement("Время_Пров")
        ErrXml.WriteAttributeString("Строка", Date.Now.ToShortTimeString)
        ErrXml.WriteEndElement()

        WriteErrorFromTable(ErrXml)

        ErrXml.Flush()
        ErrXml.Close()

    End Sub

    ''' <summary>
    ''' Emits one Ошибка_N element per error code that has rows, in code order 1 to 17. Each element
    ''' carries Отклонение=1, and Учитывать=0 when RUP.ModulPlan.isNotConsidError(N) marks the code
    ''' as ignored. Depending on the code, the element holds a flat discipline list, a course or
    ''' semester grouping with disciplines, or only course or semester numbers.
    ''' </summary>
    Private Sub WriteErrorFromTable(ByRef ErrXml As System.Xml.XmlTextWriter)
        Dim RowsError() As DataRow
        ''*********** STANDART 1 - пустые строки ***********
        For ErrNumber As Integer = 1 To 2
            RowsError = TableError.Select("IDError=" & CStr(ErrNumber))
            If RowsError.Length > 0 Then
                ErrXml.WriteStartElement("Ошибка_" & ErrNumber.ToString)
                ErrXml.WriteAttributeString("Отклонение", "1")
                ErrXml.WriteAttributeString("Учитывать", If(RUP.ModulPlan.isNotConsidError(ErrNumber), "0", "1"))
                For Each rE As DataRow In RowsError
                    ErrXml.WriteStartElement("Дисциплина")
                    ErrXml.WriteAttributeString("Индекс", GetStrValueIsDBNull(rE("Index")))
                    ErrXml.WriteAttributeString("Название", rE("Name"))
                    ErrXml.WriteEndElement()
                Next
                ErrXml.WriteEndElement()
            End If
        Next

        ' Codes 3 to 6 are grouped by course or semester through WriteErrorElement.
        For ErrNumber As Integer = 3 To 6
            WriteErrorElement(ErrXml, ErrNumber)
        Next

        ' Error 7 (no exam ZET) has no course either, so it is written as a flat list like codes 1
        ' and 2.
        RowsError = TableError.Select("IDError=7")
        If RowsError.Length > 0 Then
            ErrXml.WriteStartElement("Ошибка_7")
            ErrXml.WriteAttributeString("Отклонение", "1")
            ErrXml.WriteAttributeString("Учитывать", If(RUP.ModulPlan.isNotConsidError(7), "0", "1"))
            For Each rE As DataRow In RowsError
                ErrXml.WriteStartElement("Дисциплина")
                ErrXml.WriteAttributeString("Индекс", GetStrValueIsDBNull(rE("Index")))
                ErrXml.WriteAttributeString("Название", rE("Name"))
                ErrXml.WriteEndElement()
            Next
            ErrXml.WriteEndElement()
        End If

        ' Codes 8 and 9 come from isBuildPlanForZeroExHours and carry no discipline; the sorted
        ' course or semester numbers are concatenated into one attribute without a separator, so
        ' courses 1 and 3 give Курсы="13".
        For ErrNumber As Integer = 8 To 9
            RowsError = TableError.Select("IDError=" & CStr(ErrNumber), "Course, Imestr")
            If RowsError.Length > 0 Then
                Dim ErrStr As String = ""
                ErrXml.WriteStartElement("Ошибка_" & ErrNumber.ToString)
                ErrXml.WriteAttributeString("Отклонение", "1")
                ErrXml.WriteAttributeString("Учитывать", If(RUP.ModulPlan.isNotConsidError(ErrNumber), "0", "1"))
                For Each rE As DataRow In RowsError
                    ' With one semester per course the course number is written; otherwise the
                    ' running semester number (Course - 1) × CountI + Imestr is written. Rows with
                    ' a null or zero position are skipped.
                    If (RUP.CountI = 1) And (GetValueIsDBNull(rE("Course")) > 0) Then
                        ErrStr = ErrStr & rE("Course")
                    End If
                    If (RUP.CountI > 1) And (GetValueIsDBNull(rE("Imestr")) > 0) Then
                        ErrStr = ErrStr & (rE("Course") - 1) * CountI + rE("Imestr")
                    End If
                Next
                ErrXml.WriteAttributeString(If(RUP.CountI = 1, "Курсы", "Семестры"), ErrStr)
                ErrXml.WriteEndElement()
            End If
        Next

        For ErrNumber As Integer = 10 To 12
            WriteErrorElement(ErrXml, ErrNumber)
        Next


        ' Codes 13 and 14 come from isDistributeHoursGood and describe whole semesters, so only
        ' Курс or Семестр elements are written, one per distinct position, taken from its first
        ' matching row.
        For ErrNumber As Integer = 13 To 14

            RowsError = TableError.Select("IDError=" & CStr(ErrNumber), "Course")

            If RowsError.Length > 0 Then
                ErrXml.WriteStartElement("Ошибка_" & ErrNumber.ToString)
                ErrXml.WriteAttributeString("Отклонение", "1")
                ErrXml.WriteAttributeString("Учитывать", If(RUP.ModulPlan.isNotConsidError(ErrNumber), "0", "1"))
                If RUP.CountI = 1 Then
                    For i As Integer = 1 To CountC
                        RowsError = TableError.Select("IDError=" & CStr(ErrNumber) & " and Course=" & CStr(i))
                        If RowsError.Length > 0 Then
                            ErrXml.WriteStartElement("Курс")
                            ErrXml.WriteAttributeString("Номер", RowsError(0)("Course"))
                            ErrXml.WriteEndElement()
                        End If
                    Next
                Else
                    For i As Integer = 1 To CountC
                        For d As Integer = 1 To CountI
                            RowsError = TableError.Select("IDError=" & CStr(ErrNumber) & " and Course=" & CStr(i) & " and Imestr=" & CStr(d))
                            If RowsError.Length > 0 Then
                                ErrXml.WriteStartElement("Семестр")
                                ErrXml.WriteAttributeString("Номер", (RowsError(0)("Course") - 1) * CountI + RowsError(0)("Imestr"))
                                ErrXml.WriteEndElement()
                            End If
                        Next
                    Next
                End If
                ErrXml.WriteEndElement()
            End If
        Next

        ' Codes 15 to 17 are per-discipline findings, grouped like 3 to 6.
        For ErrNumber As Integer = 15 To 17
            WriteErrorElement(ErrXml, ErrNumber)
        Next

    End Sub

    ''' <summary>
    ''' Writes one error code grouped by position: for CountI = 1 a Курс element per course with
    ''' findings, otherwise a Семестр element per course and semester pair, each listing its
    ''' disciplines by index and name. Rows whose Course or Imestr is null match no group and are
    ''' not written. The loops walk every position in order, so the output is sorted by position.
    ''' </summary>
    Private Sub WriteErrorElement(ByRef ErrXml As System.Xml.XmlTextWriter, ByVal ErrNumber As Integer)
        Dim RowsError As DataRow()
        RowsError = TableError.Select("IDError=" & CStr(ErrNumber))
        If RowsError.Length > 0 Then
            ErrXml.WriteStartElement("Ошибка_" & CStr(ErrNumber))
            ErrXml.WriteAttributeString("Отклонение", "1")
            ErrXml.WriteAttributeString("Учитывать", If(RUP.ModulPlan.isNotConsidError(ErrNumber), "0", "1"))
            If RUP.CountI = 1 Then
                For i As Integer = 1 To CountC
                    RowsError = TableError.Select("IDError=" & CStr(ErrNumber) & " and Course=" & CStr(i))
                    If RowsError.Length > 0 Then
                        ErrXml.WriteStartElement("Курс")
                        ErrXml.WriteAttributeString("Номер", RowsError(0)("Course"))
                        For Each ErrorRow As DataRow In RowsError
                            ErrXml.WriteStartElement("Дисциплина")
                            ErrXml.WriteAttributeString("Индекс", GetStrValueIsDBNull(ErrorRow("Index")))
                            ErrXml.WriteAttributeString("Название", ErrorRow("Name"))
                            ErrXml.WriteEndElement()
                        Next
                        ErrXml.WriteEndElement()
                    End If
                Next
            Else
                For i As Integer = 1 To CountC
                    For d As Integer = 1 To CountI
                        RowsError = TableError.Select("IDError=" & CStr(ErrNumber) & " and Course=" & CStr(i) & " and Imestr=" & CStr(d))
                        If RowsError.Length > 0 Then
                            ErrXml.WriteStartElement("Семестр")
                            ErrXml.WriteAttributeString("Номер", (RowsError(0)("Course") - 1) * CountI + RowsError(0)("Imestr"))
                            For Each ErrorRow As DataRow In RowsError
                                ErrXml.WriteStartElement("Дисциплина")
                                ErrXml.WriteAttributeString("Индекс", GetStrValueIsDBNull(ErrorRow("Index")))
                                ErrXml.WriteAttributeString("Название", ErrorRow("Name"))
                                ErrXml.WriteEndElement()
                            Next

                            ErrXml.WriteEndElement()
                        End If
                    Next
                Next
            End If
            ErrXml.WriteEndElement()
        End If
    End Sub

    ''' <summary>
    ''' Prepares one imported discipline row for redistribution and logs data errors for it. It
    ''' first clears hour cells that the distribution methods refill, then checks that every
    ''' semester with hours has ZET and that hours fit the exam ZET budget, and finally checks the
    ''' re-attestation and exam data. vDiscBase is the matching ПланыСтроки row and is read only for
    ''' its physical culture flag.
    ''' </summary>
    Private Sub ProvDiscInfo(ByRef vDisc As DataRow, ByRef vDiscBase As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow)
        Dim CountTransfCurs As Integer = 0
        Dim CountTransfSem As Integer = 0
        For i As Integer = 1 To CountC
            For s As Integer = 1 To CountI
                Dim HoursNed As Single = 0

                ' With total hours the control column is cleared, because DistributHoursForEx adds
                ' its 9-hour steps onto it; HoursNed sums the totals of the activity types in
                ' CollPjVZ.
                If FisNotHinWeek Then
                    vDisc(RUP.Plan.GetVZ(ControlsType.Контроль).AttrH & CStr((i - 1) * CountI + s)) = DBNull.Value
                    For Each VZ As cVidZan In RUP.Plan.CollPjVZ
                        HoursNed = HoursNed + GetValueIsDBNull(vDisc(VZ.AttrH & CStr((i - 1) * CountI + s)))
                    Next


                Else
                    ' Same condition as in the constructor: for weekly plans without sessions,
                    ' every non-СРС semester cell is cleared, because DistributeForVidZan adds its
                    ' portions onto these cells and they must start empty. HoursNed then sums the
                    ' per-week ВНед values.
                    If Not RUP.ZaochF Or (RUP.ZaochF And CountS = 0) Then
                        For Each VZ As cVidZan In RUP.Plan.CollVZ
                            If VZ.ID <> ControlsType.СРС Then vDisc(VZ.AttrH & CStr((i - 1) * CountI + s)) = DBNull.Value
                        Next


                    End If
                    For Each VZ As cVidZan In RUP.Plan.CollPjVZ
                        HoursNed = HoursNed + GetValueIsDBNull(vDisc(VZ.AttrH & "ВНед" & CStr((i - 1) * CountI + s)))
                    Next

                End If
                ' Error 3: hours are planned in the semester but its ZET cell is empty or zero;
                ' rows whose base plan row is flagged as physical culture are exempt.
                If (HoursNed > 0) And GetValueIsDBNull(vDisc("ZET" & CStr((i - 1) * CountI + s))) = 0 And Not GetValueIsDBNull(vDiscBase("ПризнакФизкультуры")) Then
                    Dim rE As DataRow = TableError.NewRow
                    rE("IDError") = 3
                    rE("Index") = vDisc("Index")
                    rE("Name") = vDisc("Name")
                    rE("Course") = i
                    rE("Imestr") = s
                    TableError.Rows.Add(rE)
                    isGoodBuild = False
                End If
                ' Error 17: the hour sum computed above exceeds the whole exam ZET budget ZETExp ×
                ' HinZET, e.g. 3 ZET × 36 = 108.
                If (HoursNed > (GetValueIsDBNull(vDisc("ZETExp")) * GetValueIsDBNull(vDisc("HinZET")))) Then
                    Dim rE As DataRow = TableError.NewRow
                    rE("IDError") = 17
                    rE("Index") = vDisc("Index")
                    rE("Name") = vDisc("Name")
                    rE("Course") = i
                    rE("Imestr") = s
                    TableError.Rows.Add(rE)
                    isGoodBuild = False
                End If

            Next

            ' Session cells of every activity type except СРС are cleared for each course as well.
            For s As Integer = 1 To CountS
                For Each VZ As cVidZan In RUP.Plan.CollVZ
                    If VZ.ID <> ControlsType.СРС Then vDisc(VZ.AttrH & "_S" & CStr((i - 1) * CountS + s)) = DBNull.Value
                Next
            Next

        Next
        ''Проверка на выделение зет на переаттестацию
        For i As Integer = 1 To CountC
            ' Re-attestation check: per semester, the exam records not marked Переаттестовано are
            ' summed and compared with the hours still planned for study.
            Dim ZetInC As Single = 0
            For s As Integer = 1 To CountI
                Dim sel() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & vDisc("ID") & " and КодВидаРаботы=" & ControlsType.Экзамен & " and Курс=" & i & " and Семестр=" & s & " and Переаттестовано=false")

                Dim HextPer As Integer = 0
                For Each row As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow In sel
                    HextPer = HextPer + row.Количество
                Next

                Dim ZETLastAttestation As Single = 0
                For Each VZ As cVidZan In RUP.Plan.CollPjVZ
                    ' The values summed here are hours (weekly ones unless FisNotHinWeek); below
                    ' only whether the sum is zero matters.
                    ZETLastAttestation = ZETLastAttestation + GetValueIsDBNull(vDisc(VZ.AttrH & If(FisNotHinWeek, "", "ВНед") & CStr((i - 1) * CountI + s)))
                Next
                If HextPer > 0 Then

                    ' An exam is still due but no hours are planned. Error 5 applies when the
                    ' whole exam ZET is re-attested (ZETPereatt = ZETExp) and exams carry hours
                    ' (MinHoursToEx > 0); error 6 applies when nothing is re-attested. E.g. ZETExp
                    ' 4, ZETPereatt 4, no hours and MinHoursToEx 27 give error 5.
                    If ZETLastAttestation = 0 And GetValueIsDBNull(vDisc("ZETPereatt")) = GetValueIsDBNull(vDisc("ZETExp")) And MinHoursToEx > 0 Then
                        Dim rE As DataRow = TableError.NewRow
                        rE("IDError") = 5
                        rE("Index") = vDisc("Index")
                        rE("Name") = vDisc("Name")
                        rE("Course") = i
                        rE("Imestr") = s
                        TableError.Rows.Add(rE)
                        isGoodBuild = False
                    ElseIf ZETLastAttestation = 0 And GetValueIsDBNull(vDisc("ZETPereatt")) = 0 Then
                        Dim rE As DataRow = TableError.NewRow
                        rE("IDError") = 6
                        rE("Index") = vDisc("Index")
                        rE("Name") = vDisc("Name")
                        rE("Course") = i
                        rE("Imestr") = s
                        TableError.Rows.Add(rE)
                        isGoodBuild = False
                    End If
                End If
                ' Counts semesters and courses that still have hours; they feed the
                ' discipline-wide error 1 test.
                If ZETLastAttestation > 0 Then CountTransfSem += 1
                ZetInC = ZetInC + ZETLastAttestation
            Next
            If ZetInC > 0 Then CountTransfCurs += 1
        Next
        ' Error 1: no course or semester has hours and ZETFact is zero, yet part of the exam ZET
        ' is not re-attested, e.g. ZETPereatt 2 < ZETExp 5. Course and Imestr stay null because
        ' the finding covers the whole discipline.
        If CountTransfCurs = 0 And CountTransfSem = 0 And GetValueIsDBNull(vDisc("ZETFact")) = 0 And (GetValueIsDBNull(vDisc("ZETPereatt")) < GetValueIsDBNull(vDisc("ZETExp"))) Then
            Dim rE As DataRow = TableError.NewRow
            rE("IDError") = 1
            rE("Index") = vDisc("Index")
            rE("Name") = vDisc("Name")
            rE("Course") = DBNull.Value
            rE("Imestr") = DBNull.Value
            TableError.Rows.Add(rE)
            isGoodBuild = False
        End If

        ''проверка на экзамен
        If GetValueIsDBNull(vDisc("ZETExp")) = 0 Then
            Dim rE As DataRow = TableError.NewRow
            rE("IDError") = 7
            rE("Index") = vDisc("Index")
            rE("Name") = vDisc("Name")
            TableError.Rows.Add(rE)
            isGoodBuild = False
        End If

    End Sub

    ''' <summary>
    ''' Fills DTable from the module rows and checks each one. It selects this plan's rows that are
    ''' of discipline type, have a name, and whose КодООП (null read as 0) equals either the active
    ''' or the plan's own ООП code, in Порядок order. Each row is matched by ID in the RUP.ModulPlan
    ''' table for its nesting level. TableError is not cleared here, so findings accumulate until a
    ''' clearing method runs.
    ''' </summary>
    Public Sub ImportInformAboutDisc()

        Dim CountRowsAdd As Integer = 0
        Dim SelectRows() As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.Select("КодПлана=" & RUP.MyPlanRow("Код") & " and (IsNull(КодООП,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) _
                         & " or IsNull(КодООП,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ") and ТипОбъекта=" & TypeObject.Дисциплина & " and Дисциплина<>''", "Порядок ASC")
        ' DoEvents keeps the form responsive while the rows are imported.
        Application.DoEvents()
        For Each row As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In SelectRows


            Dim DRow() As DataRow = RUP.ModulPlan(row.УровеньВложения).Select("ID =" & row.Код)
            If DRow.Length > 0 Then
                ' ImportRow copies the module row, and Rows.Find fetches that copy through
                ' DTable's primary key, so the checks and the later distribution change the copy,
                ' not the module row.
                DTable.ImportRow(DRow(0))
                Dim DRowInTable As DataRow = DTable.Rows.Find(DRow(0)("ID"))
                ' Rows marked IsWithoutZET are imported without checks or clearing; the
                ' distribution and export methods select only IsWithoutZET=false rows as well.
                If Not DRowInTable("IsWithoutZET") Then
                    ProvDiscInfo(DRowInTable, row)
                End If

                CountRowsAdd = CountRowsAdd + 1
            End If
            Application.DoEvents()

        Next

    End Sub

    ''' <summary>
    ''' Writes distributed hours of ordinary disciplines (not IsWithoutZET, not physical culture)
    ''' back to RUP.PlanDS.ПланыНовыеЧасы as planned hours, and copies the non-СРС cells to the
    ''' matching RUP.ModulPlan row. For each cell an existing record is updated, getting 0 when the
    ''' DTable cell is null. When no record exists and the cell is not null, one is added through
    ''' RUP.ModulPlan.AddHours or AddZET.
    ''' </summary>
    Public Sub ExportInformAboutDisc()
        Dim rO As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow
        ''добавление строк

        Dim rD() As DataRow = DTable.Select("IsWithoutZET=false and isPhizk=false", "Index ASC")
        Dim r1 As DataRow = Nothing
        Dim Fixer As Integer = 5
        For Each r As DataRow In rD
            Fixer = Fixer + 1
            Application.DoEvents()
            ' rO is the plan row and r1 the module row at the discipline's LevelNum; both are
            ' looked up by the same ID.
            rO = RUP.PlanDS.ПланыСтроки.FindByКод(r("ID"))
            r1 = RUP.ModulPlan(r("LevelNum")).Rows.Find(r("ID"))
            For c As Integer = 1 To LastCours
                ' A course with ZET but no total hours is skipped entirely, its sessions included.
                If GetValueIsDBNull(r("ЧасовИтого_C" & CStr(c))) = 0 And GetValueIsDBNull(r("ZET_C" & CStr(c))) > 0 Then Continue For
                For i As Integer = 1 To CountI
                    ' Semesters with neither total hours nor ZET are left untouched.
                    If Not (GetValueIsDBNull(r("ЧасовИтого" & CStr((c - 1) * CountI + i))) > 0 Or GetValueIsDBNull(r("ZET" & CStr((c - 1) * CountI + i))) > 0) Then Continue For
                    For Each VZ As cVidZan In RUP.Plan.CollVZ
                        ' СРС hours live in columns prefixed Часов and the other types in the
                        ' plain AttrH column, so the prefix is chosen per type.
                        Dim StrVz As String = If(VZ.ID = ControlsType.СРС, "Часов", "")
                        Dim RowsEx() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rO.Код & " and КодТипаЧасов=" & TimeHoursType.ПланируемыеЧасы & " and КодВидаРаботы=" & VZ.ID & " and Курс=" & c & " and Семестр=" & i)
                        If (RowsEx.Length = 0) And Not IsDBNull(r(StrVz & VZ.AttrH & CStr((c - 1) * CountI + i))) Then
                            RUP.ModulPlan.AddHours(rO.Код, c, i, 0, VZ.ID, TimeHoursType.ПланируемыеЧасы, GetValueIsDBNull(r(StrVz & VZ.AttrH & CStr((c - 1) * CountI + i))), 0, False, Nothing)
                        ElseIf RowsEx.Length > 0 Then
                            RowsEx(0).Количество = GetValueIsDBNull(r(StrVz & VZ.AttrH & CStr((c - 1) * CountI + i)))
                        End If
                        ' Only non-СРС cells are copied to the module row; СРС is written to
                        ' ПланыНовыеЧасы only.
                        If VZ.ID <> ControlsType.СРС Then r1(VZ.AttrH & CStr((c - 1) * CountI + i)) = r(VZ.AttrH & CStr((c - 1) * CountI + i))
                    Next

                    ' Semester ZET goes to its own record with the ЗЕТ work type, added through
                    ' AddZET.
                    Dim RowsZET() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rO.Код & " and КодТипаЧасов=" & TimeHoursType.ПланируемыеЧасы & " and КодВидаРаботы=" & ControlsType.ЗЕТ & " and Курс=" & c & " and Семестр=" & i)
                    If (RowsZET.Length = 0) And Not IsDBNull(r("ZET" & CStr((c - 1) * CountI + i))) Then
                        RUP.ModulPlan.AddZET(rO.Код, c, i, 0, ControlsType.ЗЕТ, TimeHoursType.ПланируемыеЧасы, GetValueIsDBNull(r("ZET" & CStr((c - 1) * CountI + i))), False, Nothing)
                    ElseIf RowsZET.Length > 0 Then
                        RowsZET(0).Количество = GetValueIsDBNull(r("ZET" & CStr((c - 1) * CountI + i)))
                    End If
                Next

                ' Session cells are exported when the session has total hours or non-zero СРС;
                ' records are matched by Сессия instead of Семестр and added with semester 0.
                For s As Integer = 1 To CountS
                    If Not (GetValueIsDBNull(r("ЧасовИтого_S" & CStr((c - 1) * CountS + s))) > 0 Or GetValueIsDBNull(r(RUP.ModulPlan.ColumnsVZColl(ControlsType.СРС).Name & "_S" & CStr((c - 1) * CountS + s))) <> 0) Then Continue For
                    For Each VZ As cVidZan In RUP.Plan.CollVZ

                        Dim RowsEx() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rO.Код & " and КодТипаЧасов=" & TimeHoursType.ПланируемыеЧасы & " and КодВидаРаботы=" & VZ.ID & " and Курс=" & c & " and Сессия=" & s)
                        If (RowsEx.Length = 0) And Not IsDBNull(r(If(VZ.ID = ControlsType.СРС, "Часов", "") & VZ.AttrH & "_S" & CStr((c - 1) * CountS + s))) Then
                            RUP.ModulPlan.AddHours(rO.Код, c, 0, s, VZ.ID, TimeHoursType.ПланируемыеЧасы, GetValueIsDBNull(r(If(VZ.ID = ControlsType.СРС, "Часов", "") & VZ.AttrH & "_S" & CStr((c - 1) * CountS + s))), 0, False, Nothing)
                        ElseIf RowsEx.Length > 0 Then
                            RowsEx(0).Количество = GetValueIsDBNull(r(If(VZ.ID = ControlsType.СРС, "Часов", "") & VZ.AttrH & "_S" & CStr((c - 1) * CountS + s)))
                        End If
                        If VZ.ID <> ControlsType.СРС Then r1(VZ.AttrH & "_S" & CStr((c - 1) * CountS + s)) = r(VZ.AttrH & "_S" & CStr((c - 1) * CountS + s))
                    Next
                    ' The session total is stored under the ВсегоЧасов work type and also copied
                    ' to the module row.
                    Dim RowsZET() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rO.Код & " and КодТипаЧасов=" & TimeHoursType.ПланируемыеЧасы & " and КодВидаРаботы=" & ControlsType.ВсегоЧасов & " and Курс=" & c & " and Сессия=" & s)
                    If (RowsZET.Length = 0) And Not IsDBNull(r("ЧасовИтого_S" & CStr((c - 1) * CountS + s))) Then
                        RUP.ModulPlan.AddHours(rO.Код, c, 0, s, ControlsType.ВсегоЧасов, TimeHoursType.ПланируемыеЧасы, GetValueIsDBNull(r("ЧасовИтого_S" & CStr((c - 1) * CountS + s))), 0, False, Nothing)
                    ElseIf RowsZET.Length > 0 Then
                        RowsZET(0).Количество = GetValueIsDBNull(r("ЧасовИтого_S" & CStr((c - 1) * CountS + s)))
                    End If
                    r1("ЧасовИтого_S" & CStr((c - 1) * CountS + s)) = r("ЧасовИтого_S" & CStr((c - 1) * CountS + s))
                Next
            Next

            ' Studied hours are recomputed from studied ZET, e.g. 2 ZET × 36 hours per ZET = 72.
            If Not rO.IsЗЕТизученоNull Then rO.ЧасовИзучено = rO.ЗЕТизучено * rO.ЧасовВЗЕТ
        Next
    End Sub

    ''' <summary>
    ''' Does the same write-back for the physical culture row returned by DPhizRow, which must
    ''' exist. Every course and semester is visited without skip tests, and ЧасовИтого is stored as
    ''' ВсегоЧасов instead of ZET. No session cells are written, and the plan row is finally handed
    ''' to RUP.ModulPlan.ImportRowInTbl instead of being edited cell by cell.
    ''' </summary>
    Public Sub ExportInformPhizDisc()

        Dim rO As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow
        rO = RUP.PlanDS.ПланыСтроки.FindByКод(DPhizRow("ID"))
        For i As Integer = 1 To CountC
            For s As Integer = 1 To CountI
                For Each VZ As cVidZan In RUP.Plan.CollVZ
                    Dim StrVz As String = If(VZ.ID = ControlsType.СРС, "Часов", "")
                    Dim RowsEx() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rO.Код _
                                                                                                   & " and КодТипаЧасов=" & TimeHoursType.ПланируемыеЧасы _
                                                                                                   & " and КодВидаРаботы=" & VZ.ID & " and Курс=" & i _
                                                                                                   & " and Семестр=" & s)

                    If (RowsEx.Length = 0) And Not IsDBNull(DPhizRow(StrVz & VZ.AttrH & CStr((i - 1) * CountI + s))) Then
                        RUP.ModulPlan.AddHours(rO.Код, i, s, 0, VZ.ID, TimeHoursType.ПланируемыеЧасы, GetValueIsDBNull(DPhizRow(StrVz & VZ.AttrH & CStr((i - 1) * CountI + s))), 0, False, Nothing)
                    ElseIf RowsEx.Length > 0 Then
                        RowsEx(0).Количество = GetValueIsDBNull(DPhizRow(StrVz & VZ.AttrH & CStr((i - 1) * CountI + s)))
                    End If

                Next
                Dim RowsZET() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rO.Код & " and КодТипаЧасов=" & TimeHoursType.ПланируемыеЧасы & " and КодВидаРаботы=" & ControlsType.ВсегоЧасов & " and Курс=" & i & " and Семестр=" & s)
                If (RowsZET.Length = 0) And Not IsDBNull(DPhizRow("ЧасовИтого" & CStr((i - 1) * CountI + s))) Then
                    RUP.ModulPlan.AddHours(rO.Код, i, s, 0, ControlsType.ВсегоЧасов, TimeHoursType.ПланируемыеЧасы, GetValueIsDBNull(DPhizRow("ЧасовИтого" & CStr((i - 1) * CountI + s))), 0, False, Nothing)
                ElseIf RowsZET.Length > 0 Then
                    RowsZET(0).Количество = GetValueIsDBNull(DPhizRow("ЧасовИтого" & CStr((i - 1) * CountI + s)))
                End If

            Next
        Next

        ' Unlike the discipline export, ЧасовИзучено is set only when ЗЕТизучено is positive.
        If GetValueIsDBNull(rO("ЗЕТизучено")) > 0 Then
            rO.ЧасовИзучено = rO.ЗЕТизучено * rO.ЧасовВЗЕТ
        End If
        RUP.ModulPlan.ImportRowInTbl(rO, False, False)

    End Sub
    ''' <summary>
    ''' Takes one portion of semester hours for one activity type. HoursInW holds the weekly hours
    ''' still to place, AllHours the semester pool and WeekTO the week multiplier. A full weekly
    ''' hour yields WeekTO hours, a fractional remainder yields Int(WeekTO × HoursInW), and as a
    ''' fallback half the weeks. b becomes True whenever hours were taken and is never reset here,
    ''' so the caller loops while any type received hours.
    ''' </summary>
    Private Sub HoursPoVidZan(ByRef HoursInW As Single, ByRef HoursInSem As Integer, ByRef AllHours As Integer, ByVal WeekTO As Integer, ByVal vZET As Single, ByRef b As Boolean)
        ' E.g. HoursInW 2, WeekTO 17, AllHours 40: two calls take 17 each and leave 6 in the pool
        ' with HoursInW 0, and a third call takes nothing.
        If (HoursInW >= 1) And (AllHours >= WeekTO) Then
            HoursInSem = HoursInSem + WeekTO
            AllHours = AllHours - WeekTO
            HoursInW = HoursInW - 1
            If HoursInW < 1 Then HoursInW = CInt(HoursInW * 10) / 10 ''говнокод, но иначе начинаются ошибки при вычитании 1.0-1=0.1999999997 , а таких больше нуля
            b = True
        ElseIf (HoursInW > 0) And (AllHours >= Int(WeekTO * HoursInW)) Then
            HoursInSem = HoursInSem + Int(WeekTO * HoursInW)
            AllHours = AllHours - Int(WeekTO * HoursInW)
            HoursInW = HoursInW - 1
            If HoursInW < 1 Then HoursInW = CInt(HoursInW * 10) / 10
            b = True
        ElseIf (HoursInW > 0) And (AllHours >= WeekTO \ 2) Then
            HoursInSem = HoursInSem + WeekTO \ 2
            AllHours = AllHours - WeekTO \ 2
            HoursInW = HoursInW - 1
            If HoursInW < 1 Then HoursInW = CInt(HoursInW * 10) / 10
            b = True
        End If

        ' For disciplines with at most 0.5 ZET in the semester, a second portion is taken in the
        ' same call and capped by the pool, so a short remainder is still placed.
        If vZET <= 0.5 And HoursInW >= 1 And AllHours > 0 Then
            Dim vHoursCur As Integer
            vHoursCur = If(AllHours < WeekTO, AllHours, WeekTO)
            HoursInSem = HoursInSem + vHoursCur
            AllHours = AllHours - vHoursCur
            HoursInW = HoursInW - 1
            If HoursInW < 1 Then HoursInW = CInt(HoursInW * 10) / 10
            b = True
        ElseIf vZET <= 0.5 And HoursInW > 0 And AllHours > 0 Then
            Dim vHoursCur As Integer
            vHoursCur = If(AllHours < WeekTO \ 2, AllHours, WeekTO \ 2)
            HoursInSem = HoursInSem + vHoursCur
            AllHours = AllHours - vHoursCur
            HoursInW = HoursInW - 0.5
            b = True
        End If
    End Sub


    ''' <summary>
    ''' Distributes each ordinary discipline's ZET-based hours. isKSR reserves a share vPercent for
    ''' КСР, taken from auditory hours when isFromAud is True and from the remaining hours
    ''' otherwise; isKSR_KP_KR puts a fixed vHoursKSR into semesters or sessions with a course
    ''' project or course work. Session plans get hours per session after control hours, while
    ''' semester plans get weekly hours converted through HoursPoVidZan onto the cells ProvDiscInfo
    ''' cleared.
    ''' </summary>
    Public Sub DistributeForVidZan(ByVal isKSR As Boolean, ByVal isFromAud As Boolean, ByVal vPercent As Single,
                                   ByVal isKSR_KP_KR As Boolean, ByVal vHoursKSR As Integer)
        ''Распределение студенческого научного обществ.. из округлять в меньшую сторону
        ''отличие в том, что добавляем параметр isFromAud - тру, значит от аудиторных

        Dim CountTr As Integer
        Dim CountTrFact As Integer
        Dim CountSes As Integer
        Dim CountCtrl As Integer
        Dim HoursSes As Integer
        Dim HinSem As Integer
        Dim HinCurs As Integer
        Dim KSRHours As Integer
        Dim CourseOfStudy As Integer
        Dim SemesterOfStudy As Integer
        Dim FixerBack As Integer = 5
        Dim Rows() As DataRow = DTable.Select("IsWithoutZET=false and isPhizk=false", "Index ASC")
        Dim FlagContin As Boolean
        Dim OrderVZ As New System.Collections.Generic.SortedList(Of Integer, Single)
        ' The КСР activity type must exist before its columns are written, so it is added to the
        ' plan, the column collection is rebuilt and the columns are created in both RUP and
        ' DTable; isChangeVZCol records this.
        If (isKSR Or isKSR_KP_KR) And RUP.Plan.GetVZ(ControlsType.КСР) Is Nothing Then 'это сделал, чтобы диалог не вылезал при проверке
            RUP.Plan.CheckContainVZ(ControlsType.КСР)
            isChangeVZCol = True
            RUP.ModulPlan.ColumnsVZColl = GetColumnVZColl(RUP.Plan)
            RUP.AddColumnVZ()
            RUP.AddColumnVZ(DTable)
        End If
        For Each Row As DataRow In Rows
            FixerBack = FixerBack + 1
            ' A summary row is compared with the first subordinate row of the same parent, and a
            ' mismatch logs error 11 without a course and leaves the row undistributed. With no
            ' subordinate row R1(0) throws, the exception is swallowed and the row is distributed
            ' like any other.
            If GetValueIsDBNull(Row("VidObject")) = VidObject.Сводная Then
                Dim R1() As DataRow = DTable.Select("IDParent=" & Row("IDParent") & " and VidObject=" & VidObject.ПодчСтрока, "Index ASC")
                Try
                    If Not EqualsElectAndAltDisc(Row, R1(0)) Then
                        Dim rE As DataRow = TableError.NewRow
                        rE("IDError") = 11
                        rE("Index") = Row("Index")
                        rE("Name") = Row("Name")
                        TableError.Rows.Add(rE)
                        Continue For
                    End If

                Catch ex As Exception

                End Try
            End If

            For CourseOfStudy = 1 To CountC
                ' Session branch: the course budget is the ZET of the course's first semester
                ' times HinZET, e.g. 3 ZET × 36 = 108 hours, reduced step by step as each session
                ' takes its share.
                HinCurs = GetValueIsDBNull(Row("ZET" & CStr((CourseOfStudy - 1) * CountI + 1))) * GetValueIsDBNull(Row("HinZET"))
                CountTr = 0
                CountTrFact = 0
                For SemesterOfStudy = 1 To CountS


                    For Each VZ As cVidZan In RUP.Plan.CollPjVZ
                        ' Entered auditory hours of the session are kept but capped at the
                        ' remaining budget.
                        If VZ.IsAud And VZ.InAudN Then
                            Row(VZ.AttrH & "_S" & CStr((CourseOfStudy - 1) * CountS + SemesterOfStudy)) = If(HinCurs > GetValueIsDBNull(Row(VZ.AttrH & "_S" & CStr((CourseOfStudy - 1) * CountS + SemesterOfStudy))), Row(VZ.AttrH & "_S" & CStr((CourseOfStudy - 1) * CountS + SemesterOfStudy)), HinCurs)
                            HinCurs = HinCurs - GetValueIsDBNull(Row(VZ.AttrH & "_S" & CStr((CourseOfStudy - 1) * CountS + SemesterOfStudy)))
                        End If
                    Next


                    ' Control hours are charged per control event and capped by what remains:
                    ' exams × MinHoursToEx, then credits × HoursForZach, then graded credits ×
                    ' HoursForZachO. E.g. a budget of 100 with one exam at 27 and two credits at 4
                    ' leaves Контроль 35 and 65 hours.
                    CountCtrl = GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & Row("ID") & " and КодВидаРаботы=" & ControlsType.Экзамен & " and Курс=" & CourseOfStudy & " and Сессия=" & SemesterOfStudy))
                    Row(RUP.Plan.GetVZ(ControlsType.Контроль).AttrH & "_S" & CStr((CourseOfStudy - 1) * CountS + SemesterOfStudy)) = If(HinCurs > CountCtrl * MinHoursToEx, CountCtrl * MinHoursToEx, HinCurs)
                    HinCurs = HinCurs - If(HinCurs > CountCtrl * MinHoursToEx, CountCtrl * MinHoursToEx, HinCurs)

                    CountCtrl = GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & Row("ID") & " and КодВидаРаботы=" & ControlsType.Зачет & " and Курс=" & CourseOfStudy & " and Сессия=" & SemesterOfStudy))
                    Row(RUP.Plan.GetVZ(ControlsType.Контроль).AttrH & "_S" & CStr((CourseOfStudy - 1) * CountS + SemesterOfStudy)) = GetValueIsDBNull(Row(RUP.Plan.GetVZ(ControlsType.Контроль).AttrH & "_S" & CStr((CourseOfStudy - 1) * CountS + SemesterOfStudy))) + If(HinCurs > CountCtrl * HoursForZach, CountCtrl * HoursForZach, HinCurs)
                    HinCurs = HinCurs - If(HinCurs > CountCtrl * HoursForZach, CountCtrl * HoursForZach, HinCurs)

                    CountCtrl = GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & Row("ID") & " and КодВидаРаботы=" & ControlsType.Зачет_с_оценкой & " and Курс=" & CourseOfStudy & " and Сессия=" & SemesterOfStudy))
                    Row(RUP.Plan.GetVZ(ControlsType.Контроль).AttrH & "_S" & CStr((CourseOfStudy - 1) * CountS + SemesterOfStudy)) = GetValueIsDBNull(Row(RUP.Plan.GetVZ(ControlsType.Контроль).AttrH & "_S" & CStr((CourseOfStudy - 1) * CountS + SemesterOfStudy))) + If(HinCurs > CountCtrl * HoursForZachO, CountCtrl * HoursForZachO, HinCurs)
                    HinCurs = HinCurs - If(HinCurs > CountCtrl * HoursForZachO, CountCtrl * HoursForZachO, HinCurs)


                    ' In sessions whose number string from Main.GetStrImestrNum occurs in КП or
                    ' КР, a fixed vHoursKSR, or all that remains, goes to КСР.
                    If isKSR_KP_KR And (InStr(GetStrValueIsDBNull(Row("КП")), Main.GetStrImestrNum((CourseOfStudy - 1) * CountS + SemesterOfStudy)) > 0 Or
                                     InStr(GetStrValueIsDBNull(Row("КР")), Main.GetStrImestrNum((CourseOfStudy - 1) * CountS + SemesterOfStudy)) > 0) Then
                        Row("Часов" & RUP.Plan.GetVZ(ControlsType.КСР).AttrH & "_S" & CStr((CourseOfStudy - 1) * CountS + SemesterOfStudy)) = SetValueIsDBNull(If((HinCurs >= vHoursKSR), vHoursKSR, HinCurs))
                        HinCurs = HinCurs - If((HinCurs >= vHoursKSR), vHoursKSR, HinCurs)
                    End If
                    ' With a share of auditory hours, the КСР amount is held back from the budget
                    ' at this point.
                    If isKSR And isFromAud Then
                        KSRHours = GetValueIsDBNull(Row("ЧасовАуд_S" & CStr((CourseOfStudy - 1) * CountS + SemesterOfStudy))) * vPercent
                        KSRHours = If((HinCurs >= KSRHours), KSRHours, HinCurs)
                        HinCurs = HinCurs - KSRHours
                    End If
                    ' CountTr counts sessions with auditory or control hours and CountTrFact sums
                    ' those hours; both drive the proportional split below.
                    If (GetValueIsDBNull(Row("ЧасовАуд_S" & CStr((CourseOfStudy - 1) * CountS + SemesterOfStudy))) + GetValueIsDBNull(Row(RUP.Plan.GetVZ(ControlsType.Контроль).AttrH & "_S" & CStr((CourseOfStudy - 1) * CountS + SemesterOfStudy)))) > 0 Then CountTr = CountTr + 1
                    CountTrFact = CountTrFact + (GetValueIsDBNull(Row("ЧасовАуд_S" & CStr((CourseOfStudy - 1) * CountS + SemesterOfStudy))) + GetValueIsDBNull(Row(RUP.Plan.GetVZ(ControlsType.Контроль).AttrH & "_S" & CStr((CourseOfStudy - 1) * CountS + SemesterOfStudy))))

                Next

                CountSes = 0
                For SemesterOfStudy = 1 To CountS
                    If (GetValueIsDBNull(Row("ЧасовАуд_S" & CStr((CourseOfStudy - 1) * CountS + SemesterOfStudy))) + GetValueIsDBNull(Row(RUP.Plan.GetVZ(ControlsType.Контроль).AttrH & "_S" & CStr((CourseOfStudy - 1) * CountS + SemesterOfStudy)))) > 0 Then
                        CountSes = CountSes + 1
                        ' The remaining budget is split in proportion to each active session's
                        ' auditory plus control hours, and the last active session gets whatever
                        ' is left, so rounding loses nothing. E.g. 60 hours over sessions weighing
                        ' 30 and 10 give 45 and then 15.
                        If CountSes = CountTr Or CountTrFact = 0 Then
                            HoursSes = HinCurs
                        Else
                            HoursSes = (GetValueIsDBNull(Row("ЧасовАуд_S" & CStr((CourseOfStudy - 1) * CountS + SemesterOfStudy))) + GetValueIsDBNull(Row(RUP.Plan.GetVZ(ControlsType.Контроль).AttrH & "_S" & CStr((CourseOfStudy - 1) * CountS + SemesterOfStudy)))) / CountTrFact * HinCurs
                            HinCurs = HinCurs - HoursSes
                        End If
                        ' Otherwise the КСР share comes out of the session's own portion.
                        If isKSR And Not isFromAud Then
                            KSRHours = HoursSes * vPercent
                            HoursSes = HoursSes - KSRHours
                            Row("Часов" & RUP.Plan.GetVZ(ControlsType.КСР).AttrH & "_S" & CStr((CourseOfStudy - 1) * CountS + SemesterOfStudy)) = SetValueIsDBNull(KSRHours)
                        End If
                        ' The session total is auditory plus control plus the assigned share.
                        Row("ЧасовИтого_S" & CStr((CourseOfStudy - 1) * CountS + SemesterOfStudy)) = SetValueIsDBNull(GetValueIsDBNull(Row("ЧасовАуд_S" & CStr((CourseOfStudy - 1) * CountS + SemesterOfStudy))) + GetValueIsDBNull(Row(RUP.Plan.GetVZ(ControlsType.Контроль).AttrH & "_S" & CStr((CourseOfStudy - 1) * CountS + SemesterOfStudy))) + HoursSes)
                    End If
                Next

                ' Semester branch, under the same condition in which the constructor created Form,
                ' so Form.isChetn is available here.
                If Not RUP.ZaochF Or (RUP.ZaochF And CountS = 0) Then
                    For SemesterOfStudy = 1 To CountI
                        OrderVZ.Clear()
                        ' HinSem is the semester budget, e.g. 4 ZET × 36 = 144, and it becomes the
                        ' semester total before the hours are dealt out.
                        HinSem = GetValueIsDBNull(Row("ZET" & CStr((CourseOfStudy - 1) * CountI + SemesterOfStudy))) * GetValueIsDBNull(Row("HinZET"))
                        Row("ЧасовИтого" & CStr((CourseOfStudy - 1) * CountI + SemesterOfStudy)) = SetValueIsDBNull(HinSem)
                        For Each VZ As cVidZan In RUP.Plan.CollVZ
                            ' OrderVZ holds each auditory type's weekly hours; HoursPoVidZan
                            ' lowers them through its ByRef argument, which Visual Basic writes
                            ' back to the list entry after each call.
                            If VZ.IsAud And VZ.InAudN Then OrderVZ.Add(VZ.ID, GetValueIsDBNull(Row(VZ.AttrH & "ВНед" & CStr((CourseOfStudy - 1) * CountI + SemesterOfStudy))))
                        Next
                        ' Hours are dealt round-robin in CollVZ order, one portion per type per
                        ' pass, until a pass places nothing; when the pool runs short, types
                        ' earlier in the order get the remaining portions.
                        FlagContin = True
                        Do
                            FlagContin = False
                            For Each VZ As cVidZan In RUP.Plan.CollVZ
                                If VZ.IsAud And VZ.InAudN Then
                                    Dim CountTemp As Integer = 0
                                    HoursPoVidZan(OrderVZ(VZ.ID), CountTemp, HinSem, WeekTOKrat(CourseOfStudy, SemesterOfStudy), GetValueIsDBNull(Row("ZET" & CStr((CourseOfStudy - 1) * CountI + SemesterOfStudy))), FlagContin)
                                    ' The portion is added onto the cell ProvDiscInfo left empty,
                                    ' so the cell ends with the sum of all passes.
                                    Row(VZ.AttrH & CStr((CourseOfStudy - 1) * CountI + SemesterOfStudy)) = SetValueIsDBNull(GetValueIsDBNull(Row(VZ.AttrH & CStr((CourseOfStudy - 1) * CountI + SemesterOfStudy))) + CountTemp)
                                End If
                            Next
                        Loop While FlagContin

                        ' With the even option, odd results are lowered by one and the hour goes
                        ' back to the pool, e.g. 35 becomes 34.
                        If Form.isChetn Then
                            For Each VZ As cVidZan In RUP.Plan.CollVZ
                                If VZ.InAudN AndAlso (GetValueIsDBNull(Row(VZ.AttrH & CStr((CourseOfStudy - 1) * CountI + SemesterOfStudy))) Mod 2) = 1 Then
                                    Row(VZ.AttrH & CStr((CourseOfStudy - 1) * CountI + SemesterOfStudy)) = SetValueIsDBNull(GetValueIsDBNull(Row(VZ.AttrH & CStr((CourseOfStudy - 1) * CountI + SemesterOfStudy))) - 1)
                                    HinSem = HinSem + 1

                                End If

                            Next
                        End If
                        ''''тут важно
                        If isKSR Then
                            ' КСР per semester is either a share of auditory hours capped by the
                            ' pool, or the floor of the share of the remaining pool, e.g. Int(20 ×
                            ' 0.1) = 2.
                            If isFromAud Then
                                KSRHours = GetValueIsDBNull(Row("ЧасовАуд" & CStr((CourseOfStudy - 1) * CountI + SemesterOfStudy))) * vPercent
                                KSRHours = If((HinSem >= KSRHours), KSRHours, HinSem)
                            Else
                                KSRHours = Int(HinSem * vPercent)
                            End If
                            Row(RUP.Plan.GetVZ(ControlsType.КСР).AttrH & CStr((CourseOfStudy - 1) * CountI + SemesterOfStudy)) = KSRHours


                        End If
                        ' For project or coursework semesters, the fixed vHoursKSR replaces the
                        ' share, capped by the pool.
                        If isKSR_KP_KR And (InStr(GetStrValueIsDBNull(Row("КП")), Main.GetStrImestrNum((CourseOfStudy - 1) * CountI + SemesterOfStudy)) > 0 Or
                                     InStr(GetStrValueIsDBNull(Row("КР")), Main.GetStrImestrNum((CourseOfStudy - 1) * CountI + SemesterOfStudy)) > 0) Then
                            Row(RUP.Plan.GetVZ(ControlsType.КСР).AttrH & CStr((CourseOfStudy - 1) * CountI + SemesterOfStudy)) = SetValueIsDBNull(If((HinSem >= vHoursKSR), vHoursKSR, HinSem))
                        End If

                    Next
                End If
            Next

        Next

    End Sub

    ''' <summary>
    ''' Decides whether a summary row and its subordinate row agree closely enough for the summary
    ''' row to be distributed. Their exam strings must match, and with several semesters per course
    ''' each semester's ZET must match. Differing hour sums pass only where the summary row has no
    ''' exam and its hours times the week multiplier stay within ZET × HinZET. Correspondence plans
    ''' skip the hour comparison.
    ''' </summary>
    Private Function EqualsElectAndAltDisc(ByRef vAltDisc As DataRow, ByVal vElectDisc As DataRow) As Boolean
        Dim F As Boolean = True
        Dim StrVN As String = "ВНед"
        EqualsElectAndAltDisc = False
        If FisNotHinWeek Then StrVN = ""
        If GetStrValueIsDBNull(vAltDisc(TryCast(RUP.Plan.ControlsColl(ControlsType.Экзамен), CControlType).ExtShortName)) <>
     GetStrValueIsDBNull(vElectDisc(TryCast(RUP.Plan.ControlsColl(ControlsType.Экзамен), CControlType).ExtShortName)) Then F = False
        If F Then
            For c As Integer = 1 To CountC

                If CountS > 0 And CountI = 1 Then
                    ' With one semester per course and sessions present, only the ZET columns
                    ' suffixed with CountI are compared.
                    F = F And (vAltDisc("ZET" & CountI) = vElectDisc("ZET" & CountI))
                End If
                If CountI > 1 Then
                    For s As Integer = 1 To CountI
                        F = F And (vAltDisc("ZET" & CStr((c - 1) * CountI + s)) = vElectDisc("ZET" & CStr((c - 1) * CountI + s)))
                        Dim HinNed As Integer = 0
                        Dim HinNedElec As Integer = 0
                        For Each VZ As cVidZan In RUP.Plan.CollPjVZ

                            HinNed = HinNed + GetValueIsDBNull(vAltDisc(VZ.AttrH & StrVN & CStr((c - 1) * CountI + s)))
                            HinNedElec = HinNedElec + GetValueIsDBNull(vElectDisc(VZ.AttrH & StrVN & CStr((c - 1) * CountI + s)))
                        Next
                        ' E.g. 4 hours a week over 17 weeks make 68, within 2 ZET × 36 = 72, so a
                        ' difference in that semester is accepted if it has no exam.
                        If Not (HinNed = HinNedElec) And Not RUP.ZaochF Then
                            If (InStr(GetStrValueIsDBNull(vAltDisc(TryCast(RUP.Plan.ControlsColl(ControlsType.Экзамен), CControlType).ExtShortName)), Main.GetStrImestrNum((c - 1) * CountI + s)) > 0) _
                        Or (HinNed * WeekTOKrat(c, s) > (GetValueIsDBNull(vAltDisc("ZET" & CStr((c - 1) * CountI + s))) * GetValueIsDBNull(vAltDisc("HinZET")))) Then
                                F = False
                                ' Exit For leaves the semester loop; the test below then leaves
                                ' the course loop.
                                Exit For
                            End If
                        End If

                    Next
                End If

                If Not F Then Exit For
            Next

        End If
        EqualsElectAndAltDisc = F


    End Function

    ''' <summary>
    ''' Checks distributed rows (not physical culture) against the norms and returns False if it
    ''' logged any finding. In sessions the control hours must equal exams × MinHoursToEx plus
    ''' credits × RUP.Norms.NormHoursInZach plus graded credits × RUP.Norms.NormHoursInZachO (error
    ''' 12). For weekly plans without sessions, each activity's semester total must equal Int(weekly
    ''' hours × week multiplier) (error 11).
    ''' </summary>
    Public Function ProvPogelanij() As Boolean
        Dim Rows() As DataRow = DTable.Select("isPhizk=false", "Index ASC")
        Dim Res As Boolean = True
        For Each R As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In Rows
            RUP.PlanDS.ПланыСтроки.FindByКод(R("ID"))

            Dim HinWTO As Integer = 0
            Dim HinWEx As Integer = 0
            Dim HinRow As Integer = 0
            For i As Integer = 1 To CountC
                For s As Integer = 1 To CountS
                    For Each VZ As cVidZan In FRUP.Plan.CollPjVZ
                        If GetValueIsDBNull(R(VZ.AttrH & "_S" & CStr((i - 1) * CountS + s))) <> GetValueIsDBNull(R(VZ.AttrH & "_S" & CStr((i - 1) * CountS + s))) Then
                            Dim rE As DataRow = TableError.NewRow
                            rE("IDError") = 11
                            rE("Index") = R("Index")
                            rE("Name") = R("Name")
                            rE("Course") = i
                            rE("Session") = s
                            TableError.Rows.Add(rE)
                            Res = False
                        End If
                    Next
                    ' The three sums are counts of exams, credits and graded credits in the
                    ' session, not hours.
                    HinWTO = GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & R("ID") & " and КодВидаРаботы=" & ControlsType.Экзамен & " and Курс=" & i & " and Сессия=" & s))
                    HinWEx = GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & R("ID") & " and КодВидаРаботы=" & ControlsType.Зачет & " and Курс=" & i & " and Сессия=" & s))
                    HinRow = GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & R("ID") & " and КодВидаРаботы=" & ControlsType.Зачет_с_оценкой & " and Курс=" & i & " and Сессия=" & s))

                    ' E.g. 1 exam at 27, 2 credits at 4 and no graded credit require Контроль 35.
                    If GetValueIsDBNull(R(RUP.Plan.GetVZ(ControlsType.Контроль).AttrH & "_S" & CStr((i - 1) * CountS + s))) <> (HinWTO * MinHoursToEx + HinWEx * RUP.Norms.NormHoursInZach + HinRow * RUP.Norms.NormHoursInZachO) Then

                        Dim rE As DataRow = TableError.NewRow
                        rE("IDError") = 12
                        rE("Index") = R("Index")
                        rE("Name") = R("Name")
                        rE("Course") = i
                        rE("Session") = s
                        TableError.Rows.Add(rE)
                        Res = False
                    End If
                Next

                ' Plans with total hours have no weekly values to compare, so the semester tests
                ' are skipped for this course.
                If FisNotHinWeek Then Continue For
                If Not RUP.ZaochF Or (RUP.ZaochF And CountS = 0) Then
                    For s As Integer = 1 To CountI
                        ' With the even option the expected total is rounded down to an even
                        ' number, e.g. 1.5 × 17 = 25.5 gives 24; Continue For then skips the plain
                        ' test for this semester.
                        If Form.isChetn Then
                            For Each VZ As cVidZan In FRUP.Plan.CollPjVZ
                                If GetValueIsDBNull(R(VZ.AttrH & CStr((i - 1) * CountI + s))) <> (Int(GetValueIsDBNull(R(VZ.AttrH & "ВНед" & CStr((i - 1) * CountI + s))) * WeekTOKrat(i, s)) \ 2) * 2 Then

                                    Dim rE As DataRow = TableError.NewRow
                                    rE("IDError") = 11
                                    rE("Index") = R("Index")
                                    rE("Name") = R("Name")
                                    rE("Course") = i
                                    rE("Imestr") = s
                                    TableError.Rows.Add(rE)
                                    Res = False

                                End If
                            Next
                            Continue For
                        End If
                        For Each VZ As cVidZan In FRUP.Plan.CollPjVZ
                            If GetValueIsDBNull(R(VZ.AttrH & CStr((i - 1) * CountI + s))) <> Int(GetValueIsDBNull(R(VZ.AttrH & "ВНед" & CStr((i - 1) * CountI + s))) * WeekTOKrat(i, s)) Then

                                Dim rE As DataRow = TableError.NewRow
                                rE("IDError") = 11
                                rE("Index") = R("Index")
                                rE("Name") = R("Name")
                                rE("Course") = i
                                rE("Imestr") = s
                                TableError.Rows.Add(rE)
                                Res = False

                            End If
                        Next

                    Next
                End If


            Next

        Next
        Return Res


    End Function
    ''' <summary>
    ''' Checks each semester whose theoretical weekly load, from HInWTO54, exceeds MaxHinWTO. It
    ''' logs error 9 when the total ZET hours still fit the semester's capacity and error 8 when
    ''' they do not, and returns False if any semester is flagged.
    ''' </summary>
    Public Function isBuildPlanForZeroExHours() As Boolean
        Dim T As Boolean = True
        ' Clearing discards earlier findings, so right after this call the table holds only errors
        ' 8 and 9.
        TableError.Clear()

        For c As Integer = 1 To CountC

            For s As Integer = 1 To CountI
                If HInWTO54(c, s) > MaxHinWTO Then

                    If Not isHInW54(c, s) Then
                        Dim rE As DataRow = TableError.NewRow
                        rE("IDError") = 8
                        rE("Name") = ""
                        rE("Course") = c
                        rE("Imestr") = s
                        TableError.Rows.Add(rE)
                        T = False
                    Else
                        Dim rE As DataRow = TableError.NewRow
                        rE("IDError") = 9
                        rE("Name") = ""
                        rE("Course") = c
                        rE("Imestr") = s
                        TableError.Rows.Add(rE)
                        T = False
                    End If

                End If

            Next
        Next
        Return T
    End Function

    ''' <summary>
    ''' Clears TableError and resets isGoodBuild, then adds control hours in steps of 9 to
    ''' disciplines with an exam in each semester until the semester's exam-week budget is used up.
    ''' A step goes to a discipline whose СРС exceeds 9 while the semester is over the weekly limit,
    ''' or its control is below MinHoursToEx or below MaxHoursToEx. A discipline with too little СРС
    ''' and control below the minimum logs error 10. Summary rows then copy their control hours from
    ''' their first subordinate row.
    ''' </summary>
    Public Sub DistributHoursForEx()
        TableError.Clear()
        isGoodBuild = True
        Dim FFlag As Boolean
        Dim NeedEx As Integer
        Dim ORows() As DataRow = DTable.Select("isPhizk=false and VidObject<>" & VidObject.Сводная, "Index ASC")
        For c As Integer = 1 To CountC
            For s As Integer = 1 To CountI
                ' The exam budget counts a day as a sixth of a week: 2 exam weeks and 3 days with
                ' MaxHinWEx 54 give 108 + 27 = 135 hours.
                NeedEx = RUP.GYP(c)(s).nW_Ex * MaxHinWEx + (MaxHinWEx / 6) * RUP.GYP(c)(s).nD_Ex
                FFlag = True
                ' Passes repeat while the last pass added hours and budget remains; a remainder
                ' below 9 fits no step, so the loop then ends.
                While FFlag And (NeedEx > 0)
                    FFlag = False
                    For Each r As DataRow In ORows
                        If InStr(GetValueIsDBNull(r(TryCast(RUP.Plan.ControlsColl(ControlsType.Экзамен), CControlType).ExtShortName)), Main.GetStrImestrNum((c - 1) * CountI + s)) > 0 Then
                            If NeedEx > 0 Then

                                ' HInWTO54 subtracts control hours from the totals, so each step
                                ' lowers the semester's weekly load until it drops under
                                ' MaxHinWTO.
                                If GetValueIsDBNull(r("Часов" & RUP.Plan.GetVZ(ControlsType.СРС).AttrH & CStr((c - 1) * CountI + s))) > 9 Then
                                    If (NeedEx >= 9) And ((HInWTO54(c, s) > MaxHinWTO) Or (GetValueIsDBNull(r(RUP.Plan.GetVZ(ControlsType.Контроль).AttrH & CStr((c - 1) * CountI + s))) < MinHoursToEx) _
                                                      Or ((MaxHoursToEx > GetValueIsDBNull(r(RUP.Plan.GetVZ(ControlsType.Контроль).AttrH & CStr((c - 1) * CountI + s)))) _
                                                      And (GetValueIsDBNull(r("Часов" & RUP.Plan.GetVZ(ControlsType.СРС).AttrH & CStr((c - 1) * CountI + s))) >= 9))) Then

                                        r(RUP.Plan.GetVZ(ControlsType.Контроль).AttrH & CStr((c - 1) * CountI + s)) = SetValueIsDBNull(GetValueIsDBNull(r(RUP.Plan.GetVZ(ControlsType.Контроль).AttrH & CStr((c - 1) * CountI + s))) + 9)
                                        NeedEx = NeedEx - 9

                                        FFlag = True
                                    End If
                                Else
                                    If GetValueIsDBNull(r(RUP.Plan.GetVZ(ControlsType.Контроль).AttrH & CStr((c - 1) * CountI + s))) < MinHoursToEx Then

                                        ' The Select keeps error 10 unique per discipline index,
                                        ' course and semester, since a row is visited on every
                                        ' pass.
                                        If (TableError.Select("IDError=10 and Index='" & GetStrValueIsDBNull(r("Index")) & "' and Course=" & c & " and Imestr=" & s).Length = 0) Then
                                            Dim rE As DataRow = TableError.NewRow
                                            rE("IDError") = 10
                                            rE("Index") = r("Index")
                                            rE("Name") = r("Name")
                                            rE("Course") = c
                                            rE("Imestr") = s
                                            TableError.Rows.Add(rE)
                                            isGoodBuild = False
                                        End If

                                    End If
                                End If
                            Else

                                ' Once the budget is used up, the pass stops at the next row with
                                ' an exam.
                                FFlag = False
                                Exit For
                            End If
                        End If
                    Next
                End While

            Next
        Next
        ''сводная
        Dim rNew() As DataRow = DTable.Select("VidObject=" & VidObject.Сводная, "Index ASC")


        ' Summary rows take the control hours of their first subordinate row; with no subordinate
        ' row the index throws and the row keeps its values.
        For Each r As DataRow In rNew
            Dim rSub() As DataRow = DTable.Select("IDParent=" & r("IDParent") & " and VidObject=" & VidObject.ПодчСтрока, "Index ASC")

            Try

                For c As Integer = 1 To CountC

                    For s As Integer = 1 To CountI

                        r(RUP.Plan.GetVZ(ControlsType.Контроль).AttrH & CStr((c - 1) * CountI + s)) = rSub(0)(RUP.Plan.GetVZ(ControlsType.Контроль).AttrH & CStr((c - 1) * CountI + s))

                    Next

                Next
            Catch ex As Exception

            End Try

        Next


    End Sub

    ''' <summary>
    ''' Post-distribution check per course and semester that returns False if it logged anything.
    ''' Error 13 means the semester's ZET hours exceed its capacity. Error 14 means they fit but the
    ''' weekly load is still over MaxHinWTO and this plan's СРС plus the summed exam Количество
    ''' falls short of the exam-week budget. Errors 15 and 16 mark each discipline whose control
    ''' hours are above MaxHoursToEx or below MinHoursToEx.
    ''' </summary>
    Public Function isDistributeHoursGood() As Boolean
        Dim Res As Boolean = True

        For c As Integer = 1 To CountC

            For s As Integer = 1 To CountI
                If isHInW54(c, s) Then
                    If HInWTO54(c, s) > MaxHinWTO Then
                        Dim hEx As Integer = RUP.GYP(c)(s).nW_Ex * MaxHinWEx + (MaxHinWEx / 6) * RUP.GYP(c)(s).nD_Ex
                        ' Exam records of every plan are fetched; only those whose object belongs
                        ' to this plan enter the ID filter, and an object that is not found throws
                        ' and is skipped.
                        Dim irdEx() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow = DirectCast(RUP.PlanDS.ПланыНовыеЧасы.Select("КодВидаРаботы=" & ControlsType.Экзамен & " and Количество>0 and Курс=" & c & " and Семестр=" & s), SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow())
                        Dim ch As Integer = GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодВидаРаботы=" & ControlsType.Экзамен & " and Количество>0 and Курс=" & c & " and Семестр=" & s))
                        Dim NotMyRows As String = ""
                        For Each e As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow In irdEx
                            Try
                                If RUP.PlanDS.ПланыСтроки.FindByКод(e.КодОбъекта).КодПлана = RUP.MyPlanRow.Код Then
                                    NotMyRows = NotMyRows & If(NotMyRows = "", "", " or ") & "ID =" & e.КодОбъекта
                                End If
                            Catch ex As Exception

                            End Try
                        Next

                        ' An empty filter string makes Compute sum over all DTable rows.
                        If CInt(GetValueIsDBNull(DTable.Compute("Sum(Часов" & RUP.Plan.GetVZ(ControlsType.СРС).AttrH & CStr((c - 1) * CountI + s) & ")", NotMyRows))) + ch < hEx Then
                            Dim rE As DataRow = TableError.NewRow
                            rE("IDError") = 14
                            rE("Name") = ""
                            rE("Course") = c
                            rE("Imestr") = s
                            TableError.Rows.Add(rE)
                            Res = False
                        End If

                    End If
                Else
                    Dim rE As DataRow = TableError.NewRow
                    rE("IDError") = 13
                    rE("Name") = ""
                    rE("Course") = c
                    rE("Imestr") = s
                    TableError.Rows.Add(rE)
                    Res = False
                End If
                ' Only rows with positive control hours are tested against the bounds, so
                ' disciplines without control hours never raise errors 15 or 16.
                Dim R() As DataRow = DTable.Select("IsNull(" & RUP.Plan.GetVZ(ControlsType.Контроль).AttrH & CStr((c - 1) * CountI + s) & ",0)>0", "Index ASC")
                For Each r1 As DataRow In R
                    If GetValueIsDBNull(r1(RUP.Plan.GetVZ(ControlsType.Контроль).AttrH & CStr((c - 1) * CountI + s))) > MaxHoursToEx Then
                        Dim rE As DataRow = TableError.NewRow
                        rE("IDError") = 15
                        rE("Index") = r1("Index")
                        rE("Name") = r1("Name")
                        rE("Course") = c
                        rE("Imestr") = s
                        TableError.Rows.Add(rE)
                        Res = False
                    End If
                    If GetValueIsDBNull(r1(RUP.Plan.GetVZ(ControlsType.Контроль).AttrH & CStr((c - 1) * CountI + s))) < MinHoursToEx Then
                        Dim rE As DataRow = TableError.NewRow
                        rE("IDError") = 16
                        rE("Index") = r1("Index")
                        rE("Name") = r1("Name")
                        rE("Course") = c
                        rE("Imestr") = s
                        TableError.Rows.Add(rE)
                        Res = False
                    End If

                Next

            Next
        Next

        Return Res

    End Function


    ''' <summary>
    ''' Returns the average weekly study hours of course C, semester I, rounded up to one decimal.
    ''' It takes total hours minus control hours of the selected rows and divides them by the
    ''' theoretical weeks, with days counted as sixths of a week. Rows are limited to the plan's
    ''' discipline blocks (plus SPO practice blocks where set), to the object types in the filter,
    ''' to IsSelect rows and to RUP.DefFilterOOPCode. The result is 0 when the plan has no such
    ''' blocks or the period has no weeks.
    ''' </summary>
    Private Function HInWTO54(ByVal C As Integer, ByVal I As Integer) As Single
        Dim CountZach As Decimal = 0
        Dim CountExam As Decimal = 0

        Dim CountWeekZET As Integer = 0
        Dim CountDayZET As Integer = 0
        Dim StrWhere As String = ""
        Dim YPrWithTO As Boolean = FRUP.asOldSPO
        Dim FilterWhere As String = "TypeObject=" & TypeObject.Практика & " and IsDiff=true"

        ' For EduSPO3p and EduSPO3pp only учебная practice with IsDiff counts, and only when
        ' RUP.YPrWithTO is set; otherwise any IsDiff practice counts.
        If RUP.EduSPO3p OrElse RUP.EduSPO3pp Then FilterWhere = "TypeObject=" & TypeObject.Практика & " and TypePr = " & PrType.Учебная & " and IsDiff=true"
        With RUP.GYP(C)(I)
            CountWeekZET = .nW_T
            CountDayZET = .nD_T
            If RUP.EduSPO3p OrElse RUP.EduSPO3pp Then
                CountWeekZET = .nW_pureT_verPlan + If(RUP.YPrWithTO, .nW_DiffPrY, 0)
                CountDayZET = .nD_pureT_verPlan + If(RUP.YPrWithTO, .nD_DiffPrY, 0)
            End If
            If RUP.ZaochF OrElse RUP.asZaochF OrElse YPrWithTO Then

                CountWeekZET = CountWeekZET + .nW_Ex
                CountDayZET = CountDayZET + .nD_Ex

            End If
        End With

        Dim CollertionRowsCikl() As DataRow = RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow("Код") & " and (ТипБлока=" & TypeBlock.Дисциплины _
                                        & If(RUP.EduSPO_NPO, " OR ТипБлока=" & TypeBlock.ПрактикиSPO, "") _
                                         & ")" & If(RUP.PlanParamRow.IsNotIncludeFacult, " and Факультативы=false", ""))


        If CollertionRowsCikl.Length = 0 Then
            HInWTO54 = CountExam
        Else

            For Each r As DataRow In CollertionRowsCikl ''проверка имеет ли блок потомков, которые лежат в ПланыЦиклы и если нет, то используем его, как родительский, если имеет, то используем его таблицу потомков
                If RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow("Код") & " and КодРодителя=" & r("Код")).Length = 0 Then
                    StrWhere = StrWhere & If(StrWhere = "", "(", " or ") & "IDBlock=" & r("Код")
                Else
                    Dim RowsPodch() As DataRow = RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow("Код") & " and КодРодителя=" & r("Код") & " and (ТипОбъекта=" & TypeObject.Дисциплина & " or ТипОбъекта=" & TypeObject.Практика & ")")
                    For Each rp As DataRow In RowsPodch
                        StrWhere = StrWhere & If(StrWhere = "", "(", " or ") & "IDPart=" & rp("Код")

                    Next

                End If

            Next
            ' The closing parenthesis is added only if a block condition was opened, giving e.g.
            ' (IDBlock=5 or IDPart=12).
            StrWhere = StrWhere & If(StrWhere = "", "", ")")

            If RUP.EduSPO3p OrElse RUP.EduSPO3pp Then
                StrWhere = StrWhere & If(StrWhere = "", "", " and ") & "(TypeObject=" & TypeObject.Дисциплина & " or TypeObject=" & TypeObject.НИР & If(RUP.YPrWithTO, " OR " & FilterWhere, "") & ")" & If(RUP.PlanParamRow.IsNotIncludePhizk, " and IsPhizk=false", "") & If(RUP.PlanParamRow.IsNotIncludeFacult, " and not Elective", "")
            Else
                StrWhere = StrWhere & If(StrWhere = "", "", " and ") & "(TypeObject=" & TypeObject.Дисциплина & " or TypeObject=" & TypeObject.НИР & " OR " & FilterWhere & ")" & If(RUP.PlanParamRow.IsNotIncludePhizk, " and IsPhizk=false", "") & If(RUP.PlanParamRow.IsNotIncludeFacult, " and not Elective", "")
            End If


            ' The divisor uses theoretical weeks and days, plus exam weeks and days for
            ' correspondence plans.
            With RUP.GYP(C)(I)
                CountWeekZET = .nW_T
                CountDayZET = .nD_T
                If RUP.ZaochF Then
                    CountWeekZET = CountWeekZET + .nW_Ex
                    CountDayZET = CountDayZET + .nD_Ex

                End If

            End With
            Dim rNew1() As DataRow = DTable.Select("IsSelect=true and " & StrWhere & " AND " & RUP.DefFilterOOPCode("IDProfil", 0), "Index ASC")
            For Each r3 As DataRow In rNew1
                ' Control hours are subtracted so that only the study load is counted;
                ' DistributHoursForEx relies on this when it raises control hours to lower the
                ' load.
                CountZach = CountZach + (GetValueIsDBNull(r3("ЧасовИтого" & CStr((C - 1) * CountI + I))) - GetValueIsDBNull(r3(RUP.Plan.GetVZ(ControlsType.Контроль).AttrH & CStr((C - 1) * CountI + I))))
            Next

            ' E.g. 540 hours over 16 weeks and 3 days: 540 × 60 / 99 ≈ 327.3, the ceiling is 328,
            ' and the result is 32.8 hours a week.
            If CountWeekZET * 6 + CountDayZET > 0 Then
                CountExam = Math.Ceiling(CountZach * 6 * 10 / (CountWeekZET * 6 + CountDayZET)) / 10
            End If
            HInWTO54 = CountExam

        End If
    End Function

    ''' <summary>
    ''' Tests whether the semester's planned hours fit its capacity. Planned hours are ZET × HinZET
    ''' over ordinary disciplines, excluding electives when the plan says so, plus physical
    ''' culture's ЧасовИтого unless it is excluded. Capacity is weeks × MaxHinWTO plus days ×
    ''' MaxHinWTO / 6 for theory, plus the same with MaxHinWEx for exams; correspondence plans use
    ''' MaxHinWTO for both.
    ''' </summary>
    Private Function isHInW54(ByVal C As Integer, ByVal I As Integer) As Boolean
        Dim CountZetDistrib As Integer = 0
        Dim Hin4trMax As Single = 0
        Dim CountWeekZET As Integer = 0
        Dim CountDayZET As Integer = 0
        Dim CountWeekEx As Integer = 0
        Dim CountDayEx As Integer = 0
        With RUP.GYP(C)(I)
            CountWeekZET = .nW_T
            CountDayZET = .nD_T
            CountWeekEx = CountWeekEx + .nW_Ex
            CountDayEx = CountDayEx + .nD_Ex

        End With

        Dim rO() As DataRow = DTable.Select("IsWithoutZET=false and isPhizk=false and VidObject<>" & VidObject.Сводная & If(RUP.PlanParamRow IsNot Nothing AndAlso RUP.PlanParamRow.IsNotIncludeFacult, " and not Elective", ""), "Index ASC")
        For Each r As DataRow In rO
            ' The Single product is added into an Integer, so the running sum is rounded at each
            ' addition.
            CountZetDistrib = CountZetDistrib + GetValueIsDBNull(r("ZET" & CStr((C - 1) * CountI + I))) * GetValueIsDBNull(r("HinZET"))
        Next
        ' Physical culture hours are added only when PlanParamRow exists and does not exclude
        ' them.
        If (DPhizRow IsNot Nothing) AndAlso RUP.PlanParamRow IsNot Nothing AndAlso Not RUP.PlanParamRow.IsNotIncludePhizk Then
            CountZetDistrib = CountZetDistrib + GetValueIsDBNull(DPhizRow("ЧасовИтого" & CStr((C - 1) * CountI + I)))
        End If
        If RUP.ZaochF Then
            ' E.g. 17 theory weeks with MaxHinWTO 36 and 2 exam weeks with MaxHinWEx 54 give 612 +
            ' 108 = 720 hours outside correspondence plans, so 20 ZET at 36 hours fit exactly.
            Hin4trMax = (CountWeekZET + CountWeekEx) * MaxHinWTO + (MaxHinWTO / 6) * (CountDayZET + CountDayEx)
        Else
            Hin4trMax = (CountWeekZET * MaxHinWTO + MaxHinWTO / 6 * CountDayZET + CountWeekEx * MaxHinWEx) + (MaxHinWEx / 6) * CountDayEx
        End If
        If CountZetDistrib > Hin4trMax Then
            isHInW54 = False
        Else
            isHInW54 = True
        End If
    End Function

End Class
