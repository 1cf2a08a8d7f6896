' Copies plan rows and their dependent data inside the plan dataset, counts substring occurrences,
' sums physical-education hours and reads study terms and hour totals from a local Access
' database. CopyObject is the core: it clones a row of RUP.PlanDS.ПланыСтроки, places it under a
' cycle or a parent row, gives it the next number, copies its new-hours, split, reattestation and
' competence rows with keys remapped to the copy, and recurses into its children. The level tables
' reached through Me(n) are kept in step with the dataset rows throughout. LoadSrokSPOFromLocalDB
' fills its ByRef results from three tables queried in turn over one connection.
Imports System
Imports System.IO
Imports System.IO.File

Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Drawing
Imports SOLBEFEN
Imports SOLBEFEN.Global
Imports DRANOLOR.UIGlobal
Imports SOLBEFEN.DB

Imports DevExpress
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraEditors
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.Utils
Imports DevExpress.XtraBars.Helpers

Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing

Imports DevExpress.Compression


Imports DevExpress.Spreadsheet
Imports SpreadsheetCommandId = DevExpress.XtraSpreadsheet.SpreadsheetCommandId

Partial Public Class CPlanModule
    Inherits CModule

#Region "Загрузка Сроков обучения по ОДАРЕННЫМ детям"

    ''' <summary>
    ''' Counts occurrences, overlaps included, because the search restarts one character after each
    ''' match start: for "aaa" and "aa", matches are found at 1 and 2, giving 2.
    ''' </summary>
    Public Function CountSymbol(ByVal sString As String, ByVal sSymbol As String) As Integer
        Dim ipos As Integer = 1
        Dim i As Integer = 0
        CountSymbol = 0
        While ipos > 0
            If InStr(ipos, sString, sSymbol) > 0 Then
                i = i + 1
                ipos = InStr(ipos, sString, sSymbol) + 1
            Else
                ipos = 0
            End If
        End While
        CountSymbol = i
    End Function

    ''' <summary>
    ''' Applies the same overlapping count to the row's column named by
    ''' RUP.Plan(vTypeContrl).ExtShortName, reading its text through GetStrValueIsDBNull.
    ''' </summary>
    Private Function CountSymbolInRow(ByVal vRow As DataRow, ByVal sImestr As String, ByVal vTypeContrl As Integer) As Integer
        Dim ipos As Integer = 1
        Dim i As Integer = 0
        Dim sCtrlString As String = GetStrValueIsDBNull(vRow(RUP.Plan(vTypeContrl).ExtShortName))

        CountSymbolInRow = 0
        While ipos > 0
            If InStr(ipos, sCtrlString, sImestr) > 0 Then
                i = i + 1
                ipos = InStr(ipos, sCtrlString, sImestr) + 1
            Else
                ipos = 0
            End If
        End While
        CountSymbolInRow = i
    End Function

    ''' <summary>
    ''' Sets the elective flag on every plan row of the block and of all nested cycles, both in the
    ''' dataset and in the matching level table.
    ''' </summary>
    Public Sub ChangeRowFaculInBlock(ByVal vIdBlock As Integer, ByVal vIsFacul As Boolean)
        Dim rowRup As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow
        Dim rowExt As DataRow
        For Each rowRup In RUP.PlanDS.ПланыСтроки.Select("КодБлока=" & vIdBlock)
            rowRup.Факультатив = vIsFacul
            ' The level table is picked by the row's nesting level; rows not loaded into it are
            ' skipped and only the dataset is changed.
            rowExt = Me(rowRup.УровеньВложения).Rows.Find(rowRup.Код)
            If rowExt IsNot Nothing Then
                rowExt("Elective") = vIsFacul
            End If
        Next

        'Дисциплины вложенных циклов
        For Each rowSubBlock As DataRow In RUP.PlanDS.ПланыЦиклы.Select("КодРодителя = " & vIdBlock)
            ' Recurses once per child cycle, so it ends only while the cycle parent links form a
            ' tree.
            ChangeRowFaculInBlock(CInt(rowSubBlock("Код")), vIsFacul)
        Next
    End Sub
    ''' <summary>
    ''' Returns the level-table row of the new copy; vLevelNum = 0 means vIDParent is a cycle code,
    ''' any other value means it is the code of a parent plan row.
    ''' </summary>
    Public Function CopyObject(ByVal rowCopy As DataRow, ByVal vIDParent As Integer, ByVal vLevelNum As Integer) As DataRow
        '1. Определяем PlanRow у rowCopy
        Dim planRowBase As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.FindByКод(rowCopy("ID"))

        'Скопируем PlanRow
        Dim planRowCopy As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.NewПланыСтрокиRow
        ' The key the new row already holds is captured here and used as the foreign key of every
        ' copied hours, reattestation and competence row.
        Dim planRowCopyID As Integer = planRowCopy.Код
        Dim vIsMultiselectParent As Boolean = False
        Dim vIsNewDVParent As Boolean = False
        Dim vIsCreateVZ As Boolean = False
        Dim LevelParent As Integer
        Dim newMaxNumber As Integer = 0

        ' Код is in the list passed to ImportDataRow, so the copy keeps its own key and not the
        ' base row's.
        ImportDataRow(planRowBase, planRowCopy, {"Код"}, False, False)

        '2. Определяем ParentRow и DefaultForm родительского объекта
        Dim planParentRowBase As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.FindByКод(vIDParent)
        ' Cycle branch: the copy becomes a top-level row (level 1, no parent row) of the given
        ' block.
        If vLevelNum = 0 Then
            Dim parentCycleRup As DataRow = RUP.PlanDS.ПланыЦиклы.Rows.Find(vIDParent)
            '1. Определяем LevelNum = (Level цикла) + 1
            LevelParent = 1
            planRowCopy.УровеньВложения = 1
            '2. Заполняем PlanRow.КодБлока
            planRowCopy("КодБлока") = parentCycleRup("Код")
            '3. Заполняем PlanRow.Факультатив
            planRowCopy("Факультатив") = parentCycleRup("Факультативы")
            'Если "Учебный план №1", то вычислим КодООП через forRowRup
            If parentCycleRup("ТипБлока") = TypeBlock.УчебныйПлан Then
                ' The program code comes from the plan's main or active program, depending on the
                ' block type.
                planRowCopy("КодООП") = RUP.MyPlanRow("КодООП")
            ElseIf parentCycleRup("ТипБлока") = TypeBlock.ПодготовкаФКС Then
                planRowCopy("КодООП") = RUP.MyPlanRow("КодАктивногоООП")
            End If

            '4. Заполняем PlanRow.КодРодителя
            planRowCopy("КодРодителя") = DBNull.Value
            ' Hours-entry objects keep their copied kind; anything else becomes an ordinary
            ' discipline counted in the plan.
            If planRowCopy("ТипОбъекта") <> TypeObject.ВводЧасовВПлане Then
                planRowCopy("ВидОбъекта") = VidObject.ОбычнаяДисциплина
                planRowCopy("СчитатьВПлане") = True
            End If
            ' Highest number among non-empty level-1 rows of this block; if it is 4, the copy gets
            ' 5. An empty result comes back as DBNull and goes through GetValueIsDBNull.
            newMaxNumber = GetValueIsDBNull(Me(LevelParent).Compute("Max(Number)", "IDPart=" & vIDParent & " and IsNotEmpty=true"))
        Else
            'Для объектов у которых есть ПланКомпетенции или другие расчеты - копировать надо отдельно.
            Dim parentPlanRow As DataRow = RUP.PlanDS.ПланыСтроки.FindByКод(vIDParent)
            ' Only when the parent row exists are level, parent link and program code set.
            If Not parentPlanRow Is Nothing Then
                '2. Заполняем PlanRow.КодРодителя
                planRowCopy("КодРодителя") = SetValueIsDBNull(vIDParent)
                '1. Определяем LevelNum = (Level цикла) + 1
                LevelParent = parentPlanRow("УровеньВложения") + 1
                planRowCopy.УровеньВложения = parentPlanRow("УровеньВложения") + 1
                '5. Проверяем Multiselect
                vIsMultiselectParent = (GetValueIsDBNull(parentPlanRow("Multiselect")) > 0)
                '6. Проверяем DVnotEquals
                vIsNewDVParent = GetValueIsDBNull(parentPlanRow("DVnotEquals"))
                planRowCopy("КодООП") = parentPlanRow("КодООП")

                ' Parent is an elective group (hours-entry, not multiselect): if another non-empty
                ' "plus" row already sits under it, the copy becomes a chosen row not counted in
                ' the plan; otherwise the copy is the counted "plus" row.
                If parentPlanRow("ТипОбъекта") = TypeObject.ВводЧасовВПлане And Not vIsMultiselectParent Then
                    '6. Проверяем наличие подчиненных объектов VidObject=2 и IsNotEmpty=0 (свободная строка в ДВ)
                    Dim dopRows() As DataRow = Me(vLevelNum + 1).Select("ID<>" & planRowCopy("Код") & "and IDParent=" & parentPlanRow("Код") & " and VidObject=" & VidObject.Плюсик & " and IsNotEmpty=true")
                    planRowCopy("ВидОбъекта") = If(dopRows.Length > 0, VidObject.Выбранные, VidObject.Плюсик)
                    planRowCopy("СчитатьВПлане") = dopRows.Length = 0

                    'Проверяем наличие подчиненных объектов VidObject=2 и IsNotEmpty=1 (пустая строка в ДВ)
                    If dopRows.Length = 0 Then
                        Dim dopEmptyRows() As DataRow = Me(vLevelNum + 1).Select("IDParent=" & parentPlanRow("Код") & " and VidObject=" & VidObject.Плюсик & " and IsNotEmpty=false")
                        'Корректируем первую найденную строку
                        If dopEmptyRows.Length > 0 Then
                            ' The first empty "plus" row is demoted in both the level table and
                            ' the dataset so the two stay consistent.
                            dopEmptyRows(0)("VidObject") = VidObject.Выбранные
                            RUP.PlanDS.ПланыСтроки.FindByКод(dopEmptyRows(0)("ID")).ВидОбъекта = VidObject.Выбранные
                        End If
                    Else
                        'Если сами не скопировали, но скопировали неуниверсальную и вставляем в ДВ, то цикл вызовется и сделает эти строки уникальными всликом
                        vIsCreateVZ = (planRowCopy("ТипОбъекта") <> TypeObject.ВводЧасовВПлане)
                    End If

                ElseIf parentPlanRow("ТипОбъекта") = TypeObject.ВводЧасовВПлане And vIsMultiselectParent And planRowCopy("ВидОбъекта") = VidObject.ОбычнаяДисциплина Then
                    ' Under a multiselect group an ordinary discipline becomes a counted "plus"
                    ' row.
                    planRowCopy("ВидОбъекта") = VidObject.Плюсик
                    planRowCopy("СчитатьВПлане") = True
                ElseIf planRowCopy("ТипОбъекта") <> TypeObject.ВводЧасовВПлане And parentPlanRow("ТипОбъекта") <> TypeObject.ВводЧасовВПлане Then
                    ' Ordinary row under an ordinary parent: reset to a counted ordinary
                    ' discipline.
                    planRowCopy("ВидОбъекта") = VidObject.ОбычнаяДисциплина
                    planRowCopy("СчитатьВПлане") = True
                End If
                'Находим максимальный номер в найденном диапазоне
                newMaxNumber = GetValueIsDBNull(Me(LevelParent).Compute("Max(Number)", "IDParent=" & vIDParent & " and IsNotEmpty=true"))
            End If
        End If

        'Дальнейшая подготовка и заполнение полей PlanRow
        '7. Заполняем PlanRow.Номер
        planRowCopy("Номер") = newMaxNumber + 1

        'Заогружаем и корректируем rup, ext
        RUP.PlanDS.ПланыСтроки.AddПланыСтрокиRow(planRowCopy)

        'BD statments
        Dim rowNewHour As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow
        ' Copies each new-hours row with КодОбъекта pointed at the copy, then its split rows; the
        ' new-hours row must be added first so its Код can be given to the splits.
        For Each newHourRow As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow In planRowBase.GetПланыНовыеЧасыRows
            'Заполним таблицу ПланыНовыеЧасы
            rowNewHour = RUP.PlanDS.ПланыНовыеЧасы.NewПланыНовыеЧасыRow
            ImportDataRow(newHourRow, rowNewHour, {"Код"}, False, False)
            rowNewHour.КодОбъекта = planRowCopyID
            RUP.PlanDS.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(rowNewHour)

            'Заполним таблицу ПланыРазбиения
            For Each pr As SOLBEFEN.dsSOLBEFEN.ПланыРазбиенияRow In newHourRow.GetПланыРазбиенияRows
                Dim rowSplit As SOLBEFEN.dsSOLBEFEN.ПланыРазбиенияRow = RUP.PlanDS.ПланыРазбиения.NewПланыРазбиенияRow
                ImportDataRow(pr, rowSplit, {"Код"}, False, False)
                rowSplit.КодПланыНовыеЧасы = rowNewHour.Код
                RUP.PlanDS.ПланыРазбиения.AddПланыРазбиенияRow(rowSplit)
            Next
        Next

        Dim rowPerAtestDetails As SOLBEFEN.dsSOLBEFEN.ПереаттестацияДеталиRow
        ' Reattestation details are copied with КодСтроки excluded from import and then set to the
        ' copy's key.
        If RUP.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & planRowBase.Код).Length > 0 Then
            For Each rowr As SOLBEFEN.dsSOLBEFEN.ПереаттестацияДеталиRow In RUP.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & planRowBase.Код)
                rowPerAtestDetails = RUP.PlanDS.ПереаттестацияДетали.NewПереаттестацияДеталиRow
                ImportDataRow(rowr, rowPerAtestDetails, {"КодСтроки"}, False, False)
                rowPerAtestDetails.КодСтроки = planRowCopyID
                RUP.PlanDS.ПереаттестацияДетали.AddПереаттестацияДеталиRow(rowPerAtestDetails)
            Next
        End If

        ' Only competence links that pass the plan's program filter on КодПрофиля are copied.
        For Each rowCopyCompDisc As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow In RUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & planRowBase.Код & " and " & RUP.DefFilterOOPCode("КодПрофиля", 0))
            Dim rowCompDisc As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow = RUP.PlanDS.ПланыКомпетенцииДисциплины.NewПланыКомпетенцииДисциплиныRow
            ImportDataRow(rowCopyCompDisc, rowCompDisc, {"КодСтроки"}, False, False)
            rowCompDisc.КодСтроки = planRowCopyID
            RUP.PlanDS.ПланыКомпетенцииДисциплины.AddПланыКомпетенцииДисциплиныRow(rowCompDisc)
        Next

        'Для новой строки
        RUP.ModulPlan.ImportRowInTbl(planRowCopy, False, False)
        'Для новой строки
        CopyObject = Me(LevelParent).Rows.Find(planRowCopy("Код"))

        ' Alternatives are built only when the copy joined an elective group that already had a
        ' chosen row and the parent is not marked DVnotEquals; each FillAltDisc flag is true when
        ' IsEqualsDV is set or the matching IsNotEquals flag is off.
        If vIsCreateVZ AndAlso Not vIsNewDVParent Then
            FillAltDisc(CopyObject, fRUP.PlanParamRow.IsEqualsDV Or Not fRUP.PlanParamRow.IsNotEqualsCtrl, fRUP.PlanParamRow.IsEqualsDV Or Not fRUP.PlanParamRow.IsNotEqualsVZ, fRUP.PlanParamRow.IsEqualsDV Or Not fRUP.PlanParamRow.IsNotEqualsOther)
        End If

        'Теперь проанализируем копирование детей
        For Each detailPlanRow As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In planRowBase.GetПланыСтрокиRows
            ' Each child of the base row that is loaded in a level table is copied under the new
            ' row; passing LevelParent (non-zero) sends the recursion through the parent-row
            ' branch.
            Dim rowChild As DataRow = Me(detailPlanRow.УровеньВложения).Rows.Find(detailPlanRow.Код)
            If Not rowChild Is Nothing Then CopyObject(rowChild, GetValueIsDBNull(planRowCopy("Код")), LevelParent)
        Next
    End Function

#End Region

    ''' <summary>
    ''' Column choice: with C and Ses set, C = 2, Ses = 1 and CountS = 3 give ЧасовИтого_S4; Ses
    ''' takes precedence over Im; C alone gives ЧасовИтого_C plus C; C = 0 gives HPlanItogo.
    ''' </summary>
    Public Function HoursePhyz(Optional ByVal C As Integer = 0, Optional ByVal Im As Integer = 0, Optional ByVal Ses As Integer = 0) As Decimal
        HoursePhyz = 0
        Dim strFilter As String = ""
        Dim vNameCol As String = ""
        Dim NStr As Int32

        If C > 0 And Ses > 0 Then
            vNameCol = "ЧасовИтого_S" + CStr((C - 1) * CountS + Ses)
        ElseIf C > 0 And Im > 0 Then
            vNameCol = "ЧасовИтого" + CStr((C - 1) * CountI + Im)
        ElseIf C > 0 And Im = 0 Then
            vNameCol = "ЧасовИтого_C" + CStr(C)
        Else
            vNameCol = "HPlanItogo"
        End If

        ' strFilter is never empty, so the " and " joiner below is always added.
        strFilter = "TypeObject<>" + CStr(TypeObject.ВводЧасовВПлане) + " and TypeObject<>" + CStr(TypeObject.КруглыйСтол) + " and IsPhizk=true"

        For NStr = 1 To RUP.CountLevel
            ' Sums selected physical-education rows over levels 1 to RUP.CountLevel, skipping
            ' hours-entry and round-table objects; a null profile is treated as 0 and must equal
            ' the active or the main program code.
            HoursePhyz = HoursePhyz + GetValueIsDBNull(Me(NStr).Compute("Sum(" + vNameCol + ")", "IsSelect=true and " & strFilter + If(strFilter <> "", " and ", "") & " (IsNull(IDProfil,0) = " + CStr(GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП"))) + " or IsNull(IDProfil,0)=" + CStr(GetValueIsDBNull(RUP.MyPlanRow("КодООП"))) + ")"))
        Next
    End Function

    ''' <summary>
    ''' srokY and srokM are reset to 0 first; total_hours is changed only when a matching cycle row
    ''' is found.
    ''' </summary>
    Public Sub LoadSrokSPOFromLocalDB(byOO As Boolean, ByRef srokY As Integer, ByRef srokM As Integer, ByRef total_hours As Single)
        srokY = 0 : srokM = 0
        ' Without a program row, or below without the database file, the method returns with zero
        ' terms.
        If (RUP.OOPRow Is Nothing) Then Return

        Dim BazaCompSPO As String = Main.CorPath("Dat\CompetenceSPO.mdb")
        If Not (System.IO.File.Exists(BazaCompSPO)) Then
            Return
        End If

        ' The Jet 4.0 provider is available only to 32-bit processes.
        Dim strConn As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source='" + BazaCompSPO + "'"
        Using ConnSPO As New OleDb.OleDbConnection(strConn)

            Try
                ConnSPO.Open()

                Dim adrForm As New OleDbDataAdapter("SELECT * FROM госМетрики WHERE КодГОС = ?", ConnSPO)
                adrForm.SelectCommand.Parameters.AddWithValue("КодГОС", RUP.OOPRow.Код)
                Dim dtForm As New DataTable
                adrForm.Fill(dtForm)
                ' Returning inside Using still closes the connection.
                If (dtForm.Rows.Count = 0) Then Return
                ' The two flags are complements, so exactly one term branch runs: byOO selects the
                ' ОснОбщ columns, otherwise the СрОбщ ones.
                Dim byBase1 As Boolean = byOO, byBase2 As Boolean = Not byOO

                If byBase2 Then
                    srokY = If(dtForm.Rows(0).IsNull("ОбрБазаСрОбщГод"), 0, dtForm.Rows(0)("ОбрБазаСрОбщГод"))
                    srokM = If(dtForm.Rows(0).IsNull("ОбрБазаСрОбщМес"), 0, dtForm.Rows(0)("ОбрБазаСрОбщМес"))
                ElseIf byBase1 Then
                    srokY = If(dtForm.Rows(0).IsNull("ОбрБазаОснОбщГод"), 0, dtForm.Rows(0)("ОбрБазаОснОбщГод"))
                    srokM = If(dtForm.Rows(0).IsNull("ОбрБазаОснОбщМес"), 0, dtForm.Rows(0)("ОбрБазаОснОбщМес"))
                End If

                dtForm.Clear()
                dtForm = Nothing

                'А теперь дожны учесть по количеству лет
                Dim minY As Integer = 0
                Dim maxY As Integer = 0
                Dim Yach As Integer = 54

                Dim pD As Integer = 0

                Dim adrMetric As New OleDbDataAdapter("SELECT * FROM госЗначенияТребований WHERE КодГОС = ?", ConnSPO)
                adrMetric.SelectCommand.Parameters.AddWithValue("КодГОС", RUP.OOPRow.Код)
                Dim dtMetric As New DataTable
                adrMetric.Fill(dtMetric)

                ' Requirement rows fill minY, pD and maxY for full-time plans only; for codes that
                ' share minY, the last row read wins.
                For Each drMetric As DataRow In dtMetric.Rows
                    Dim kvantor As String = drMetric("Квантор").ToString
                    Dim vMin As Decimal = GetValueIsDBNull(drMetric("ЗначениеМин"))

                    If drMetric("КодТребования") = 172 AndAlso RUP.OchF Then
                        ' Норма в академических часах  
                        minY = Convert.ToInt32(vMin)

                    ElseIf drMetric("КодТребования") = 173 AndAlso RUP.OchF Then
                        ' Продолжительность аудиторных учебных занятий в неделю в среднем за учебный год 
                        pD = Convert.ToInt32(vMin)
                    ElseIf drMetric("КодТребования") = 174 AndAlso RUP.OchF Then
                        ' максимальный объем аудиторных учебных занятий в академических часов  
                        minY = Convert.ToInt32(vMin)
                    ElseIf drMetric("КодТребования") = 175 AndAlso RUP.OchF Then
                        ' максимальный объем аудиторных учебных занятий в академических часов  
                        minY = Convert.ToInt32(vMin)
                    ElseIf drMetric("КодТребования") = 176 AndAlso RUP.OchF Then
                        ' максимальный объем аудиторных учебных занятий в академических часов  
                        maxY = Convert.ToInt32(vMin)
                    End If

                Next
                dtMetric.Clear()
                dtMetric = Nothing

                Dim adrCicl As New OleDbDataAdapter("SELECT * FROM госЦиклы WHERE КодГОС = ?", ConnSPO)
                adrCicl.SelectCommand.Parameters.AddWithValue("КодГОС", RUP.OOPRow.Код)
                Dim dtCicl As New DataTable
                adrCicl.Fill(dtCicl)


                For Each drCicl As DataRow In dtCicl.Rows

                    ' For OST of 4 or more, the minimum is the Часов column and the maximum is 0.
                    Dim minV As Decimal = If(RUP.OST >= 4, GetValueIsDBNull(drCicl("Часов")), GetValueIsDBNull(drCicl("МинЧасов")))
                    Dim maxV As Decimal = If(RUP.OST >= 4, 0, GetValueIsDBNull(drCicl("МаксЧасов")))


                    ' AndAlso binds tighter than OrElse: a row matches by its base-specific name
                    ' for the chosen base, or as the overall total row; the last matching row in
                    ' table order sets total_hours.
                    If byBase2 AndAlso drCicl("Название").ToString.Replace(":", "").Contains("ОООП на базе среднего общего образования") OrElse
                        byBase1 AndAlso drCicl("Название").ToString.Replace(":", "").Contains("ОООП на базе основного общего образования") OrElse
                        drCicl("Название").ToString = "Всего часов обучения по циклам ОПОП" Then
                        ' For basic-education plans with OST below 4, weekly load is added: with
                        ' pD = 36 and maxY = 2, minV grows by 36 * 54 = 1944 and maxV by 72.
                        If byBase1 AndAlso RUP.OST < 4 Then
                            minV = minV + (pD * Yach)
                            maxV = maxV + (pD * maxY)
                        End If

                        total_hours = minV
                        ' Full-time plans with OST below 4 take the maximum instead of the
                        ' minimum.
                        If (RUP.OST < 4) AndAlso RUP.OchF Then total_hours = maxV

                    End If

                Next

                dtCicl.Clear()
                dtCicl = Nothing

            Catch ex As Exception
                ' Any failure is shown in a message box; terms read before the failure stay set.
                MessageBox.Show("Ошибка при загрузке данных." & vbCrLf & ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End Using

    End Sub

End Class
