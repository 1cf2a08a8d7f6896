' Keeps an editable table of seven hour norms in step with the plan's ПланыНормативы rows and
' manages five work-type columns with codes 150 to 154. Columns are added to the given dataset,
' refreshing the plan's column collection when that dataset is the plan's own, and are removed by
' abbreviation. InitDataTableNormyELNENO lays down the rows, FillNormy copies Количество into
' their Hours, and ChangeNormy seeds the plan through AddNormyInTable if needed and then writes
' Hours back. Rows are matched by work-type code, object type and practice kind only.
Imports SOLBEFEN

Public Class clELNENO
    Dim fRUP As CRUP
    Dim ds As SOLBEFEN.dsSOLBEFEN
    ''' <summary>
    ''' Has no ViewWork column, so one row stands for every plan row sharing its IdVZ, TypeObject
    ''' and VidPr.
    ''' </summary>
    Public dtNormyELNENO As DataTable
    Sub New(ByVal vRUP As CRUP, ByVal plds As SOLBEFEN.dsSOLBEFEN)
        fRUP = vRUP
        ds = plds
        dtNormyELNENO = New DataTable
        dtNormyELNENO.BeginInit()
        fRUP.AddColumn(dtNormyELNENO, "ID", Type.GetType("System.Int32"))
        dtNormyELNENO.Columns("ID").AutoIncrement = True
        fRUP.AddColumn(dtNormyELNENO, "IdVZ", Type.GetType("System.Int32"))
        fRUP.AddColumn(dtNormyELNENO, "Number", Type.GetType("System.Int32"))
        fRUP.AddColumn(dtNormyELNENO, "Name", Type.GetType("System.String"))
        fRUP.AddColumn(dtNormyELNENO, "Hours", Type.GetType("System.Single"))
        fRUP.AddColumn(dtNormyELNENO, "TypeObject", Type.GetType("System.Int32"))
        fRUP.AddColumn(dtNormyELNENO, "VidPr", Type.GetType("System.Int32"))
        dtNormyELNENO.PrimaryKey = New DataColumn() {dtNormyELNENO.Columns("ID")}
        dtNormyELNENO.EndInit()
    End Sub
    Public Sub AddVZColumnELNENO()

        fRUP.ModulPlan.AddNewVZColumnInDS(ds, 150, "Индивидуальные консультации", "ИК", 10, True, False, True, True)
        fRUP.ModulPlan.AddNewVZColumnInDS(ds, 151, "Контактная работа на аттестацию в период теоретического обучения", "Катт", 10, True, False, True, True)
        fRUP.ModulPlan.AddNewVZColumnInDS(ds, 152, "Самостоятельная работа на подготовку КР/КП", "СРкр", 5, False, False, True, True)
        fRUP.ModulPlan.AddNewVZColumnInDS(ds, 153, "Консультации перед экзаменом", "КЭ", 11, True, False, True, True)
        fRUP.ModulPlan.AddNewVZColumnInDS(ds, 154, "Контактная работа на аттестацию в период экзаменационных сессий", "Каттэк", 11, True, False, True, True)

        ' Reference comparison: the plan's VZ collection is refilled, sorted and turned into
        ' ColumnsVZColl, in that order, only when ds is fRUP.PlanDS itself.
        If ds.Equals(fRUP.PlanDS) Then
            fRUP.Plan.FillCollVZfromDS()
            fRUP.Plan.SortedCollectionVZ()
            fRUP.Plan.RUP.ModulPlan.ColumnsVZColl = GetColumnVZColl(fRUP.Plan)
        End If

    End Sub

    Public Sub DeleteColumnELNENO()
        With fRUP.ModulPlan
            .DeleteColumnForAbbr(ds, "ИК")
            .DeleteColumnForAbbr(ds, "КАтт")
            .DeleteColumnForAbbr(ds, "СРкр")
            .DeleteColumnForAbbr(ds, "КЭ")
            .DeleteColumnForAbbr(ds, "Каттэк")
            ' ВыпКР is not among the columns AddVZColumnELNENO adds, but it is removed here as
            ' well.
            .DeleteColumnForAbbr(ds, "ВыпКР") 'для бакалавров
        End With
    End Sub

    Public Sub InitDataTableNormyELNENO()
        ' Clearing first keeps IDs at 1 to 7 on every call.
        dtNormyELNENO.Clear()

        ' Hours stay null in every row except row 6, which starts at fRUP.Norms.HInZet; FillNormy
        ' fills the rest from the plan. Row 1 has null TypeObject and VidPr, which the IsNull
        ' filters read as 0.
        dtNormyELNENO.Rows.Add(dtNormyELNENO.Rows.Count + 1, 151, 1, "Контактная работа на аттестацию в период теоретического обучения, включая защиту КР/КП и защиту отчетов по практикам", DBNull.Value, DBNull.Value, DBNull.Value)
        dtNormyELNENO.Rows.Add(dtNormyELNENO.Rows.Count + 1, 154, 2, "Контактная работа на аттестацию в период экзаменационных сессий", DBNull.Value, TypeObject.НеПланируется, DBNull.Value)
        dtNormyELNENO.Rows.Add(dtNormyELNENO.Rows.Count + 1, 154, 3, "Контактная работа на итоговую аттестацию (проведение гос. экзамена)", DBNull.Value, TypeObject.ИтоговаяАттестация, CNs.ГосЭкз)
        dtNormyELNENO.Rows.Add(dtNormyELNENO.Rows.Count + 1, 154, 4, "Контактная работа на итоговую аттестацию (защита ВКР)", DBNull.Value, TypeObject.ИтоговаяАттестация, CNs.ВКР)
        dtNormyELNENO.Rows.Add(dtNormyELNENO.Rows.Count + 1, 153, 5, "Консультации перед экзаменом", DBNull.Value, TypeObject.НеПланируется, DBNull.Value)
        dtNormyELNENO.Rows.Add(dtNormyELNENO.Rows.Count + 1, 108, 6, "Самостоятельная работа на подготовку к экзамену", CType(fRUP.Norms.HInZet, Single), TypeObject.НеПланируется, DBNull.Value)
        dtNormyELNENO.Rows.Add(dtNormyELNENO.Rows.Count + 1, 152, 7, "Самостоятельная работа на подготовку КР/КП", DBNull.Value, TypeObject.НеПланируется, DBNull.Value)
    End Sub

    Public Sub AddNormyInTable()
        ' Hours are seeded as 0 except for the 108 row, which takes HInZet like table row 6. The
        ' two 152 rows (fourth argument 4 and 5) both map to table row 7.
        fRUP.ModulPlan.AddNewNormRow(0, 0, 0, 0, 151, 103, 0, "")
        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 1, 154, 108, 0, "")
        fRUP.ModulPlan.AddNewNormRow(0, 6, 16, 1000, 154, 107, 0, "")
        fRUP.ModulPlan.AddNewNormRow(0, 6, 15, 1000, 154, 107, 0, "")
        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 1, 153, 108, 0, "")
        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 1, 108, 107, fRUP.Norms.HInZet, "")
        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 4, 152, 107, 0, "")
        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 5, 152, 107, 0, "")
    End Sub

    Public Sub FillNormy()
        ' A non-zero count counts as True. An empty norm table leaves dtNormyELNENO untouched, not
        ' even initialised.
        If fRUP.PlanDS.ПланыНормативы.Rows.Count Then
            InitDataTableNormyELNENO()
            For Each myNormyRow As dsSOLBEFEN.ПланыНормативыRow In fRUP.PlanDS.ПланыНормативы
                ' Without a ViewWork test, a plan row with КодВидаРаботыКуда 152 finds row 7. With
                ' two such plan rows, whichever comes last sets the hours shown.
                Dim rowNorm() As DataRow = dtNormyELNENO.Select("IsNull(IdVZ,0)=" & GetValueIsDBNull(myNormyRow("КодВидаРаботыКуда")) & _
                                                             " and IsNull(TypeObject,0)=" & GetValueIsDBNull(myNormyRow("ТипОбъекта")) & _
                                                             " and IsNull(VidPr,0)=" & GetValueIsDBNull(myNormyRow("ВидПрактики")))
                For Each row As DataRow In rowNorm
                    row("Hours") = myNormyRow("Количество")
                Next
            Next
        End If
    End Sub

    Public Sub ChangeNormy()
        'проверка наличия объекта нормрирования (добавление, если отсутствует)
        If fRUP.PlanDS.ПланыНормативы.Select("КодПлана=" & fRUP.MyPlanRow.Код).Length = 0 Then AddNormyInTable()

        For Each row As DataRow In dtNormyELNENO.Rows
            ' The hours of the row whose IdVZ equals HoursType.Экзамен also go to
            ' fRUP.Norms.HoursExNorm, apart from the plan rows.
            If row("IdVZ") = HoursType.Экзамен Then fRUP.Norms.HoursExNorm = GetValueIsDBNull(row("Hours"))

            Dim rows() As dsSOLBEFEN.ПланыНормативыRow
            ' When TypeObject gives 0, the type condition is dropped, so row 1 (code 151) updates
            ' every 151 row of the plan. One Hours value goes to all matched rows, so both 152
            ' rows get row 7's hours. Hours that are still null are copied as they are.
            rows = fRUP.PlanDS.ПланыНормативы.Select("КодПлана=" & fRUP.MyPlanRow.Код & " and КодВидаРаботыКуда=" & row("IdVZ") & _
                              If(GetValueIsDBNull(row("TypeObject")) = 0, "", " and ТипОбъекта=" & GetValueIsDBNull(row("TypeObject"))) & _
                              " and IsNull(ВидПрактики,0)=" & GetValueIsDBNull(row("VidPr")))
            For Each myRow As dsSOLBEFEN.ПланыНормативыRow In rows
                myRow("Количество") = row("Hours")
            Next
        Next
    End Sub
End Class
