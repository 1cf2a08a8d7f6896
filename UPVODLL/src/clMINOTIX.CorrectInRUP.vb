' Applies selected differences from the master plan in fRUP.PlanDS to a workspace plan in
' vSWS.plds. Each method handles one kind of plan data: rows and their blocks, competences and
' their links to rows, professional standards, hours, or departments. The Correct methods take a
' check row (vRow) in which IdRowParent names a master row, and columns suffixed with vIndex
' (IdRowChild, ValueOfChild, CourseChild and so on) describe the matching workspace row. Master
' competence and object codes are translated through lstCmptIUPs(vIndex) and lstObjIUPs(vIndex),
' so those maps must hold entries for that index before links, standards or hours can be added.
Imports FastReport
Imports SOLBEFEN
Imports SOLBEFEN.Constants

Partial Public Class clMINOTIX

#Region "Функции исполнения изменений в РУП"

#Region "Строки"
    ''' <summary>
    ''' Adds a copy of a master plan row to the workspace plan, re-pointing its plan, parent,
    ''' educational program, department and block at workspace rows. A source row with no block code
    ''' is ignored entirely.
    ''' </summary>
    Private Sub ImportInfo(ByVal vSWS As clsWorkSpace, _
                           ByVal vObjRow As dsSOLBEFEN.ПланыСтрокиRow)
        Dim rowNewObj As dsSOLBEFEN.ПланыСтрокиRow = vSWS.plds.ПланыСтроки.NewПланыСтрокиRow()
        Dim kod As Integer = rowNewObj.Код
        If Not vObjRow.IsКодБлокаNull Then
            ' Values come from the master row. The plan code is then overwritten, because the
            ' copied one belongs to the master plan.
            SOLBEFEN.Global.ImportDataRow(vObjRow, rowNewObj, {"Код"}, False, False)
            rowNewObj.КодПлана = vSWS.PRow.Код

            ' A parent missing from the workspace makes the copy a top-level row at level 1.
            ' Otherwise the copy sits one level below its parent, so a parent at level 2 gives
            ' level 3.
            Dim RowParent As dsSOLBEFEN.ПланыСтрокиRow = vSWS.plds.ПланыСтроки.FindByКод(Main.GetValueIsDBNull(vObjRow("КодРодителя")))
            If RowParent Is Nothing Then
                rowNewObj("КодРодителя") = DBNull.Value
                rowNewObj.УровеньВложения = 1
            Else
                ' A parent with no level is given level 1 in place, so the child's level can be
                ' computed from it.
                If RowParent.IsУровеньВложенияNull Then RowParent.УровеньВложения = 1
                rowNewObj.УровеньВложения = RowParent.УровеньВложения + 1
            End If
            ' An educational program the workspace lacks is replaced by the workspace plan's own;
            ' a missing department is cleared instead.
            If vSWS.plds.ООП.FindByКод(Main.GetValueIsDBNull(vObjRow("КодООП"))) Is Nothing Then rowNewObj("КодООП") = vSWS.PRow("КодООП")
            If vSWS.plds.Кафедры.FindByКод(Main.GetValueIsDBNull(rowNewObj("КодКафедры"))) Is Nothing Then rowNewObj("КодКафедры") = DBNull.Value
            Dim rowBlock As dsSOLBEFEN.ПланыЦиклыRow = fRUP.PlanDS.ПланыЦиклы.FindByКод(Main.GetValueIsDBNull(vObjRow("КодБлока")))
            ' The copied block code is kept only if the workspace already has that block.
            ' Otherwise a substitute block is searched for.
            If vSWS.plds.ПланыЦиклы.FindByКод(Main.GetValueIsDBNull(vObjRow("КодБлока"))) Is Nothing Then
                Dim rows() As dsSOLBEFEN.ПланыЦиклыRow
                If Not rowBlock.IsСтарыйКодNull Then
                    ' A block with an old code is matched on that code among non-mandatory blocks.
                    ' A block without one is matched on type, object type, optional flag and
                    ' identifier, then again without the identifier if nothing matched.
                    rows = vSWS.plds.ПланыЦиклы.Select("СтарыйКод=" & rowBlock.СтарыйКод & " and ТипБлока<>" & ТипыЦиклов.Обязательная)
                Else
                    rows = vSWS.plds.ПланыЦиклы.Select("ТипБлока=" & rowBlock.ТипБлока & " and ТипОбъекта=" & rowBlock.ТипОбъекта & " and Факультативы=" & rowBlock.Факультативы & " and Идентификатор='" & rowBlock.Идентификатор & "'")
                    If rows.Length = 0 Then rows = vSWS.plds.ПланыЦиклы.Select("ТипБлока=" & rowBlock.ТипБлока & " and ТипОбъекта=" & rowBlock.ТипОбъекта & " and Факультативы=" & rowBlock.Факультативы)
                End If
                ' The first match wins. With no match the master's block code stays on the row.
                If rows.Length > 0 Then rowNewObj.КодБлока = rows(0).Код
            End If

            vSWS.plds.ПланыСтроки.AddПланыСтрокиRow(rowNewObj)
            ' Renumbering runs after the row is added, so the new row is counted in its block.
            fRUP.ModulPlan.UpdateNumberBlockObject(rowNewObj.КодБлока, True, False, False, vSWS.plds)
        End If
    End Sub

    ''' <summary>
    ''' Moves an existing workspace row into the workspace block that corresponds to the block of
    ''' the master row vParentRow.
    ''' </summary>
    Private Sub ChangeBlock(ByVal vSWS As clsWorkSpace, _
                           ByVal vObjRow As dsSOLBEFEN.ПланыСтрокиRow, _
                           ByVal vParentRow As dsSOLBEFEN.ПланыСтрокиRow)
        Dim rowBlock As dsSOLBEFEN.ПланыЦиклыRow = fRUP.PlanDS.ПланыЦиклы.FindByКод(Main.GetValueIsDBNull(vParentRow("КодБлока")))
        Dim rowBlockSWS As dsSOLBEFEN.ПланыЦиклыRow = vSWS.plds.ПланыЦиклы.FindByКод(Main.GetValueIsDBNull(vParentRow("КодБлока")))
        Dim oldBlock As Integer = vObjRow.КодБлока
        ' The same block code is reused only when the workspace block also has the same block
        ' type. In that case the row also takes the master's number and order.
        If Not rowBlockSWS Is Nothing AndAlso Not rowBlock Is Nothing AndAlso rowBlockSWS.ТипБлока = rowBlock.ТипБлока Then
            vObjRow.КодБлока = rowBlockSWS.Код
            vObjRow("Номер") = vParentRow("Номер")
            vObjRow("Порядок") = vParentRow("Порядок")
        Else
            Dim rows() As dsSOLBEFEN.ПланыЦиклыRow
            If Not rowBlock.IsСтарыйКодNull Then
                ' Unlike ImportInfo, the old-code search here requires the same block type rather
                ' than excluding mandatory blocks.
                rows = vSWS.plds.ПланыЦиклы.Select("СтарыйКод=" & rowBlock.СтарыйКод & " and ТипБлока=" & rowBlock.ТипБлока)
            Else
                rows = vSWS.plds.ПланыЦиклы.Select("ТипБлока=" & rowBlock.ТипБлока & " and ТипОбъекта=" & rowBlock.ТипОбъекта & " and Факультативы=" & rowBlock.Факультативы & " and Идентификатор='" & rowBlock.Идентификатор & "'")
                If rows.Length = 0 Then rows = vSWS.plds.ПланыЦиклы.Select("ТипБлока=" & rowBlock.ТипБлока & " and ТипОбъекта=" & rowBlock.ТипОбъекта & " and Факультативы=" & rowBlock.Факультативы)
            End If
            If rows.Length > 0 Then vObjRow.КодБлока = rows(0).Код
        End If

        ' Both the destination block and the block the row left are renumbered, since each has
        ' gained or lost a member.
        fRUP.ModulPlan.UpdateNumberBlockObject(vObjRow.КодБлока, True, False, False, vSWS.plds)
        fRUP.ModulPlan.UpdateNumberBlockObject(oldBlock, True, False, False, vSWS.plds)
    End Sub
#End Region

#Region "Компетенции"
    ''' <summary>
    ''' Copies the master competence's name onto the workspace competence; nothing happens unless
    ''' both rows are found.
    ''' </summary>
    Private Sub CorrectCmpt(ByVal vSWS As clsWorkSpace, ByVal vRow As DataRow, ByVal vIndex As Integer)
        Dim rowС As dsSOLBEFEN.ПланыКомпетенцииRow = fRUP.PlanDS.ПланыКомпетенции.FindByКод(vRow("IdRowParent"))
        Dim rwSWSChild As dsSOLBEFEN.ПланыКомпетенцииRow = vSWS.plds.ПланыКомпетенции.FindByКод(vRow("IdRowChild" & vIndex))
        If Not rowС Is Nothing AndAlso Not rwSWSChild Is Nothing Then
            rwSWSChild("Наименование") = rowС("Наименование")
        End If
    End Sub

    ''' <summary>
    ''' Adds or deletes a link between a competence and a plan row in the workspace, according to
    ''' the check type.
    ''' </summary>
    Private Sub CorrectCmptLink(ByVal vSWS As clsWorkSpace, ByVal vRow As DataRow, ByVal vIndex As Integer)
        Select Case vRow("IdTypeCheck")
            Case MINOTIX_Enum.TypeCheck.Add
                ' A non-zero child id means the workspace already has this link, so nothing is
                ' added.
                If Main.GetValueIsDBNull(vRow("IdRowChild" & vIndex)) <> 0 Then Exit Sub
                Dim rowSD As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow = fRUP.PlanDS.ПланыКомпетенцииДисциплины.FindByКод(vRow("IdRowParent"))
                ' The link is created only when both its competence and its row have workspace
                ' counterparts. Their codes are swapped for the mapped workspace codes.
                If Not rowSD Is Nothing AndAlso lstCmptIUPs(vIndex).ContainsKey(rowSD.КодКомпетенции) AndAlso lstObjIUPs(vIndex).ContainsKey(rowSD.КодСтроки) Then
                    Dim rwNew As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow = vSWS.plds.ПланыКомпетенцииДисциплины.NewПланыКомпетенцииДисциплиныRow
                    rwNew.КодКомпетенции = lstCmptIUPs(vIndex)(rowSD.КодКомпетенции)
                    rwNew.КодСтроки = lstObjIUPs(vIndex)(rowSD.КодСтроки)
                    rwNew("КодПрофиля") = rowSD("КодПрофиля")
                    vSWS.plds.ПланыКомпетенцииДисциплины.AddПланыКомпетенцииДисциплиныRow(rwNew)
                End If
            Case MINOTIX_Enum.TypeCheck.Delete
                Dim rowSD As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow = vSWS.plds.ПланыКомпетенцииДисциплины.FindByКод(vRow("IdRowChild" & vIndex))
                If Not rowSD Is Nothing Then
                    rowSD.Delete()
                End If
        End Select
    End Sub
#End Region

#Region "Профстандарты"
    ''' <summary>
    ''' Adds a master professional standard, with its competency links, to the workspace plan, or
    ''' deletes one from it.
    ''' </summary>
    Private Sub CorrectPS(ByVal vSWS As clsWorkSpace, ByVal vRow As DataRow, ByVal vIndex As Integer)
        Select Case vRow("IdTypeCheck")
            Case MINOTIX_Enum.TypeCheck.Add
                Dim rows() As dsSOLBEFEN.ПланыПрофСтандартыRow = fRUP.PlanDS.ПланыПрофСтандарты.Select("Код=" & vRow("IdRowParent"))
                If rows.Length > 0 Then
                    Dim rowPSAdd As dsSOLBEFEN.ПланыПрофСтандартыRow = vSWS.plds.ПланыПрофСтандарты.NewПланыПрофСтандартыRow
                    ' If the workspace already has this standard for the same educational program,
                    ' nothing is added.
                    If vSWS.plds.ПланыПрофСтандарты.Select("КодПС=" & rows(0).КодПС & " and КодООП=" & rows(0).КодООП).Length > 0 Then Exit Sub
                    ' If the standard itself is absent from the workspace reference tables, it is
                    ' imported along with its group when needed. AcceptChanges marks the imported
                    ' rows as unchanged rather than newly added. The Diff import then runs against
                    ' either the offline database or the server, depending on OfflineDB.
                    If vSWS.plds.псСтандарты.FindByКод(rows(0).КодПС) Is Nothing Then
                        If vSWS.plds.псГруппы.FindByКод(rows(0).КодГруппыПС) Is Nothing Then vSWS.plds.псГруппы.ImportRow(rows(0).псГруппыRow)
                        vSWS.plds.псСтандарты.ImportRow(rows(0).псСтандартыRow)
                        vSWS.plds.псСтандарты.AcceptChanges()
                        vSWS.plds.псГруппы.AcceptChanges()
                        If OfflineDB Then
                            SOLBEFEN.Global.ImportPSFromMDB_Diff(vSWS.plds, "", 0)
                        Else
                            SOLBEFEN.Global.ImportPSFromDB_Diff(vSWS.plds)
                        End If
                    End If
                    SOLBEFEN.Global.ImportDataRow(rows(0), rowPSAdd, {"Код", "КодПлана"}, False, False)
                    rowPSAdd.КодПлана = vSWS.PRow.Код
                    vSWS.plds.ПланыПрофСтандарты.AddПланыПрофСтандартыRow(rowPSAdd)

                    ' Competency links of the standard are copied from the master by standard
                    ' code, each moved to this plan's competence; one whose competence this plan
                    ' lacks is left out.
                    Dim rowsPD() As dsSOLBEFEN.ПланыКомпетенцииПрофСтандартыRow = fRUP.PlanDS.ПланыКомпетенцииПрофСтандарты.Select("КодПС=" & rows(0).КодПС)
                    For Each Row As dsSOLBEFEN.ПланыКомпетенцииПрофСтандартыRow In rowsPD
                        If lstCmptIUPs(vIndex).ContainsKey(Row("КодКомпетенции")) Then
                            Dim rwNewPD As dsSOLBEFEN.ПланыКомпетенцииПрофСтандартыRow = vSWS.plds.ПланыКомпетенцииПрофСтандарты.NewПланыКомпетенцииПрофСтандартыRow
                            SOLBEFEN.Global.ImportDataRow(Row, rwNewPD, {"КодКомпетенции"}, False, False)
                            rwNewPD("КодКомпетенции") = lstCmptIUPs(vIndex)(Row("КодКомпетенции"))
                            vSWS.plds.ПланыКомпетенцииПрофСтандарты.AddПланыКомпетенцииПрофСтандартыRow(rwNewPD)
                        End If
                    Next
                End If
            Case MINOTIX_Enum.TypeCheck.Delete
                Dim rows() As dsSOLBEFEN.ПланыПрофСтандартыRow = vSWS.plds.ПланыПрофСтандарты.Select("Код=" & vRow("IdRowChild" & vIndex))
                If rows.Length > 0 Then
                    Dim rowsPD() As dsSOLBEFEN.ПланыКомпетенцииПрофСтандартыRow = vSWS.plds.ПланыКомпетенцииПрофСтандарты.Select("КодПС=" & rows(0).КодПС)
                    ' Every workspace competency link carrying the standard's code is deleted
                    ' before the standard row itself.
                    For Each Row As dsSOLBEFEN.ПланыКомпетенцииПрофСтандартыRow In rowsPD : Row.Delete() : Next
                    rows(0).Delete()
                End If
        End Select
    End Sub
#End Region

#Region "часы номенклатуры"
    ''' <summary>
    ''' Brings workspace hours, weeks, credits and hour-per-credit values in line with the master,
    ''' according to the kind of difference in the check row.
    ''' </summary>
    Private Sub CorrectHandW(ByVal vSWS As clsWorkSpace, ByVal vRow As DataRow, ByVal vIndex As Integer)
        Select Case vRow("IdTypeCheck")
            Case MINOTIX_Enum.TypeCheck.Imestr
                ' Semester lists such as "3,5 сем." are stripped of the suffix and split on
                ' commas. They are compared position by position, and only when both lists have
                ' the same count.
                Dim str As String = Replace(vRow("ValueOfParent"), " сем.", "")
                Dim strChild As String = Replace(vRow("ValueOfChild" & vIndex), " сем.", "")
                Dim strs() As String = Split(str, ",")
                Dim strChilds() As String = Split(strChild, ",")
                If strs.Length > 0 AndAlso strChilds.Length = strs.Length Then
                    For i As Integer = 0 To strs.Length - 1
                        If strs(i) <> strChilds(i) Then
                            ' A running semester number is split into a course and a semester
                            ' within it. With CountI = 2, semester 5 gives course (5-1)\2+1 = 3
                            ' and semester 5-(3-1)*2 = 1.
                            Dim course As Integer = (strs(i) - 1) \ fRUP.CountI + 1
                            Dim ims As Integer = strs(i) - (course - 1) * fRUP.CountI
                            Dim courseChild As Integer = (strChilds(i) - 1) \ fRUP.CountI + 1
                            Dim imsChild As Integer = strChilds(i) - (courseChild - 1) * fRUP.CountI

                            ' The workspace's total-hours rows for the old course and semester are
                            ' moved to the master's course and semester.
                            Dim hours() As dsSOLBEFEN.ПланыНовыеЧасыRow = vSWS.plds.ПланыНовыеЧасы.Select("КодОбъекта=" & Main.GetValueIsDBNull(vRow("IdObjChild" & vIndex)) _
                                                                                   & " and Курс=" & courseChild _
                                                                                   & " and Семестр=" & imsChild _
                                                                                   & " and КодТипаЧасов=" & SOLBEFEN.Global.HoursForm.Итого)
                            For Each hour As dsSOLBEFEN.ПланыНовыеЧасыRow In hours
                                hour.Курс = course
                                hour.Семестр = ims
                            Next
                            ' Pending selected Weeks checks for the same object still point at the
                            ' old course and semester. They are repointed so that CorrectHandW can
                            ' still find their hours when those checks are applied later.
                            Dim rows() As DataRow = tblCheck.Select("IdCheck=" & MINOTIX_Enum.TypeCheck.Weeks & " and IdTypeCheck<>" & MINOTIX_Enum.TypeCheck.ImestrChild & _
                                                                    " and IsSelect" & vIndex & _
                                                                    " and IdObjChild" & vIndex & "=" & Main.GetValueIsDBNull(vRow("IdObjChild" & vIndex)) & _
                                                                    " and CourseChild" & vIndex & "=" & courseChild & _
                                                                    " and ImestrChild" & vIndex & "=" & imsChild, "IdCheck ASC, IdTypeCheck ASC")
                            For Each Row As DataRow In rows
                                If Not IsDBNull(Row("CourseChild" & vIndex)) AndAlso Not IsDBNull(Row("ImestrChild" & vIndex)) Then
                                    Row("CourseChild" & vIndex) = course
                                    Row("ImestrChild" & vIndex) = ims
                                End If
                            Next
                        End If
                    Next
                End If
            Case MINOTIX_Enum.TypeCheck.Weeks
                Dim rowPHoursParent As dsSOLBEFEN.ПланыНовыеЧасыRow = fRUP.PlanDS.ПланыНовыеЧасы.FindByКод(vRow("IdRowParent"))
                Dim rowPHoursChild As dsSOLBEFEN.ПланыНовыеЧасыRow = vSWS.plds.ПланыНовыеЧасы.FindByКод(vRow("IdRowChild" & vIndex))
                If Not rowPHoursParent Is Nothing AndAlso Not rowPHoursChild Is Nothing Then
                    rowPHoursChild("Недель") = rowPHoursParent("Недель")
                    rowPHoursChild("Дней") = rowPHoursParent("Дней")
                End If
            ' For plan rows, ZE copies the credit load, while Hours and Ctrl both copy
            ' hours-per-credit. For hour rows, the amount is copied.
            Case MINOTIX_Enum.TypeCheck.ZE, MINOTIX_Enum.TypeCheck.Hours, MINOTIX_Enum.TypeCheck.Ctrl
                Select Case vRow("TableName")
                    Case fRUP.PlanDS.ПланыСтроки.TableName
                        Dim rowPSParent As dsSOLBEFEN.ПланыСтрокиRow = fRUP.PlanDS.ПланыСтроки.FindByКод(vRow("IdRowParent"))
                        Dim rowPSChild As dsSOLBEFEN.ПланыСтрокиRow = vSWS.plds.ПланыСтроки.FindByКод(vRow("IdRowChild" & vIndex))
                        If Not rowPSParent Is Nothing AndAlso Not rowPSChild Is Nothing Then
                            If vRow("IdTypeCheck") = MINOTIX_Enum.TypeCheck.ZE Then
                                rowPSChild("ТрудоемкостьКредитов") = rowPSParent("ТрудоемкостьКредитов")
                            Else
                                rowPSChild("ЧасовПоЗЕТ") = rowPSParent("ЧасовПоЗЕТ")
                            End If
                        End If
                    Case fRUP.PlanDS.ПланыНовыеЧасы.TableName
                        Dim rowPHoursParent As dsSOLBEFEN.ПланыНовыеЧасыRow = fRUP.PlanDS.ПланыНовыеЧасы.FindByКод(vRow("IdRowParent"))
                        Dim rowPHoursChild As dsSOLBEFEN.ПланыНовыеЧасыRow = vSWS.plds.ПланыНовыеЧасы.FindByКод(vRow("IdRowChild" & vIndex))
                        If Not rowPHoursParent Is Nothing AndAlso Not rowPHoursChild Is Nothing Then
                            rowPHoursChild("Количество") = rowPHoursParent("Количество")
                        ElseIf rowPHoursParent Is Nothing Then
                            If Not rowPHoursChild Is Nothing Then rowPHoursChild.Delete()
                        Else
                            ' A workspace row that does not exist yet is created only if its
                            ' object has a workspace counterpart. Course and semester come from
                            ' the check row when they are positive; otherwise the master's values
                            ' are kept.
                            If lstObjIUPs(vIndex).ContainsKey(rowPHoursParent.КодОбъекта) Then
                                rowPHoursChild = vSWS.plds.ПланыНовыеЧасы.NewПланыНовыеЧасыRow
                                SOLBEFEN.Global.ImportDataRow(rowPHoursParent, rowPHoursChild, {"Код", "КодОбъекта"}, False, False)
                                rowPHoursChild.КодОбъекта = lstObjIUPs(vIndex)(rowPHoursParent.КодОбъекта)
                                If Main.GetValueIsDBNull(vRow("CourseChild" & vIndex)) > 0 Then rowPHoursChild("Курс") = vRow("CourseChild" & vIndex)
                                If Main.GetValueIsDBNull(vRow("ImestrChild" & vIndex)) > 0 Then rowPHoursChild("Семестр") = vRow("ImestrChild" & vIndex)
                                vSWS.plds.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(rowPHoursChild)
                            End If
                        End If
                End Select
        End Select
    End Sub
#End Region

#Region "Кафедры"
    ''' <summary>
    ''' Sets the workspace row's department from the master row's department.
    ''' </summary>
    Private Sub CorrectKaf(ByVal vSWS As clsWorkSpace, ByVal vRow As DataRow, ByVal vIndex As Integer)
        Dim rowPSParent As dsSOLBEFEN.ПланыСтрокиRow = fRUP.PlanDS.ПланыСтроки.FindByКод(vRow("IdRowParent"))
        Dim rowPSChild As dsSOLBEFEN.ПланыСтрокиRow = vSWS.plds.ПланыСтроки.FindByКод(vRow("IdRowChild" & vIndex))
        If Not rowPSParent Is Nothing AndAlso Not rowPSChild Is Nothing Then
            ' An empty master department, or one whose code the workspace also has, is copied as
            ' is, so an empty one clears the workspace value.
            If rowPSParent.IsКодКафедрыNull OrElse Not vSWS.plds.Кафедры.FindByКод(rowPSParent.КодКафедры) Is Nothing Then
                rowPSChild("КодКафедры") = rowPSParent("КодКафедры")
            Else
                ' Otherwise the workspace department with the same number is used. If none has it,
                ' the workspace row's department is left unchanged.
                Dim rows() As dsSOLBEFEN.КафедрыRow = vSWS.plds.Кафедры.Select("Номер=" & Main.GetValueIsDBNull(rowPSParent.КафедрыRow("Номер")))
                If rows.Length > 0 Then rowPSChild("КодКафедры") = rows(0).Код
            End If
        End If
    End Sub
#End Region
#End Region

End Class
