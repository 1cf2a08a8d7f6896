''' <summary>
''' Manages four work columns with codes 150 to 153 and the hour norms tied to them for a plan data
''' set. AddVZColumnZALVEREN and DeleteColumnZALVEREN add and remove the columns, and
''' InitDataTableNormyZALVEREN fills dtNormyZALVEREN with default norms. FillNormy copies stored
''' plan norms into that table. ChangeNormy writes the table's hours back to the plan, first seeding
''' it through AddNormyInTable when it has no norms. ExportSRShoursIntoIFR moves hours into column
''' 152, and ClearHoursIFR zeroes them there.
''' </summary>
Public Class clZALVEREN
    Private fRUP As CRUP
    ''' <summary>
    ''' Columns and hours are edited in this data set, while the norm methods always work on
    ''' fRUP.PlanDS; the two may differ, which AddVZColumnZALVEREN checks.
    ''' </summary>
    Private ds As SOLBEFEN.dsSOLBEFEN
    ''' <summary>
    ''' Default norm table with one row per norm: the target column code IdVZ, Hours, TypeObject,
    ''' VidPr and ViewWork, a comma-separated list of the work codes the norm covers.
    ''' </summary>
    Public dtNormyZALVEREN As DataTable

    Sub New(ByVal vRUP As CRUP, ByVal plds As SOLBEFEN.dsSOLBEFEN)
        fRUP = vRUP
        ds = plds
        dtNormyZALVEREN = New DataTable
        dtNormyZALVEREN.BeginInit()
        fRUP.AddColumn(dtNormyZALVEREN, "ID", Type.GetType("System.Int32"))
        ' ID is the key, but InitDataTableNormyZALVEREN supplies it explicitly as Rows.Count + 1,
        ' so after Clear the rows are numbered 1 to 11.
        dtNormyZALVEREN.Columns("ID").AutoIncrement = True
        fRUP.AddColumn(dtNormyZALVEREN, "IdVZ", Type.GetType("System.Int32"))
        fRUP.AddColumn(dtNormyZALVEREN, "Number", Type.GetType("System.Int32"))
        fRUP.AddColumn(dtNormyZALVEREN, "Name", Type.GetType("System.String"))
        fRUP.AddColumn(dtNormyZALVEREN, "Hours", Type.GetType("System.Single"))
        fRUP.AddColumn(dtNormyZALVEREN, "TypeObject", Type.GetType("System.Int32"))
        fRUP.AddColumn(dtNormyZALVEREN, "VidPr", Type.GetType("System.Int32"))
        fRUP.AddColumn(dtNormyZALVEREN, "ViewWork", Type.GetType("System.String"))

        ' With ID as the primary key, adding a row whose ID already exists throws a constraint
        ' exception.
        dtNormyZALVEREN.PrimaryKey = New DataColumn() {dtNormyZALVEREN.Columns("ID")}
        dtNormyZALVEREN.EndInit()
    End Sub

    Public Sub AddVZColumnZALVEREN()
        ' Each code from 150 to 153 is also an IdVZ value in the norm rows below; 152 is the
        ' column that ExportSRShoursIntoIFR moves hours into.
        Dim ColVZ As Integer = 150
        fRUP.ModulPlan.AddNewVZColumnInDS(ds, ColVZ, "Консультация по КР(КП), контрольным работам (РГР), практикам, ГИА", "Конс", 10, True, False, True, True)
        ColVZ = 151
        fRUP.ModulPlan.AddNewVZColumnInDS(ds, ColVZ, "Контактные часы на аттестацию", "Катт", 10, True, False, True, True)
        ColVZ = 152
        fRUP.ModulPlan.AddNewVZColumnInDS(ds, ColVZ, "Иная форма работы (для практик)", "ИФР", 10, False, False, True, True)
        ColVZ = 153
        fRUP.ModulPlan.AddNewVZColumnInDS(ds, ColVZ, "Контактные часы на экзамен в сессию", "Кэ", 11, True, False, True, True)

        ' The plan's column collection is rebuilt only when ds equals the plan's own data set. It
        ' is refilled from the data set and sorted before ColumnsVZColl is recomputed from the
        ' plan.
        If ds.Equals(fRUP.PlanDS) Then
            fRUP.Plan.FillCollVZfromDS()
            fRUP.Plan.SortedCollectionVZ()

            fRUP.Plan.RUP.ModulPlan.ColumnsVZColl = GetColumnVZColl(fRUP.Plan)
        End If
    End Sub

    Public Sub DeleteColumnZALVEREN()
        ' Deletion goes by abbreviation, so these must match the abbreviations passed in
        ' AddVZColumnZALVEREN.
        With fRUP.ModulPlan
        .DeleteColumnForAbbr(ds, "Конс")
        .DeleteColumnForAbbr(ds, "Катт")
        .DeleteColumnForAbbr(ds, "ИФР")
        .DeleteColumnForAbbr(ds, "Кэ")
        End With
    End Sub

    Public Sub InitDataTableNormyZALVEREN()
        ' Hours edited in the table are lost on each call. FillNormy calls this first and then
        ' overlays the stored plan values.
        dtNormyZALVEREN.Clear()

        ' A row matches only the work codes in its ViewWork, e.g. "6,11" for row 3. A "1000" row
        ' matches only work code 1000.
        dtNormyZALVEREN.Rows.Add(dtNormyZALVEREN.Rows.Count + 1, 153, 1, "Контактные часы на аттестацию в период теоретического обучения на зачеты с оценкой", 0.1, SOLBEFEN.[Global].TypeObject.tlDiscipline, DBNull.Value, "3")
        dtNormyZALVEREN.Rows.Add(dtNormyZALVEREN.Rows.Count + 1, 151, 2, "Контактные часы на аттестацию в период теоретического обучения на КР(КП)", 0.25, SOLBEFEN.[Global].TypeObject.tlDiscipline, DBNull.Value, "4,5")
        dtNormyZALVEREN.Rows.Add(dtNormyZALVEREN.Rows.Count + 1, 151, 3, "Контактные часы на аттестацию в период теоретического обучения на Контрольные работы (РГР)", 0.5, SOLBEFEN.[Global].TypeObject.tlDiscipline, DBNull.Value, "6,11")

        ' OchF picks the practice attestation norm: 0.3 hours when set, 0.2 otherwise. Row 9 below
        ' follows the same switch with 0.2 and 0.1.
        If fRUP.OchF Then
            dtNormyZALVEREN.Rows.Add(dtNormyZALVEREN.Rows.Count + 1, 151, 4, "Контактные часы на аттестацию по практикам", 0.3, SOLBEFEN.[Global].TypeObject.tlPractica, DBNull.Value, "1000")
        Else
            dtNormyZALVEREN.Rows.Add(dtNormyZALVEREN.Rows.Count + 1, 151, 4, "Контактные часы на аттестацию по практикам", 0.2, SOLBEFEN.[Global].TypeObject.tlPractica, DBNull.Value, "1000")
        End If

        dtNormyZALVEREN.Rows.Add(dtNormyZALVEREN.Rows.Count + 1, 151, 5, "Контактные часы на аттестацию по ГИА", 0.5, SOLBEFEN.[Global].TypeObject.tlGIA, DBNull.Value, "1000")

        dtNormyZALVEREN.Rows.Add(dtNormyZALVEREN.Rows.Count + 1, 153, 6, "Контактные часы на экзамен в сессию", 1.25, SOLBEFEN.[Global].TypeObject.tlDiscipline, DBNull.Value, "1")

        dtNormyZALVEREN.Rows.Add(dtNormyZALVEREN.Rows.Count + 1, 150, 7, "Консультация по КП(КР)", 1, SOLBEFEN.[Global].TypeObject.tlDiscipline, DBNull.Value, "4,5")
        dtNormyZALVEREN.Rows.Add(dtNormyZALVEREN.Rows.Count + 1, 150, 8, "Консультация по Контрольным работам (РГР)", 0.5, SOLBEFEN.[Global].TypeObject.tlDiscipline, DBNull.Value, "6,11")

        If fRUP.OchF Then
            dtNormyZALVEREN.Rows.Add(dtNormyZALVEREN.Rows.Count + 1, 150, 9, "Консультации по практикам", 0.2, SOLBEFEN.[Global].TypeObject.tlPractica, DBNull.Value, "1000")
        Else
            dtNormyZALVEREN.Rows.Add(dtNormyZALVEREN.Rows.Count + 1, 150, 9, "Консультации по практикам", 0.1, SOLBEFEN.[Global].TypeObject.tlPractica, DBNull.Value, "1000")
        End If

        ' Rows 10 and 11 are the only defaults with a VidPr value. FillNormy therefore matches
        ' them only against plan norms with that same ВидПрактики, and all other rows only against
        ' a null or zero one.
        dtNormyZALVEREN.Rows.Add(dtNormyZALVEREN.Rows.Count + 1, 150, 10, "Консультации по ГИА (Гос. экзамен)", 1, SOLBEFEN.[Global].TypeObject.tlGIA, SOLBEFEN.[Global].CNs.csGOS, "1000")

        ' k stays 0 for any EduForm other than 1, 2 or 3, which gives this norm zero hours; for
        ' example, EduForm 3 gives 25.
        Dim k As Integer = 0
        Select Case fRUP.EduForm
            Case 2 'З
                k = 15
            Case 1 'о
                k = 20
            Case 3 'ОЗО
                k = 25
        End Select
        dtNormyZALVEREN.Rows.Add(dtNormyZALVEREN.Rows.Count + 1, 150, 11, "Консультации по ГИА (ВКР)", k, SOLBEFEN.[Global].TypeObject.tlGIA, SOLBEFEN.[Global].CNs.csPraktV, "1000")
    End Sub

    Public Sub AddNormyInTable()
        ' Seeds the plan's norm rows with the same hours as the defaults in
        ' InitDataTableNormyZALVEREN. Rows whose rule lists codes without NOT, here "4,5,12,51"
        ' and "9", are skipped by FillNormy and ChangeNormy, so their hours stay as written here.
        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 3, 153, 108, 0.1, "")

        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 4, 151, 107, 0.25, "NOT 4,5,9,12,51")
        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 5, 151, 107, 0.25, "NOT 4,5,9,12,51")

        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 4, 151, 107, 0.5, "4,5,12,51")
        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 5, 151, 107, 0.5, "4,5,12,51")

        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 4, 151, 107, 0.5, "9")
        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 5, 151, 107, 0.5, "9")

        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 6, 151, 107, 0.5, "")
        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 11, 151, 107, 0.5, "")


        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 1, 153, 108, 1.25, "")

        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 4, 150, 107, 1, "NOT 4,5,9,12,51")
        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 5, 150, 107, 1, "NOT 4,5,9,12,51")

        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 4, 150, 107, 1, "4,5,12,51")
        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 5, 150, 107, 1, "4,5,12,51")

        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 4, 150, 107, 1, "9")
        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 5, 150, 107, 1, "9")

        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 6, 150, 107, 0.5, "")
        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 11, 150, 107, 0.5, "")

        ' When OchF is set, practice norms are added separately for each third-argument value 6,
        ' 7, 8 and 72. Otherwise a single row with 0 there carries the lower 0.2 and 0.1 hours.
        If fRUP.OchF Then
            fRUP.ModulPlan.AddNewNormRow(0, 3, 6, 1000, 103, 107, 3, "")

            fRUP.ModulPlan.AddNewNormRow(0, 3, 6, 1000, 151, 103, 0.3, "")

            fRUP.ModulPlan.AddNewNormRow(0, 3, 7, 1000, 151, 107, 0.3, "")

            fRUP.ModulPlan.AddNewNormRow(0, 3, 8, 1000, 151, 107, 0.3, "")

            fRUP.ModulPlan.AddNewNormRow(0, 3, 72, 1000, 151, 107, 0.3, "")

            fRUP.ModulPlan.AddNewNormRow(0, 3, 7, 1000, 150, 107, 0.2, "")
            fRUP.ModulPlan.AddNewNormRow(0, 3, 8, 1000, 150, 107, 0.2, "")
            fRUP.ModulPlan.AddNewNormRow(0, 3, 72, 1000, 150, 107, 0.2, "")
        Else
            fRUP.ModulPlan.AddNewNormRow(0, 3, 0, 1000, 151, 107, 0.2, "")
            fRUP.ModulPlan.AddNewNormRow(0, 3, 0, 1000, 150, 107, 0.1, "")
        End If

        fRUP.ModulPlan.AddNewNormRow(0, 6, 16, 1000, 151, 107, 0.5, "")
        fRUP.ModulPlan.AddNewNormRow(0, 6, 15, 1000, 151, 107, 0.5, "")

        fRUP.ModulPlan.AddNewNormRow(0, 6, 16, 1000, 150, 107, 1, "")

        ' Mirrors the EduForm mapping in InitDataTableNormyZALVEREN, which keeps the seeded hours
        ' equal to the table defaults.
        Dim k As Integer = 0
        Select Case fRUP.EduForm
            Case 2 'З
                k = 15
            Case 1 'о
                k = 20
            Case 3 'ОЗО
                k = 25
        End Select
        fRUP.ModulPlan.AddNewNormRow(0, 6, 15, 1000, 150, 107, k, "")
    End Sub

    Public Sub FillNormy()
        ' Reads norm rows of every plan in PlanDS without filtering by КодПлана. If there are
        ' none, the table is left untouched.
        If fRUP.PlanDS.ПланыНормативы.Rows.Count <> 0 Then
            Dim dr As SOLBEFEN.dsSOLBEFEN.ПланыНормативыRow 'строка в ПланыНормативы
            InitDataTableNormyZALVEREN()

            'переносим занчения ПланыНормативия в dtNormy
            For Each dr In fRUP.PlanDS.ПланыНормативы
                ' Empty rules and NOT rules pass this check, and rules listing codes without NOT
                ' are skipped. For example, "" and "NOT 4,5,9,12,51" are copied, while "4,5,12,51"
                ' and "9" are not.
                If Not (GetStrValueIsDBNull(dr("Правило")) <> "" And InStr(GetStrValueIsDBNull(dr("Правило")), "NOT") = 0) Then
                    ' On the table side, null IdVZ, TypeObject and VidPr compare as 0. For
                    ' example, a plan norm with КодВидаРаботыКуда 151, ТипОбъекта equal to
                    ' tlDiscipline and no ВидПрактики selects table rows 2 and 3.
                    Dim drs As DataRow() = dtNormyZALVEREN.Select("IsNull(IdVZ,0)=" & GetValueIsDBNull(dr("КодВидаРаботыКуда")) & " and IsNull(TypeObject,0)=" & GetValueIsDBNull(dr("ТипОбъекта")) & " and IsNull(VidPr,0)=" & GetValueIsDBNull(dr("ВидПрактики")))
                    For Each drw As DataRow In drs
                        ' The plan norm's КодРаботы must also be one of the ViewWork codes.
                        ' КодРаботы 4 is in "4,5" of row 2 but not in "6,11" of row 3, so only row
                        ' 2 takes the stored hours.
                        If Array.IndexOf(drw.Item("ViewWork").ToString.Split(","c), dr.КодРаботы.ToString) <> -1 Then
                            drw.Item("Hours") = dr("Количество")
                        End If
                    Next
                End If
            Next
        End If
    End Sub

    Public Sub ChangeNormy()
        ' Seeds default norms only when the plan has no norm rows for MyPlanRow's Код, so existing
        ' norms are updated rather than duplicated.
        If fRUP.PlanDS.ПланыНормативы.Select("КодПлана=" & fRUP.MyPlanRow.Код).Length = 0 Then
            AddNormyInTable()
        End If

        For Each dr As DataRow In dtNormyZALVEREN.Rows
            ' The filter comes from each table row. A TypeObject of 0 or null drops the type
            ' condition, and ViewWork goes into IN (...) as it stands, so "4,5" gives КодРаботы IN
            ' (4,5).
            Dim drs As SOLBEFEN.dsSOLBEFEN.ПланыНормативыRow() = fRUP.PlanDS.ПланыНормативы.Select("КодПлана=" & fRUP.MyPlanRow.Код & " and КодВидаРаботыКуда=" & dr.Item("IdVZ") & If(GetValueIsDBNull(dr("TypeObject")) = 0, "", " and ТипОбъекта=" & GetValueIsDBNull(dr("TypeObject"))) & " and IsNull(ВидПрактики,0)=" & GetValueIsDBNull(dr("VidPr")) & " and КодРаботы IN (" & dr.Item("ViewWork") & ")")
            For Each row As SOLBEFEN.dsSOLBEFEN.ПланыНормативыRow In drs
                ' Uses the same rule check as FillNormy, so hours go only to empty or NOT rules.
                ' For example, row 7 (IdVZ 150, "4,5", 1 hour) updates the two NOT 4,5,9,12,51
                ' rows and leaves the "4,5,12,51" and "9" rows as seeded.
                If Not (GetStrValueIsDBNull(row("Правило")) <> "" And InStr(GetStrValueIsDBNull(row("Правило")), "NOT") = 0) Then
                    row("Количество") = dr("Hours")
                End If
            Next
        Next
    End Sub

    Public Sub ExportSRShoursIntoIFR() 'Редактирование часов в ДС. При изменении объёма редактируем и в данных планов
        ' Only practice rows that name a Дисциплина are processed.
        Dim drsSRS As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow() = ds.ПланыСтроки.Select("ТипОбъекта=" & SOLBEFEN.[Global].TypeObject.tlPractica & " and Дисциплина<>''")
        For Each drd As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In drsSRS
            Dim NCH As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow() = ds.ПланыНовыеЧасы.Select("КодОбъекта=" & drd.Код & " and КодВидаРаботы=" & 107 & " and КодТипаЧасов=" & 1) ' Планы новые часы
            For Each drH As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow In NCH
                ' The row is relabelled to 152 before UpdateHours is called with 152, so these
                ' hours now count under 152 instead of 107.
                drH.КодВидаРаботы = 152
                ' The period passed is Сессия when it is positive, otherwise Семестр, and the flag
                ' records which one was used. For example, Сессия 0 with Семестр 3 gives 3 and
                ' False, and Сессия 2 gives 2 and True.
                fRUP.ModulPlan.UpdateHours(drd.Код, 152, CDec(GetValueIsDBNull(drH.Item("Количество"))), CInt(GetValueIsDBNull(drH.Item("Курс"))), CInt(If(GetValueIsDBNull(drH.Item("Сессия")) > 0, GetValueIsDBNull(drH.Item("Сессия")), GetValueIsDBNull(drH.Item("Семестр")))), 1, (GetValueIsDBNull(drH.Item("Сессия")) > 0), ds, True)
            Next
        Next
    End Sub

    Public Sub ClearHoursIFR()
        ' Zeroes the hours-type-1 amounts in column 152 but keeps the rows themselves.
        For Each dr As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow In ds.ПланыНовыеЧасы.Select("КодВидаРаботы=152 and КодТипаЧасов=" & 1)
            dr.Количество = 0
        Next
    End Sub
End Class
