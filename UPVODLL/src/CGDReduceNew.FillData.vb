' FillData rebuilds NewTable, the table behind the grid, and binds it to the grid. When
' fRUP.TypeReduce is 1, it merges the ModulPlan tables of all levels. Otherwise it walks every
' plan row of every level over each course j and semester k, matching j and k against Курс and
' Семестр. For each pair it emits a main row per ZET or control-form entry and cloned rows for
' control counts not covered by exam-type ПереаттестацияДетали rows. Entries found only in
' ПереаттестацияДетали become standalone rows. Unless isNotProv is set, the rows go through
' ProvPzType; the table is then wrapped in a DataView, columns are fitted, and FilterData runs
' last.
Imports SOLBEFEN
Imports SOLBEFEN.Global

Partial Public Class CGDReduceNew
    ''' <summary>
    ''' Passing True skips the ProvPzType check near the end; the table is still built and bound
    ''' either way.
    ''' </summary>
    Public Sub FillData(Optional isNotProv As Boolean = False)
        If fRUP.TypeReduce = 1 Then
            ' Copy takes the level-1 structure and rows, so the Merge calls below do not add rows
            ' into fRUP.ModulPlan(1) itself. With CountLevel 1 the merge loop does not run.
            NewTable = fRUP.ModulPlan(1).Copy
            For i As Integer = 2 To fRUP.CountLevel
                NewTable.Merge(fRUP.ModulPlan(i))
            Next
        Else
            ' This branch starts from a freshly created NewTable before any rows are added below,
            ' so rows from a previous call are not carried over.
            CreateDataTable()
            UpdateDosdacha()
            For i As Integer = 1 To fRUP.CountLevel
                ' Faculty and expert rows and rows with IsNotEmpty false never enter the output
                ' here. Sorting by PNumber keeps the output rows of a level in plan order.
                Dim rows() As DataRow = fRUP.ModulPlan(i).Select("TypeObject<>" & TypeObject.Fakultet & " and TypeObject<>" & TypeObject.Experts & " and IsNotEmpty=true", "PNumber ASC")
                Dim NewRedRow As DataRow
                For Each rw As DataRow In rows
                    ' j is compared against Курс in every query below, and k is later compared
                    ' against Семестр.
                    For j As Integer = 1 To fRUP.CountC
                        Dim IsSetControl As Boolean = False
                        ' IsSetControl becomes True only for a Disipline row with no Ochnaya
                        ' ПланыНовыеЧасы row and no ПереаттестацияДетали row whose work code lies
                        ' strictly between 0 and ViewWorks.zet in course j. In other words, the
                        ' discipline has no control forms in that course. Because And is used
                        ' rather than AndAlso, both Select calls always run.
                        If rw("TypeObject") = TypeObject.Disipline And fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rw("ID") & " and КодВидаРаботы<" & ViewWorks.zet & " and КодВидаРаботы>0 and Переаттестовано=false and IsNull(Курс,0)=" & j & " and IsNull(Семестр,0)>0 and IsNull(Количество,0)>0 and КодТипаЧасов=" & HoursForm.Ochnaya).Length = 0 And fRUP.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & rw("ID") & " and КодВидаРабот<" & ViewWorks.zet & " and КодВидаРабот>0 and IsNull(Курс,0)=" & j & " and IsNull(Семестр,0)>0").Length = 0 Then
                            IsSetControl = True
                        End If
                        ' The ZET code searched for is HoursType.ZetWithoutZet when isWithoutZET
                        ' is set, otherwise ViewWorks.zet. For non-discipline rows IsSetControl
                        ' stays False, so the last operand is True and the course is skipped only
                        ' when it has no ZET entries. A discipline is skipped only when it has
                        ' neither ZET entries nor control forms in course j.
                        If Not (fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rw("ID") & " and КодВидаРаботы=" & If(rw("isWithoutZET"), HoursType.ZetWithoutZet, ViewWorks.zet) & " and Переаттестовано=false and IsNull(Курс,0)=" & j & " and IsNull(Семестр,0)>0 and IsNull(Количество,0)>0 and КодТипаЧасов=" & HoursForm.Ochnaya).Length = 0 And fRUP.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & rw("ID") & " and КодВидаРабот=" & If(rw("isWithoutZET"), HoursType.ZetWithoutZet, ViewWorks.zet) & " and IsNull(Курс,0)=" & j & " and IsNull(Семестр,0)>0").Length = 0 And If(rw("TypeObject") = TypeObject.Disipline, IsSetControl, Not IsSetControl)) Then
                            For k As Integer = 1 To fRUP.CountI
                                Dim rowsS() As dsSOLBEFEN.ПланыНовыеЧасыRow = fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rw("ID") & " and КодВидаРаботы=" & If(rw("isWithoutZET"), HoursType.ZetWithoutZet, ViewWorks.zet) & " and Переаттестовано=false and IsNull(Курс,0)=" & j & " and IsNull(Семестр,0)=" & k & " and IsNull(Количество,0)>0 and КодТипаЧасов=" & HoursForm.Ochnaya, "Курс ASC, Семестр ASC")
                                Dim rowsSPer() As dsSOLBEFEN.ПереаттестацияДеталиRow = fRUP.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & rw("ID") & " and КодВидаРабот=" & If(rw("isWithoutZET"), HoursType.ZetWithoutZet, ViewWorks.zet) & " and IsNull(Курс,0)=" & j & " and IsNull(Семестр,0)=" & k, "Курс ASC, Семестр ASC, Сессия ASC")
                                ' Neither a plan ZET row nor a ПереаттестацияДетали ZET row exists
                                ' for this semester. A discipline may still get rows from its
                                ' control forms alone.
                                If rowsS.Length = 0 And rowsSPer.Length = 0 Then
                                    ' Continue For here moves on to the next semester k, so
                                    ' non-discipline rows without ZET entries produce nothing for
                                    ' that semester.
                                    If rw("TypeObject") <> TypeObject.Disipline Then Continue For
                                    Dim rowsSPz() As dsSOLBEFEN.ПланыНовыеЧасыRow = fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rw("ID") & " and КодВидаРаботы<" & ViewWorks.zet & " and КодВидаРаботы>0" & " and Переаттестовано=false and IsNull(Курс,0)=" & j & " and IsNull(Семестр,0)=" & k & " and IsNull(Количество,0)>0 and КодТипаЧасов=" & HoursForm.Ochnaya, "Курс ASC, Семестр ASC, КодВидаРаботы ASC")
                                    ' When fRUP.CountS is 0 these details are ordered by Семестр,
                                    ' otherwise by Сессия, before the work code.
                                    Dim rowsSPPer() As dsSOLBEFEN.ПереаттестацияДеталиRow = fRUP.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & rw("ID") & " and КодВидаРабот<" & ViewWorks.zet & " and КодВидаРабот>0 and IsNull(Курс,0)=" & j & " and IsNull(Семестр,0)=" & k, If(fRUP.CountS = 0, "Курс ASC, Семестр ASC, КодВидаРабот ASC", "Курс ASC, Сессия ASC, КодВидаРабот ASC"))
                                    If rowsSPz.Length = 0 And rowsSPPer.Length = 0 Then Continue For
                                    ' With plan control forms present, one main row is built from
                                    ' the first of them. ZETExp and HoursItogo are cleared because
                                    ' this semester has no ZET quantity.
                                    If rowsSPz.Length > 0 Then
                                        Dim numberRow As Integer = 0
                                        NewRedRow = NewTable.NewRow
                                        InitNewRedRow(NewRedRow, rw, j, k, j, k)
                                        NewTable.Rows.Add(NewRedRow)
                                        NewRedRow("ZETExp") = DBNull.Value
                                        NewRedRow("HoursItogo") = DBNull.Value
                                        ' rowsSPz is sorted by КодВидаРаботы ascending, so the
                                        ' main row takes the lowest control code.
                                        NewRedRow("ControlType") = rowsSPz(0).КодВидаРаботы
                                        For Each rwp As dsSOLBEFEN.ПереаттестацияДеталиRow In rowsSPPer
                                            FillNewRedRow(NewRedRow, rwp, numberRow)
                                        Next
                                        ' The Код<> condition excludes the row already used as the
                                        ' main row, so its control form is not duplicated. The
                                        ' remaining forms are handled from the highest code down.
                                        Dim rowsCont() As dsSOLBEFEN.ПланыНовыеЧасыRow = fRUP.PlanDS.ПланыНовыеЧасы.Select("Код<>" & rowsSPz(0).Код & " and КодОбъекта=" & rw("ID") & " and КодВидаРаботы<" & ViewWorks.zet & " and КодВидаРаботы>0 and Переаттестовано=false and IsNull(Курс,0)=" & j & " and IsNull(Семестр,0)=" & k & " and IsNull(Количество,0)>0 and КодТипаЧасов=" & HoursForm.Ochnaya, "КодВидаРаботы DESC")
                                        ' Unless recognition details numbered it, the main row gets
                                        ' number 1, and copies for further control forms follow on.
                                        If numberRow = 0 Then
                                            NewRedRow("Number") = 1
                                            numberRow = 1
                                        End If
                                        For Each rwps As dsSOLBEFEN.ПланыНовыеЧасыRow In rowsCont
                                            ' cntrs counts exam-type ПереаттестацияДетали rows
                                            ' with the same work code, course and semester. These
                                            ' already account for that many of the planned
                                            ' controls.
                                            Dim cntrs As Integer = fRUP.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & rw("ID") & " and КодВидаРабот=" & rwps.КодВидаРаботы & " and IsNull(Курс,0)=" & rwps.Курс & " and IsNull(Семестр,0)=" & rwps.Семестр & " and IsNull(ТипЗачета,0)=" & PzType.Exam).Length
                                            ' Copies are added only for the uncovered part. For
                                            ' example, Количество 3 with cntrs 1 runs n from 1 to
                                            ' 2 and adds two rows. If cntrs exceeds Количество,
                                            ' the upper bound is below 1 and the loop adds
                                            ' nothing.
                                            If GetValueIsDBNull(rwps("Количество")) <> cntrs Then
                                                ' rowsFS lists every positive session of this work
                                                ' code in the whole course, in session order. It is
                                                ' used to hand sessions out to the copies one by
                                                ' one.
                                                Dim rowsFS() As dsSOLBEFEN.ПланыНовыеЧасыRow = fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rw("ID") & " and КодВидаРаботы=" & rwps.КодВидаРаботы & " and Переаттестовано=false and IsNull(Курс,0)=" & rwps.Курс & " and IsNull(Сессия,0)>0 and IsNull(Количество,0)>0 and КодТипаЧасов=" & HoursForm.Ochnaya, "Сессия ASC")
                                                Dim iTemp As Integer = 0
                                                Dim kTemp As Integer = 0
                                                For n As Integer = 1 To GetValueIsDBNull(rwps("Количество")) - cntrs
                                                    Dim NewRedRownew As DataRow = NewTable.NewRow
                                                    ' Copying ItemArray would overwrite the fresh row's
                                                    ' ID with the main row's ID. Saving the new ID first
                                                    ' and restoring it afterwards keeps each row's ID
                                                    ' distinct.
                                                    Dim newRedRowID As Integer = NewRedRownew("ID")
                                                    NewRedRownew.ItemArray = NewRedRow.ItemArray
                                                    NewRedRownew("ID") = newRedRowID
                                                    numberRow += 1
                                                    NewRedRownew("ControlType") = rwps.КодВидаРаботы
                                                    ' iTemp points at the current session row, and kTemp
                                                    ' counts copies assigned to it. For example,
                                                    ' sessions 1 (Количество 1) and 2 (Количество 2)
                                                    ' give the copies sessions 1, 2, 2. Once rowsFS runs
                                                    ' out, copies keep the Session values cloned from
                                                    ' the main row.
                                                    If iTemp < rowsFS.Length Then
                                                        NewRedRownew("Session") = rowsFS(iTemp).Сессия
                                                        NewRedRownew("SessionName") = fRUP.NameSession(rwps.Курс, rowsFS(iTemp).Сессия, False)
                                                        kTemp += 1
                                                        If kTemp = rowsFS(iTemp).Количество Then
                                                            iTemp += 1
                                                            kTemp = 0
                                                        End If
                                                    End If
                                                    NewRedRownew("Number") = numberRow
                                                    ' These fields came from the main row's
                                                    ' ПереаттестацияДетали data. A copy stands for a
                                                    ' control that has no such entry, so they are
                                                    ' cleared.
                                                    NewRedRownew("PzTypeControl") = DBNull.Value
                                                    NewRedRownew("PzOcenka") = DBNull.Value
                                                    NewRedRownew("IDPereatt") = DBNull.Value
                                                    NewTable.Rows.Add(NewRedRownew)
                                                Next
                                            End If
                                        Next
                                    Else
                                        ' Only ПереаттестацияДетали control rows exist here. Each
                                        ' becomes its own row, initialised with zero course and
                                        ' semester, and FillNewRedRow fills it from the detail.
                                        For Each rwp As dsSOLBEFEN.ПереаттестацияДеталиRow In rowsSPPer
                                            NewRedRow = NewTable.NewRow
                                            InitNewRedRow(NewRedRow, rw, 0, 0, 0, 0)
                                            NewTable.Rows.Add(NewRedRow)
                                            FillNewRedRow(NewRedRow, rwp, 0)
                                        Next
                                    End If
                                End If
                                ' Each ZET hours row of this semester gets its own main row, and
                                ' its control forms attach to it.
                                If rowsS.Length > 0 Then
                                    'Заполняем блок до форм контроля
                                    For Each rws As dsSOLBEFEN.ПланыНовыеЧасыRow In rowsS
                                        ' Numbering restarts at 0 for each ZET row, so every group
                                        ' of main row plus copies is numbered from 1.
                                        Dim numberRow As Integer = 0
                                        NewRedRow = NewTable.NewRow
                                        InitNewRedRow(NewRedRow, rw, j, k, j, k)
                                        NewTable.Rows.Add(NewRedRow)
                                        ' In without-ZET mode the quantity is shown as total
                                        ' hours. Otherwise it is the ZET value, and HoursItogo is
                                        ' looked up from the ZetWithoutZet row of the same course
                                        ' and semester.
                                        If rw("isWithoutZET") Then
                                            NewRedRow("ZETExp") = DBNull.Value
                                            NewRedRow("HoursItogo") = SetValueIsDBNull(rws.Количество)
                                        Else
                                            NewRedRow("ZETExp") = SetValueIsDBNull(rws.Количество)
                                            Dim rowsIZS() As dsSOLBEFEN.ПланыНовыеЧасыRow = fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rw("ID") & " and КодВидаРаботы=" & HoursType.ZetWithoutZet & " and Переаттестовано=false and IsNull(Курс,0)=" & rws.Курс & " and IsNull(Семестр,0)=" & rws.Семестр & " and КодТипаЧасов=" & HoursForm.Ochnaya)
                                            ' When no such row exists, rowsIZS(0) throws and the
                                            ' Catch leaves HoursItogo empty.
                                            Try
                                                NewRedRow("HoursItogo") = SetValueIsDBNull(rowsIZS(0).Количество)
                                            Catch ex As Exception
                                                NewRedRow("HoursItogo") = DBNull.Value
                                            End Try
                                        End If
                                        For Each rwp As dsSOLBEFEN.ПереаттестацияДеталиRow In rowsSPer
                                            FillNewRedRow(NewRedRow, rwp, numberRow)
                                        Next
                                        ' Unlike the branch above, no control form is excluded
                                        ' here. This main row has no ControlType yet and takes it
                                        ' from the first uncovered control.
                                        Dim rowsCont() As dsSOLBEFEN.ПланыНовыеЧасыRow = fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rw("ID") & " and КодВидаРаботы<" & ViewWorks.zet & " and КодВидаРаботы>0 and Переаттестовано=false and IsNull(Курс,0)=" & rws.Курс & " and IsNull(Семестр,0)=" & rws.Семестр & " and IsNull(Количество,0)>0 and КодТипаЧасов=" & HoursForm.Ochnaya, "КодВидаРаботы DESC")
                                        ' A ZET row without control forms is still numbered 1.
                                        If rowsCont.Length = 0 Then NewRedRow("Number") = 1
                                        For Each rwps As dsSOLBEFEN.ПланыНовыеЧасыRow In rowsCont
                                            Dim cntrs As Integer = fRUP.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & rw("ID") & " and КодВидаРабот=" & rwps.КодВидаРаботы & " and IsNull(Курс,0)=" & rwps.Курс & " and IsNull(Семестр,0)=" & rwps.Семестр & " and IsNull(ТипЗачета,0)=" & PzType.Exam).Length
                                            If GetValueIsDBNull(rwps("Количество")) <> cntrs Then
                                                Dim rowsFS() As dsSOLBEFEN.ПланыНовыеЧасыRow = fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rw("ID") & " and КодВидаРаботы=" & rwps.КодВидаРаботы & " and Переаттестовано=false and IsNull(Курс,0)=" & rwps.Курс & " and IsNull(Сессия,0)>0 and IsNull(Количество,0)>0 and КодТипаЧасов=" & HoursForm.Ochnaya, "Сессия ASC")
                                                Dim iTemp As Integer = 0
                                                Dim kTemp As Integer = 0
                                                For n As Integer = 1 To GetValueIsDBNull(rwps("Количество")) - cntrs
                                                    ' While numberRow is still 0, the first uncovered
                                                    ' control is written into the main row itself. Every
                                                    ' later one becomes a cloned copy numbered 2, 3 and
                                                    ' so on.
                                                    If numberRow = 0 Then
                                                        numberRow += 1
                                                        NewRedRow("ControlType") = rwps.КодВидаРаботы
                                                        NewRedRow("Number") = numberRow
                                                        If iTemp < rowsFS.Length Then
                                                            NewRedRow("Session") = rowsFS(iTemp).Сессия
                                                            NewRedRow("SessionName") = fRUP.NameSession(rwps.Курс, rowsFS(iTemp).Сессия, False)
                                                            kTemp += 1
                                                            If kTemp = rowsFS(iTemp).Количество Then
                                                                iTemp += 1
                                                                kTemp = 0
                                                            End If
                                                        End If
                                                    Else
                                                        Dim NewRedRownew As DataRow = NewTable.NewRow
                                                        Dim newRedRowID As Integer = NewRedRownew("ID")
                                                        NewRedRownew.ItemArray = NewRedRow.ItemArray
                                                        NewRedRownew("ID") = newRedRowID
                                                        numberRow += 1
                                                        NewRedRownew("ControlType") = rwps.КодВидаРаботы
                                                        If iTemp < rowsFS.Length Then
                                                            NewRedRownew("Session") = rowsFS(iTemp).Сессия
                                                            NewRedRownew("SessionName") = fRUP.NameSession(rwps.Курс, rowsFS(iTemp).Сессия, False)
                                                            kTemp += 1
                                                            If kTemp = rowsFS(iTemp).Количество Then
                                                                iTemp += 1
                                                                kTemp = 0
                                                            End If
                                                        End If
                                                        NewRedRownew("Number") = numberRow
                                                        NewRedRownew("PzTypeControl") = DBNull.Value
                                                        NewRedRownew("PzOcenka") = DBNull.Value
                                                        NewRedRownew("IDPereatt") = DBNull.Value
                                                        ' Copies in this branch also record their source
                                                        ' position. OrigImestr is the running semester
                                                        ' number: with CountI 2, course 3, semester 1 gives
                                                        ' (3-1)*2+1 = 5.
                                                        NewRedRownew("OrigCourse") = rwps.Курс
                                                        NewRedRownew("OrigIm") = rwps.Семестр
                                                        NewRedRownew("OrigImestr") = (rwps.Курс - 1) * fRUP.CountI + rwps.Семестр
                                                        NewTable.Rows.Add(NewRedRownew)
                                                    End If
                                                Next
                                            End If
                                        Next
                                    Next
                                Else
                                    ' There are no plan ZET rows, so every ZET entry from
                                    ' ПереаттестацияДетали becomes a standalone row, as in the
                                    ' control-form case.
                                    For Each rwp As dsSOLBEFEN.ПереаттестацияДеталиRow In rowsSPer
                                        NewRedRow = NewTable.NewRow
                                        InitNewRedRow(NewRedRow, rw, 0, 0, 0, 0)
                                        NewTable.Rows.Add(NewRedRow)
                                        FillNewRedRow(NewRedRow, rwp, 0)
                                    Next
                                End If
                            Next
                        End If
                    Next
                Next
            Next
        End If
        ' When the table was merged, only plan rows carrying ZETPereatt or HoursPereatt above 0
        ' are checked. The rebuilt table has no faculty or expert rows, so all of its rows are
        ' checked.
        If Not isNotProv Then
            Dim rows() As DataRow
            If fRUP.TypeReduce = 1 Then
                rows = NewTable.Select("TypeObject<>" & TypeObject.Fakultet & " and TypeObject<>" & TypeObject.Experts & " and IsNotEmpty=true and (IsNull(ZETPereatt,0)>0 or IsNull(HoursPereatt,0)>0)")
            Else
                rows = NewTable.Select()
            End If
            ProvPzType(rows)
        End If
        ' The merged table still contains faculty, expert and empty rows, so the view hides them.
        ' The rebuilt table never received them and needs no filter.
        Dim dv As New DataView(NewTable)
        If fRUP.TypeReduce = 1 Then dv.RowFilter = "TypeObject<>" & TypeObject.Fakultet & " and TypeObject<>" & TypeObject.Experts & " and IsNotEmpty=true"
        Grid.GridControl.DataSource = dv
        ' BestFit runs after binding, so the column widths reflect the newly loaded data.
        Grid.Columns("PzType").BestFit()
        Grid.Columns("ControlType").BestFit()
        Grid.Columns("SessionName").BestFit()
        Grid.Columns("PzTypeControl").BestFit()
        Grid.Columns("PzOcenka").BestFit()
        ' FilterData is called last, after the grid is bound to the new view.
        FilterData()
    End Sub
End Class
