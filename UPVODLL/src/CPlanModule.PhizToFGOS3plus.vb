' Converts a plan's physical-education setup to a new layout, and supplies helpers that append
' rows to the plan dataset's hours and distribution tables. PhizToFGOS3plus first creates a
' two-credit object in the block-2 cycle with ZET and classroom hours for each semester. It then
' creates an elective group in the block-3 cycle with one child object. Up to 72 classroom hours
' are cut from the existing level-1 rows flagged IsPhizk, their remaining hours rows are merged
' into that child, and the flagged rows are removed. AddHours and AddZET write into RUP.PlanDS
' unless another dataset is passed; AddContrl, AddWeekDays and AddDistr always write into
' RUP.PlanDS.
Imports SOLBEFEN
Imports System.Windows.Forms
Partial Public Class CPlanModule
    Public Sub PhizToFGOS3plus()
        ' Only the first matching cycle is used. If the plan has no non-optional cycle with block
        ' type 2 and object type 2, the method does nothing at all.
        Dim Rows2() As DataRow = RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & Me.RUP.MyPlanRow("Код") & " and ТипБлока=" & 2 & " and ТипОбъекта=" & 2 & " and Факультативы=false")
        If Rows2.Length > 0 Then
            DeleteEmptyDiscPr(Me(1), CLng(Rows2(0)("Код")), 1)
            ' The code that follows reads Me.ID_Object as the key of the row this call adds.
            Me.AddNewObject(CLng(GetValueIsDBNull(Rows2(0)("Код"))), CInt(GetValueIsDBNull(Rows2(0)("Код"))), CInt(GetValueIsDBNull(Me.RUP.MyPlanRow("КодООП"))), CInt(Me.RUP.MyPlanRow("Код")), 2, 1, 1, "Физическая культура", True, 0, 0)
            Dim MainIDObject As Integer
            ' If the row is not found, no ZET or hours rows are added for it, but the rest of the
            ' conversion still runs.
            Dim rowObj As DataRow = Me.RUP.PlanDS.ПланыСтроки.Rows.Find(Me.ID_Object)
            If Not rowObj Is Nothing Then
                ' Two credits match the ZET rows below, which add 1/CountI per semester over two
                ' courses. For example, CountI=2 gives 0.5 × 2 semesters × 2 courses = 2 for each
                ' hours type.
                rowObj.Item("ТрудоемкостьКредитов") = 2
                rowObj.Item("ЧасовВЗЕТ") = Me.RUP.Norms.HInZet
                For Course As Integer = 1 To 2
                    For Semestr As Integer = 1 To Me.CountI
                        ' Work type 50 is written for hours types 1 and 3; code-50 rows of the old
                        ' PE objects are deleted further down.
                        Me.AddZET(Me.ID_Object, Course, Semestr, 0, 50, 1, 1 / Me.CountI, False)
                        Me.AddZET(Me.ID_Object, Course, Semestr, 0, 50, 3, 1 / Me.CountI, False)
                        Dim rowsHT() As dsSOLBEFEN.СправочникВидыРаботRow = Me.RUP.PlanDS.СправочникВидыРабот.Select("КодТипРабот=" & 1)
                        If rowsHT.Length > 0 Then
                            ' If the plan has no work type for the first type-1 reference row, the
                            ' hours go to the first entry of CollVZ instead; with an empty CollVZ
                            ' no hours are added for that semester.
                            If Me.ParentPlan.GetVZ(rowsHT(0).Код) Is Nothing Then
                                For Each vz As cVidZan In Me.ParentPlan.CollVZ
                                    ' 36/CountI per semester over two courses totals 72 classroom
                                    ' hours, e.g. 18 per semester when CountI is 2.
                                    Me.AddHours(Me.ID_Object, Course, Semestr, 0, vz.ID, 1, 36 / Me.CountI, 0, False)
                                    Exit For
                                Next
                            Else
                                Me.AddHours(Me.ID_Object, Course, Semestr, 0, rowsHT(0).Код, 1, 36 / Me.CountI, 0, False)
                            End If
                        End If
                    Next
                Next
            End If
            Me.AddNewEmptyRow(CInt(GetValueIsDBNull(Rows2(0)("Код"))), CInt(GetValueIsDBNull(Rows2(0)("Код"))), 1, 2, 1, CInt(GetValueIsDBNull(Me.RUP.MyPlanRow("КодООП"))), 0, 0)
            ' The second lookup is for block type 3; the elective group and its child go into this
            ' cycle.
            Rows2 = Me.RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & Me.RUP.MyPlanRow("Код") & " and ТипБлока=" & 3 & " and ТипОбъекта=" & 2 & " and Факультативы=false")
            Me.AddNewObject(CLng(GetValueIsDBNull(Rows2(0)("Код"))), CInt(GetValueIsDBNull(Rows2(0)("Код"))), CInt(GetValueIsDBNull(Me.RUP.MyPlanRow("КодООП"))), CInt(Me.RUP.MyPlanRow("Код")), 5, 2, 1, "Блок дисциплин по выбору Физическая культура и спорт", True, 0, 0)
            ' Saved before the next AddNewObject so that the final AddNewEmptyRow can use the
            ' group object's key.
            MainIDObject = Me.ID_Object
            Me.AddNewObject(Me.ID_Object, CInt(GetValueIsDBNull(Rows2(0)("Код"))), CInt(GetValueIsDBNull(Me.RUP.MyPlanRow("КодООП"))), CInt(Me.RUP.MyPlanRow("Код")), 2, 2, 2, "Физическая культура и спорт", False, 0, 0)
            Dim row2 As DataRow = Me.RUP.PlanDS.ПланыСтроки.FindByКод(Me.ID_Object)
            ' Exceptions from these assignments, including one from a Nothing row2, are caught and
            ' ignored.
            Try
                row2("СчитатьБезЗЕТ") = True
                row2("ПризнакФизкультуры") = True
                row2("ЧасовПоЗЕТ") = 328 'В этом значение указываем объем аудиторных часов, а НСА, ЭКЗ расчетным образом должно его пересчеть, точнее переразбить
            Catch ex As Exception

            End Try

            ' Existing level-1 rows flagged as PE are the source of the hours to transfer. The
            ' array is a snapshot, so removing these rows from the level table later does not
            ' disturb the loops over it.
            Dim rowsPhizkType() As DataRow = Me(1).Select("IsPhizk=true")
            If Not row2 Is Nothing AndAlso rowsPhizkType.Length > 0 Then
                Dim HinZetPhiz As Decimal = 0
                Dim HinZetPhizFake As Decimal = 0
                Dim HoursInIMestr As Integer = 36 / Me.CountI
                Dim rowsNewh() As dsSOLBEFEN.ПланыНовыеЧасыRow
                Dim ObjIDs As String = ""
                Try
                    For Each rowType As DataRow In rowsPhizkType
                        ' This totals the hours of the old PE rows. For example, 1 ZET × 36 + 2
                        ' ZET × 36 = 108, which the cap below reduces to 72.
                        HinZetPhiz += GetValueIsDBNull(rowType("ZETExp")) * GetValueIsDBNull(rowType("HinZET"))
                    Next
                    HinZetPhizFake = If(HinZetPhiz >= 72, 72, HinZetPhiz)
                Catch ex2 As Exception

                End Try
                ' Builds an OR filter over the old objects' IDs, e.g. IDs 5 and 7 give
                ' "(КодОбъекта=5 or КодОбъекта=7)". It is never empty here because rowsPhizkType
                ' has rows.
                For Each rowT As DataRow In rowsPhizkType
                    ObjIDs &= (If(ObjIDs = "", "(", " or ") & "КодОбъекта=" & rowT("ID"))
                Next
                If ObjIDs <> "" Then
                    ObjIDs &= ")"
                End If
                ' The old objects' ZET rows (work type 50) are dropped, so only their other work
                ' types are carried over.
                rowsNewh = Me.RUP.PlanDS.ПланыНовыеЧасы.Select(ObjIDs & " and КодВидаРаботы=" & 50)
                For Each rowDel As dsSOLBEFEN.ПланыНовыеЧасыRow In rowsNewh
                    rowDel.Delete()
                Next

                ' Removes up to HinZetPhizFake classroom hours (hours type 1) from the old
                ' objects, taking at most 36/CountI per semester in each pass. Further passes run
                ' when some semesters held less than their share.
                While HinZetPhizFake > 0 AndAlso HinZetPhiz > 0
                    Dim FakeBefore As Decimal = HinZetPhizFake
                    For Course As Integer = 1 To CountC
                        If HinZetPhizFake = 0 Then Exit For
                        For Semestr As Integer = 1 To CountI
                            If HinZetPhizFake = 0 Then Exit For
                            ' HoursInIMestr is an Integer, so the Double is rounded: CountI=5
                            ' gives 7.2 → 7, and a remainder of 0.5 rounds to 0 under banker's
                            ' rounding.
                            HoursInIMestr = If(Convert.ToDouble(HinZetPhizFake) >= 36 / CountI, 36 / CountI, Convert.ToDouble(HinZetPhizFake))
                            Dim HoursInFakt As Decimal = 0
                            ' Work types are tried in CollVZ order until this semester's share has
                            ' been taken.
                            For Each vz As cVidZan In Me.ParentPlan.CollVZ
                                rowsNewh = Me.RUP.PlanDS.ПланыНовыеЧасы.Select(ObjIDs & " and Курс=" & Course & " and Семестр=" & Semestr & " and КодВидаРаботы=" & vz.ID & " and КодТипаЧасов=" & 1)
                                If rowsNewh.Length = 0 Then
                                    Continue For
                                End If
                                ' Summing the rows while deleting every one but the first merges
                                ' duplicates for this course, semester and work type into
                                ' rowsNewh(0), which then carries the adjusted amount. Deleted
                                ' rows drop out of later Select calls, because Select returns
                                ' current rows only.
                                HoursInFakt = 0
                                For Each rowH As dsSOLBEFEN.ПланыНовыеЧасыRow In rowsNewh
                                    HoursInFakt += Main.GetValueIsDBNull(rowH("Количество"))
                                    If rowH.Код <> rowsNewh(0).Код Then
                                        rowH.Delete()
                                    End If
                                Next
                                ' Rows with work type 1000 for the same course and semester are
                                ' reduced by exactly what is taken from the hours, keeping them in
                                ' step.
                                Dim rowsNewhContr() As dsSOLBEFEN.ПланыНовыеЧасыRow = Me.RUP.PlanDS.ПланыНовыеЧасы.Select(ObjIDs & " and Курс=" & Course & " and Семестр=" & Semestr & " and КодВидаРаботы=" & 1000 & " and КодТипаЧасов=" & 1)
                                ' There are enough hours here. For example, 30 found with 18
                                ' wanted leaves 12 in the first row, and the work-type loop stops.
                                If HoursInFakt >= HoursInIMestr Then
                                    rowsNewh(0)("Количество") = Main.SetValueIsDBNull(HoursInFakt - HoursInIMestr)
                                    If rowsNewhContr.Length > 0 Then rowsNewhContr(0)("Количество") = Main.GetValueIsDBNull(rowsNewhContr(0)("Количество")) - HoursInIMestr
                                    HinZetPhizFake -= HoursInIMestr
                                    Exit For
                                Else
                                    ' There are too few hours. All of them are taken, the first
                                    ' row is set to null, and the shortfall stays in HoursInIMestr
                                    ' for the next work type; for example, 10 found of 18 leaves 8
                                    ' still to take.
                                    If HoursInFakt > 0 Then
                                        HoursInIMestr -= HoursInFakt
                                        HinZetPhizFake -= HoursInFakt
                                        rowsNewh(0)("Количество") = System.DBNull.Value
                                        If rowsNewhContr.Length > 0 Then rowsNewhContr(0)("Количество") = Main.GetValueIsDBNull(rowsNewhContr(0)("Количество")) - HoursInFakt
                                    End If
                                End If
                            Next
                        Next
                    Next
                    ' Stops when a full pass removed nothing, such as when no hours remain or the
                    ' remainder rounds to 0; without this check the While would never end.
                    If HinZetPhizFake = FakeBefore Then Exit While
                End While

                ' Every remaining row of the old objects is either moved to row2 or merged into a
                ' row2 row with the same work type, hours type, course, semester, session and
                ' re-attestation flag. Duplicates from different old objects therefore collapse
                ' into one row.
                rowsNewh = Me.RUP.PlanDS.ПланыНовыеЧасы.Select(ObjIDs)
                For Each qq As dsSOLBEFEN.ПланыНовыеЧасыRow In rowsNewh
                    ' Wrapping in IsNull(...,0) makes a null course, semester or session on row2's
                    ' side compare as 0.
                    Dim row3() As dsSOLBEFEN.ПланыНовыеЧасыRow = Me.RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & row2.Item("Код") & " and КодВидаРаботы=" & qq.КодВидаРаботы & " and КодТипаЧасов=" & qq.КодТипаЧасов & " and IsNull(Курс,0)=" & Main.GetValueIsDBNull(qq("Курс")) & " and IsNull(Семестр,0)=" & Main.GetValueIsDBNull(qq("Семестр")) & " and IsNull(Сессия,0)=" & Main.GetValueIsDBNull(qq("Сессия")) & " and Переаттестовано=" & Main.GetValueIsDBNull(qq("Переаттестовано")))
                    If row3.Length = 0 Then
                        qq("КодОбъекта") = row2.Item("Код")
                    Else
                        row3(0)("Количество") = Main.GetValueIsDBNull(row3(0)("Количество")) + Main.GetValueIsDBNull(qq("Количество"))
                        Try
                            ' For work types whose reference type is 7, when there is more than
                            ' one semester per course, the merged amount is capped at the parent
                            ' plan's MaxCountInIMestr for that work type.
                            If Me.RUP.PlanDS.СправочникВидыРабот.FindByКод(qq.КодВидаРаботы).КодТипРабот = 7 AndAlso Me.CountI > 1 AndAlso row3(0)("Количество") > Me.ParentPlan.Item(qq.КодВидаРаботы).MaxCountInIMestr Then
                                row3(0)("Количество") = Me.ParentPlan.Item(qq.КодВидаРаботы).MaxCountInIMestr
                            End If
                        Catch ex As Exception 'Bug 7896 Нет в плане дисципины с таким кодом вида работы. Исключение в этом случае не отлавливаем
                        End Try
                        ' qq is deleted only after its amount has been added into row3.
                        qq.Delete()
                    End If
                Next
            End If
            ' The child object keeps its hours but has its credit and hours-per-ZET values
            ' cleared; it was marked above to be counted without ZET.
            row2.Item("ТрудоемкостьКредитов") = System.DBNull.Value
            row2.Item("ЧасовВЗЕТ") = System.DBNull.Value
            Me.ImportRowInTbl(rowObj, False, False)
            Me.ImportRowInTbl(row2, False, False)
            If rowsPhizkType.Length > 0 Then
                For Each rowT As DataRow In rowsPhizkType
                    ' The old PE rows leave ПланыСтроки and their level table through Rows.Remove.
                    ' This detaches them instead of marking them Deleted, so a later DataAdapter
                    ' update sees no deletion for them.
                    rowObj = Me.RUP.PlanDS.ПланыСтроки.FindByКод(CInt(rowT("ID")))
                    If Not rowObj Is Nothing Then
                        Me.RUP.PlanDS.ПланыСтроки.Rows.Remove(rowObj)
                    End If
                    Me(CInt(GetValueIsDBNull(rowT("LevelNum")))).Rows.Remove(rowT)
                Next
            End If
            ' This empty row is placed under the elective group object saved in MainIDObject.
            Me.AddNewEmptyRow(MainIDObject, CInt(GetValueIsDBNull(Rows2(0)("Код"))), 2, 2, 3, CInt(GetValueIsDBNull(Me.RUP.MyPlanRow("КодООП"))), 0, 0)
        End If
    End Sub

    ''' <summary>Добавляет часы в строку (объект) для дисциплин по видам работы и часам часы 1-го или 2-го семестра</summary>
    ''' <param name="plds">План (в зависимости от является ли план основным шаблон или текущая часть дерева).</param>
    Public Sub AddHours(ByVal IDObject As Integer, ByVal nC As Integer, ByVal nI As Integer, ByVal nS As Integer, ByVal codeHType As Integer, ByVal codeHForm As Integer, ByVal value As Decimal, Optional ByVal type_comis As Integer = 0, Optional ByVal flagPereatt As Boolean = False, Optional ByVal plds As dsSOLBEFEN = Nothing)
        ' plds defaults to the current plan's dataset, and the work-type check below runs only for
        ' that dataset.
        If plds Is Nothing Then
            plds = Me.RUP.PlanDS
        End If
        Dim row As DataRow = plds.ПланыНовыеЧасы.NewПланыНовыеЧасыRow

        ' For objects of type 2 in the main dataset, a work type missing from the parent plan is
        ' passed to CheckContainVZ. Codes 50 and 1000 are excluded from this check.
        If plds.Equals(Me.RUP.PlanDS) AndAlso plds.ПланыСтроки.FindByКод(IDObject).ТипОбъекта = 2 AndAlso Me.ParentPlan.GetVZ(codeHType) Is Nothing AndAlso codeHType <> 50 AndAlso codeHType <> 1000 Then
            Me.ParentPlan.CheckContainVZ(codeHType)
        End If

        row("КодОбъекта") = IDObject
        row("КодВидаРаботы") = codeHType
        row("КодТипаЧасов") = codeHForm

        row("Курс") = nC
        row("Семестр") = nI
        row("Сессия") = nS

        row("Количество") = value
        row("Недель") = System.DBNull.Value
        row("Дней") = System.DBNull.Value
        row("Переаттестовано") = flagPereatt
        row("ТипКомиссии") = Main.SetValueIsDBNull(type_comis)
        plds.ПланыНовыеЧасы.Rows.Add(row)
    End Sub

    ''' <summary>Добавляет зет в строку (объект) для дисциплин по видам работы и часам часы 1-го или 2-го семестра</summary>
    ''' <param name="plds">План (в зависимости от является ли план основным шаблон или текущая часть дерева).</param>
    Public Sub AddZET(ByVal IDObject As Integer, ByVal nC As Integer, ByVal nI As Integer, ByVal nS As Integer, ByVal codeHType As Integer, ByVal codeHForm As Integer, ByVal value As Decimal, Optional ByVal flagPereatt As Boolean = False, Optional ByVal plds As dsSOLBEFEN = Nothing)
        ' Uses the same row layout as AddHours, but without the work-type check and without
        ' ТипКомиссии; PhizToFGOS3plus passes work type 50 here.
        If plds Is Nothing Then
            plds = Me.RUP.PlanDS
        End If
        Dim row As DataRow = plds.ПланыНовыеЧасы.NewПланыНовыеЧасыRow
        row("КодОбъекта") = IDObject
        row("КодВидаРаботы") = codeHType
        row("КодТипаЧасов") = codeHForm
        row("Курс") = nC
        row("Семестр") = nI
        row("Сессия") = nS
        row("Количество") = value
        row("Недель") = System.DBNull.Value
        row("Дней") = System.DBNull.Value
        row("Переаттестовано") = flagPereatt
        plds.ПланыНовыеЧасы.Rows.Add(row)
    End Sub

    Public Sub AddContrl(ByVal IDObject As Integer, ByVal nC As Integer, ByVal nI As Integer, ByVal nS As Integer, ByVal code As Integer, ByVal value As Integer, Optional ByVal flagPereatt As Boolean = False)
        ' Work types 4 and 5 get one row of amount 1 per unit, e.g. a value of 3 gives three rows.
        ' Any other code gets a single row holding value. For codes 4 and 5, a value of 0 or less
        ' adds no rows.
        For i As Integer = 1 To If((code = 4) Or (code = 5), value, 1)
            Dim row As DataRow = Me.RUP.PlanDS.ПланыНовыеЧасы.NewПланыНовыеЧасыRow
            row("КодОбъекта") = IDObject
            row("КодВидаРаботы") = code
            row("КодТипаЧасов") = 1
            row("Курс") = nC
            row("Семестр") = nI
            row("Сессия") = nS
            row("Количество") = If(code = 4 Or code = 5, 1, value)
            row("Переаттестовано") = flagPereatt
            Me.RUP.PlanDS.ПланыНовыеЧасы.Rows.Add(row)
        Next
    End Sub

    ''' <summary>
    ''' Records a duration in weeks and days instead of an amount: Количество is null and the
    ''' session is always 0.
    ''' </summary>
    Public Sub AddWeekDays(ByVal IDObject As Integer, ByVal nC As Integer, ByVal nI As Integer, ByVal codeHType As Integer, ByVal codeHForm As Integer, ByVal weeks As Integer, ByVal days As Integer, Optional ByVal flagPereatt As Boolean = False)
        Dim row As DataRow = Me.RUP.PlanDS.ПланыНовыеЧасы.NewПланыНовыеЧасыRow

        row("КодОбъекта") = IDObject
        row("КодВидаРаботы") = codeHType
        row("КодТипаЧасов") = codeHForm

        row("Курс") = nC
        row("Семестр") = nI
        row("Сессия") = 0

        row("Количество") = System.DBNull.Value
        row("Недель") = Main.SetValueIsDBNull(weeks)
        row("Дней") = Main.SetValueIsDBNull(days)
        row("Переаттестовано") = flagPereatt
        Me.RUP.PlanDS.ПланыНовыеЧасы.Rows.Add(row)
    End Sub

    ''' <summary>
    ''' Adds one distribution row linked to an hours row through КодПланыНовыеЧасы. Each numeric
    ''' argument goes through SetValueIsDBNull, and the name through SetStrValueIsDBNull, before it
    ''' is stored.
    ''' </summary>
    Public Sub AddDistr(ByVal IDRowNewH As Integer, ByVal code_kaf As Integer, Optional ByVal stud As Integer = 0, _
                        Optional ByVal weeks As Integer = 0, Optional ByVal days As Integer = 0, _
                        Optional ByVal HonStud As Decimal = 0, Optional ByVal HonStudInWeek As Decimal = 0, _
                        Optional ByVal HonGr As Decimal = 0, Optional ByVal HonGrInWeek As Decimal = 0, _
                        Optional ByVal IsSum As Boolean = False, Optional ByVal name As String = "", _
                        Optional ByVal num_comis As Integer = 0, Optional ByVal IsFirstDistr As Boolean = False)
        Dim row As dsSOLBEFEN.ПланыРазбиенияRow = Me.RUP.PlanDS.ПланыРазбиения.NewПланыРазбиенияRow
        row("КодПланыНовыеЧасы") = IDRowNewH
        row("КодКафедры") = Main.SetValueIsDBNull(code_kaf)
        row("КоличествоСтудентов") = Main.SetValueIsDBNull(stud)
        row("НормативНаСтуд") = Main.SetValueIsDBNull(HonStud)
        row("НормативНаСтудВНед") = Main.SetValueIsDBNull(HonStudInWeek)
        row("НормативНаПодгр") = Main.SetValueIsDBNull(HonGr)
        row("НормативНаПодгрВНед") = Main.SetValueIsDBNull(HonGrInWeek)
        row("Недель") = Main.SetValueIsDBNull(weeks)
        row("Дней") = Main.SetValueIsDBNull(days)
        row("Суммировать") = IsSum
        row("Наименование") = Main.SetStrValueIsDBNull(name)
        row("НомерКомиссии") = Main.SetValueIsDBNull(num_comis)
        Me.RUP.PlanDS.ПланыРазбиения.Rows.Add(row)
    End Sub

End Class
