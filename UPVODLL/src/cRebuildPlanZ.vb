' Copies the contents of one plan object (RUP) into another (RUPNew) and reshapes the hour rows
' when the two plans differ in CountS, CountI or CountC. ImportInformationInRUPZ is the only
' public entry point. It copies blocks and parameters, then work types, title data, plan rows by
' ТипОбъекта (2, 4, 3, then 6), the schedule, norms, ЗЕТ limits and competences, and finally
' recalculates RUPNew from its tables. Every helper reads RUP.PlanDS and writes RUPNew.PlanDS,
' resetting КодПлана to RUPNew.MyPlanRow.Код. Most steps run in their own Try, so one failure is
' shown in a message box and the rebuild continues.
Imports SOLBEFEN
Imports SOLBEFEN.dsSOLBEFEN

Public Class cRebuildPlanZ
    ''' <summary>
    ''' Filled from an Object argument in the constructor, so passing anything that is not a
    ''' frmParamImPlanZ fails there with a cast error. Only ProgressBar1, lblProc and lblComment are
    ''' used.
    ''' </summary>
    Private Form As frmParamImPlanZ
    Private FRUP As CRUP
    Private FRUPNew As CRUP

    ''' <summary>
    ''' The ByRef parameters are only read into fields, so later reassigning the caller's variables
    ''' has no effect here. The CRUP objects themselves are shared, and the rebuild changes the
    ''' caller's RUPNew object in place.
    ''' </summary>
    Public Sub New(ByRef vRUP As CRUP, ByRef vRUPNew As CRUP, ByRef vForm As Object)
        FRUP = vRUP
        FRUPNew = vRUPNew
        Form = vForm
    End Sub

    Public ReadOnly Property RUP() As CRUP
        Get
            Return FRUP
        End Get
    End Property

    Public ReadOnly Property RUPNew() As CRUP
        Get
            Return FRUPNew
        End Get
    End Property

    ''' <summary>
    ''' Order matters here: blocks and work types come first, then title and plan rows, then the
    ''' schedule and ЗЕТ limits, and the table recalculation runs last. Application.DoEvents after
    ''' each label or progress change lets the form repaint while this runs on the UI thread.
    ''' </summary>
    Public Sub ImportInformationInRUPZ()
        ' The progress bar range is fixed at 0–100, and lblProc shows the same fraction formatted
        ' with "0%". For example, 0.05 is shown as 5%.
        Form.ProgressBar1.Properties.Minimum = 0
        Form.ProgressBar1.Properties.Maximum = 100
        Form.ProgressBar1.EditValue = 5
        Form.lblProc.Text = Format(0.05, "0%")
        Application.DoEvents()

        RUPNew.DinIGA = RUP.DinIGA
        RUPNew.GinIGA = RUP.GinIGA
        Form.ProgressBar1.EditValue = 10
        Form.lblProc.Text = Format(0.1, "0%")
        Application.DoEvents()

        ' ImportBlocks also empties ПланыСтроки, ПланыНовыеЧасы and ПланыРазбиения, so the later
        ' row imports fill empty tables. This call is outside any Try, so an exception here ends
        ' the whole rebuild.
        ImportBlocks()
        ' The parameter row is copied whole, so the plan key is then set back to the target plan's
        ' own Код.
        ImportDataRow(RUP.PlanParamRow, RUPNew.PlanParamRow)
        RUPNew.PlanParamRow.КодПлана = RUPNew.MyPlanRow.Код
        ' The header is replaced only when EduAsp is set and OST equals 3.75 exactly.
        If RUPNew.EduAsp AndAlso RUPNew.OST = 3.75 Then RUPNew.PlanParamRow.RUPHeader = "ИНДИВИДУАЛЬНЫЙ ПЛАН РАБОТЫ"
        ' These three tables are emptied before the source rows are imported, so the copies do not
        ' collide with rows already in the target.
        RUPNew.PlanDS.ВыбранныеВидыРабот.Clear()
        RUPNew.PlanDS.СправочникВидыРабот.Clear()
        RUPNew.PlanDS.СкрытьВидыРабот.Clear()

        For Each RowVR As СправочникВидыРаботRow In RUP.PlanDS.СправочникВидыРабот
            RUPNew.PlanDS.СправочникВидыРабот.ImportRow(RowVR)
        Next
        Dim NewRow As DataRow = Nothing
        ' The helper ImportRow can return Nothing. КодПлана is rewritten only on rows it actually
        ' returns.
        For Each Row As СкрытьВидыРаботRow In RUP.PlanDS.СкрытьВидыРабот.Select()
            NewRow = ImportRow(Row, RUPNew.PlanDS.СкрытьВидыРабот, New String() {"КодПлана"})
            If NewRow IsNot Nothing Then NewRow("КодПлана") = RUPNew.MyPlanRow.Код
        Next
        NewRow = Nothing
        ' The rows are taken in ascending КодВидаРабот order, so they are added to the target in
        ' key order.
        For Each Row As ВыбранныеВидыРаботRow In RUP.PlanDS.ВыбранныеВидыРабот.Select("", "КодВидаРабот ASC")
            NewRow = ImportRow(Row, RUPNew.PlanDS.ВыбранныеВидыРабот, New String() {"КодПлана"})
            If NewRow IsNot Nothing Then NewRow("КодПлана") = RUPNew.MyPlanRow.Код
        Next
        ' This walks every row now in the target table, imported or not. Each row is marked Added
        ' and tied to the target plan, so the next save treats all of them as new rows.
        For Each Row As СкрытьВидыРаботRow In RUPNew.PlanDS.СкрытьВидыРабот.Select()
            SetRowStatus(Row, DataRowState.Added)
            Row.КодПлана = RUPNew.MyPlanRow.Код
        Next

        ' The VZ collection is rebuilt from the freshly filled tables before GetColumnVZColl reads
        ' RUPNew.Plan. Running this after the imports above is what keeps the columns in step with
        ' the new work types.
        RUPNew.Plan.FillCollVZfromDS()
        RUPNew.ModulPlan.ColumnsVZColl = UPVODLL.GetColumnVZColl(RUPNew.Plan)

        RUPNew.UpdateColumnVZ()

        Form.lblComment.Text = "Перенос информации в лист Титул"
        Application.DoEvents()
        Try
            ImportTitle()
        Catch ex As Exception
            MessageBox.Show("Произошла ошибка при переносе информации в лист Титул! " & vbNewLine & vbNewLine & _
                            "Дополнительные сведения об ошибке: " & vbNewLine & ex.Message, _
                            "Ошибка", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try


        Form.ProgressBar1.EditValue = 20
        Form.lblProc.Text = Format(0.2, "0%")
        Application.DoEvents()

        Form.lblComment.Text = "Чтение информации о дисциплинах и практиках"
        Application.DoEvents()
        Try
            ' Types 2 and 4 share one Try, so an exception while importing type 2 also skips type
            ' 4.
            ImportObjectRowInDB(2)
            ImportObjectRowInDB(4)
        Catch ex As Exception
            MessageBox.Show("Произошла ошибка при переносе информации в лист План! " & vbNewLine & vbNewLine & _
                            "Дополнительные сведения об ошибке: " & vbNewLine & ex.Message, _
                            "Ошибка", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try

        Form.lblComment.Text = "Перенос информации в лист Практики"
        Application.DoEvents()

        Try
            ImportObjectRowInDB(3)
        Catch ex As Exception

            MessageBox.Show("Произошла ошибка при переносе информации в лист Практики! " & vbNewLine & vbNewLine & _
                            "Дополнительные сведения об ошибке: " & vbNewLine & ex.Message, _
                            "Ошибка", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try

        Form.ProgressBar1.EditValue = 40
        Form.lblProc.Text = Format(0.4, "0%")
        Application.DoEvents()

        Form.lblComment.Text = "Перенос информации в лист Спец"
        Application.DoEvents()
        Try
            ' A failure here is reported and the rebuild continues.
            ImportIGA()
        Catch ex As Exception
            MessageBox.Show("Произошла ошибка при переносе информации в лист Спец! " & vbNewLine & vbNewLine & _
                            "Дополнительные сведения об ошибке: " & vbNewLine & ex.Message, _
                            "Ошибка", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try

        Form.ProgressBar1.EditValue = 50
        Form.lblProc.Text = Format(0.5, "0%")
        Application.DoEvents()

        Form.lblComment.Text = "Импорт графика"
        Application.DoEvents()
        Try
            ' The schedule is imported only when RUPNew.EduAsp is False. Otherwise the existing
            ' schedule tables in the target are left as they are.
            If Not RUPNew.EduAsp Then ImportGraphik()
        Catch ex As Exception
            MessageBox.Show("Произошла ошибка при импорте графика! " & vbNewLine & vbNewLine & _
                            "Дополнительные сведения об ошибке: " & vbNewLine & ex.Message, _
                            "Ошибка", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try

        Form.lblComment.Text = "Перенос информации в лист Нормы"
        Application.DoEvents()
        Try
            ' Called with no arguments, so isZaoch is False and only the four shared norms are
            ' copied.
            ImportNormy()
        Catch ex As Exception
            MessageBox.Show("Произошла ошибка при переносе информации в лист Нормы! " & vbNewLine & vbNewLine & _
                            "Дополнительные сведения об ошибке: " & vbNewLine & ex.Message, _
                            "Ошибка", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try

        Form.lblComment.Text = "Перенос информации в лист Свод"
        Application.DoEvents()
        Try
            ImportSvod()
        Catch ex As Exception
            MessageBox.Show("Произошла ошибка при переносе информации в лист Свод! " & vbNewLine & vbNewLine & _
                            "Дополнительные сведения об ошибке: " & vbNewLine & ex.Message, _
                            "Ошибка", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try


        Form.ProgressBar1.EditValue = 60
        Form.lblProc.Text = Format(0.6, "0%")
        Application.DoEvents()


        ' These labels are replaced back to back with no work in between. They only move the
        ' displayed status along.
        Form.lblComment.Text = "Чтение информации о дисциплинах и практиках"
        Application.DoEvents()
        Form.lblComment.Text = "Перестроение учебного плана..."
        Application.DoEvents()


        Form.ProgressBar1.EditValue = 80
        Form.lblProc.Text = Format(0.8, "0%")
        Application.DoEvents()

        Form.lblComment.Text = "Импорт распределения по кафедрам КП и КР"
        Application.DoEvents()

        Form.ProgressBar1.EditValue = 90
        Form.lblProc.Text = Format(0.9, "0%")
        Application.DoEvents()
        Form.lblComment.Text = "Импорт компетенций"
        Application.DoEvents()

        Try
            ' A failure here shows a fixed warning without the exception text. Competence rows
            ' added before the failure stay in the target.
            ImportCmpt() 'Компетенции обрабатываются по коду компетенции
        Catch ex As Exception
            MsgBox("Не удалось выполнить импорт компетенций.", vbExclamation, "Внимание!")
        End Try

        Form.lblComment.Text = "Расчет сводных данных..."
        ' The range is reset to 0–100 before 95% is shown, so the final value set below is 100.
        Form.ProgressBar1.Properties.Minimum = 0
        Form.ProgressBar1.Properties.Maximum = 100
        Form.ProgressBar1.EditValue = 95
        Form.lblProc.Text = Format(0.95, "0%")
        Application.DoEvents()

        ' The summary recalculation runs on whatever the earlier steps managed to import,
        ' including any that failed partway.
        RUPNew.ModulPlan.ImportInfoFromPlanInTables(True)

        Form.lblComment.Text = "План построен..."
        Form.ProgressBar1.EditValue = Form.ProgressBar1.Properties.Maximum
        Form.lblProc.Text = Format(1, "0%")
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Constraints are switched off so the tables can be cleared and the blocks imported in any
    ''' order while their КодПлана still points to the source plan. Setting EnforceConstraints back
    ''' to True revalidates every table, and a ConstraintException is raised if any row still breaks
    ''' a relation.
    ''' </summary>
    Private Sub ImportBlocks()
        RUPNew.PlanDS.EnforceConstraints = False
        RUPNew.PlanDS.ПланыЦиклы.Clear()
        RUPNew.PlanDS.ПланыСтроки.Clear()
        RUPNew.PlanDS.ПланыНовыеЧасы.Clear()
        RUPNew.PlanDS.ПланыРазбиения.Clear()

        For Each Row As ПланыЦиклыRow In RUP.PlanDS.ПланыЦиклы
            RUPNew.PlanDS.ПланыЦиклы.ImportRow(Row)
            ' The imported row keeps its source Код, so it can be found by that key and moved to
            ' the target plan.
            RUPNew.PlanDS.ПланыЦиклы.FindByКод(Row.Код).КодПлана = RUPNew.MyPlanRow.Код
        Next
        RUPNew.PlanDS.EnforceConstraints = True
    End Sub

    ''' <summary>
    ''' Reference rows are added only when their Код is missing, which avoids duplicate keys. The VZ
    ''' collection is then filled from the source plan's collection, not from the dataset.
    ''' </summary>
    Private Sub ImportVZ()
        RUPNew.PlanDS.ВыбранныеВидыРабот.Clear()
        For Each Row As СправочникВидыРаботRow In RUP.PlanDS.СправочникВидыРабот
            If RUPNew.PlanDS.СправочникВидыРабот.FindByКод(Row.Код) Is Nothing _
                Then RUPNew.PlanDS.СправочникВидыРабот.ImportRow(Row)
        Next
        RUPNew.Plan.FillCollVZ(RUP.Plan.CollVZ)
    End Sub

    ''' <summary>
    ''' Copies every source plan row of one ТипОбъекта that has a non-empty Дисциплина, in Порядок
    ''' order, together with its hour rows and split rows. Each copied plan row keeps its source
    ''' Код, so parent links and КодОбъекта references stay valid. How the hour rows are reshaped
    ''' depends on RUPNew.CountS and RUPNew.CountI.
    ''' </summary>
    Private Sub ImportObjectRowInDB(ByVal vTypeObject As Integer)
        For Each RowPlanRows As ПланыСтрокиRow In RUP.PlanDS.ПланыСтроки.Select("ТипОбъекта=" & vTypeObject & " and Дисциплина<>''", "Порядок ASC")
            If RowPlanRows.УровеньВложения > 1 Then
                ' A nested row needs its parent in the target before it is added. The parent is
                ' looked up in the target table first, and ImportParentRowInDB walks up the tree
                ' to fill in any missing ancestors.
                If RUPNew.PlanDS.ПланыСтроки.FindByКод(RowPlanRows.КодРодителя) Is Nothing Then ImportParentRowInDB(RowPlanRows) 'родителей ищем в таблице, так как они могут быть добавлены при шаблонном импорте
            End If
            Dim NewRowPlanRows As ПланыСтрокиRow = RUPNew.PlanDS.ПланыСтроки.NewПланыСтрокиRow()
            ImportDataRow(RowPlanRows, NewRowPlanRows, New String() {"КодПлана"})
            NewRowPlanRows.КодПлана = RUPNew.MyPlanRow.Код
            ' The hour rows below point to the new plan row through this Код, which is set equal
            ' to the source key.
            NewRowPlanRows.Код = RowPlanRows.Код
            RUPNew.PlanDS.ПланыСтроки.AddПланыСтрокиRow(NewRowPlanRows)
            ' There are three paths. When CountS is 0 and CountI is 1, the semester-1 hour rows
            ' are copied as they are. When CountS is 0 and CountI is larger, source sessions are
            ' merged into semesters. When CountS is not 0, hours are copied per course and per
            ' session.
            If RUPNew.CountS = 0 Then 'Учебный план построен в академических часах
                If RUPNew.CountI = 1 Then 'Учебный план без сессий
                    ' Only hour type 1 rows with Курс > 0 and Семестр = 1 are copied. Their split
                    ' rows are repointed to the new hour row's Код.
                    For Each RowNewHours As ПланыНовыеЧасыRow In RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & RowPlanRows.Код & " and IsNull(Курс,0)>0 and IsNull(Семестр,0)=1  and КодТипаЧасов=" & 1)
                        Dim NewRowNewHours As ПланыНовыеЧасыRow = RUPNew.PlanDS.ПланыНовыеЧасы.NewПланыНовыеЧасыRow()
                        ImportDataRow(RowNewHours, NewRowNewHours, New String() {"КодОбъекта"})
                        NewRowNewHours.КодОбъекта = NewRowPlanRows.Код
                        RUPNew.PlanDS.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(NewRowNewHours)
                        For Each RowSplit As ПланыРазбиенияRow In RUP.PlanDS.ПланыРазбиения.Select("КодПланыНовыеЧасы=" & RowNewHours.Код)
                            Dim NewRowSplit As ПланыРазбиенияRow = RUPNew.PlanDS.ПланыРазбиения.NewПланыРазбиенияRow
                            ImportDataRow(RowSplit, NewRowSplit, New String() {"КодПланыНовыеЧасы"})
                            NewRowSplit.КодПланыНовыеЧасы = NewRowNewHours.Код
                            RUPNew.PlanDS.ПланыРазбиения.AddПланыРазбиенияRow(NewRowSplit)
                        Next
                    Next
                Else 'В объект много сессий
                    ' Integer division gives the number of source sessions per target semester.
                    ' For example, RUP.CountS = 4 and RUPNew.CountI = 2 gives 2; CountS = 3 and
                    ' CountI = 2 gives 1.
                    Dim NumSess As Integer = RUP.CountS \ RUPNew.CountI
                    For Kurs As Integer = 1 To RUPNew.CountC
                        For CurSem As Integer = 1 To RUPNew.CountI
                            Dim strSessSel As String = ""
                            ' With 4 sessions and 2 semesters, semester 1 takes sessions 1 or 2,
                            ' and semester 2 takes sessions 3 to 4 because 4 Mod 2 = 0. With 3
                            ' sessions, semester 1 takes sessions 1 or 2, and semester 2 takes
                            ' only session 3 through the last branch.
                            If CurSem = 1 And RUPNew.CountI <> RUP.CountS Then
                                strSessSel = " and (IsNull(Сессия,0)=1 or IsNull(Сессия,0)=" & (CurSem + 1) & ")"
                            ElseIf RUP.CountS Mod RUPNew.CountI = 0 Then
                                strSessSel = " and IsNull(Сессия,0)>=" & (CurSem - 1) * NumSess + 1 & " and IsNull(Сессия,0)<=" & CurSem * NumSess
                            Else
                                strSessSel = " and IsNull(Сессия,0)=" & (CurSem + 1)
                            End If
                            For Each RowNewHours As ПланыНовыеЧасыRow In RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & RowPlanRows.Код & " and КодТипаЧасов=" & 1 & " and IsNull(Курс,0)=" & Kurs & strSessSel)
                                ' Several source rows fall into one target semester. The first one
                                ' creates the row and the Sum at 276 already covers the rest, so
                                ' later rows are skipped here. Practices (ТипОбъекта 3) and type 6
                                ' rows are checked against the last semester, where 274 places them.
                                If RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & RowPlanRows.Код & " and КодВидаРаботы=" & RowNewHours.КодВидаРаботы & " and КодТипаЧасов=" & RowNewHours.КодТипаЧасов & " and IsNull(Курс,0)=" & Kurs & " and IsNull(Семестр,0)=" & If(RowPlanRows.ТипОбъекта = 3 Or RowPlanRows.ТипОбъекта = 6, RUPNew.CountI, CurSem)).Length <= 0 Then
                                    Dim NewRowNewHours As ПланыНовыеЧасыRow = RUPNew.PlanDS.ПланыНовыеЧасы.NewПланыНовыеЧасыRow()
                                    ImportDataRow(RowNewHours, NewRowNewHours, New String() {"КодОбъекта"})
                                    NewRowNewHours.КодОбъекта = NewRowPlanRows.Код
                                    ' Practices and type 6 rows always go into the last target
                                    ' semester. All other rows go into the current semester.
                                    NewRowNewHours.Семестр = If(RowPlanRows.ТипОбъекта = 3 Or RowPlanRows.ТипОбъекта = 6, RUPNew.CountI, CurSem)
                                    NewRowNewHours("Сессия") = DBNull.Value
                                    ' The amount is the sum over every source row that falls into
                                    ' this target cell. Compute returns DBNull when no row
                                    ' matches, which is why the result is passed through
                                    ' GetValueIsDBNull.
                                    NewRowNewHours.Количество = GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & RowPlanRows.Код & " and КодВидаРаботы=" & RowNewHours.КодВидаРаботы & " and КодТипаЧасов=" & RowNewHours.КодТипаЧасов & " and IsNull(Курс,0)=" & Kurs & strSessSel))
                                    RUPNew.PlanDS.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(NewRowNewHours)
                                    ' Split rows are attached only for work types 4 and 5. They
                                    ' are attached only when this source row's Сессия is the
                                    ' highest session with a positive amount for the course. In
                                    ' that case, the splits of every source row of that work type
                                    ' in the course with Семестр > 0 go to the new row.
                                    If (RowNewHours.КодВидаРаботы = 4 Or RowNewHours.КодВидаРаботы = 5) And _
                                            RowNewHours.Сессия = GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Max(Сессия)", "КодОбъекта=" & RowPlanRows.Код & " and КодВидаРаботы=" & RowNewHours.КодВидаРаботы & " and КодТипаЧасов=" & RowNewHours.КодТипаЧасов & " and IsNull(Курс,0)=" & Kurs & " and IsNull(Количество,0)>0")) Then
                                        For Each RowMainNewHours As ПланыНовыеЧасыRow In RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & RowPlanRows.Код & " and IsNull(Курс,0)=" & Kurs & " and IsNull(Семестр,0)>0 and КодВидаРаботы=" & RowNewHours.КодВидаРаботы & " and КодТипаЧасов=" & 1)
                                            For Each RowSplit As ПланыРазбиенияRow In RUP.PlanDS.ПланыРазбиения.Select("КодПланыНовыеЧасы=" & RowMainNewHours.Код)
                                                Dim NewRowSplit As ПланыРазбиенияRow = RUPNew.PlanDS.ПланыРазбиения.NewПланыРазбиенияRow
                                                ImportDataRow(RowSplit, NewRowSplit, New String() {"КодПланыНовыеЧасы"})
                                                NewRowSplit.КодПланыНовыеЧасы = NewRowNewHours.Код
                                                RUPNew.PlanDS.ПланыРазбиения.AddПланыРазбиенияRow(NewRowSplit)
                                            Next
                                        Next
                                    End If
                                End If
                            Next
                        Next
                    Next
                    ' The ЗЕТ rows are added after all courses are processed. Practices and type 6
                    ' rows copy their ЗЕТ and week rows, and other rows get ЗЕТ computed from
                    ' hours unless СчитатьБезЗЕТ is set.
                    If RowPlanRows.ТипОбъекта = 3 Or RowPlanRows.ТипОбъекта = 6 Then 'Учебные и производственные практики
                        ImportZETandWeekRows(RowPlanRows.Код)
                    ElseIf Not RowPlanRows.СчитатьБезЗЕТ Then
                        CalculateZETinIm(RowPlanRows.Код)
                    End If
                End If

            Else 'Учебный план построен в ЗЕ или неделях
                'Теперь переносим распределение ЗЕТ по курсам
                For Kurs As Integer = 1 To RUPNew.CountC
                    ' This selects work types 50, 51 and everything below 50, hour type 1, with
                    ' Семестр > 0. Each course gets one target row per work type and hour type in
                    ' Семестр 1, holding the sums over all source semesters.
                    For Each RowNewHoursZET As ПланыНовыеЧасыRow In RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & RowPlanRows.Код & " and (КодВидаРаботы=" & 50 & " or КодВидаРаботы=" & 51 & " or КодВидаРаботы<50) and IsNull(Курс,0)=" & Kurs & " and IsNull(Семестр,0)>0 and КодТипаЧасов=" & 1)
                        ' The first source row that matches creates the target row with the full
                        ' sums. Later rows with the same key are skipped, so the sums are not
                        ' counted twice.
                        If RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & RowPlanRows.Код & " and КодВидаРаботы=" & RowNewHoursZET.КодВидаРаботы & " and КодТипаЧасов=" & RowNewHoursZET.КодТипаЧасов & " and IsNull(Курс,0)=" & Kurs & " and IsNull(Семестр,0)>0").Length <= 0 Then
                            Dim NewRowNewHours As ПланыНовыеЧасыRow = RUPNew.PlanDS.ПланыНовыеЧасы.NewПланыНовыеЧасыRow()
                            ImportDataRow(RowNewHoursZET, NewRowNewHours, New String() {"Код"})
                            NewRowNewHours.Семестр = 1
                            NewRowNewHours("Сессия") = DBNull.Value
                            NewRowNewHours.Количество = GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & RowPlanRows.Код & " and КодВидаРаботы=" & RowNewHoursZET.КодВидаРаботы & " and КодТипаЧасов=" & RowNewHoursZET.КодТипаЧасов & " and IsNull(Курс,0)=" & Kurs & " and IsNull(Семестр,0)>0"))
                            NewRowNewHours.Недель = GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Недель)", "КодОбъекта=" & RowPlanRows.Код & " and КодВидаРаботы=" & RowNewHoursZET.КодВидаРаботы & " and КодТипаЧасов=" & RowNewHoursZET.КодТипаЧасов & " and IsNull(Курс,0)=" & Kurs & " and IsNull(Семестр,0)>0"))
                            NewRowNewHours.Дней = GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Дней)", "КодОбъекта=" & RowPlanRows.Код & " and КодВидаРаботы=" & RowNewHoursZET.КодВидаРаботы & " and КодТипаЧасов=" & RowNewHoursZET.КодТипаЧасов & " and IsNull(Курс,0)=" & Kurs & " and IsNull(Семестр,0)>0"))
                            ' Days above 5 are folded into whole weeks of 6 days. For example,
                            ' Недель 2 and Дней 14 become Недель 4 and Дней 2.
                            If GetValueIsDBNull(NewRowNewHours("Дней")) > 5 Then
                                NewRowNewHours.Недель = GetValueIsDBNull(NewRowNewHours("Недель")) + (NewRowNewHours.Дней \ 6)
                                NewRowNewHours.Дней = NewRowNewHours.Дней Mod 6
                            End If
                            RUPNew.PlanDS.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(NewRowNewHours)
                        End If
                    Next
                    For Sess As Integer = 1 To RUPNew.CountS
                        Dim strSess As String = ""
                        ' When RUPNew.CountS is at most RUP.CountI, each session takes the source
                        ' semester with the same number, and the last session also takes all later
                        ' semesters. Otherwise the numbers are shifted so the last semester meets
                        ' the last session: with 3 sessions and 2 semesters, session 1 takes
                        ' Семестр 0, session 2 takes 1 and session 3 takes 2.
                        If RUPNew.CountS <= RUP.CountI Then
                            strSess = If(Sess < RUPNew.CountS, "and IsNull(Семестр,0)=" & Sess, "and IsNull(Семестр,0)>=" & Sess)
                        Else
                            strSess = "and IsNull(Семестр,0)=" & Sess - (RUPNew.CountS - RUP.CountI)
                        End If
                        ' Work types 50 and 51 are left out here because the course-level loop
                        ' above already placed them. Every hour type is taken.
                        For Each RowNewHoursZET As ПланыНовыеЧасыRow In RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & RowPlanRows.Код & " and КодВидаРаботы<>" & 50 & " and КодВидаРаботы<>" & 51 & " and IsNull(Курс,0)=" & Kurs & strSess)
                            If RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & RowPlanRows.Код & " and КодВидаРаботы=" & RowNewHoursZET.КодВидаРаботы & " and КодТипаЧасов=" & RowNewHoursZET.КодТипаЧасов & " and IsNull(Курс,0)=" & Kurs & " and IsNull(Сессия,0)=" & Sess).Length <= 0 Then
                                Dim NewRowNewHours As ПланыНовыеЧасыRow = RUPNew.PlanDS.ПланыНовыеЧасы.NewПланыНовыеЧасыRow()
                                ' The other source rows with the same key in this session filter
                                ' are collected first, so their split rows can also be moved onto
                                ' the single merged row below.
                                Dim RowNewHoursInZET() As ПланыНовыеЧасыRow = RUP.PlanDS.ПланыНовыеЧасы.Select("Код<>" & RowNewHoursZET.Код & " and КодОбъекта=" & RowPlanRows.Код & " and КодВидаРаботы=" & RowNewHoursZET.КодВидаРаботы & " and КодТипаЧасов=" & RowNewHoursZET.КодТипаЧасов & " and IsNull(Курс,0)=" & Kurs & strSess)
                                ImportDataRow(RowNewHoursZET, NewRowNewHours, New String() {"Код"})
                                ' Session rows carry Семестр 0 and the target session number.
                                ' Their amount is the sum of all matching source rows.
                                NewRowNewHours("Семестр") = 0
                                NewRowNewHours.Сессия = Sess
                                NewRowNewHours.Количество = GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & RowPlanRows.Код & " and КодВидаРаботы=" & RowNewHoursZET.КодВидаРаботы & " and КодТипаЧасов=" & RowNewHoursZET.КодТипаЧасов & " and IsNull(Курс,0)=" & Kurs & strSess))
                                RUPNew.PlanDS.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(NewRowNewHours)
                                For Each RowSplit As ПланыРазбиенияRow In RUP.PlanDS.ПланыРазбиения.Select("КодПланыНовыеЧасы=" & RowNewHoursZET.Код)
                                    Dim NewRowSplit As ПланыРазбиенияRow = RUPNew.PlanDS.ПланыРазбиения.NewПланыРазбиенияRow
                                    ImportDataRow(RowSplit, NewRowSplit, New String() {"Код"})
                                    NewRowSplit.КодПланыНовыеЧасы = NewRowNewHours.Код
                                    RUPNew.PlanDS.ПланыРазбиения.AddПланыРазбиенияRow(NewRowSplit)
                                Next
                                For Each RowNewHoursSrc As ПланыНовыеЧасыRow In RowNewHoursInZET
                                    For Each RowSplit As ПланыРазбиенияRow In RUP.PlanDS.ПланыРазбиения.Select("КодПланыНовыеЧасы=" & RowNewHoursSrc.Код)
                                        Dim NewRowSplit As ПланыРазбиенияRow = RUPNew.PlanDS.ПланыРазбиения.NewПланыРазбиенияRow
                                        ImportDataRow(RowSplit, NewRowSplit, New String() {"Код"})
                                        NewRowSplit.КодПланыНовыеЧасы = NewRowNewHours.Код
                                        RUPNew.PlanDS.ПланыРазбиения.AddПланыРазбиенияRow(NewRowSplit)
                                    Next
                                Next
                            End If
                        Next
                    Next
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' For each course and semester, the first positive hour type 1 row of work type 1000 in the
    ''' target is converted into a work type 50 row. Several such rows in one cell still produce
    ''' only one ЗЕТ row.
    ''' </summary>
    Private Sub CalculateZETinIm(ByVal vIDObject As Integer)
        For Kurs As Integer = 1 To RUPNew.CountC
            For CurSem As Integer = 1 To RUPNew.CountI
                Dim RowHours() As ПланыНовыеЧасыRow = RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & vIDObject & " and КодВидаРаботы=" & 1000 & " and IsNull(Курс,0)=" & Kurs & " and IsNull(Семестр,0)=" & CurSem & " and КодТипаЧасов=" & 1 & " and IsNull(Количество,0)>0")
                If RowHours.Length > 0 Then
                    ' The ЗЕТ value is the hours divided by HInZet, rounded to two decimals
                    ' through CInt on the value times 100. For example, 100 hours with HInZet 36
                    ' gives 277.78, which rounds to 278 and then to 2.78.
                    Dim ZET As Single = CInt(RowHours(0).Количество / RUPNew.Norms.HInZet * 100) / 100
                    Dim NewRowHours As ПланыНовыеЧасыRow = RUPNew.PlanDS.ПланыНовыеЧасы.NewПланыНовыеЧасыRow()
                    NewRowHours.КодОбъекта = RowHours(0).КодОбъекта
                    NewRowHours.КодВидаРаботы = 50 'ЗЕТ
                    NewRowHours.КодТипаЧасов = 1
                    NewRowHours.Курс = Kurs
                    NewRowHours.Семестр = CurSem
                    NewRowHours.Количество = ZET
                    RUPNew.PlanDS.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(NewRowHours)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Copies the work type 50 and 51 rows (hour type 1, with positive Курс and Семестр) into the
    ''' last target semester, along with their split rows. The splits are repointed to the new hour
    ''' row.
    ''' </summary>
    Private Sub ImportZETandWeekRows(ByVal vIDObject As Integer)
        For Each RowHours As ПланыНовыеЧасыRow In RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & vIDObject & " and IsNull(Курс,0)>0 and IsNull(Семестр,0)>0 and (КодВидаРаботы=" & 50 & " or КодВидаРаботы=" & 51 & ") and КодТипаЧасов=" & 1)
            Dim NewRowHours As ПланыНовыеЧасыRow = RUPNew.PlanDS.ПланыНовыеЧасы.NewПланыНовыеЧасыRow()
            Dim IDRowHours As Integer = NewRowHours.Код
            ImportDataRow(RowHours, NewRowHours, New String() {"КодОбъекта"})
            NewRowHours.КодОбъекта = vIDObject
            NewRowHours.Семестр = RUPNew.CountI
            RUPNew.PlanDS.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(NewRowHours)
            For Each RowSplit As ПланыРазбиенияRow In RUP.PlanDS.ПланыРазбиения.Select("КодПланыНовыеЧасы=" & RowHours.Код)
                Dim NewRowSplit As ПланыРазбиенияRow = RUPNew.PlanDS.ПланыРазбиения.NewПланыРазбиенияRow
                ImportDataRow(RowSplit, NewRowSplit, New String() {"КодПланыНовыеЧасы"})
                NewRowSplit.КодПланыНовыеЧасы = NewRowHours.Код
                RUPNew.PlanDS.ПланыРазбиения.AddПланыРазбиенияRow(NewRowSplit)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Recurses up the КодРодителя chain before adding this row, so ancestors always reach the
    ''' target before their children. The parent is copied without checking Дисциплина or
    ''' ТипОбъекта. If the source table has no row for the parent key, Row is Nothing and the next
    ''' line throws.
    ''' </summary>
    Private Sub ImportParentRowInDB(ByVal vRow As ПланыСтрокиRow)
        Dim Row As ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.FindByКод(vRow.КодРодителя)
        If Row.УровеньВложения > 1 Then
            If RUPNew.PlanDS.ПланыСтроки.FindByКод(Row.КодРодителя) Is Nothing Then ImportParentRowInDB(Row) 'родителей ищем в таблице, так как они могут быть добавлены при шаблонном импорте
        End If
        Dim NewRow As ПланыСтрокиRow = RUPNew.PlanDS.ПланыСтроки.NewПланыСтрокиRow()
        ImportDataRow(Row, NewRow, New String() {"КодПлана"})
        NewRow.КодПлана = RUPNew.MyPlanRow.Код
        NewRow.Код = Row.Код
        RUPNew.PlanDS.ПланыСтроки.AddПланыСтрокиRow(NewRow)
    End Sub

    Private Sub ImportTitle()
        ' The caller's EnforceConstraints setting is saved and put back after the branch rows are
        ' imported, so it stays unchanged when this method returns normally.
        Dim boolEC As Boolean = RUPNew.PlanDS.EnforceConstraints : RUPNew.PlanDS.EnforceConstraints = False
        ' Branch rows are taken sorted by КодРодителя, and deleted rows are skipped because their
        ' values cannot be read. A missing branch is imported, while an existing one is updated in
        ' place with its key left unchanged.
        For Each RowF As dsSOLBEFEN.ФилиалыRow In RUP.PlanDS.Филиалы.Select("", "КодРодителя")
            If RowF.RowState <> DataRowState.Deleted Then
                If RUPNew.PlanDS.Филиалы.FindByКод_филиала(RowF.Код_филиала) Is Nothing Then
                    RUPNew.PlanDS.Филиалы.ImportRow(RowF)
                Else
                    ImportDataRow(RowF, RUPNew.PlanDS.Филиалы.FindByКод_филиала(RowF.Код_филиала), New String() {"Код_филиала"})
                End If
            End If
        Next
        RUPNew.PlanDS.EnforceConstraints = boolEC
        For Each RowF As dsSOLBEFEN.ФакультетыRow In RUP.PlanDS.Факультеты
            If RUPNew.PlanDS.Факультеты.FindByКод(RowF.Код) Is Nothing Then RUPNew.PlanDS.Факультеты.ImportRow(RowF)
        Next
        For Each RowF As dsSOLBEFEN.КафедрыRow In RUP.PlanDS.Кафедры
            If RUPNew.PlanDS.Кафедры.FindByКод(RowF.Код) Is Nothing Then RUPNew.PlanDS.Кафедры.ImportRow(RowF)
        Next
        ' This imports the plan's own ООП row and every ООП row whose parent is that row, each
        ' only when missing. Any exception is swallowed, so the step may be left partly done and
        ' the title import continues.
        Try
            If RUPNew.PlanDS.ООП.FindByКод(RUP.MyPlanRow.КодООП) Is Nothing Then _
                RUPNew.PlanDS.ООП.ImportRow(RUP.PlanDS.ООП.FindByКод(RUP.MyPlanRow.КодООП))
            For Each RowF As dsSOLBEFEN.ООПRow In RUP.PlanDS.ООП.Select("КодРодительскогоООП=" & GetValueIsDBNull(RUP.MyPlanRow.КодООП))
                If RUPNew.PlanDS.ООП.FindByКод(RowF.Код) Is Nothing Then RUPNew.PlanDS.ООП.ImportRow(RowF)
            Next
        Catch Ex As Exception
        End Try
        Dim NewRow As DataRow = Nothing
        Try
            ' The profile rows are moved to the target plan in their own silent Try, so a failure
            ' here leaves the profiles partly copied without any message.
            For Each RowPl As dsSOLBEFEN.ПланыПрофилиRow In RUP.PlanDS.ПланыПрофили
                NewRow = ImportRow(RowPl, RUPNew.PlanDS.ПланыПрофили, New String() {"КодПлана"})
                If NewRow IsNot Nothing Then NewRow("КодПлана") = RUPNew.MyPlanRow.Код
            Next
        Catch ex As Exception
        End Try


        Dim RowPlan As dsSOLBEFEN.ПланыRow = RUPNew.MyPlanRow
        ' Keys and shape fields (Код, КодГрафика, КодФормыОбучения, ЧислоКурсов, СеместровНаКурсе,
        ' ЧислоСессий) are kept from the target, so RUPNew keeps its own course and semester
        ' layout. The study length fields are then taken from the source plan row.
        ImportDataRow(RUP.MyPlanRow, RUPNew.MyPlanRow, New String() {"Код", "КодГрафика", "КодФормыОбучения", "ЧислоКурсов", "СеместровНаКурсе", "ЧислоСессий"})
        RowPlan.СрокОбучения = RUP.MyPlanRow.СрокОбучения
        RowPlan.СрокОбученияМесяцев = RUP.MyPlanRow.СрокОбученияМесяцев
        RowPlan = Nothing
        ' The settings are read back from the plan row after it has been updated, so they match
        ' the copied flags.
        RUPNew.Settings.Sokr = GetValueIsDBNull(RUPNew.MyPlanRow("Сокращённое"))
        RUPNew.Settings.Indiv = GetValueIsDBNull(RUPNew.MyPlanRow("Индивидуальный"))

        ' Officials are added only when their Код is missing. Their links to the plan are imported
        ' separately and moved to the target plan.
        For Each RowDL As dsSOLBEFEN.ДолжностныеЛицаRow In RUP.PlanDS.ДолжностныеЛица
            If RUPNew.PlanDS.ДолжностныеЛица.FindByКод(RowDL.Код) Is Nothing Then RUPNew.PlanDS.ДолжностныеЛица.ImportRow(RowDL)
        Next
        For Each Row As DataRow In RUP.PlanDS.ДолжЛица_Планы.Select
            NewRow = ImportRow(Row, RUPNew.PlanDS.ДолжЛица_Планы, New String() {"КодПлана"})
            If NewRow IsNot Nothing Then NewRow("КодПлана") = RUPNew.MyPlanRow.Код
        Next

        For Each RowVD As dsSOLBEFEN.ВидыДеятельностиRow In RUP.PlanDS.ВидыДеятельности
            ' Deleted activity rows are skipped, and existing ones are left untouched. The
            ' plan–activity links below are moved to the target plan.
            If RowVD.RowState <> DataRowState.Deleted Then If RUPNew.PlanDS.ВидыДеятельности.FindByКод(RowVD.Код) Is Nothing Then RUPNew.PlanDS.ВидыДеятельности.ImportRow(RowVD)
        Next
        For Each RowVD As dsSOLBEFEN.ПланыВидыДеятельностиRow In RUP.PlanDS.ПланыВидыДеятельности
            NewRow = ImportRow(RowVD, RUPNew.PlanDS.ПланыВидыДеятельности, New String() {"КодПлана"})
            If NewRow IsNot Nothing Then NewRow("КодПлана") = RUPNew.MyPlanRow.Код
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the target schedule from the source schedule. Contingent rows and semester-1
    ''' schedule header rows are copied per course. The week cells are then copied in one of two
    ''' ways, depending on whether RUP.CountS is positive. Read_GYP_DS runs last so GYP reloads from
    ''' the filled tables.
    ''' </summary>
    Private Sub ImportGraphik()
        Dim NumberFirstWeek As Integer = 1
        Dim NumberFirstWeekSrc As Integer = 0
        RUPNew.PlanDS.ПланыГрафикиЯчейки.Clear()
        RUPNew.PlanDS.ПланыКонтингент.Clear()
        RUPNew.PlanDS.ПланыГрафикиСеместры.Clear()
        ' GYP takes the course count from the source and the semester count from the target. The
        ' loops below use .CountC, which is the source course count.
        With RUPNew.GYP
            .CountC = RUP.GYP.CountC
            .CountI = RUPNew.CountI
            .SymType = RUP.GYP.SymType
            For KursSrc As Integer = 1 To .CountC
                For Each DelRow As dsSOLBEFEN.ПланыКонтингентRow In RUP.PlanDS.ПланыКонтингент.Select("Курс=" & KursSrc)
                    Dim NewDelRows As dsSOLBEFEN.ПланыКонтингентRow = RUPNew.PlanDS.ПланыКонтингент.NewПланыКонтингентRow()
                    ImportDataRow(DelRow, NewDelRows)
                    NewDelRows.КодПлана = RUPNew.MyPlanRow.Код
                    RUPNew.PlanDS.ПланыКонтингент.AddПланыКонтингентRow(NewDelRows)
                Next
                For Each NoGrCourse As dsSOLBEFEN.ПланыГрафикиСеместрыRow In RUP.PlanDS.ПланыГрафикиСеместры.Select("КодГрафика = " & GetValueIsDBNull(RUP.MyPlanRow("КодГрафика")) & " and " & "Курс=" & KursSrc & "and Семестр=1")
                    Dim NewNoGrCourse As dsSOLBEFEN.ПланыГрафикиСеместрыRow = RUPNew.PlanDS.ПланыГрафикиСеместры.NewПланыГрафикиСеместрыRow()
                    ImportDataRow(NoGrCourse, NewNoGrCourse)
                    NewNoGrCourse.КодГрафика = RUPNew.MyPlanRow.КодГрафика
                    ' When the source schedule is not in the new format, the long first and last
                    ' week flags are cleared.
                    If Not RUP.IsNewGYP Then
                        NewNoGrCourse.ДлиннаяПерваяНеделя = False
                        NewNoGrCourse.ДлиннаяПоследняяНеделя = False
                    End If
                    RUPNew.PlanDS.ПланыГрафикиСеместры.AddПланыГрафикиСеместрыRow(NewNoGrCourse)
                Next
            Next


            ' In this path the weeks of each course are split evenly across the target semesters,
            ' and the last semester takes the remainder.
            If RUP.CountS > 0 Then
                For KursSrc As Integer = 1 To .CountC
                    Dim NumSessSrc As Integer
                    Dim NumberWeek_SessSrc As Integer = 0
                    Dim NumberFirstWeek_SessSrc As Integer
                    Dim VoidWeekInSem As Integer = 0
                    NumSessSrc = 1
                    ' Weeks per target semester is the highest week number in the course divided
                    ' by RUPNew.CountI, using integer division. For example, 40 weeks and 2
                    ' semesters give 20. CInt throws when the course has no cells, because Max
                    ' then returns DBNull.
                    VoidWeekInSem = CInt(RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерНедели)", "Курс=" & KursSrc)) \ RUPNew.CountI
                    NumberWeek_SessSrc = 0
                    NumberFirstWeek_SessSrc = 0
                    ' Week 1 may begin at a part other than 1, so the smallest part number of week
                    ' 1 is used to pick its leading cell.
                    NumberFirstWeek = GetValueIsDBNull(RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерЧастиНедели)", "Курс=" & KursSrc & " and НомерНедели=1"))
                    ' One leading cell per week is taken: the lowest part of week 1 and part 1 of
                    ' every other week. They are sorted by week and part, so the counters below
                    ' run in order.
                    For Each RowTY As dsSOLBEFEN.ПланыГрафикиЯчейкиRow In RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & KursSrc & " and " & "(НомерНедели=1 and НомерЧастиНедели=" & NumberFirstWeek & " or НомерЧастиНедели=1)", "НомерНедели ASC, НомерЧастиНедели ASC")
                        Dim NewRowTY As dsSOLBEFEN.ПланыГрафикиЯчейкиRow = RUPNew.PlanDS.ПланыГрафикиЯчейки.NewПланыГрафикиЯчейкиRow()
                        ImportDataRow(RowTY, NewRowTY)
                        NewRowTY.КодГрафика = RUPNew.MyPlanRow.КодГрафика
                        If NumSessSrc = 1 Then
                            NumberFirstWeek_SessSrc = RowTY.НомерПервойНедели
                            NumberFirstWeekSrc = RowTY.НомерПервойНедели
                        End If
                        ' The week counter resets to 1 and the semester advances once the
                        ' per-semester quota is reached. The last semester never resets. With a
                        ' quota of 20 and 41 weeks, source weeks 1–20 become semester 1 weeks
                        ' 1–20, and weeks 21–41 become semester 2 weeks 1–21.
                        If NumberWeek_SessSrc < VoidWeekInSem Or NumSessSrc = RUPNew.CountI Then
                            NumberWeek_SessSrc = NumberWeek_SessSrc + 1
                        Else
                            NumberWeek_SessSrc = 1 : NumberFirstWeek_SessSrc = NewRowTY.НомерНедели + NumberFirstWeekSrc - 1 : NumSessSrc = NumSessSrc + 1
                        End If
                        ' In a new-format source, the first cell of each target semester passes
                        ' its date to GYP as that semester's start.
                        If NumberWeek_SessSrc = 1 AndAlso RUP.IsNewGYP Then
                            RUPNew.GYP.UpdateFirstDateGYP(KursSrc, NumSessSrc, RowTY.DateElementGYP)
                        End If
                        NewRowTY.НомерНедели = NumberWeek_SessSrc
                        NewRowTY.НомерПервойНедели = NumberFirstWeek_SessSrc
                        NewRowTY.Семестр = NumSessSrc
                        RUPNew.PlanDS.ПланыГрафикиЯчейки.AddПланыГрафикиЯчейкиRow(NewRowTY)
                        ' The remaining parts of a split week are copied with the same week,
                        ' first-week and semester numbers as its leading cell. For week 1, only
                        ' parts after the leading one are taken.
                        If RowTY.КоличествоЧастейВНеделе > 1 Then
                            For Each RowTYDel As dsSOLBEFEN.ПланыГрафикиЯчейкиRow In RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & KursSrc & " and НомерНедели=" & RowTY.НомерНедели & " and НомерЧастиНедели>" & If(RowTY.НомерНедели = 1, NumberFirstWeek, 1))
                                Dim NewRowTYDel As dsSOLBEFEN.ПланыГрафикиЯчейкиRow = RUPNew.PlanDS.ПланыГрафикиЯчейки.NewПланыГрафикиЯчейкиRow()
                                ImportDataRow(RowTYDel, NewRowTYDel)
                                NewRowTYDel.КодГрафика = RUPNew.MyPlanRow.КодГрафика
                                NewRowTYDel.НомерНедели = NumberWeek_SessSrc
                                NewRowTYDel.НомерПервойНедели = NumberFirstWeek_SessSrc
                                NewRowTYDel.Семестр = NumSessSrc
                                RUPNew.PlanDS.ПланыГрафикиЯчейки.AddПланыГрафикиЯчейкиRow(NewRowTYDel)
                            Next
                        End If
                    Next
                Next
            Else 'Для ускорения алгоритма импорта пересчет семестров проводится по аналогии с импортируемым, но это свойство можно потерять 
                For KursSrc As Integer = 1 To .CountC
                    ' NumSess is not changed anywhere in this loop, so every cell copied in this
                    ' path gets Семестр 1.
                    Dim NumSess As Integer = 1
                    Dim NumWeek As Integer = 0
                    Dim fNumberWeek As Integer = 0
                    For SemSrc As Integer = 1 To RUP.GYP.CountI
                        For Each NoGrWeek As dsSOLBEFEN.ПланыГрафикиЯчейкиRow In RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & KursSrc & " and Семестр=" & SemSrc, "НомерНедели ASC, НомерЧастиНедели ASC")
                            Dim NewNoGrWeek As dsSOLBEFEN.ПланыГрафикиЯчейкиRow
                            'Этот блок нужен для обработки случая импорта с года на семестр
                            If KursSrc = RUPNew.CountC Then
                                ' For the last target course, this adds the first week number of
                                ' semester 1 to the highest week of each target semester. Once the
                                ' total passes 52, Exit For stops copying the rest of this source
                                ' semester's cells.
                                Dim i As Integer = GetValueIsDBNull(RUPNew.PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерПервойНедели)", "Курс=" & RUPNew.CountC & " and Семестр=1"))
                                For SemSrcDst As Integer = 1 To RUPNew.CountI
                                    i = i + GetValueIsDBNull(RUPNew.PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерНедели)", "Курс=" & RUPNew.CountC & " and Семестр=" & SemSrcDst))
                                Next
                                If i > 52 Then Exit For
                            End If
                            NewNoGrWeek = RUPNew.PlanDS.ПланыГрафикиЯчейки.NewПланыГрафикиЯчейкиRow()
                            ImportDataRow(NoGrWeek, NewNoGrWeek, New String() {"Код", "КодГрафика"})
                            NewNoGrWeek.КодГрафика = RUPNew.MyPlanRow.КодГрафика
                            ' When several source semesters fold into one target semester, the
                            ' cells of later semesters are shifted by NumWeek and given the first
                            ' week number recorded from semester 1. The result is one continuous
                            ' semester.
                            If RUP.CountI > 1 And RUPNew.CountI = 1 And SemSrc > 1 Then
                                NewNoGrWeek.НомерНедели += NumWeek 'Добавляем номер недели
                                NewNoGrWeek.НомерПервойНедели = fNumberWeek 'Добавляем номер первой недели
                            End If
                            NewNoGrWeek.Семестр = NumSess
                            RUPNew.PlanDS.ПланыГрафикиЯчейки.AddПланыГрафикиЯчейкиRow(NewNoGrWeek)
                            If RUP.CountI > 1 And RUPNew.CountI = 1 And SemSrc = 1 Then
                                fNumberWeek = NoGrWeek.НомерПервойНедели
                            End If
                        Next
                        If RUP.CountI > 1 Then
                            ' NumWeek grows by the number of part-1 weeks in this semester, plus 1
                            ' when its week 1 starts at a later part. It drops by 1 when the next
                            ' semester's week 1 starts at a later part. For example, 18 part-1
                            ' weeks followed by a split week give 17, so the next semester's week
                            ' 1 becomes week 18 and joins the last week.
                            NumWeek = NumWeek + RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & KursSrc & " and Семестр=" & SemSrc & " and НомерЧастиНедели=1").Length + If(GetValueIsDBNull(RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерЧастиНедели)", "Курс=" & KursSrc & " and Семестр=" & SemSrc & " and НомерНедели=1")) > 1, 1, 0)
                            If SemSrc < RUP.CountI Then NumWeek -= If(GetValueIsDBNull(RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерЧастиНедели)", "Курс=" & KursSrc & " and Семестр=" & SemSrc + 1 & " and НомерНедели=1")) > 1, 1, 0)
                        End If
                    Next
                Next
            End If
        End With

        RUPNew.Read_GYP_DS()
    End Sub

    ''' <summary>
    ''' IGA rows are imported through the same path as the other plan rows, using ТипОбъекта 6.
    ''' Read_IGA_DS then reloads RUPNew's IGA data from the tables.
    ''' </summary>
    Private Sub ImportIGA()
        ImportObjectRowInDB(6)
        RUPNew.Read_IGA_DS()
    End Sub

    ''' <summary>
    ''' Each plan competence row is copied with all its values, including its Код, and moved to the
    ''' target plan. Its competence row is added when the target lacks it and the source has it. The
    ''' discipline links whose КодКомпетенции equals the plan competence's Код are then imported
    ''' unchanged.
    ''' </summary>
    Private Sub ImportCmpt()
        For Each RowCT As dsSOLBEFEN.ПланыКомпетенцииRow In RUP.PlanDS.ПланыКомпетенции
            Dim RowCT_new As dsSOLBEFEN.ПланыКомпетенцииRow = RUPNew.PlanDS.ПланыКомпетенции.NewПланыКомпетенцииRow()
            RowCT_new.ItemArray = RowCT.ItemArray
            RowCT_new.КодПлана = RUPNew.MyPlanRow.Код
            If Not RowCT.IsКодКомпетенцииNull Then
                If RUPNew.PlanDS.Компетенции.FindByКод(RowCT_new.КодКомпетенции) Is Nothing Then
                    Dim RowCompetence_New As dsSOLBEFEN.КомпетенцииRow = RUPNew.PlanDS.Компетенции.NewКомпетенцииRow
                    Dim RowCompetence As dsSOLBEFEN.КомпетенцииRow = RUP.PlanDS.Компетенции.FindByКод(RowCT.КодКомпетенции)
                    If RowCompetence IsNot Nothing Then
                        RowCompetence_New.ItemArray = RowCompetence.ItemArray
                        RUPNew.PlanDS.Компетенции.AddКомпетенцииRow(RowCompetence_New)
                    End If
                End If
            End If

            RUPNew.PlanDS.ПланыКомпетенции.AddПланыКомпетенцииRow(RowCT_new)
            For Each RowCD As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow In RUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & RowCT.Код)
                RUPNew.PlanDS.ПланыКомпетенцииДисциплины.ImportRow(RowCD)
            Next
        Next
    End Sub

    ''' <summary>
    ''' The four shared norms are always copied. The three hour norms are set from the arguments
    ''' only when isZaoch is True, and otherwise keep their current values.
    ''' </summary>
    Private Sub ImportNormy(Optional ByVal isZaoch As Boolean = False, Optional ByVal hEx As Integer = 0, Optional ByVal hZach As Integer = 0, Optional ByVal hZachO As Integer = 0)
        RUPNew.Norms.HInZet = RUP.Norms.HInZet
        RUPNew.Norms.ZetInW = RUP.Norms.ZetInW
        RUPNew.Norms.HInWeek = RUP.Norms.HInWeek
        RUPNew.Norms.ZETExc = RUP.Norms.ZETExc
        If isZaoch Then
            RUPNew.Norms.NormHoursInEx = hEx
            RUPNew.Norms.NormHoursInZach = hZach
            RUPNew.Norms.NormHoursInZachO = hZachO
        End If
    End Sub

    ''' <summary>
    ''' Relies on ImportBlocks having kept the source Код on each ПланыЦиклы row. Each target row
    ''' gets the source row's ЗЕТ limits, and target rows with no source match are left unchanged.
    ''' </summary>
    Private Sub ImportSvod()
        For Each RowPC As ПланыЦиклыRow In RUPNew.PlanDS.ПланыЦиклы
            Dim RowSrc As ПланыЦиклыRow = RUP.PlanDS.ПланыЦиклы.FindByКод(RowPC.Код)
            If RowSrc IsNot Nothing Then
                RowPC.ЗЕТмин = RowSrc.ЗЕТмин
                RowPC.ЗЕТмакс = RowSrc.ЗЕТмакс
            End If
        Next
    End Sub

End Class
