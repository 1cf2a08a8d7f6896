' Fills dtOptionsTable with option rows from one of four sources: a fixed set of norms (the
' ZENVILIA builder) or the current plan's ПланыНормативы rows, read three different ways. Each
' builder clears the table first and numbers its rows Count + 1, so numbering restarts at 1 in
' insertion order. The ZENVILIA builder also writes the same norms into fRUP.ModulPlan through
' AddNormyInTableZENVILIA. IsNotKontactColumn is a separate check that reports which required work
' kinds the selected list lacks.
Imports System.Data.SqlClient
Imports SOLBEFEN.Global
Imports SOLBEFEN.dsSOLBEFEN
Imports System.Math
Imports DRANOLOR.Main
Partial Public Class clDistrKontactHours

    Private Sub InitDataTableForZENVILIA()
        dtOptionsTable.Clear()

        ' For bachelor or specialist plans (EduBak or EduSpec), the general norm drops below the
        ' default and the list "история, философия" goes into the thirteenth column. For other
        ' plans there is one row per control type, and both list columns are empty.
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Зачет, TypeObject.Работа, "ЧТА", If(fRUP.EduBak Or fRUP.EduSpec, 0.4, 0.5), 108, 0, 0, False, 0, 150, "", If(fRUP.EduBak Or fRUP.EduSpec, "история, философия", ""))
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.ЗачетОЦ, TypeObject.Работа, "ЧТА", If(fRUP.EduBak Or fRUP.EduSpec, 0.25, 0.3), 107, 0, 0, False, 0, 150, "", If(fRUP.EduBak Or fRUP.EduSpec, "история, философия", ""))
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Дифзачет, TypeObject.Работа, "ЧТА", If(fRUP.EduBak Or fRUP.EduSpec, 0.25, 0.3), 107, 0, 0, False, 0, 150, "", If(fRUP.EduBak Or fRUP.EduSpec, "история, философия", ""))
        ' Example for a bachelor plan: Зачет gets two rows, 0.4 with the list in column thirteen
        ' and 0.5 with it in column twelve. ЗачетОЦ and Дифзачет likewise get 0.25 and 0.3.
        If (fRUP.EduBak Or fRUP.EduSpec) Then
            dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Зачет, TypeObject.Работа, "ЧТА", 0.5, 108, 0, 0, False, 0, 150, "история, философия")
            dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.ЗачетОЦ, TypeObject.Работа, "ЧТА", 0.3, 107, 0, 0, False, 0, 150, "история, философия")
            dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Дифзачет, TypeObject.Работа, "ЧТА", 0.3, 107, 0, 0, False, 0, 150, "история, философия")
        End If
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Экзамен, TypeObject.Работа, "ЧТА", 2, 107, 0, 0, False, 0, 150)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.КР, TypeObject.Работа, "ЧТА", 2, 107, 0, 0, False, 0, 150)
        ' This is the only row with object type Поток and target code 151; every other row here
        ' uses 150.
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, HoursType.ИК, TypeObject.Поток, "УПЗП", 4, 107, 0, 0, False, 0, 151)
        ' The two Студенты rows differ only by the practice kind in column ten. Only the Приемга
        ' row depends on the education level.
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, HoursType.ИК, TypeObject.Студенты, "ЧТА", If(fRUP.EduBak Or fRUP.EduSpec, 0.3, 0.5), 107, 0, 0, False, CNs.Приемга, 150)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, HoursType.ИК, TypeObject.Студенты, "ЧТА", 0.5, 107, 0, 0, False, CNs.ПриемКП, 150)
        ' The same norms are written to the plan's norm rows, so a value changed here needs the
        ' same change in AddNormyInTableZENVILIA.
        AddNormyInTableZENVILIA()
    End Sub

    ''' <summary>
    ''' The values repeat InitDataTableForZENVILIA; keep both lists in step.
    ''' </summary>
    Public Sub AddNormyInTableZENVILIA()
        ' Argument order differs from the table rows: the target code comes before the source
        ' code, and the practice kind is a literal number in the third argument.
        fRUP.ModulPlan.AddNewNormRow(0, TypeObject.Работа, 0, ControlsType.Зачет, 150, 108, If(fRUP.EduBak Or fRUP.EduSpec, 0.4, 0.5), "")
        fRUP.ModulPlan.AddNewNormRow(0, TypeObject.Работа, 0, ControlsType.ЗачетОЦ, 150, 107, If(fRUP.EduBak Or fRUP.EduSpec, 0.25, 0.3), "")
        fRUP.ModulPlan.AddNewNormRow(0, TypeObject.Работа, 0, ControlsType.Дифзачет, 150, 107, If(fRUP.EduBak Or fRUP.EduSpec, 0.25, 0.3), "")
        If (fRUP.EduBak Or fRUP.EduSpec) Then
            fRUP.ModulPlan.AddNewNormRow(0, TypeObject.Работа, 0, ControlsType.Зачет, 150, 108, 0.5, "история, философия")
            fRUP.ModulPlan.AddNewNormRow(0, TypeObject.Работа, 0, ControlsType.ЗачетОЦ, 150, 107, 0.3, "история, философия")
            fRUP.ModulPlan.AddNewNormRow(0, TypeObject.Работа, 0, ControlsType.Дифзачет, 150, 107, 0.3, "история, философия")
        End If
        fRUP.ModulPlan.AddNewNormRow(0, TypeObject.Работа, 0, ControlsType.Экзамен, 150, 107, 2, "")
        fRUP.ModulPlan.AddNewNormRow(0, TypeObject.Работа, 0, ControlsType.КР, 150, 107, 2, "")
        fRUP.ModulPlan.AddNewNormRow(0, TypeObject.Поток, 0, HoursType.ИК, 151, 107, 4, "")
        fRUP.ModulPlan.AddNewNormRow(0, TypeObject.Студенты, 16, HoursType.ИК, 150, 107, 0.5, "")
        fRUP.ModulPlan.AddNewNormRow(0, TypeObject.Студенты, 15, HoursType.ИК, 150, 107, If(fRUP.EduBak Or fRUP.EduSpec, 0.3, 0.5), "")
    End Sub

    Private Sub InitDataTableForZALVEREN()
        dtOptionsTable.Clear()
        Dim NameWork As String = ""
        Dim Rule As String = ""
        Dim NRule As String = ""

        ' Norms are taken for the current plan only and sorted by target work kind, so the options
        ' come out grouped by КодВидаРаботыКуда.
        For Each rNorm As dsSOLBEFEN.ПланыНормативыRow In DirectCast(fRUP.PlanDS.ПланыНормативы.Select("КодПлана=" & fRUP.MyPlanRow.Код, "КодВидаРаботыКуда ASC"), dsSOLBEFEN.ПланыНормативыRow())
            Try
                ' If the target work kind is not in the directory, the lookup fails and the empty
                ' Catch swallows the error. The norm is then skipped without notice, and the other
                ' loops in this file behave the same way.
                NameWork = fRUP.PlanDS.СправочникВидыРабот.FindByКод(rNorm.КодВидаРаботыКуда).Аббревиатура

                Rule = ""
                NRule = ""
                ' A rule containing NOT becomes a negated rule with its first NOT removed: "NOT
                ' история" gives Rule "" and NRule "история". A rule without NOT passes through
                ' unchanged as Rule.
                If GetStrValueIsDBNull(rNorm("Правило")) <> "" Then
                    Rule = If(InStr(rNorm.Правило, "NOT") = 0, rNorm.Правило, "")
                    NRule = If(InStr(rNorm.Правило, "NOT") = 0, "", Trim(Replace(rNorm.Правило, "NOT", "", 1, 1)))
                End If

                ' The range columns stay 0 here; only InitDataTableForAlteDex fills them.
                dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, rNorm.КодРаботы, rNorm.ТипОбъекта, NameWork, GetValueIsDBNull(rNorm.Количество), rNorm.КодВидаРаботыОткуда, 0, 0, False, GetValueIsDBNull(rNorm("ВидПрактики")), rNorm.КодВидаРаботыКуда, "", "", Rule, NRule)
            Catch ex As Exception
            End Try
        Next
    End Sub

    Private Sub InitDataTableForAlteDex()
        dtOptionsTable.Clear()
        Dim NameWork As String = ""
        Dim S_1 As Single
        Dim S_2 As Single

        For Each rNorm As dsSOLBEFEN.ПланыНормативыRow In DirectCast(fRUP.PlanDS.ПланыНормативы.Select("КодПлана=" & fRUP.MyPlanRow.Код, "КодВидаРаботыКуда ASC"), dsSOLBEFEN.ПланыНормативыRow())
            Try
                NameWork = fRUP.PlanDS.СправочникВидыРабот.FindByКод(rNorm.КодВидаРаботыКуда).Аббревиатура
                S_1 = 0
                S_2 = 0
                ' Правило is read as a numeric bound: "<=20" gives the range 0 to 20, and ">20"
                ' gives 20 to 1000. S_1 and S_2 are reset for each norm, so a previous bound never
                ' carries over.
                If GetStrValueIsDBNull(rNorm("Правило")) <> "" Then
                    If (InStr(rNorm.Правило, ">") = 0) Then
                        ' The remaining text is converted to Single implicitly. If it is not a
                        ' number, the conversion throws and the Catch drops the norm.
                        S_2 = Replace(rNorm.Правило, "<=", "")
                    Else
                        S_1 = Replace(rNorm.Правило, ">", "")
                        S_2 = 1000
                    End If
                End If
                dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, rNorm.КодРаботы, rNorm.ТипОбъекта, NameWork, GetValueIsDBNull(rNorm.Количество), rNorm.КодВидаРаботыОткуда, S_1, S_2, False, GetValueIsDBNull(rNorm("ВидПрактики")), rNorm.КодВидаРаботыКуда)
            Catch ex As Exception
            End Try
        Next
    End Sub

    Private Sub InitDataTableForFENNOTO()
        dtOptionsTable.Clear()
        Dim NameWork As String = ""

        For Each rNorm As dsSOLBEFEN.ПланыНормативыRow In DirectCast(fRUP.PlanDS.ПланыНормативы.Select("КодПлана=" & fRUP.MyPlanRow.Код, "КодВидаРаботыКуда ASC"), dsSOLBEFEN.ПланыНормативыRow())
            Try
                NameWork = fRUP.PlanDS.СправочникВидыРабот.FindByКод(rNorm.КодВидаРаботыКуда).Аббревиатура
                ' The rule goes unparsed into the sixteenth column, and the four string columns
                ' before it are left empty.
                dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, rNorm.КодРаботы, rNorm.ТипОбъекта, NameWork, GetValueIsDBNull(rNorm.Количество), rNorm.КодВидаРаботыОткуда, 0, 0, False, GetValueIsDBNull(rNorm("ВидПрактики")), rNorm.КодВидаРаботыКуда, "", "", "", "", GetStrValueIsDBNull(rNorm("Правило")))
            Catch ex As Exception
            End Try
        Next
    End Sub


    ''' <summary>
    ''' Returns True, boxed as Object because no return type is declared, when any of ИК, КЭ, Катт
    ''' or Каттэкз is missing from the selected work kinds. In that case it first shows a message
    ''' naming the missing kinds.
    ''' </summary>
    Public Function IsNotKontactColumn()
        Dim lstNames As New List(Of String)
        Dim lstSpRaboovInPlane As New List(Of String)
        lstNames.Add("ИК") : lstNames.Add("КЭ") : lstNames.Add("Катт") : lstNames.Add("Каттэкз")

        ' Abbreviations are upper-cased on both sides, so the match ignores case. A selected kind
        ' whose code is not in the directory is skipped and may then be reported as missing.
        For Each r As dsSOLBEFEN.ВыбранныеВидыРаботRow In ds.ВыбранныеВидыРабот.Select
            Try
                lstSpRaboovInPlane.Add(ds.СправочникВидыРабот.FindByКод(r.КодВидаРабот).Аббревиатура.ToUpper)
            Catch ex As Exception

            End Try
        Next
        Dim s As String = ""
        For Each sWork In lstNames
            ' Example: with only ИК and КЭ selected, s becomes "Катт, Каттэкз" and the function
            ' returns True.
            If Not lstSpRaboovInPlane.Contains(sWork.ToUpper) Then
                s &= If(s = "", "", ", ") & sWork
            End If
        Next
        If s <> "" Then MsgBox("В плане отсутствуют следующие виды работ: " & s & ". Процесс прерван.")
        Return s <> "" 'нет обязательных колонок в плане - процесс не используется
    End Function
End Class
