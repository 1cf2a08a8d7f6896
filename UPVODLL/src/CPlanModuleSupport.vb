' Keeps the numbering of plan rows consistent and moves imported plan data into the module's
' per-level tables and into another plan. The numbering methods rewrite Номер (position among
' siblings) or Порядок (running order across a subtree) in the ПланыСтроки table of the dataset.
' Each change is copied to the matching row of Me.Item(level), found by Код, as Number or PNumber.
' Most queries add fRUP.DefFilterOOPCode("КодООП") to their filter. The import methods walk
' nesting levels from 1 upward so that parents are handled before their children.
' ImportInfoInNewPlan moves rows between plans by calling ImportRowsInNewPlan once for each pair
' of source and target blocks or cycles.
Imports System.Collections.Generic
Imports System.Data
Imports DevExpress.Utils.Drawing.Helpers
Imports FastReport
Imports FastReport.Table
Imports DevExpress.XtraEditors
Imports SOLBEFEN
Imports UPVODLL.Main
Imports DRANOLOR

Partial Public Class CPlanModule

    ' автоматическая перенумерация дочерних объектов 
    Public Sub UpdateNumberChildObject(ByVal parent_row As dsSOLBEFEN.ПланыСтрокиRow, Optional ByVal ds As dsSOLBEFEN = Nothing)
        ' The counter is local, so each call numbers one parent's children from 1, and every
        ' nested level starts again at 1.
        Dim vNumber = 0
        Dim vDS As dsSOLBEFEN = If(ds Is Nothing, fRUP.PlanDS, ds)
        Dim vSort As String
        ' This check runs over the whole table, not just this parent's children. If any discipline
        ' row anywhere has no Номер, children are ordered by discipline code instead of by their
        ' current number.
        Dim isSortDiscipline = (vDS.ПланыСтроки.Select("IsNull(Номер,0)=0 And Дисциплина <>''").Length > 0)
        vSort = If(isSortDiscipline, "ДисциплинаКод ASC", "Номер ASC")
        Dim vListFilter As New List(Of String)
        ' When the converted flag is true, all children are numbered in one pass. Otherwise there
        ' are two passes with a shared counter: non-discipline objects first, then disciplines.
        ' Example: a group with Номер 2 and disciplines with 1 and 3 become 1, 2, 3 in the order
        ' discipline, group, discipline in one pass, but group=1 and the disciplines 2 and 3 in
        ' two passes.
        If GetValueIsDBNull(RUP.PlanParamRow("FlagNotAutoSortIndex")) Then
            vListFilter.Add("")
        Else
            vListFilter.Add("ТипОбъекта<>" & TypeObject.Дисциплина)
            vListFilter.Add("ТипОбъекта=" & TypeObject.Дисциплина)
        End If
        ' With no parent row nothing is renumbered.
        If parent_row IsNot Nothing Then
            For Each vFilter In vListFilter
                ' Only rows that are disciplines or already have a number are renumbered. Select
                ' returns a fixed array, so writing Номер inside the loop does not change which
                ' rows are visited.
                For Each r As dsSOLBEFEN.ПланыСтрокиRow In vDS.ПланыСтроки.Select("IsNull(КодРодителя,0)=" & parent_row.Код & " and (Дисциплина<>'' or IsNull(Номер,0)<>0)" & If(vFilter = "", "", " and " & vFilter) & " and " & fRUP.DefFilterOOPCode("КодООП"), vSort)
                    vNumber += 1
                    r("Номер") = vNumber
                    ' The tree table for the row's nesting level is kept in step. Rows with no
                    ' counterpart there are updated only in the dataset.
                    Dim drbc = Me.Item(r.УровеньВложения).Rows.Find(r.Код)
                    If drbc IsNot Nothing Then
                        drbc("Number") = vNumber
                    End If
                    ' A child is descended into only if it has numbered or discipline children of
                    ' its own. The recursive call applies the one-pass or two-pass split again for
                    ' that level.
                    If vDS.ПланыСтроки.Select("IsNull(КодРодителя,0)=" & r.Код & " and (Дисциплина<>'' or IsNull(Номер,0)<>0) and " & fRUP.DefFilterOOPCode("КодООП"), vSort).Length > 0 Then
                        UpdateNumberChildObject(r, vDS)
                    End If
                Next
            Next
        End If
    End Sub

    ' автоматическая перенумерация дочерних объектов по порядку 
    Public Sub UpdatePNumberChildObject(ByRef vNumber As Integer, ByVal parent_row As dsSOLBEFEN.ПланыСтрокиRow, Optional ByVal ds As dsSOLBEFEN = Nothing)
        ' Assigns Порядок depth-first, with vNumber passed by reference so that it runs on through
        ' the whole subtree. Example: entering with 5, child A with children A1 and A2, then child
        ' B, gives A=6, A1=7, A2=8, B=9, and the caller sees 9 afterwards. parent_row must not be
        ' Nothing because its Код is read directly.
        Dim vDS As dsSOLBEFEN = If(ds Is Nothing, fRUP.PlanDS, ds)
        For Each r As dsSOLBEFEN.ПланыСтрокиRow In vDS.ПланыСтроки.Select("IsNull(КодРодителя,0)=" & parent_row.Код & " and (Дисциплина<>'' or IsNull(Номер,0)<>0)", "Номер ASC")
            vNumber += 1
            r("Порядок") = vNumber

            Dim drbc = Me.Item(r.УровеньВложения).Rows.Find(r.Код)
            If drbc IsNot Nothing Then
                drbc("PNumber") = vNumber
            End If

            ' The recursive call shares the same counter, so grandchildren are numbered straight
            ' after their parent and before its next sibling.
            If vDS.ПланыСтроки.Select("IsNull(КодРодителя,0)=" & r.Код & " and (Дисциплина<>'' or IsNull(Номер,0)<>0)", "Номер ASC").Length > 0 Then
                UpdatePNumberChildObject(vNumber, r, vDS)
            End If
        Next
    End Sub

    'Обновление номера объекта по порядку
    Public Sub UpdateNumberObject(ByRef vRow As dsSOLBEFEN.ПланыСтрокиRow, Optional ByVal vStep As Integer = 1, Optional ByVal ds As dsSOLBEFEN = Nothing)
        ' Shifts by vStep the Номер of every sibling with the same block and parent whose number
        ' is at or above vRow's own. This makes room for vRow (positive step) or closes a gap
        ' (negative step). Example: vRow.Номер=3 with siblings numbered 3 and 4 and vStep=1 gives
        ' siblings 4 and 5. vRow itself is excluded by Код and keeps its number.
        Dim vDS As dsSOLBEFEN = If(ds Is Nothing, fRUP.PlanDS, ds)
        Dim vNumber As Integer = 0

        vNumber = vRow.Номер
        For Each r As dsSOLBEFEN.ПланыСтрокиRow In vDS.ПланыСтроки.Select("КодБлока=" & GetValueIsDBNull(vRow("КодБлока")) & " and IsNull(КодРодителя,0)=" & GetValueIsDBNull(vRow("КодРодителя")) & " and Код<>" & vRow.Код & " and " & fRUP.DefFilterOOPCode("КодООП") & " and (Дисциплина<>'' or IsNull(Номер,0)<>0) and IsNull(Номер,0)>=" & vNumber, "Номер ASC")

            r.Номер = GetValueIsDBNull(r("Номер")) + vStep
            Dim drbc = Me.Item(r.УровеньВложения).Rows.Find(r.Код)
            If drbc IsNot Nothing Then
                drbc("Number") = r.Номер
            End If
        Next
    End Sub

    ' обновление номеров строк по порядку
    Public Sub UpdatePNumberObject(ByRef vRow As dsSOLBEFEN.ПланыСтрокиRow, Optional ByVal ds As dsSOLBEFEN = Nothing)
        ' Gives vRow a Порядок one past the highest Порядок among discipline siblings that have a
        ' lower Номер. It then moves later rows down by one.
        Dim vDS As dsSOLBEFEN = If(ds Is Nothing, fRUP.PlanDS, ds)
        Dim vNumber As Integer = 0
        ' Only disciplines (Дисциплина<>'') in the same block and under the same parent count
        ' toward this maximum. Grouping objects are left out.
        vNumber = GetValueIsDBNull(vDS.ПланыСтроки.Compute("Max(Порядок)", "КодБлока=" & vRow.КодБлока & " and IsNull(КодРодителя,0)=" & GetValueIsDBNull(vRow("КодРодителя")) & " and " & fRUP.DefFilterOOPCode("КодООП") & " and Дисциплина<>'' and IsNull(Номер,0)<" & vRow.Номер))
        vRow.Порядок = vNumber + 1
        Dim drbc = Me.Item(vRow.УровеньВложения).Rows.Find(vRow.Код)
        If drbc IsNot Nothing Then
            drbc("PNumber") = vRow.Порядок
        End If

        ' This selection is not limited to vRow's block or parent. Every row passing the OOP
        ' filter whose Порядок is at or above the new value gets +1, visited in ascending Порядок
        ' order.
        For Each r As dsSOLBEFEN.ПланыСтрокиRow In vDS.ПланыСтроки.Select(fRUP.DefFilterOOPCode("КодООП") & " and (Дисциплина<>'' or IsNull(Номер,0)<>0) and IsNull(Порядок,0)>=" & GetValueIsDBNull(vRow("Порядок")), "Порядок ASC, Номер ASC")
            r.Порядок = GetValueIsDBNull(r("Порядок")) + 1
            drbc = Me.Item(r.УровеньВложения).Rows.Find(r.Код)
            If drbc IsNot Nothing Then
                drbc("PNumber") = r.Порядок
            End If
            ' When a shifted row has children, its subtree is renumbered to follow it directly,
            ' starting from the row's new Порядок.
            If vDS.ПланыСтроки.Select("IsNull(КодРодителя,0)=" & r.Код & " and (Дисциплина<>'' or IsNull(Номер,0)<>0)", "Номер ASC").Length > 0 Then
                Dim vNumber_1 As Integer = r.Порядок
                UpdatePNumberChildObject(vNumber_1, r, vDS)
            End If
        Next
    End Sub

    'пересчет контактных часов для курсового проекта и работы
    Public Sub UpdateContKP_KR(ByVal Course As Integer)
        ' Picks the hour rows for coursework and state-exam work kinds in the given course whose
        ' Сессия is empty or 0. Each is recounted through CalculateStudCount by its Код.
        Dim vWorks As DataRow() = fRUP.PlanDS.ПланыНовыеЧасы.Select("(КодВидаРаботы=" & CWork.Курсовой & " or КодВидаРаботы=" & CWork.ГосЭкз & ") and Курс=" & Course & " and IsNull(Сессия,0)=0")
        For Each r As DataRow In vWorks
            CalculateStudCount(CInt(r("Код")))
        Next
    End Sub

    ' удаление информации из  таблицы, которая временно хранит  информацию при импорте из старой базы
    Public Sub DeleteRowInDisc(ByRef vTDTable As DataTable, ByVal vID As Integer, Optional ByVal vIDMainDisc As Integer = -1)
        ' The row is found by primary key and removed from the collection, not marked Deleted, so
        ' it leaves no pending change. A missing key is ignored.
        Dim r = vTDTable.Rows.Find(vID)
        If r IsNot Nothing Then vTDTable.Rows.Remove(r)
    End Sub

    'перенос информации для внутреннего  использования
    Public Sub ImportInfoInMyTables(Optional ByVal isConvertToGos_3_plus As Boolean = False, Optional ByVal isNewDS As Boolean = False, Optional ByVal isNotUpdateHours As Boolean = False)
        Dim vSort As String
        ' The discipline-code ordering applies only when isNewDS is set. Otherwise rows are taken
        ' in the table's own order.
        Dim isSortDiscipline = (fRUP.PlanDS.ПланыСтроки.Select("IsNull(Номер,0)=0 And Дисциплина <>''").Length > 0)
        vSort = If(isSortDiscipline, "ДисциплинаКод ASC", "Номер ASC, ВидОбъекта ASC")
        ' Going level by level handles every parent before its children, which ImportRowInTbl can
        ' then attach to.
        For vLevel = 1 To fRUP.CountLevel
            For Each r As dsSOLBEFEN.ПланыСтрокиRow In RUP.PlanDS.ПланыСтроки.Select("УровеньВложения=" & vLevel, If(isNewDS, vSort, Nothing))
                ' A row below level 1 with no parent code is deleted instead of imported. Later
                ' Select calls skip it because deleted rows are no longer current.
                If IsDBNull(r("КодРодителя")) AndAlso r("УровеньВложения") > 1 Then
                    r.Delete()
                Else
                    ' Group objects always take the conversion path, whatever the caller passed.
                    ImportRowInTbl(r, isConvertToGos_3_plus Or r.ТипОбъекта = TypeObject.Группа, isNotUpdateHours)
                End If
            Next
        Next

    End Sub

    'перенос информации сессий для внутреннего  использования
    Public Sub ImportInfoSessionInMyTables(Optional ByVal isNotUpdateHours As Boolean = False)
        Dim vSort As String
        Dim isSortDiscipline = (fRUP.PlanDS.ПланыСтроки.Select("IsNull(Номер,0)=0 And Дисциплина <>''").Length > 0)
        ' Same ordering check as in ImportInfoInMyTables, but the fallback order here is Порядок.
        vSort = If(isSortDiscipline, "ДисциплинаКод ASC", "Порядок ASC")
        For vLevel = 1 To fRUP.CountLevel
            For Each r As dsSOLBEFEN.ПланыСтрокиRow In RUP.PlanDS.ПланыСтроки.Select("УровеньВложения=" & vLevel, vSort)
                Dim drbc = Me.Item(vLevel).Rows.Find(r("Код"))
                ' Session data is loaded only for leaf rows, meaning rows that exist in the level
                ' table and have no children through that level's Children_ relation.
                If drbc IsNot Nothing AndAlso drbc.GetChildRows("Children_" & vLevel.ToString).Length <= 0 Then
                    ImportInfoSessionInTable(drbc, r, isNotUpdateHours)
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Moves rows from plan vIDPlan1 into matching blocks and cycles of vIDPlan2, in this order:
    ''' OOP blocks, physical-culture blocks, elective-type blocks, cycles, then optionally GIA
    ''' cycles, and finally blocks flagged Факультативы. Each move sets КодПлана to vIDPlan2, so a
    ''' row already moved no longer matches a later source query on vIDPlan1 and is never moved
    ''' twice.
    ''' </summary>
    Public Sub ImportInfoInNewPlan(ByVal vIDPlan1 As Integer, ByVal vIDPlan2 As Integer, Optional ByVal isImportIGA As Boolean = False)
        Dim Quary1 = "КодПлана=" & vIDPlan1 & " and ТипБлока=" & TypeBlock.ООП & " and ТипОбъекта=" & TypeObject.Блок & " and Факультативы=false"
        Dim Quary2 = "КодПлана=" & vIDPlan2 & " and ТипБлока=" & TypeBlock.ООП & " and ТипОбъекта=" & TypeObject.Блок & " and Факультативы=false"
        ' For this education kind, the target is any plan-2 block that has a parent.
        If fRUP.EduAsp Then
            Quary2 = "КодПлана=" & vIDPlan2 & " and ТипОбъекта=" & TypeObject.Блок & " and IsNull(КодРодителя,0)<>0"
        End If
        ImportRowsInNewPlan(Quary1, Quary2, vIDPlan1, vIDPlan2)

        Quary1 = "КодПлана=" & vIDPlan1 & " and ТипОбъекта=" & TypeObject.Блок & " and Физкультура=true"
        Quary2 = "КодПлана=" & vIDPlan2 & " and ТипБлока=" & TypeBlock.ООП & " and ТипОбъекта=" & TypeObject.Блок & " and Факультативы=false"
        ImportRowsInNewPlan(Quary1, Quary2, vIDPlan1, vIDPlan2)

        Quary1 = "КодПлана=" & vIDPlan1 & " and ТипБлока=" & TypeBlock.Факультатив & " and ТипОбъекта=" & TypeObject.Блок & " and Факультативы=false"
        Quary2 = "КодПлана=" & vIDPlan2 & " and ТипБлока=" & TypeBlock.Факультатив & " and ТипОбъекта=" & TypeObject.Блок & " and Факультативы=false"
        If fRUP.EduAsp Then
            Quary2 = "КодПлана=" & vIDPlan2 & " and ТипОбъекта=" & TypeObject.Блок & " and IsNull(КодРодителя,0)<>0"
        End If
        ImportRowsInNewPlan(Quary1, Quary2, vIDPlan1, vIDPlan2)

        If fRUP.EduAsp Then
            ' Only the discipline-list and final-qualification-work cycles are mapped here. Each
            ' is moved from both the OOP and the elective blocks of plan 1 into plan 2's cycle
            ' with the same old code, and only when the source cycle exists.
            Quary1 = "КодПлана=" & vIDPlan1 & " and ТипБлока=" & TypeBlock.ООП & " and ТипОбъекта=" & TypeObject.Цикл & " and СтарыйКод=" & SOLBEFEN.Global.TypeCycle.ЦиклПереченьДисциплин
            Dim Quary3 = "КодПлана=" & vIDPlan1 & " and ТипБлока=" & TypeBlock.Факультатив & " and ТипОбъекта=" & TypeObject.Цикл & " and СтарыйКод=" & SOLBEFEN.Global.TypeCycle.ЦиклПереченьДисциплин
            Quary2 = "КодПлана=" & vIDPlan2 & " and ТипОбъекта=" & TypeObject.Цикл & " and СтарыйКод=" & SOLBEFEN.Global.TypeCycle.ЦиклПереченьДисциплин
            If fRUP.PlanDS.ПланыЦиклы.Select(Quary1).Length > 0 Then
                ImportRowsInNewPlan(Quary1, Quary2, vIDPlan1, vIDPlan2)
            End If
            If fRUP.PlanDS.ПланыЦиклы.Select(Quary3).Length > 0 Then
                ImportRowsInNewPlan(Quary3, Quary2, vIDPlan1, vIDPlan2)
            End If
            Quary1 = "КодПлана=" & vIDPlan1 & " and ТипБлока=" & TypeBlock.ООП & " and ТипОбъекта=" & TypeObject.Цикл & " and СтарыйКод=" & SOLBEFEN.Global.TypeCycle.ЦиклВыпускнойКвалификационнойРаботы
            Quary3 = "КодПлана=" & vIDPlan1 & " and ТипБлока=" & TypeBlock.Факультатив & " and ТипОбъекта=" & TypeObject.Цикл & " and СтарыйКод=" & SOLBEFEN.Global.TypeCycle.ЦиклВыпускнойКвалификационнойРаботы
            Quary2 = "КодПлана=" & vIDPlan2 & " and ТипОбъекта=" & TypeObject.Цикл & " and СтарыйКод=" & SOLBEFEN.Global.TypeCycle.ЦиклВыпускнойКвалификационнойРаботы
            If fRUP.PlanDS.ПланыЦиклы.Select(Quary1).Length > 0 Then
                ImportRowsInNewPlan(Quary1, Quary2, vIDPlan1, vIDPlan2)
            End If
            If fRUP.PlanDS.ПланыЦиклы.Select(Quary3).Length > 0 Then
                ImportRowsInNewPlan(Quary3, Quary2, vIDPlan1, vIDPlan2)
            End If
        Else
            ' Without a matching cycle in plan 2, OOP cycles fall back to plan 2's elective
            ' cycles, and elective cycles fall back to OOP cycles. Nothing moves when plan 1 has
            ' no such cycle.
            Quary1 = "КодПлана=" & vIDPlan1 & " and ТипБлока=" & TypeBlock.ООП & " and ТипОбъекта=" & TypeObject.Цикл
            Dim isExistsCycle1 = (fRUP.PlanDS.ПланыЦиклы.Select(Quary1).Length > 0)

            Quary2 = "КодПлана=" & vIDPlan2 & " and ТипБлока=" & TypeBlock.ООП & " and ТипОбъекта=" & TypeObject.Цикл
            Dim isExistsCycle2 = (fRUP.PlanDS.ПланыЦиклы.Select(Quary2).Length > 0)

            Dim Quary3 = "КодПлана=" & vIDPlan1 & " and ТипБлока=" & TypeBlock.Факультатив & " and ТипОбъекта=" & TypeObject.Цикл
            Dim isExistsCycle3 = (fRUP.PlanDS.ПланыЦиклы.Select(Quary3).Length > 0)

            Dim Quary4 = "КодПлана=" & vIDPlan2 & " and ТипБлока=" & TypeBlock.Факультатив & " and ТипОбъекта=" & TypeObject.Цикл
            Dim isExistsCycle4 = (fRUP.PlanDS.ПланыЦиклы.Select(Quary4).Length > 0)

            If isExistsCycle1 Then
                If isExistsCycle2 Then
                    ImportRowsInNewPlan(Quary1, Quary2, vIDPlan1, vIDPlan2)
                Else
                    ImportRowsInNewPlan(Quary1, Quary4, vIDPlan1, vIDPlan2)
                End If
            End If

            If isExistsCycle3 Then
                If isExistsCycle4 Then
                    ImportRowsInNewPlan(Quary3, Quary4, vIDPlan1, vIDPlan2)
                Else
                    ImportRowsInNewPlan(Quary3, Quary2, vIDPlan1, vIDPlan2)
                End If
            End If
        End If

        ' Rows already in plan 2's GIA cycles are deleted first so the imported GIA rows replace
        ' them. The target is narrowed to OOP-type GIA cycles when any exist, otherwise any GIA
        ' cycle.
        If isImportIGA Then
            Quary1 = "КодПлана=" & vIDPlan1 & " and ТипОбъекта=" & TypeObject.ЦиклГИА
            Quary2 = "КодПлана=" & vIDPlan2 & " and ТипБлока=" & TypeBlock.ООП & " and ТипОбъекта=" & TypeObject.ЦиклГИА
            If fRUP.PlanDS.ПланыЦиклы.Select(Quary2).Length = 0 Then
                Quary2 = "КодПлана=" & vIDPlan2 & " and ТипОбъекта=" & TypeObject.ЦиклГИА
            End If
            For Each r As DataRow In fRUP.PlanDS.ПланыЦиклы.Select(Quary2)
                For Each r2 As DataRow In fRUP.PlanDS.ПланыСтроки.Select("КодПлана=" & vIDPlan2 & " and КодБлока=" & r("Код"))
                    r2.Delete()
                Next
            Next
            ImportRowsInNewPlan(Quary1, Quary2, vIDPlan1, vIDPlan2)
        End If

        ' The target is preferably an elective-type block flagged Факультативы, then any flagged
        ' block in plan 2. For this education kind it is any block with a parent.
        Quary1 = "КодПлана=" & vIDPlan1 & " and Факультативы=true"
        Quary2 = "КодПлана=" & vIDPlan2 & " and ТипБлока=" & TypeBlock.Факультатив & " and Факультативы=true"
        If fRUP.PlanDS.ПланыЦиклы.Select(Quary2).Length = 0 Then
            Quary2 = "КодПлана=" & vIDPlan2 & " and Факультативы=true"
        End If
        If fRUP.EduAsp Then
            Quary2 = "КодПлана=" & vIDPlan2 & " and ТипОбъекта=" & TypeObject.Блок & " and IsNull(КодРодителя,0)<>0"
        End If
        ImportRowsInNewPlan(Quary1, Quary2, vIDPlan1, vIDPlan2)
    End Sub

    ''' <summary>
    ''' Every plan-1 row in each source cycle is moved to the first target cycle only, by rewriting
    ''' its КодПлана and КодБлока. Nothing happens when no target exists.
    ''' </summary>
    Private Sub ImportRowsInNewPlan(ByVal Quary1 As String, ByVal Quary2 As String, ByVal vIDPlan1 As Integer, ByVal vIDPlan2 As Integer)
        Dim rowsCycle1 = fRUP.PlanDS.ПланыЦиклы.Select(Quary1)
        Dim rowsCycle2 = fRUP.PlanDS.ПланыЦиклы.Select(Quary2)
        ' When the target query finds nothing, a substitute target is chosen from the first source
        ' cycle's block and object type, compared against the literal values 4 and 2 as written.
        If fRUP.EduSPO_NPO AndAlso rowsCycle2.Length = 0 AndAlso rowsCycle1.Length > 0 Then
            Dim vTypeBlock As Integer = GetValueIsDBNull(rowsCycle1(0)("ТипБлока"))
            Dim vTypeObject As Integer = GetValueIsDBNull(rowsCycle1(0)("ТипОбъекта"))
            If vTypeBlock = 4 Then
                rowsCycle2 = fRUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & vIDPlan2 & " and ТипБлока=" & vTypeBlock.ToString)
            ElseIf vTypeObject = 2 Then
                rowsCycle2 = fRUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & vIDPlan2 & " and СтарыйКод=" & SOLBEFEN.Global.TypeCycle.ОбщепрофессиональнаяДисциплина)
            Else
                rowsCycle2 = fRUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & vIDPlan2 & " and ТипОбъекта=" & vTypeObject)
            End If

        End If
        If rowsCycle2.Length > 0 Then
            For Each rb In rowsCycle1
                Dim rowsRows = fRUP.PlanDS.ПланыСтроки.Select("КодПлана=" & vIDPlan1 & " and КодБлока=" & rb("Код"))
                For i As Integer = rowsRows.Length - 1 To 0 Step -1
                    rowsRows(i)("КодПлана") = vIDPlan2
                    rowsRows(i)("КодБлока") = rowsCycle2(0)("Код")
                    ' Rows coming from a Факультативы block are marked as electives and hung under
                    ' the first group object in the target block, one level deeper than that
                    ' group.
                    If fRUP.EduAsp AndAlso rb("Факультативы") Then
                        Dim rowsObject = fRUP.PlanDS.ПланыСтроки.Select("КодБлока=" & rowsCycle2(0)("Код") & " and ТипОбъекта=" & TypeObject.Группа)
                        rowsRows(i)("Факультатив") = True
                        If rowsObject.Length > 0 Then
                            rowsRows(i)("КодРодителя") = rowsObject(0)("Код")
                            rowsRows(i)("УровеньВложения") = rowsObject(0)("УровеньВложения") + 1
                            ' The group's current maximum Номер, with this row left out, plus 1.
                            ' Example: existing children up to 7 make the first moved row 8. The
                            ' next one sees 8 and gets 9, because the earlier row already belongs
                            ' to the group.
                            rowsRows(i)("Номер") = GetValueIsDBNull(fRUP.PlanDS.ПланыСтроки.Compute("Max(Номер)", "КодПлана=" & vIDPlan2 & " and КодБлока=" & rowsCycle2(0)("Код") & " and IsNull(КодРодителя,0)=" & rowsObject(0)("Код") & " and Код<>" & rowsRows(i)("Код"))) + 1
                        Else
                            ' Without a group, the row is numbered after the whole target block.
                            ' Its own plan and block were just reassigned, so its previous Номер
                            ' already counts toward the maximum.
                            rowsRows(i)("Номер") = GetValueIsDBNull(fRUP.PlanDS.ПланыСтроки.Compute("Max(Номер)", "КодПлана=" & vIDPlan2 & " and КодБлока=" & rowsCycle2(0)("Код"))) + 1
                        End If
                    End If
                Next
            Next
        End If
    End Sub
End Class
