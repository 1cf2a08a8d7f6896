' Builds an editable table of contact-hour norms for the two work-type columns with codes 150 and
' 151, and keeps it in step with the plan's ПланыНормативы rows. AddVZColumnTORVIDOR puts the
' columns into the dataset, and DeleteColumnTORVIDOR removes them again by abbreviation.
' InitDataTableNormyTORVIDOR lays down the default rows, FillNormy overwrites their Hours from the
' plan, and ChangeNormy writes edited Hours back. Before writing, ChangeNormy seeds the plan
' through AddNormyInTable when the plan has no norm rows of its own. Each table row is tied to
' plan rows by IdVZ, TypeObject, VidPr and its comma-separated ViewWork list.
Imports SOLBEFEN

''' <summary>
''' Same scheme as clELNENO, plus a ViewWork column listing the КодРаботы codes a row covers;
''' records that carry a Правило are left out of showing and editing.
''' </summary>
Public Class clAlteDex
    ''' <summary>
    ''' Owner of the plan: it supplies the column helper, the ModulPlan operations, the plan dataset
    ''' used by FillNormy and ChangeNormy, and the flags read when choosing hours.
    ''' </summary>
    Dim fRUP As CRUP
    ''' <summary>
    ''' Dataset given at construction. Columns are added to and deleted from it, and the ООП lookup
    ''' reads it, while FillNormy and ChangeNormy work on fRUP.PlanDS.
    ''' </summary>
    Dim ds As SOLBEFEN.dsSOLBEFEN
    ''' <summary>
    ''' One row per norm shown for editing. Hours is the only value copied to and from the plan; the
    ''' other columns serve as match keys and label.
    ''' </summary>
    Public dtNormyTORVIDOR As DataTable
    Sub New(ByVal vRUP As CRUP, ByVal plds As SOLBEFEN.dsSOLBEFEN)
        fRUP = vRUP
        ds = plds
        dtNormyTORVIDOR = New DataTable
        dtNormyTORVIDOR.BeginInit()
        ' ID is the primary key. Rows are added with an explicit ID of Rows.Count + 1 right after
        ' Clear, and that explicit value is what gets stored.
        fRUP.AddColumn(dtNormyTORVIDOR, "ID", Type.GetType("System.Int32"))
        dtNormyTORVIDOR.Columns("ID").AutoIncrement = True
        fRUP.AddColumn(dtNormyTORVIDOR, "IdVZ", Type.GetType("System.Int32"))
        fRUP.AddColumn(dtNormyTORVIDOR, "Number", Type.GetType("System.Int32"))
        fRUP.AddColumn(dtNormyTORVIDOR, "Name", Type.GetType("System.String"))
        fRUP.AddColumn(dtNormyTORVIDOR, "Hours", Type.GetType("System.Single"))
        fRUP.AddColumn(dtNormyTORVIDOR, "TypeObject", Type.GetType("System.Int32"))
        fRUP.AddColumn(dtNormyTORVIDOR, "VidPr", Type.GetType("System.Int32"))
        ' Holds a comma-separated list of codes such as "2,3". FillNormy matches one code against
        ' it, and ChangeNormy pastes it into an IN list.
        fRUP.AddColumn(dtNormyTORVIDOR, "ViewWork", Type.GetType("System.String"))
        dtNormyTORVIDOR.PrimaryKey = New DataColumn() {dtNormyTORVIDOR.Columns("ID")}
        dtNormyTORVIDOR.EndInit()
    End Sub
    Public Sub AddVZColumnTORVIDOR()
        ' Codes 150 and 151 are also used by clELNENO, there with other names and abbreviations.
        fRUP.ModulPlan.AddNewVZColumnInDS(ds, 150, "Иная контактная работа в период ТО", "ИКТо", 10, True, False, True, True)
        fRUP.ModulPlan.AddNewVZColumnInDS(ds, 151, "Иная контактная работа в сессии", "ИКЭк", 11, True, False, True, True)

        ' Equals compares references here, so the VZ collection is refilled, sorted and turned
        ' into ColumnsVZColl only when the columns went into the plan's own dataset. The
        ' collection is filled before sorting and sorted before the column collection is built
        ' from the plan.
        If ds.Equals(fRUP.PlanDS) Then
            fRUP.Plan.FillCollVZfromDS()
            fRUP.Plan.SortedCollectionVZ()
            fRUP.Plan.RUP.ModulPlan.ColumnsVZColl = GetColumnVZColl(fRUP.Plan)
        End If
    End Sub

    Public Sub DeleteColumnTORVIDOR()
        With fRUP.ModulPlan
            ' These abbreviations are the ones given in AddVZColumnTORVIDOR, so this undoes that
            ' method.
            .DeleteColumnForAbbr(ds, "ИКТо")
            .DeleteColumnForAbbr(ds, "ИКЭк")
        End With
    End Sub

    Public Sub InitDataTableNormyTORVIDOR()
        ' Clearing first means repeated calls rebuild the same eight rows with IDs 1 to 8 instead
        ' of appending to them.
        dtNormyTORVIDOR.Clear()

        ' Values are, in order, ID, IdVZ, Number, Name, default Hours, TypeObject, VidPr and
        ' ViewWork. A null VidPr is read as 0 by the IsNull filter in FillNormy.
        dtNormyTORVIDOR.Rows.Add(dtNormyTORVIDOR.Rows.Count + 1, 150, 1, "Контактные часы на аттестацию в период теоретического обучения на зачеты (зачеты с оценкой)", 0.2, TypeObject.НеПланируется, DBNull.Value, "2,3")
        dtNormyTORVIDOR.Rows.Add(dtNormyTORVIDOR.Rows.Count + 1, 150, 2, "Контактные часы на аттестацию в период теоретического обучения на КР", 1.5, TypeObject.НеПланируется, DBNull.Value, "5")
        dtNormyTORVIDOR.Rows.Add(dtNormyTORVIDOR.Rows.Count + 1, 150, 3, "Контактные часы на аттестацию в период теоретического обучения на КП", 2.5, TypeObject.НеПланируется, DBNull.Value, "4")
        Dim hourConsCurr As Single = 1
        Dim shifrOOP As String = ""
        ' Any failure in the lookup, such as no ООП row for the plan's КодООП, is swallowed and
        ' leaves the code empty, so the default of 1 hour stays.
        Try : shifrOOP = GetStrValueIsDBNull(ds.ООП.FindByКод(fRUP.MyPlanRow.КодООП).Шифр) : Catch ex As Exception : End Try
        ' For example, code 39.04.01 with OZF set gives 0.1 hours. The same code without OZF, or
        ' any other code, keeps 1.
        If shifrOOP = "39.04.01" And fRUP.OZF Then hourConsCurr = 0.1
        dtNormyTORVIDOR.Rows.Add(dtNormyTORVIDOR.Rows.Count + 1, 150, 4, "Контактные часы на аттестацию в период теоретического обучения на текущие консультации", hourConsCurr, TypeObject.НеПланируется, DBNull.Value, "50")
        dtNormyTORVIDOR.Rows.Add(dtNormyTORVIDOR.Rows.Count + 1, 150, 5, "Контактные часы на аттестацию по практикам", 1, TypeObject.Практика, DBNull.Value, "1000")
        dtNormyTORVIDOR.Rows.Add(dtNormyTORVIDOR.Rows.Count + 1, 151, 6, "Контактные часы на экзамен в сессию", 3, TypeObject.НеПланируется, DBNull.Value, "1")
        Dim hourIGAcourse As Single = 0
        ' EduForm 2 gives 18.5 hours, 1 gives 20.5 and 3 gives 30.5; any other value leaves 0.
        ' AddNormyInTable uses the same mapping, so this default agrees with the seeded plan row.
        Select Case fRUP.EduForm
            Case 2 : hourIGAcourse = 18.5
            Case 1 : hourIGAcourse = 20.5
            Case 3 : hourIGAcourse = 30.5
        End Select
        dtNormyTORVIDOR.Rows.Add(dtNormyTORVIDOR.Rows.Count + 1, 150, 7, "Консультации по ГИА (ВКР)", hourIGAcourse, TypeObject.ИтоговаяАттестация, CNs.ВКР, "1000")
        dtNormyTORVIDOR.Rows.Add(dtNormyTORVIDOR.Rows.Count + 1, 150, 8, "Консультации по ГИА (Гос. экзамен)", 2.5, TypeObject.ИтоговаяАттестация, CNs.ГосЭкз, "1000")
    End Sub

    Public Sub AddNormyInTable()
        '150 ИКТоит - Иная контактная работа в период ТО - 107 Контактная работа
        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 2, 150, 107, 0.2, "") 'По зачетам (зачетам с оценкой)
        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 3, 150, 107, 0.2, "")
        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 4, 150, 107, 2.5, "")
        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 5, 150, 107, 1.5, "")
        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 1, 151, 108, 3, "") 'Иная контактная работа в период экз.сессий - 108 Контактная работа в год на одного обучающегося по очной форме обучения от конкретной дисциплины
        ' Hours for code 50: a magister plan with 39.04.01 and OZF gets 0.1. Plain 39.04.01 and
        ' the four 29.04.x codes get a pair of rows, 1 with "<=2" and 4.25 with ">2". Every other
        ' case gets a single row of 1. Each choice is written once with 2 and once with 4 as
        ' second argument.
        If fRUP.EduMag Then
            Dim shifrOOP As String = ""
            ' As in InitDataTableNormyTORVIDOR, a failed lookup leaves the code empty, which falls
            ' into the single-row branch of 1 hour.
            Try : shifrOOP = GetStrValueIsDBNull(ds.ООП.FindByКод(fRUP.MyPlanRow.КодООП).Шифр) : Catch ex As Exception : End Try
            If shifrOOP <> "29.04.01" AndAlso shifrOOP <> "29.04.02" AndAlso shifrOOP <> "29.04.04" AndAlso shifrOOP <> "29.04.05" Then
                If shifrOOP <> "39.04.01" Then
                    fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 50, 150, 107, 1, "")

                    fRUP.ModulPlan.AddNewNormRow(0, 4, 0, 50, 150, 107, 1, "")
                Else
                    If fRUP.OZF Then
                        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 50, 150, 107, 0.1, "")

                        fRUP.ModulPlan.AddNewNormRow(0, 4, 0, 50, 150, 107, 0.1, "")
                    Else
                        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 50, 150, 107, 1, "<=2")
                        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 50, 150, 107, 4.25, ">2")

                        fRUP.ModulPlan.AddNewNormRow(0, 4, 0, 50, 150, 107, 1, "<=2")
                        fRUP.ModulPlan.AddNewNormRow(0, 4, 0, 50, 150, 107, 4.25, ">2")
                    End If
                End If
            Else
                fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 50, 150, 107, 1, "<=2")
                fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 50, 150, 107, 4.25, ">2")

                fRUP.ModulPlan.AddNewNormRow(0, 4, 0, 50, 150, 107, 1, "<=2")
                fRUP.ModulPlan.AddNewNormRow(0, 4, 0, 50, 150, 107, 4.25, ">2")
            End If
        Else
            fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 50, 150, 107, 1, "")

            fRUP.ModulPlan.AddNewNormRow(0, 4, 0, 50, 150, 107, 1, "")
        End If

        fRUP.ModulPlan.AddNewNormRow(0, 4, 0, 2, 150, 107, 0.2, "") 'По зачетам (зачетам с оценкой)
        fRUP.ModulPlan.AddNewNormRow(0, 4, 0, 3, 150, 107, 0.2, "")
        fRUP.ModulPlan.AddNewNormRow(0, 4, 0, 4, 150, 107, 2.5, "")
        fRUP.ModulPlan.AddNewNormRow(0, 4, 0, 5, 150, 107, 1.5, "")

        fRUP.ModulPlan.AddNewNormRow(0, 4, 0, 1, 151, 108, 3, "") 'Иная контактная работа в период экз.сессий - 108 Контактная работа в год на одного обучающегося по очной форме обучения от конкретной дисциплины

        fRUP.ModulPlan.AddNewNormRow(0, 3, 0, 1000, 150, 107, 1, "") '1 контактный час на одного обучающегося на прохождение практики (независимо от вида практики) (для всех форм обучения одинаково).

        ' The rows with 16 and 15 in third place carry the hours of table rows 8 (2.5) and 7
        ' (hourIGAcourse).
        fRUP.ModulPlan.AddNewNormRow(0, 6, 16, 1000, 150, 107, 2.5, "")
        Dim hourIGAcourse As Single = 0
        Select Case fRUP.EduForm
            Case 2 : hourIGAcourse = 18.5
            Case 1 : hourIGAcourse = 20.5
            Case 3 : hourIGAcourse = 30.5
        End Select
        fRUP.ModulPlan.AddNewNormRow(0, 6, 15, 1000, 150, 107, hourIGAcourse, "")
    End Sub

    Public Sub FillNormy()
        ' A non-zero row count counts as True, and the count covers the whole norm table, not just
        ' the current plan. When it is empty, the editing table is left as it was, not even
        ' initialised.
        If fRUP.PlanDS.ПланыНормативы.Rows.Count Then
            InitDataTableNormyTORVIDOR()
            For Each myNormyRow As dsSOLBEFEN.ПланыНормативыRow In fRUP.PlanDS.ПланыНормативы
                ' Rows with a Правило are skipped, so conditional norms never change the hours
                ' shown.
                If GetStrValueIsDBNull(myNormyRow("Правило")) = "" Then
                    ' IsNull turns a null key in the table into 0 so it can equal a plan value,
                    ' and wrapping ViewWork in commas makes LIKE match whole codes only. For
                    ' КодРаботы 3, ",2,3," contains ",3,", so row 1 takes the hours. For КодРаботы
                    ' 5, ",50," does not contain ",5,", so row 4 is left alone.
                    Dim rowNorm() As DataRow = dtNormyTORVIDOR.Select("IsNull(IdVZ,0)=" & GetValueIsDBNull(myNormyRow("КодВидаРаботыКуда")) & _
                                                                 " and IsNull(TypeObject,0)=" & GetValueIsDBNull(myNormyRow("ТипОбъекта")) & _
                                                                 " and IsNull(VidPr,0)=" & GetValueIsDBNull(myNormyRow("ВидПрактики")) & " and (',' + ViewWork + ',') LIKE '%," & myNormyRow.КодРаботы & ",%'")
                    For Each row As DataRow In rowNorm
                        ' When several plan rows match the same table row, the last one met in the
                        ' plan table decides the hours shown.
                        row("Hours") = myNormyRow("Количество")
                    Next
                End If
            Next
        End If
    End Sub

    Public Sub ChangeNormy()
        'проверка наличия объекта нормрирования (добавление, если отсутствует)
        If fRUP.PlanDS.ПланыНормативы.Select("КодПлана=" & fRUP.MyPlanRow.Код).Length = 0 Then AddNormyInTable()

        For Each row As DataRow In dtNormyTORVIDOR.Rows
            Dim rows() As dsSOLBEFEN.ПланыНормативыRow
            ' When GetValueIsDBNull gives 0 for TypeObject, the type condition is left out.
            ' ViewWork goes straight into IN, so the Hours of the row with "2,3" reach plan rows
            ' with КодРаботы 2 or 3.
            rows = fRUP.PlanDS.ПланыНормативы.Select("КодПлана=" & fRUP.MyPlanRow.Код & " and КодВидаРаботыКуда=" & row("IdVZ") & _
                              If(GetValueIsDBNull(row("TypeObject")) = 0, "", " and ТипОбъекта=" & GetValueIsDBNull(row("TypeObject"))) & _
                              " and IsNull(ВидПрактики,0)=" & GetValueIsDBNull(row("VidPr")) & _
                              " and КодРаботы IN (" & row("ViewWork") & ")")
            For Each myRow As dsSOLBEFEN.ПланыНормативыRow In rows
                ' Rows carrying a Правило keep their own Количество, matching the skip in
                ' FillNormy.
                If GetStrValueIsDBNull(myRow("Правило")) = "" Then
                    myRow("Количество") = row("Hours")
                End If
            Next
        Next
    End Sub
End Class
