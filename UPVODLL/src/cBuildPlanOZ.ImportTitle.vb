' Copies a source plan's title data into a freshly created plan: branches, faculties, departments,
' educational programmes, the plan header, officials, activity types and professional standards.
' Reference tables are imported only when a row with the same key is missing, while per-plan link
' rows are rebuilt with КодПлана pointing at the new plan. ImportIGA separately carries over the
' final attestation object and reloads its data into the new plan.
Imports SOLBEFEN

Partial Public Class cBuildPlanOZ

#Region "Import"

    ''' <summary>
    ''' Импорт из основного плана в пустой новый план используя выбранные переменные
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ImportTitle()
        ' The current EnforceConstraints value is saved so it can be restored. Checks are off
        ' while branch rows, read ordered by КодРодителя, are imported, so a row whose parent is
        ' not yet present does not fail on insert.
        Dim OrgConst As Boolean = RUPNew.PlanDS.EnforceConstraints
        RUPNew.PlanDS.EnforceConstraints = False

        'импорт титула подготовки
        For Each rowFil As dsSOLBEFEN.ФилиалыRow In RUP.PlanDS.Филиалы.Select("", "КодРодителя") 'импорт данных по Titul
            If rowFil.RowState <> DataRowState.Deleted Then
                ' A missing branch is imported whole, while an existing one is updated from the
                ' source through ImportDataRow, with Код_филиала passed in the column list.
                If RUPNew.PlanDS.Филиалы.FindByКод_филиала(rowFil.Код_филиала) Is Nothing Then
                    RUPNew.PlanDS.Филиалы.ImportRow(rowFil)
                Else
                    [Global].ImportDataRow(rowFil, RUPNew.PlanDS.Филиалы.FindByКод_филиала(rowFil.Код_филиала), New String() {"Код_филиала"}, False, False)
                End If
            End If
        Next
        ' Turning constraints back on re-validates the whole DataSet, so any relation still broken
        ' after the import raises an exception here.
        RUPNew.PlanDS.EnforceConstraints = OrgConst

        'импорт факульетов 
        For Each rowFac As dsSOLBEFEN.ФакультетыRow In RUP.PlanDS.Факультеты
            If rowFac.RowState <> DataRowState.Deleted Then
                ' Faculties that already exist in the new plan are left exactly as they are.
                If RUPNew.PlanDS.Факультеты.FindByКод(rowFac.Код) Is Nothing Then RUPNew.PlanDS.Факультеты.ImportRow(rowFac)
            End If
        Next

        'импорт кафедр 
        OrgConst = RUPNew.PlanDS.EnforceConstraints
        RUPNew.PlanDS.EnforceConstraints = False
        ' Departments are cleared and then fully replaced from the source with constraints
        ' suspended, so the new plan ends with the source's department list.
        RUPNew.PlanDS.Кафедры.Clear()
        For Each rowDep As dsSOLBEFEN.КафедрыRow In RUP.PlanDS.Кафедры
            If rowDep.RowState <> DataRowState.Deleted Then
                RUPNew.PlanDS.Кафедры.ImportRow(rowDep)
            End If
        Next
        RUPNew.PlanDS.EnforceConstraints = OrgConst

        'импорт данных о профиле и квалификации
        Try
            'Т.к. профиль могут менять отдельно, то проверка на наличие профиля с таким же кодом, и подчиненных ему профилей 
            If RUPNew.PlanDS.ООП.FindByКод(RUP.MyPlanRow.КодООП) Is Nothing Then RUPNew.PlanDS.ООП.ImportRow(RUP.PlanDS.ООП.FindByКод(RUP.MyPlanRow.КодООП))
            ' Child programmes are found by a filter string built from the source plan's КодООП,
            ' and only those not already present are imported.
            Dim rowsProfNew() As dsSOLBEFEN.ООПRow = CType(RUP.PlanDS.ООП.Select("КодРодительскогоООП=" & GetValueIsDBNull(RUP.MyPlanRow.КодООП)), dsSOLBEFEN.ООПRow())
            For Each rowProfNew As dsSOLBEFEN.ООПRow In rowsProfNew
                If RUPNew.PlanDS.ООП.FindByКод(rowProfNew.Код) Is Nothing Then RUPNew.PlanDS.ООП.ImportRow(rowProfNew)
            Next
        Catch
        End Try
        ' In this block and the one above, an exception silently ends the block and the import
        ' continues with the next step.
        Try
            'импорт профилей и спец назначения
            Dim row As dsSOLBEFEN.ПланыПрофилиRow
            For Each row In RUP.PlanDS.ПланыПрофили.Rows
                If row.RowState <> DataRowState.Deleted Then
                    Dim rowImp As DataRow = RUPNew.PlanDS.ПланыПрофили.NewRow : [Global].ImportDataRow(row, rowImp, New String() {"Код", "КодПлана"}, False, False)
                    ' Each link row gets the new plan's Код as КодПлана, so it belongs to the new
                    ' plan rather than the source.
                    rowImp("КодПлана") = RUPNew.MyPlanRow("Код")
                    RUPNew.PlanDS.ПланыПрофили.Rows.Add(rowImp)
                End If
            Next
        Catch
        End Try

        'импорт данных по mainplan
        With RUPNew.MyPlanRow
            ' Header fields come from the source plan with Код, КодГрафика and КодФормыОбучения
            ' listed for ImportDataRow. Duration and course, semester and session counts are then
            ' overwritten with values prepared for the new plan.
            [Global].ImportDataRow(RUP.MyPlanRow, RUPNew.MyPlanRow, New String() {"Код", "КодГрафика", "КодФормыОбучения"}, False, False)
            .СрокОбучения = NewSrokYear
            .СрокОбученияМесяцев = NewSrokMongth
            .ЧислоКурсов = RUPNew.CountC
            .СеместровНаКурсе = RUPNew.CountI
            .ЧислоСессий = RUPNew.CountS
        End With

        'импорт должностных лиц
        For Each rowD As dsSOLBEFEN.ДолжностныеЛицаRow In RUP.PlanDS.ДолжностныеЛица
            If rowD.RowState <> DataRowState.Deleted Then
                ' Officials are shared reference rows and are added only when their Код is absent.
                ' Their plan links below are re-keyed to the new plan.
                If RUPNew.PlanDS.ДолжностныеЛица.FindByКод(rowD.Код) Is Nothing Then RUPNew.PlanDS.ДолжностныеЛица.ImportRow(rowD)
            End If
        Next
        For Each rowDL As dsSOLBEFEN.ДолжЛица_ПланыRow In RUP.PlanDS.ДолжЛица_Планы
            If rowDL.RowState <> DataRowState.Deleted Then
                Dim rowImp As DataRow = RUPNew.PlanDS.ДолжЛица_Планы.NewRow : [Global].ImportDataRow(rowDL, rowImp, New String() {"Код", "КодПлана"}, False, False)
                rowImp("КодПлана") = RUPNew.MyPlanRow("Код")
                RUPNew.PlanDS.ДолжЛица_Планы.Rows.Add(rowImp)
            End If
        Next

        'ВидыДеятельности
        For Each rowD As dsSOLBEFEN.ВидыДеятельностиRow In RUP.PlanDS.ВидыДеятельности
            If rowD.RowState <> DataRowState.Deleted Then
                ' Activity types follow the same pattern: reference rows are added when missing,
                ' and the plan links are rebuilt for the new plan.
                If RUPNew.PlanDS.ВидыДеятельности.FindByКод(rowD.Код) Is Nothing Then RUPNew.PlanDS.ВидыДеятельности.ImportRow(rowD)
            End If
        Next
        For Each rowDP As dsSOLBEFEN.ПланыВидыДеятельностиRow In RUP.PlanDS.ПланыВидыДеятельности
            If rowDP.RowState <> DataRowState.Deleted Then
                Dim rowImp As DataRow = RUPNew.PlanDS.ПланыВидыДеятельности.NewRow : [Global].ImportDataRow(rowDP, rowImp, New String() {"Код", "КодПлана"}, False, False)
                rowImp("КодПлана") = RUPNew.MyPlanRow("Код")
                RUPNew.PlanDS.ПланыВидыДеятельности.Rows.Add(rowImp)
            End If
        Next


        '## Импорт проф стандартов и групп
        For Each ROG As dsSOLBEFEN.псГруппыRow In RUP.PlanDS.псГруппы
            If RUPNew.PlanDS.псГруппы.FindByКод(ROG.Код) Is Nothing Then
                RUPNew.PlanDS.псГруппы.ImportRow(ROG)
            End If
        Next
        For Each ROP As dsSOLBEFEN.псСтандартыRow In RUP.PlanDS.псСтандарты
            If RUPNew.PlanDS.псСтандарты.FindByКод(ROP.Код) Is Nothing Then
                RUPNew.PlanDS.псСтандарты.ImportRow(ROP)
            End If
        Next
        For Each ROLLP As dsSOLBEFEN.ПланыПрофСтандартыRow In RUP.PlanDS.ПланыПрофСтандарты
            If ROLLP.RowState <> DataRowState.Deleted Then
                Dim Сss As dsSOLBEFEN.ПланыПрофСтандартыRow = RUPNew.PlanDS.ПланыПрофСтандарты.NewПланыПрофСтандартыRow
                ' Only КодПлана is listed here, and it is then replaced with the new plan's Код
                ' before the row is added.
                [Global].ImportDataRow(ROLLP, Сss, New String() {"КодПлана"}, False, False)
                Сss.КодПлана = RUPNew.MyPlanRow.Код
                RUPNew.PlanDS.ПланыПрофСтандарты.AddПланыПрофСтандартыRow(Сss)
            End If
        Next
        ' AcceptChanges marks the imported standards and groups as unchanged, so a later save does
        ' not treat them as new inserts.
        RUPNew.PlanDS.псСтандарты.AcceptChanges()
        RUPNew.PlanDS.псГруппы.AcceptChanges()

        ' The professional-standard comparison runs against the local MDB when working offline and
        ' against the server database otherwise.
        If Constants.OfflineDB Then
            [Global].ImportPSFromMDB_Diff(RUPNew.PlanDS, "", 0)
        Else
            [Global].ImportPSFromDB_Diff(RUPNew.PlanDS)
        End If

    End Sub

    ''' <summary>
    ''' Imports object category 6 with the class's import flags, and reloads the IGA data into the
    ''' new plan only when IsImportIGA is True.
    ''' </summary>
    Private Sub ImportIGA(ByVal IsImportIGA As Boolean)
        'ИГА
        ImportObjectRowInDB(6, IsImportIGA, FlagImportInter, FlagImportDist, False, False, FlagImportKontactH, False, FlagImportPrPreparing, IsImportIGA)
        If IsImportIGA Then
            RUPNew.Read_IGA_DS()
        End If
    End Sub
#End Region


End Class
