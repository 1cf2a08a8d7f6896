' Keeps an editable in-memory table of default norm hours and syncs it with the plan's
' ПланыНормативы rows. The constructor builds the table's schema, and InitDataTableNormyFENNOTO
' fills it with defaults that depend on the programme's Шифр, ZaochF and EduMag. FillNormy then
' overwrites those Hours with the plan's stored Количество values. ChangeNormy copies Hours back,
' first seeding defaults through AddNormyInTable when the plan has no norm rows.
' AddVZColumnFENNOTO and DeleteColumnFENNOTO add and remove the ЧТК work-type column in the
' dataset.
Imports SOLBEFEN
Imports SOLBEFEN.Global

Public Class clFENNOTO
    ''' <summary>
    ''' ds may be the plan dataset or another dataset; AddVZColumnFENNOTO and DeleteColumnFENNOTO
    ''' act on it, while the norm methods always read and write fRUP.PlanDS.
    ''' </summary>
    Dim fRUP As CRUP, ds As dsSOLBEFEN
    ''' <summary>
    ''' Rows are matched to plan norms by IdVZ, TypeObject, VidPr, Number and the comma-separated
    ''' ViewWork codes; Hours is the only column written back by ChangeNormy.
    ''' </summary>
    Public dtNormyFENNOTO As DataTable
    Public Sub New(ByVal vRUP As CRUP, ByVal plds As dsSOLBEFEN)
        fRUP = vRUP
        ds = plds
        dtNormyFENNOTO = New DataTable
        dtNormyFENNOTO.BeginInit()
        fRUP.AddColumn(dtNormyFENNOTO, "ID", Type.GetType("System.Int32"))
        dtNormyFENNOTO.Columns("ID").AutoIncrement = True
        fRUP.AddColumn(dtNormyFENNOTO, "IdVZ", Type.GetType("System.Int32"))
        fRUP.AddColumn(dtNormyFENNOTO, "Number", Type.GetType("System.Int32"))
        fRUP.AddColumn(dtNormyFENNOTO, "Name", Type.GetType("System.String"))
        fRUP.AddColumn(dtNormyFENNOTO, "Hours", Type.GetType("System.Single"))
        fRUP.AddColumn(dtNormyFENNOTO, "TypeObject", Type.GetType("System.Int32"))
        fRUP.AddColumn(dtNormyFENNOTO, "VidPr", Type.GetType("System.Int32"))
        fRUP.AddColumn(dtNormyFENNOTO, "ViewWork", Type.GetType("System.String"))
        dtNormyFENNOTO.PrimaryKey = New DataColumn() {dtNormyFENNOTO.Columns("ID")}
        dtNormyFENNOTO.EndInit()
    End Sub
    Sub AddVZColumnFENNOTO()
        fRUP.ModulPlan.AddNewVZColumnInDS(ds, 150, "Часы текущего контроля", "ЧТК", 10, True, False, True, True)
        ' Equals here compares the DataSet instances, so the plan's work-type collection and
        ' column list are rebuilt only when the column went into the plan's own dataset.
        If ds.Equals(fRUP.PlanDS) = True Then
            fRUP.Plan.FillCollVZfromDS()
            fRUP.Plan.SortedCollectionVZ()
            fRUP.Plan.RUP.ModulPlan.ColumnsVZColl = GetColumnVZColl(fRUP.Plan)
        End If
    End Sub
    Sub DeleteColumnFENNOTO()
        fRUP.ModulPlan.DeleteColumnForAbbr(ds, ("ЧТК"))
    End Sub
    Sub InitDataTableNormyFENNOTO()
        Dim n As Integer = 0
        ' Clearing first keeps the explicit ID of Rows.Count + 1 unique under the ID primary key
        ' on repeated calls.
        dtNormyFENNOTO.Clear()
        n += 1
        'Часы текущего контроля на экзамен
        dtNormyFENNOTO.Rows.Add(dtNormyFENNOTO.Rows.Count + 1, 150, n, "Часы текущего контроля на экзамен", 0.35, 2, DBNull.Value, "1")
        Dim Shifr = ""
        Try
            ' If the plan's ООП row is missing, the property access throws and Shifr stays empty,
            ' which selects the branch without the extra consultation row.
            Shifr = GetStrValueIsDBNull(ds.ООП.FindByКод(fRUP.MyPlanRow.КодООП).Шифр)
        Catch ex As Exception
        End Try
        ' For these five codes an extra row is inserted, so the rows after it get Number one
        ' higher; consultations become Number 3 instead of 2.
        If Shifr = "53.03.02" Or Shifr = "53.03.03" Or Shifr = "53.03.04" Or Shifr = "53.03.05" Or Shifr = "53.05.01" Then
            n += 1
            dtNormyFENNOTO.Rows.Add(dtNormyFENNOTO.Rows.Count + 1, 105, n, "Индивидуальные консультации к экзамену", 0.25, 2, DBNull.Value, "1")
        End If
        n += 1
        dtNormyFENNOTO.Rows.Add(dtNormyFENNOTO.Rows.Count + 1, 150, n, "Консультации к экзамену", 2, 2, DBNull.Value, "1")
        'Часы текущего контроля на зачет
        n += 1
        dtNormyFENNOTO.Rows.Add(dtNormyFENNOTO.Rows.Count + 1, 150, n, "Часы текущего контроля на зачет", 0.25, 2, DBNull.Value, "2")
        'Часы текущего контроля на зачет с оценкой
        n += 1
        dtNormyFENNOTO.Rows.Add(dtNormyFENNOTO.Rows.Count + 1, 150, n, "Часы текущего контроля на зачет с оценкой", 0.3, 2, DBNull.Value, "3")
        ' For ZaochF plans the three practice rows go to work type 105 with 2, 2 and 3 hours;
        ' otherwise two go to 150 with 1 or 3 hours depending on EduMag, and the last goes to 105
        ' with 6.
        If fRUP.ZaochF = True Then
            n += 1
            dtNormyFENNOTO.Rows.Add(dtNormyFENNOTO.Rows.Count + 1, 105, n, "Часы на индивидуальные занятия по учебной практике", 2, 3, CNs.Учебная_практика, "1000")
            n += 1
            dtNormyFENNOTO.Rows.Add(dtNormyFENNOTO.Rows.Count + 1, 105, n, "Часы на индивидуальные занятия по производственной практике", 2, 3, CNs.Производственная_практика, "1000")
            n += 1
            dtNormyFENNOTO.Rows.Add(dtNormyFENNOTO.Rows.Count + 1, 105, n, "Часы на индивидуальные занятия по преддипломной практике", 3, 3, CNs.НИР, "1000")
        Else
            n += 1
            dtNormyFENNOTO.Rows.Add(dtNormyFENNOTO.Rows.Count + 1, 150, n, "Часы текущего контроля на учебную практику", If(fRUP.EduMag = True Or fRUP.EduMag = True, 1, 3), 3, CNs.Учебная_практика, "1000")
            n += 1
            dtNormyFENNOTO.Rows.Add(dtNormyFENNOTO.Rows.Count + 1, 150, n, "Часы текущего контроля на производственную практику", If(fRUP.EduMag = True Or fRUP.EduMag = True, 1, 3), 3, CNs.Производственная_практика, "1000")
            n += 1
            dtNormyFENNOTO.Rows.Add(dtNormyFENNOTO.Rows.Count + 1, 105, n, "Часы на индивидуальные занятия по преддипломной практике", 6, 3, CNs.НИР, "1000")
        End If
        n += 1
        dtNormyFENNOTO.Rows.Add(dtNormyFENNOTO.Rows.Count + 1, 150, n, "Консультации по ГИА (ВКР)", 2, 6, CNs.ВКР, "1000")
        n += 1
        dtNormyFENNOTO.Rows.Add(dtNormyFENNOTO.Rows.Count + 1, 150, n, "Консультации по ГИА (Гос. экзамен)", 2, 6, CNs.Подготовка_и_сдача_государственного_экзамена, "1000")
    End Sub

    ''' <summary>
    ''' Seeds the plan's norms with the same defaults. Hours and rule strings mirror
    ''' InitDataTableNormyFENNOTO, for example consultations are rule "3" with the extra row
    ''' and "2" without it.
    ''' </summary>
    Sub AddNormyInTable()
        Dim Shifr = ""
        Try
            Shifr = GetStrValueIsDBNull(ds.ООП.FindByКод(fRUP.MyPlanRow.КодООП).Шифр)
        Catch ex As Exception
        End Try
        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 1, 150, 108, 0.35, "1")
        ' Mirrors the Shifr test in InitDataTableNormyFENNOTO so the rule strings "2" and "3" line
        ' up with that table's Number values.
        If Shifr = "53.03.02" Or Shifr = "53.03.03" Or Shifr = "53.03.04" Or Shifr = "53.03.05" Or Shifr = "53.05.01" Then
            fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 1, 105, 108, 0.25, "2")
            fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 1, 150, 108, 2, "3")
        Else
            fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 1, 150, 108, 2, "2")
        End If
        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 2, 150, 107, 0.25, "")
        fRUP.ModulPlan.AddNewNormRow(0, 2, 0, 3, 150, 107, 0.3, "")
        If fRUP.ZaochF = True Then
            fRUP.ModulPlan.AddNewNormRow(0, 3, 6, 1000, 105, 107, 2, "")
            fRUP.ModulPlan.AddNewNormRow(0, 3, 7, 1000, 105, 107, 2, "")
            fRUP.ModulPlan.AddNewNormRow(0, 3, 72, 1000, 105, 107, 3, "")
        Else
            fRUP.ModulPlan.AddNewNormRow(0, 3, 6, 1000, 150, 107, If(fRUP.EduMag = True Or fRUP.EduMag = True, 1, 3), "")
            fRUP.ModulPlan.AddNewNormRow(0, 3, 7, 1000, 150, 107, If(fRUP.EduMag = True Or fRUP.EduMag = True, 1, 3), "")
            fRUP.ModulPlan.AddNewNormRow(0, 3, 72, 1000, 105, 107, 6, "")
        End If
        fRUP.ModulPlan.AddNewNormRow(0, 6, 16, 1000, 150, 107, 2, "")
        fRUP.ModulPlan.AddNewNormRow(0, 6, 15, 1000, 150, 107, 2, "")
    End Sub
    Sub FillNormy()
        ' With no plan norms at all the local table is left unchanged, so after construction it
        ' stays empty.
        If fRUP.PlanDS.ПланыНормативы.Rows.Count = 0 Then Exit Sub
        InitDataTableNormyFENNOTO()
        Dim RRow As dsSOLBEFEN.ПланыНормативыRow
        For Each RRow In fRUP.PlanDS.ПланыНормативы
            ' IsNull turns null fields into 0 on both sides, and an empty Правило drops the Number
            ' test. Such a plan row therefore sets Hours on every local row that matches the other
            ' three keys.
            Dim dRows() As DataRow = dtNormyFENNOTO.Select(
                 "IsNull(IdVZ,0)=" & GetValueIsDBNull(RRow("КодВидаРаботыКуда")) &
               " and IsNull(TypeObject,0)=" & GetValueIsDBNull(RRow("ТипОбъекта")) &
              " and IsNull(VidPr,0)=" & GetValueIsDBNull(RRow("ВидПрактики")) &
               If(GetStrValueIsDBNull(RRow("Правило")) = "", "", " and IsNull(Number,0)=" & GetStrValueIsDBNull(RRow("Правило")))
                 )
            For Each dRow As DataRow In dRows
                ' A local row takes the value only if the plan row's КодРаботы appears among its
                ' ViewWork codes. For example, ViewWork "1" accepts КодРаботы 1 but skips 1000.
                Dim strWork As String() = dRow("ViewWork").ToString().Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
                If strWork IsNot Nothing Then
                    Dim finded As Boolean = False
                    For ir As Integer = 0 To strWork.Length - 1
                        If strWork(ir) = RRow.КодРаботы.ToString Then
                            finded = True
                            Exit For
                        End If
                    Next
                    If finded = False Then
                        Continue For
                    End If
                End If
                ' When several plan rows match the same local row, the last one in the plan's row
                ' order wins.
                dRow("Hours") = RRow("Количество")
            Next
        Next
    End Sub

    Sub ChangeNormy()
        ' Defaults are seeded only when no norm row exists for this plan's Код, so norms the plan
        ' already stores are never duplicated.
        If fRUP.PlanDS.ПланыНормативы.Select("КодПлана=" & fRUP.MyPlanRow.Код).Length = 0 Then AddNormyInTable()
        For Each NormyFENNOTORow As DataRow In dtNormyFENNOTO.Rows
            ' A TypeObject of 0 drops the ТипОбъекта filter, and ViewWork is pasted in as an IN
            ' list, so "1000" selects КодРаботы 1000.
            Dim NormRows As dsSOLBEFEN.ПланыНормативыRow() = fRUP.PlanDS.ПланыНормативы.Select("КодПлана=" & fRUP.MyPlanRow.Код &
                                               " and КодВидаРаботыКуда=" & NormyFENNOTORow("IdVZ") & If(GetValueIsDBNull(NormyFENNOTORow("TypeObject")) = 0, "", " and ТипОбъекта=" & GetValueIsDBNull(NormyFENNOTORow("TypeObject"))) &
                                               " and IsNull(ВидПрактики,0)=" & GetValueIsDBNull(NormyFENNOTORow("VidPr")) &
                                               " and КодРаботы IN (" & NormyFENNOTORow("ViewWork") & ")")
            For Each NormRow As dsSOLBEFEN.ПланыНормативыRow In NormRows
                ' Plan rows without a rule always take the hours. Ruled rows take them only when
                ' the rule equals this row's Number; for example, consultations numbered 3 update
                ' rule "3" but skip rule "2".
                If GetStrValueIsDBNull(NormRow("Правило")) <> "" And GetValueIsDBNull(NormyFENNOTORow("Number")).ToString <> GetStrValueIsDBNull(NormRow("Правило")) Then Continue For
                NormRow("Количество") = NormyFENNOTORow("Hours")
            Next
        Next
    End Sub
End Class
