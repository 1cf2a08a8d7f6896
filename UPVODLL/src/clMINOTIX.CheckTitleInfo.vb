' Compares the title-page fields of the main plan held in fRUP with the same fields in every
' workspace in lstWS_IUP. Each field gets its own block. The block fills three parallel lists with
' one entry per workspace: the file name, a row key and the value to display. If any workspace
' differs, it sets isCheck to False and makes a single AddNewCheckRow call under check 9 with a
' field-specific sub-number. Faculty, department and qualification are compared on the main plan's
' profile row for its active OOP when that row carries the value, and on the Планы row otherwise.
' Officials are checked in two passes: the first goes from the main plan out to the workspaces and
' fills lTable, and the second goes from each workspace back against lTable.
Imports SOLBEFEN.Global
Imports VB = Microsoft.VisualBasic

Partial Public Class clMINOTIX

    ''' <summary>
    ''' isCheck is only ever set to False here and never to True, so the caller has to set it to
    ''' True before the call if it wants a pass result.
    ''' </summary>
    Private Sub CheckTitleInfo(ByVal lstWS_IUP As List(Of SOLBEFEN.clsWorkSpace), ByRef isCheck As Boolean)
        ' Profile rows in the main plan whose КодООП equals the main plan's active OOP. Only
        ' PlanRows(0) is read later, and every use checks Length > 0 first.
        Dim PlanRows() As SOLBEFEN.dsSOLBEFEN.ПланыПрофилиRow = fRUP.PlanDS.ПланыПрофили.Select("КодООП=" & GetValueIsDBNull(fRUP.MyPlanRow("КодАктивногоООП")))

        '=========================================================
        'Проверка №9.1. 1 Министерство образования из структурных 
        'элементов титульного листа
        Dim lstS As New List(Of String)
        ' lstS, lstI and lstN are kept parallel: each workspace loop adds exactly one item to each
        ' list, so index k in all three refers to workspace k in lstWS_IUP.
        Dim lstI As New List(Of Integer)
        Dim lstN As New List(Of String)
        ' isInfo marks whether the current block found any mismatch. It is reset before each
        ' block, so each field produces at most one report row, no matter how many workspaces
        ' differ.
        Dim isInfo As Boolean = False

        ' Every workspace is added to the lists, including matching ones, so the report shows the
        ' full set of values side by side.
        For Each cPlan As SOLBEFEN.clsWorkSpace In lstWS_IUP
            lstS.Add(cPlan.PRow.ИмяФайла)
            lstI.Add(cPlan.PParamRow.КодПлана)
            lstN.Add(GetStrValueIsDBNull(cPlan.PParamRow("RUPMinistry")))
            ' The ministry values are compared as plain strings after DBNull handling, with no
            ' trimming. For example, "A" and "A " count as different here, unlike the profile
            ' check further down.
            If GetStrValueIsDBNull(fRUP.PlanParamRow("RUPMinistry")) <> GetStrValueIsDBNull(cPlan.PParamRow("RUPMinistry")) Then
                isCheck = False
                isInfo = True
            End If
        Next

        If isInfo Then
            ' Sub-number 10. The main plan's КодПлана and its ministry value stand for the
            ' reference side of the comparison.
            AddNewCheckRow(fRUP.PlanDS.ПараметрыПлана.TableName, 9, NameCheck(9), 10, "Министерство", fRUP.PlanParamRow.КодПлана, GetStrValueIsDBNull(fRUP.PlanParamRow("RUPMinistry")), lstS, lstI, lstN)
        End If

        '=========================================================
        'Проверка №9.1.2.Образовательных организаций (сокращенное для 
        'отображения в форме)высшего образования из структурных 
        'элементов титульного листа
        isInfo = False
        ' New list instances are used instead of Clear, so any reference to the previous lists
        ' that AddNewCheckRow kept is not changed by this block.
        lstS = New List(Of String)
        lstI = New List(Of Integer)
        lstN = New List(Of String)
        For Each cPlan As SOLBEFEN.clsWorkSpace In lstWS_IUP
            lstS.Add(cPlan.PRow.ИмяФайла)
            lstI.Add(GetValueIsDBNull(cPlan.PRow("КодОрганизации")))
            ' The value shown is the organization's Полное_название reached through
            ' ФилиалыRowByФилиалы_Планы, or "" when the plan has no linked row.
            lstN.Add(If(cPlan.PRow.ФилиалыRowByФилиалы_Планы IsNot Nothing, GetValueIsDBNull(cPlan.PRow.ФилиалыRowByФилиалы_Планы("Полное_название")), ""))
            ' Three cases count as a mismatch: only the main plan has a linked row, only the
            ' workspace has one, or both have one and their Полное_название values differ. Both
            ' missing counts as a match. The comparison is by name, so two different
            ' КодОрганизации values with the same full name pass.
            If (fRUP.MyPlanRow.ФилиалыRowByФилиалы_Планы Is Nothing AndAlso cPlan.PRow.ФилиалыRowByФилиалы_Планы IsNot Nothing) OrElse
                ((fRUP.MyPlanRow.ФилиалыRowByФилиалы_Планы IsNot Nothing) AndAlso (cPlan.PRow.ФилиалыRowByФилиалы_Планы Is Nothing) OrElse
                 ((fRUP.MyPlanRow.ФилиалыRowByФилиалы_Планы IsNot Nothing) AndAlso (cPlan.PRow.ФилиалыRowByФилиалы_Планы IsNot Nothing) AndAlso _
                 GetValueIsDBNull(fRUP.MyPlanRow.ФилиалыRowByФилиалы_Планы("Полное_название")) <> GetValueIsDBNull(cPlan.PRow.ФилиалыRowByФилиалы_Планы("Полное_название")))) Then
                isCheck = False
                isInfo = True
            End If
        Next

        If isInfo Then
            ' Sub-number 13. The key is the main plan's КодОрганизации and the value is its linked
            ' full name, or "".
            AddNewCheckRow(fRUP.PlanDS.Планы.TableName, 9, NameCheck(9), 13, "Образовательная организация", GetValueIsDBNull(fRUP.MyPlanRow("КодОрганизации")), If(fRUP.MyPlanRow.ФилиалыRowByФилиалы_Планы IsNot Nothing, GetValueIsDBNull(fRUP.MyPlanRow.ФилиалыRowByФилиалы_Планы("Полное_название")), ""), lstS, lstI, lstN)
        End If

        '=========================================================
        'Проверка №9.1.3. Структуры образовательных организаций из структурных элементов титульного листа
        isInfo = False
        lstS = New List(Of String)
        lstI = New List(Of Integer)
        lstN = New List(Of String)
        For Each cPlan As SOLBEFEN.clsWorkSpace In lstWS_IUP
            lstS.Add(cPlan.PRow.ИмяФайла)
            lstI.Add(GetValueIsDBNull(cPlan.PRow("КодПодразделения")))
            ' Same pattern as the organization block, but through the second relation
            ' ФилиалыRowByФилиалы_Планы1, keyed by КодПодразделения.
            lstN.Add(If(cPlan.PRow.ФилиалыRowByФилиалы_Планы1 IsNot Nothing, GetValueIsDBNull(cPlan.PRow.ФилиалыRowByФилиалы_Планы1("Полное_название")), ""))
            ' Same three-way rule: one side without a linked row, or differing Полное_название
            ' values, is a mismatch. Both sides without a linked row is a match.
            If (fRUP.MyPlanRow.ФилиалыRowByФилиалы_Планы1 Is Nothing AndAlso cPlan.PRow.ФилиалыRowByФилиалы_Планы1 IsNot Nothing) OrElse
                ((fRUP.MyPlanRow.ФилиалыRowByФилиалы_Планы1 IsNot Nothing) AndAlso (cPlan.PRow.ФилиалыRowByФилиалы_Планы1 Is Nothing) OrElse
                 ((fRUP.MyPlanRow.ФилиалыRowByФилиалы_Планы1 IsNot Nothing) AndAlso (cPlan.PRow.ФилиалыRowByФилиалы_Планы1 IsNot Nothing) AndAlso _
                 GetValueIsDBNull(fRUP.MyPlanRow.ФилиалыRowByФилиалы_Планы1("Полное_название")) <> GetValueIsDBNull(cPlan.PRow.ФилиалыRowByФилиалы_Планы1("Полное_название")))) Then
                isCheck = False
                isInfo = True
            End If
        Next

        If isInfo Then
            ' Sub-number 14, reported against the Планы table.
            AddNewCheckRow(fRUP.PlanDS.Планы.TableName, 9, NameCheck(9), 14, "Структурное подразделение", GetValueIsDBNull(fRUP.MyPlanRow("КодПодразделения")), If(fRUP.MyPlanRow.ФилиалыRowByФилиалы_Планы1 IsNot Nothing, GetValueIsDBNull(fRUP.MyPlanRow.ФилиалыRowByФилиалы_Планы1("Полное_название")), ""), lstS, lstI, lstN)
        End If

        '=========================================================
        'Проверка №9.1.4. Институтов, факультетов, направлений из структурных элементов титульного листа
        isInfo = False
        lstS = New List(Of String)
        lstI = New List(Of Integer)
        lstN = New List(Of String)
        ' The profile-level path is taken only when the main plan has a profile row for its active
        ' OOP and that row's КодФакультета resolves in Факультеты. Otherwise the comparison falls
        ' back to the ФакультетыRow of the Планы rows.
        If PlanRows.Length > 0 AndAlso Not PlanRows(0).IsКодФакультетаNull AndAlso fRUP.PlanDS.Факультеты.FindByКод(PlanRows(0).КодФакультета) IsNot Nothing Then
            For Each cPlan As SOLBEFEN.clsWorkSpace In lstWS_IUP
                ' Each workspace is searched using the main plan's active OOP code, not its own,
                ' so the same profile is compared across plans.
                Dim InPRows() As SOLBEFEN.dsSOLBEFEN.ПланыПрофилиRow = cPlan.plds.ПланыПрофили.Select("КодООП=" & GetValueIsDBNull(fRUP.MyPlanRow("КодАктивногоООП")))
                lstS.Add(cPlan.PRow.ИмяФайла)
                ' The key is the workspace's profile row Код, or 0 when that workspace has no
                ' profile for this OOP.
                lstI.Add(If(InPRows.Length > 0, InPRows(0).Код, 0))
                lstN.Add(If(InPRows.Length > 0 AndAlso Not InPRows(0).IsКодФакультетаNull AndAlso cPlan.plds.Факультеты.FindByКод(InPRows(0).КодФакультета) IsNot Nothing, GetValueIsDBNull(cPlan.plds.Факультеты.FindByКод(InPRows(0).КодФакультета)("Факультет")), ""))
                ' A workspace with no matching profile row still appears in the lists but is never
                ' flagged as a mismatch.
                If InPRows.Length > 0 Then
                    ' At this level faculties are compared by КодФакультета, not by name. A null
                    ' code in the workspace profile counts as a mismatch.
                    If InPRows(0).IsКодФакультетаNull OrElse InPRows(0).КодФакультета <> PlanRows(0).КодФакультета Then
                        isCheck = False
                        isInfo = True
                    End If
                End If
            Next

            If isInfo Then
                ' Sub-number 15, reported against ПланыПрофили with the main profile row's Код as
                ' the key.
                AddNewCheckRow(fRUP.PlanDS.ПланыПрофили.TableName, 9, NameCheck(9), 15, "Факультет", PlanRows(0).Код, If(fRUP.PlanDS.Факультеты.FindByКод(PlanRows(0).КодФакультета) IsNot Nothing, GetValueIsDBNull(fRUP.PlanDS.Факультеты.FindByКод(PlanRows(0).КодФакультета)("Факультет")), ""), lstS, lstI, lstN)
            End If
        Else
            For Each cPlan As SOLBEFEN.clsWorkSpace In lstWS_IUP
                lstS.Add(cPlan.PRow.ИмяФайла)
                lstI.Add(GetValueIsDBNull(cPlan.PRow("КодФакультета")))
                lstN.Add(If(cPlan.PRow.ФакультетыRow IsNot Nothing, GetStrValueIsDBNull(cPlan.PRow.ФакультетыRow("Факультет")), ""))
                ' At plan level faculties are compared by name after TrueStringShort is applied to
                ' both sides, not by code. One side missing a ФакультетыRow is a mismatch, and
                ' both missing is a match.
                If (fRUP.MyPlanRow.ФакультетыRow Is Nothing AndAlso cPlan.PRow.ФакультетыRow IsNot Nothing) OrElse
                    ((fRUP.MyPlanRow.ФакультетыRow IsNot Nothing) AndAlso (cPlan.PRow.ФакультетыRow Is Nothing) OrElse
                     ((fRUP.MyPlanRow.ФакультетыRow IsNot Nothing) AndAlso (cPlan.PRow.ФакультетыRow IsNot Nothing) AndAlso _
                     TrueStringShort(GetStrValueIsDBNull(fRUP.MyPlanRow.ФакультетыRow("Факультет"))) <> TrueStringShort(GetStrValueIsDBNull(cPlan.PRow.ФакультетыRow("Факультет"))))) Then
                    isCheck = False
                    isInfo = True
                End If
            Next

            If isInfo Then
                ' The key here is the raw КодФакультета field of the main Планы row.
                AddNewCheckRow(fRUP.PlanDS.Планы.TableName, 9, NameCheck(9), 15, "Факультет", fRUP.MyPlanRow("КодФакультета"), If(fRUP.MyPlanRow.ФакультетыRow IsNot Nothing, GetStrValueIsDBNull(fRUP.MyPlanRow.ФакультетыRow("Факультет")), ""), lstS, lstI, lstN)
            End If
        End If

        '=========================================================
        'Проверка №9.1.5. Кафедр и цикловых комиссий из структурных элементов титульного листа
        isInfo = False
        lstS = New List(Of String)
        lstI = New List(Of Integer)
        lstN = New List(Of String)
        ' Same branching as the faculty block: profile level when the main profile row's
        ' КодПодразделения resolves in Кафедры, plan level otherwise.
        If PlanRows.Length > 0 AndAlso Not PlanRows(0).IsКодПодразделенияNull AndAlso fRUP.PlanDS.Кафедры.FindByКод(PlanRows(0).КодПодразделения) IsNot Nothing Then
            For Each cPlan As SOLBEFEN.clsWorkSpace In lstWS_IUP
                Dim InPRows() As SOLBEFEN.dsSOLBEFEN.ПланыПрофилиRow = cPlan.plds.ПланыПрофили.Select("КодООП=" & GetValueIsDBNull(fRUP.MyPlanRow("КодАктивногоООП")))
                lstS.Add(cPlan.PRow.ИмяФайла)
                lstI.Add(If(InPRows.Length > 0, InPRows(0).Код, 0))
                ' The value shown is the department's Название from the workspace's own Кафедры
                ' table, or "" when the profile, its code or the department row is missing.
                lstN.Add(If(InPRows.Length > 0 AndAlso Not InPRows(0).IsКодПодразделенияNull AndAlso cPlan.plds.Кафедры.FindByКод(InPRows(0).КодПодразделения) IsNot Nothing, GetValueIsDBNull(cPlan.plds.Кафедры.FindByКод(InPRows(0).КодПодразделения)("Название")), ""))
                If InPRows.Length > 0 Then
                    ' Departments are compared by КодПодразделения. A workspace without a profile
                    ' row for this OOP is skipped for flagging.
                    If InPRows(0).IsКодПодразделенияNull OrElse InPRows(0).КодПодразделения <> PlanRows(0).КодПодразделения Then
                        isCheck = False
                        isInfo = True
                    End If
                End If
            Next

            If isInfo Then
                ' Sub-number 16 with the main profile row's Код as the key.
                AddNewCheckRow(fRUP.PlanDS.ПланыПрофили.TableName, 9, NameCheck(9), 16, "Кафедра", PlanRows(0).Код, If(fRUP.PlanDS.Кафедры.FindByКод(PlanRows(0).КодПодразделения) IsNot Nothing, GetValueIsDBNull(fRUP.PlanDS.Кафедры.FindByКод(PlanRows(0).КодПодразделения)("Название")), ""), lstS, lstI, lstN)
            End If
        Else
            For Each cPlan As SOLBEFEN.clsWorkSpace In lstWS_IUP
                lstS.Add(cPlan.PRow.ИмяФайла)
                ' At plan level the key comes from КодПрофКафедры instead of КодПодразделения.
                lstI.Add(GetValueIsDBNull(cPlan.PRow("КодПрофКафедры")))
                ' The value shown joins Номер and Название with a space, but the comparison below
                ' uses only Название. A department that differs only in Номер is therefore not
                ' flagged.
                lstN.Add(If(cPlan.PRow.КафедрыRow IsNot Nothing, GetValueIsDBNull(cPlan.PRow.КафедрыRow("Номер")) & " " & GetStrValueIsDBNull(cPlan.PRow.КафедрыRow("Название")), ""))
                If (fRUP.MyPlanRow.КафедрыRow Is Nothing AndAlso cPlan.PRow.КафедрыRow IsNot Nothing) OrElse
                    ((fRUP.MyPlanRow.КафедрыRow IsNot Nothing) AndAlso (cPlan.PRow.КафедрыRow Is Nothing) OrElse
                     ((fRUP.MyPlanRow.КафедрыRow IsNot Nothing) AndAlso (cPlan.PRow.КафедрыRow IsNot Nothing) AndAlso _
                     TrueStringShort(GetStrValueIsDBNull(fRUP.MyPlanRow.КафедрыRow("Название"))) <> TrueStringShort(GetStrValueIsDBNull(cPlan.PRow.КафедрыRow("Название"))))) Then
                    isCheck = False
                    isInfo = True
                End If
            Next

            If isInfo Then
                ' The reported value uses the same "Номер Название" format as the workspace
                ' entries, so the rows line up in the report.
                AddNewCheckRow(fRUP.PlanDS.Планы.TableName, 9, NameCheck(9), 16, "Кафедра", GetValueIsDBNull(fRUP.MyPlanRow("КодПрофКафедры")), If(fRUP.MyPlanRow.КафедрыRow IsNot Nothing, GetStrValueIsDBNull(fRUP.MyPlanRow.КафедрыRow("Номер")) & " " & GetStrValueIsDBNull(fRUP.MyPlanRow.КафедрыRow("Название")), ""), lstS, lstI, lstN)
            End If
        End If

        '=========================================================
        'Проверка №9.1.6. Код направления из структурных элементов титульного листа
        isInfo = False
        lstS = New List(Of String)
        lstI = New List(Of Integer)
        lstN = New List(Of String)
        For Each cPlan As SOLBEFEN.clsWorkSpace In lstWS_IUP
            lstS.Add(cPlan.PRow.ИмяФайла)
            ' The key is each workspace's КодООП and the value shown is its OOP Шифр, or "".
            lstI.Add(GetValueIsDBNull(cPlan.PRow("КодООП")))
            lstN.Add(If(cPlan.PRow.ООПRowByООП_Планы IsNot Nothing, cPlan.PRow.ООПRowByООП_Планы.Шифр, ""))
            ' Compared by КодООП: a null on exactly one side, or two different codes, is a
            ' mismatch. Null on both sides is a match.
            If (Not fRUP.MyPlanRow.IsКодООПNull AndAlso cPlan.PRow.IsКодООПNull) OrElse
                (fRUP.MyPlanRow.IsКодООПNull AndAlso Not cPlan.PRow.IsКодООПNull) OrElse
                (Not fRUP.MyPlanRow.IsКодООПNull AndAlso Not cPlan.PRow.IsКодООПNull AndAlso fRUP.MyPlanRow.КодООП <> cPlan.PRow.КодООП) Then
                isCheck = False
                isInfo = True
            End If
        Next

        If isInfo Then
            ' Sub-number 11 with the main plan's КодООП as the key.
            AddNewCheckRow(fRUP.PlanDS.Планы.TableName, 9, NameCheck(9), 11, "Код направления", GetValueIsDBNull(fRUP.MyPlanRow("КодООП")), If(fRUP.MyPlanRow.ООПRowByООП_Планы IsNot Nothing, fRUP.MyPlanRow.ООПRowByООП_Планы.Шифр, ""), lstS, lstI, lstN)
        End If

        '=========================================================
        'Проверка №9.1.7. Профиля из структурных элементов титульного листа
        isInfo = False
        lstS = New List(Of String)
        lstI = New List(Of Integer)
        lstN = New List(Of String)
        For Each cPlan As SOLBEFEN.clsWorkSpace In lstWS_IUP
            lstS.Add(cPlan.PRow.ИмяФайла)
            lstI.Add(cPlan.PParamRow.КодПлана)
            ' A profile name is shown only if the plan has a linked active-OOP row and a
            ' ПланыПрофили row for that active OOP. Otherwise "" is shown.
            lstN.Add(If(cPlan.PRow.ООПRowByООП_Планы1 IsNot Nothing AndAlso cPlan.plds.ПланыПрофили.Select("КодООП=" & cPlan.PRow.КодАктивногоООП).Length > 0, cPlan.PRow.ООПRowByООП_Планы1.Название, ""))
            ' The names are compared only if at least one side has a profile row for its own
            ' active OOP. When neither side has one, the pair is never flagged.
            If (Not fRUP.MyPlanRow.IsКодАктивногоООПNull AndAlso fRUP.PlanDS.ПланыПрофили.Select("КодООП=" & fRUP.MyPlanRow.КодАктивногоООП).Length > 0) OrElse
                (Not cPlan.PRow.IsКодАктивногоООПNull AndAlso cPlan.plds.ПланыПрофили.Select("КодООП=" & cPlan.PRow.КодАктивногоООП).Length > 0) Then
                ' The names are lowercased and trimmed before comparing, and a side without a
                ' profile counts as "". For example, " Prof " and "prof" match, but "prof" against
                ' a plan with no profile does not.
                If LCase(Trim(If(fRUP.MyPlanRow.ООПRowByООП_Планы1 IsNot Nothing AndAlso fRUP.PlanDS.ПланыПрофили.Select("КодООП=" & fRUP.MyPlanRow.КодАктивногоООП).Length > 0, fRUP.MyPlanRow.ООПRowByООП_Планы1.Название, ""))) <> _
                    LCase(Trim(If(cPlan.PRow.ООПRowByООП_Планы1 IsNot Nothing AndAlso cPlan.plds.ПланыПрофили.Select("КодООП=" & cPlan.PRow.КодАктивногоООП).Length > 0, cPlan.PRow.ООПRowByООП_Планы1.Название, ""))) Then
                    isCheck = False
                    isInfo = True
                End If
            End If
        Next

        If isInfo Then
            ' Sub-number 12 with the main plan's КодПлана as the key, the same key the ministry
            ' block uses.
            AddNewCheckRow(fRUP.PlanDS.Планы.TableName, 9, NameCheck(9), 12, "Профиль", fRUP.PlanParamRow.КодПлана, If(fRUP.MyPlanRow.ООПRowByООП_Планы1 IsNot Nothing AndAlso fRUP.PlanDS.ПланыПрофили.Select("КодООП=" & fRUP.MyPlanRow.КодАктивногоООП).Length > 0, fRUP.MyPlanRow.ООПRowByООП_Планы1.Название, ""), lstS, lstI, lstN)
        End If

        '=========================================================
        'Проверка №9.1.8. Квалификация из структурных элементов титульного листа
        isInfo = False
        lstS = New List(Of String)
        lstI = New List(Of Integer)
        lstN = New List(Of String)
        ' The profile level is used only when the main profile row has a non-empty Квалификация.
        ' An empty or null value falls back to comparing Квалификация on the Планы rows.
        If PlanRows.Length > 0 AndAlso Not PlanRows(0).IsКвалификацияNull AndAlso GetStrValueIsDBNull(PlanRows(0)("Квалификация")) <> "" Then
            For Each cPlan As SOLBEFEN.clsWorkSpace In lstWS_IUP
                Dim InPRows() As SOLBEFEN.dsSOLBEFEN.ПланыПрофилиRow = cPlan.plds.ПланыПрофили.Select("КодООП=" & GetValueIsDBNull(fRUP.MyPlanRow("КодАктивногоООП")))
                lstS.Add(cPlan.PRow.ИмяФайла)
                lstI.Add(If(InPRows.Length > 0, InPRows(0).Код, 0))
                lstN.Add(If(InPRows.Length > 0, GetStrValueIsDBNull(InPRows(0)("Квалификация")), ""))
                If InPRows.Length > 0 Then
                    ' Exact string comparison. A null Квалификация in a workspace profile is
                    ' flagged even if the strings would otherwise match.
                    If InPRows(0).IsКвалификацияNull OrElse GetStrValueIsDBNull(InPRows(0)("Квалификация")) <> GetStrValueIsDBNull(PlanRows(0)("Квалификация")) Then
                        isCheck = False
                        isInfo = True
                    End If
                End If
            Next

            If isInfo Then
                ' Sub-number 17 against ПланыПрофили.
                AddNewCheckRow(fRUP.PlanDS.ПланыПрофили.TableName, 9, NameCheck(9), 17, "Квалификация", PlanRows(0).Код, GetStrValueIsDBNull(PlanRows(0)("Квалификация")), lstS, lstI, lstN)
            End If
        Else
            For Each cPlan As SOLBEFEN.clsWorkSpace In lstWS_IUP
                lstS.Add(cPlan.PRow.ИмяФайла)
                ' At plan level the key is each workspace's Планы.Код.
                lstI.Add(cPlan.PRow.Код)
                lstN.Add(GetStrValueIsDBNull(cPlan.PRow("Квалификация")))
                ' Each workspace's Квалификация on the Планы row is compared with the main plan's
                ' value.
                If GetStrValueIsDBNull(fRUP.MyPlanRow("Квалификация")) <> GetValueIsDBNull(cPlan.PRow("Квалификация")) Then
                    isCheck = False
                    isInfo = True
                End If
            Next

            If isInfo Then
                ' Sub-number 17 against Планы, keyed by the main plan's Код.
                AddNewCheckRow(fRUP.PlanDS.Планы.TableName, 9, NameCheck(9), 17, "Квалификация", fRUP.MyPlanRow.Код, GetStrValueIsDBNull(fRUP.MyPlanRow("Квалификация")), lstS, lstI, lstN)
            End If
        End If

        '=========================================================
        'Проверка №9.1.10. План одобрен из структурных элементов титульного листа
        isInfo = False
        lstS = New List(Of String)
        lstI = New List(Of Integer)
        lstN = New List(Of String)
        For Each cPlan As SOLBEFEN.clsWorkSpace In lstWS_IUP
            lstS.Add(cPlan.PRow.ИмяФайла)
            lstI.Add(cPlan.PRow.Код)
            lstN.Add(GetStrValueIsDBNull(cPlan.PRow("ПланОдобрен")))
            ' ПланОдобрен is compared the same way as the plan-level qualification.
            If GetStrValueIsDBNull(fRUP.MyPlanRow("ПланОдобрен")) <> GetValueIsDBNull(cPlan.PRow("ПланОдобрен")) Then
                isCheck = False
                isInfo = True
            End If
        Next

        If isInfo Then
            ' Sub-number 18.
            AddNewCheckRow(fRUP.PlanDS.Планы.TableName, 9, NameCheck(9), 18, "План одобрен", fRUP.MyPlanRow.Код, GetStrValueIsDBNull(fRUP.MyPlanRow("ПланОдобрен")), lstS, lstI, lstN)
        End If

        '=========================================================
        'Проверка №9.1.11. Список должностных лиц, которые утвердили или согласовали план. 
        'Должность человека и его фамилия, имя, отчество. 
        'В сводном плане нужно показывать только одного, который был назначен.
        Dim lTable As New SortedDictionary(Of Integer, List(Of Integer))
        ' N is the workspace index used to overwrite entries in lstI, lstN and lList in place.
        ' lTable maps each main-plan link-row Код to a list holding, for each workspace, the
        ' matched link-row Код, or 0 when none matched.
        Dim N As Integer = 0
        ' Only link rows whose Тип is null or 0 are considered. A row with no linked
        ' ДолжностныеЛицаRow is skipped entirely and gets no lTable entry.
        For Each PlanRow As SOLBEFEN.dsSOLBEFEN.ДолжЛица_ПланыRow In fRUP.PlanDS.ДолжЛица_Планы.Select("IsNull(Тип,0)=0")
            If PlanRow.ДолжностныеЛицаRow IsNot Nothing Then
                Dim lList As New List(Of Integer)
                Dim sPost As String = GetStrValueIsDBNull(PlanRow.ДолжностныеЛицаRow("Должность"))
                Dim sFio As String = GetStrValueIsDBNull(PlanRow.ДолжностныеЛицаRow("ФИО"))
                isInfo = False
                N = 0
                lstS = New List(Of String)
                lstI = New List(Of Integer)
                lstN = New List(Of String)
                ' Each workspace starts with key 0 and the value "отсутствует", and these are
                ' overwritten at index N only when a matching link row is found.
                For Each cPlan As SOLBEFEN.clsWorkSpace In lstWS_IUP
                    lstS.Add(cPlan.PRow.ИмяФайла)
                    lstI.Add(0)
                    lstN.Add("отсутствует")
                    lList.Add(0)
                    ' The person is matched on exact Должность and ФИО. Single quotes are doubled
                    ' because DataTable.Select uses quoted string literals, so a ' in a value
                    ' becomes ''.
                    Dim LicoRows() As SOLBEFEN.dsSOLBEFEN.ДолжностныеЛицаRow = cPlan.plds.ДолжностныеЛица.Select("Должность='" & sPost.Replace("'", "''") & "' and ФИО='" & sFio.Replace("'", "''") & "'")
                    If LicoRows.Length > 0 Then
                        ' The link row must belong to that person, have Тип 0, and have a КодООП
                        ' that is null or 0, equal to the workspace's КодООП, or equal to the main
                        ' link row's КодООП.
                        Dim PLanLicoRows() As SOLBEFEN.dsSOLBEFEN.ДолжЛица_ПланыRow = cPlan.plds.ДолжЛица_Планы.Select("КодДолжЛица=" & LicoRows(0)("Код") & " and IsNull(Тип,0)=0 and (IsNull(КодООП,0)=0 or IsNull(КодООП,0)=" & GetValueIsDBNull(cPlan.PRow("КодООП")) & " or IsNull(КодООП,0)=" & GetValueIsDBNull(PlanRow("КодООП")) & ")")
                        If PLanLicoRows.Length > 0 Then
                            lstI(N) = PLanLicoRows(0).Код
                            lstN(N) = sPost & " " & sFio
                            lList(N) = PLanLicoRows(0)("Код")
                        Else
                            ' The person exists in the workspace but has no qualifying link row.
                            isCheck = False
                            isInfo = True
                        End If
                    Else
                        ' The workspace has no person with this exact position and name.
                        isCheck = False
                        isInfo = True
                    End If
                    ' N moves forward once per workspace so that it stays aligned with the index
                    ' of the list entries just added.
                    N += 1
                Next
                ' SortedDictionary.Add throws if the same Код is added twice.
                lTable.Add(PlanRow.Код, lList)
                If isInfo Then
                    ' Sub-number 19, keyed by the main plan's link-row Код.
                    AddNewCheckRow(fRUP.PlanDS.ДолжЛица_Планы.TableName, 9, NameCheck(9), 19, "Должностные лиц", PlanRow.Код, sPost & " " & sFio, lstS, lstI, lstN)
                End If
            End If
        Next

        ' Second pass. N is now the index of the outer workspace and is passed to FindKeyByValue
        ' together with lTable. A result of 0 is handled as this workspace official having no
        ' counterpart in the main plan.
        N = 0
        For Each cPlan As SOLBEFEN.clsWorkSpace In lstWS_IUP
            ' Each workspace's own official links of Тип 0 are checked, including those of
            ' workspaces that matched in the first pass.
            For Each cPlanLico As SOLBEFEN.dsSOLBEFEN.ДолжЛица_ПланыRow In cPlan.plds.ДолжЛица_Планы.Select("IsNull(Тип,0)=0")
                Dim cPost As String = If(cPlanLico.ДолжностныеЛицаRow IsNot Nothing, GetStrValueIsDBNull(cPlanLico.ДолжностныеЛицаRow("Должность")), "")
                Dim cFio As String = If(cPlanLico.ДолжностныеЛицаRow IsNot Nothing, GetStrValueIsDBNull(cPlanLico.ДолжностныеЛицаRow("ФИО")), "")
                lstS = New List(Of String)
                lstI = New List(Of Integer)
                lstN = New List(Of String)
                If FindKeyByValue(cPlanLico.Код, lTable, N) = 0 Then
                    isCheck = False

                    Dim i As Integer = 0
                    ' One row is built across all workspaces for this official, with i as the
                    ' workspace index for in-place writes.
                    For Each cPlan_1 As SOLBEFEN.clsWorkSpace In lstWS_IUP
                        lstS.Add(cPlan_1.PRow.ИмяФайла)
                        lstI.Add(0)
                        lstN.Add("отсутствует")
                        ' The workspace that owns the official uses its own link row directly, and
                        ' every other workspace is searched.
                        If cPlan_1.PRow.ИмяФайла <> cPlan.PRow.ИмяФайла Then
                            Dim LicoRows() As SOLBEFEN.dsSOLBEFEN.ДолжностныеЛицаRow = cPlan_1.plds.ДолжностныеЛица.Select("Должность='" & cPost.Replace("'", "''") & "' and ФИО='" & cFio.Replace("'", "''") & "'")
                            If LicoRows.Length > 0 Then
                                ' Unlike the first pass, there is no КодООП filter here. Any Тип 0
                                ' link of the matched person is accepted.
                                Dim PlanLicoRows() As SOLBEFEN.dsSOLBEFEN.ДолжЛица_ПланыRow = cPlan_1.plds.ДолжЛица_Планы.Select("КодДолжЛица=" & LicoRows(0)("Код") & " and IsNull(Тип,0)=0")
                                If PlanLicoRows.Length > 0 Then
                                    lstI(i) = PlanLicoRows(0).Код
                                    lstN(i) = cPost & " " & cFio
                                Else
                                    ' The fallback takes the first Тип 0 link whose person has the
                                    ' same position under any name. lstN still shows the original
                                    ' official's position and name.
                                    For Each cPlanLico_1 As SOLBEFEN.dsSOLBEFEN.ДолжЛица_ПланыRow In cPlan_1.plds.ДолжЛица_Планы.Select("IsNull(Тип,0)=0")
                                        Dim cPost_1 As String = If(cPlanLico_1.ДолжностныеЛицаRow IsNot Nothing, GetStrValueIsDBNull(cPlanLico_1.ДолжностныеЛицаRow("Должность")), "")
                                        Dim cFio_1 As String = If(cPlanLico_1.ДолжностныеЛицаRow IsNot Nothing, GetStrValueIsDBNull(cPlanLico_1.ДолжностныеЛицаRow("ФИО")), "")
                                        If cPost = cPost_1 Then
                                            lstI(i) = cPlanLico_1.Код
                                            lstN(i) = cPost & " " & cFio
                                            Exit For
                                        End If
                                    Next
                                End If
                            Else
                                ' Reached when no person has both the same position and name. The
                                ' first person with the same position is used, and their first Тип
                                ' 0 link, if there is one, supplies the key.
                                If LicoRows.Length = 0 AndAlso cPlan_1.plds.ДолжностныеЛица.Select("Должность='" & cPost.Replace("'", "''") & "'").Length > 0 Then
                                    Dim c_PLanLicoRows() As SOLBEFEN.dsSOLBEFEN.ДолжЛица_ПланыRow = cPlan_1.plds.ДолжЛица_Планы.Select("КодДолжЛица=" & cPlan_1.plds.ДолжностныеЛица.Select("Должность='" & cPost.Replace("'", "''") & "'")(0)("Код") & " and IsNull(Тип,0)=0")
                                    If c_PLanLicoRows.Length > 0 Then
                                        Dim c_cPost As String = If(c_PLanLicoRows(0).ДолжностныеЛицаRow IsNot Nothing, GetStrValueIsDBNull(c_PLanLicoRows(0).ДолжностныеЛицаRow("Должность")), "")
                                        Dim c_cFio As String = If(c_PLanLicoRows(0).ДолжностныеЛицаRow IsNot Nothing, GetStrValueIsDBNull(c_PLanLicoRows(0).ДолжностныеЛицаRow("ФИО")), "")
                                        lstI(i) = c_PLanLicoRows(0).Код
                                        lstN(i) = cPost & " " & cFio
                                    End If
                                End If
                            End If
                        Else
                            lstI(i) = cPlanLico.Код
                            lstN(i) = cPost & " " & cFio
                        End If
                        ' i advances once per inner workspace so that it stays aligned with the
                        ' entries just added.
                        i += 1
                    Next

                    ' The key is 0 and the reference value is "отсутствует", because the main plan
                    ' has no matching official for this row.
                    AddNewCheckRow(fRUP.PlanDS.ДолжЛица_Планы.TableName, 9, NameCheck(9), 19, "Должностные лиц", 0, "отсутствует", lstS, lstI, lstN)
                End If
            Next
            ' N advances once per outer workspace, matching the position of that workspace in the
            ' lists stored in lTable.
            N += 1
        Next
    End Sub

End Class
