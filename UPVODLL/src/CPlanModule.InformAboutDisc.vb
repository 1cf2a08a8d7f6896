' Keeps a plan row's displayed totals in step with the ПланыНовыеЧасы hours table.
' UpdateInformAboutDisc walks every course and writes each interval's and each session's grid
' values through UpdateInformAboutDiscIm and UpdateInformAboutDiscSes. UpdateControlsSesMod sums a
' control type over a row's children and stores the result on that row, then repeats for each
' ancestor level. UpdateET does the same upward roll-up for work kind 90. Grid columns are
' addressed by a flat index: (C-1)*CountI+Im for intervals and (C-1)*CountS+S for sessions.
Imports SOLBEFEN
Imports SOLBEFEN.Global
Partial Public Class CPlanModule

    ''' <summary>
    ''' Rolls one control type up from the child objects to this row for course C and session S,
    ''' rebuilds the row's control text, and then recurses into the parent row.
    ''' </summary>
    Public Sub UpdateControlsSesMod(ByVal vContr As CControlType, ByVal row As DataRow, ByVal C As Integer, ByVal S As Integer)
        Dim plans() As dsSOLBEFEN.ПланыНовыеЧасыRow
        Dim controlValue As Integer = 0
        Dim UpdateControlString As String = ""
        Dim NewRowControl As dsSOLBEFEN.ПланыНовыеЧасыRow
        'Если в дисциплине есть части элементов контроля, то суммируем их и суммарное значение отобразим в элементе контроля
        'отбор формируем по кодам объектов, а не кодам дисциплин, т.к. в FillParts() код части совпадает с кодом дисциплины
        Dim drs() As DataRow = RUP.PlanDS.ПланыСтроки.Select("КодРодителя=" & GetValueIsDBNull(row("ID")) & " and " & RUP.DefFilterOOPCode)
        ' Parts (Дисциплина_часть) are left out, so only whole child objects add to the sum.
        For Each dr As dsSOLBEFEN.ПланыСтрокиRow In drs
            If dr.ВидОбъекта <> SOLBEFEN.Global.VidObject.Дисциплина_часть Then
                UpdateControlString = UpdateControlString & IIf(UpdateControlString = "", "(", " or ") & "КодОбъекта=" & dr.Код
            End If
        Next
        If UpdateControlString <> "" Then
            UpdateControlString = UpdateControlString & ")"
        Else
            ' Without children the filter would be empty and produce an invalid expression, so it
            ' falls back to a fixed КодОбъекта clause instead.
            UpdateControlString = "КодОбъекта=0" 'если массив пустой то не берем суммы по частям ни в коем случае
        End If
        ' The row's own existing hours record for this control, course and session; at most its
        ' first match is updated below.
        plans = fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & row("ID") & " and КодВидаРаботы=" & vContr.Code &
           " and Курс=" & C & " and Сессия=" & S)
        'суммируем час 
        controlValue = GetValueIsDBNull(fRUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", UpdateControlString & " and КодВидаРаботы=" & vContr.Code &
           " and Курс=" & C & " and Сессия=" & S))

        ' A new record is created only when the children's sum is nonzero. An existing record is
        ' always overwritten with the sum, even when the sum is zero.
        If controlValue <> 0 AndAlso plans.Length = 0 Then

            NewRowControl = fRUP.PlanDS.ПланыНовыеЧасы.NewПланыНовыеЧасыRow()
            NewRowControl.КодОбъекта = row("ID")
            NewRowControl.КодВидаРаботы = vContr.Code
            NewRowControl.КодТипаЧасов = SOLBEFEN.Global.TypeHours.Normal
            NewRowControl.Курс = C
            ' Session records carry Семестр 0; the session number goes in Сессия.
            NewRowControl.Семестр = 0
            NewRowControl.Сессия = S
            NewRowControl.Количество = controlValue
            fRUP.PlanDS.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(NewRowControl)

        ElseIf plans.Length > 0 Then
            If GetValueIsDBNull(plans(0).Item("Количество")) <> controlValue Then
                plans(0).Количество = controlValue
            End If
        End If
        UpdateControlString = ""
        ' Rebuilds the text from every control type. A count of 1 gives just the symbol, a count
        ' above 1 is prefixed with the number, and 0 or less adds nothing; for example counts 2
        ' and 1 with symbols A and B give "2AB".
        For Each ctr As CControlType In fRUP.Plan.ControlsColl
            controlValue = GetValueIsDBNull(fRUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & row("ID") & " and КодВидаРаботы=" & ctr.Code &
               " and Курс=" & C & " and IsNull(Сессия,0)=" & S))
            If controlValue > 1 Then
                UpdateControlString = UpdateControlString & controlValue.ToString & ctr.ControlSymbol
            End If
            If controlValue = 1 Then
                UpdateControlString = UpdateControlString & ctr.ControlSymbol
            End If
        Next
        ' For example, C=2, CountS=2 and S=1 write to Control_S3.
        row("Control_S" & ((C - 1) * (fRUP.CountS) + S).ToString) = UpdateControlString
        ' Climbs one level at a time until level 1. The parent is looked up in the table of the
        ' level above by IDParent.
        If row("LevelNum") > 1 Then
            Dim parentRow As DataRow = Me.Item(row("LevelNum") - 1).Rows.Find(row("IDParent"))
            UpdateControlsSesMod(vContr, parentRow, C, S)
        End If
    End Sub

    ''' <summary>
    ''' Returns how many of this control remain for session S. It takes the nonzero semester-1 total
    ''' for the course and subtracts the amounts already put in other nonzero sessions.
    ''' </summary>
    Public Function MaxCount(ByVal vContr As CControlType, ByVal row As DataRow, ByVal C As Integer, ByVal S As Integer, ByVal vIsPract As Boolean) As Integer
        Dim plansExam() As dsSOLBEFEN.ПланыНовыеЧасыRow
        Dim countHourWork As Integer = 0
        plansExam = fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & row("ID") & " and КодВидаРаботы=" & vContr.Code &
       " and Курс=" & C & " and Семестр=" & 1 & " and IsNull(Количество,0)<>0")

        Dim sumHoursSem1 As Integer = 0
        For Each p As dsSOLBEFEN.ПланыНовыеЧасыRow In plansExam
            sumHoursSem1 = sumHoursSem1 + GetValueIsDBNull(p.Item("Количество"))
        Next


        ' When vIsPract is false, the last session (CountS) is also excluded from the subtraction.
        ' For example, with a semester total of 3, session 1 = 1, S=2 and CountS=3, only session 1
        ' is subtracted, giving 2.
        countHourWork = sumHoursSem1 -
          GetValueIsDBNull(fRUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & row("ID") & " and КодВидаРаботы=" & vContr.Code &
           " and Курс=" & C & " and IsNull(Сессия,0)<>0" & If(vIsPract, "", " and IsNull(Сессия,0)<>" & CountS.ToString) & " and IsNull(Сессия,0)<>" & S))

        Return countHourWork

    End Function

    ''' <summary>
    ''' Calls ChangeControls for each control type, then writes the expected and actual ZET, then
    ''' walks every course through every interval and then every session.
    ''' </summary>
    Public Sub UpdateInformAboutDisc(ByVal row As DataRow, Optional ByVal isChangeProfil As Boolean = False)

        For Each ctr As CControlType In (RUP.Plan.ControlsColl)

            ChangeControls(ctr, row)

        Next
        UpdateZETExp(row.Item("ID"), GetValueIsDBNull(row.Item("ZETExp")))
        UpdateZETFact(row.Item("ID"), GetValueIsDBNull(row.Item("ZETFact")))

        For C As Integer = 1 To CountC
            For Im As Integer = 1 To CountI
                UpdateInformAboutDiscIm(row, C, Im)
            Next
            For S As Integer = 1 To CountS
                UpdateInformAboutDiscSes(row, C, S)
            Next
        Next

    End Sub

    ''' <summary>
    ''' Writes one interval's grid cells back to the hours table. For example, C=2, CountI=2 and
    ''' Im=1 read the columns with suffix 3, such as ZET3.
    ''' </summary>
    Public Sub UpdateInformAboutDiscIm(ByVal row As DataRow, ByVal C As Integer, ByVal Im As Integer, Optional ByVal ChangeDistr As Boolean = True)

        Dim drObj As dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.FindByКод(row("ID"))

        UpdateZET(drObj.Код, GetValueIsDBNull(row("ZET" & ((C - 1) * CountI + Im))), C, Im)
        ' The same index is used, but the trailing True makes this call write the ZETPj value
        ' rather than ZET.
        UpdateZET(drObj.Код, GetValueIsDBNull(row("ZETPj" & ((C - 1) * CountI + Im))), C, Im, True)
        ' The total-hours column is written under work kind 1000 with normal hours.
        UpdateHours(row.Item("ID"), 1000, GetValueIsDBNull(row.Item("ЧасовИтого" & ((C - 1) * CountI + Im))), C, Im, TypeHours.Normal)

        If fRUP.flagUGU Then
            UpdateET(drObj.Код, GetValueIsDBNull(row("ET" & ((C - 1) * CountI + Im))), C, Im)
        End If

        For Each col As CColumn In ColumnsVZColl    ' выполняется для остальных видов работ.
            ' Kinds 1000, 1002 and 1003 are skipped here; 1000 was already written from ЧасовИтого
            ' above.
            If col.ID <> 1000 AndAlso col.ID <> 1002 AndAlso col.ID <> 1003 Then
                UpdateHours(drObj.Код, col.ID, GetValueIsDBNull(row(col.Name & ((C - 1) * CountI + Im))), C, Im, TypeHours.Normal)
                ' Each optional hour type is read from a column named after the kind plus a
                ' suffix, for example Inter, Dist or PrPreparing, and is stored under its own
                ' TypeHours code.
                If col.HasInter Then
                    UpdateHours(drObj.Код, col.ID, GetValueIsDBNull(row(col.Name & "Inter" & ((C - 1) * CountI + Im))), C, Im, TypeHours.Interactive)
                End If
                If col.HasDistH Then
                    UpdateHours(drObj.Код, col.ID, GetValueIsDBNull(row(col.Name & "Dist" & ((C - 1) * CountI + Im))), C, Im, TypeHours.Distant)
                End If

                If col.HasPrPreparing Then
                    UpdateHours(drObj.Код, col.ID, GetValueIsDBNull(row(col.Name & "PrPreparing" & ((C - 1) * CountI + Im))), C, Im, TypeHours.PrPreparing)
                End If

                If fRUP.flagUGU Then
                    UpdateHours(drObj.Код, col.ID, GetValueIsDBNull(row(col.Name & "ET" & ((C - 1) * CountI + Im))), C, Im, TypeHours.ET)
                End If

            End If
        Next

        ' Week distribution is recalculated only for disciplines and discipline parts. Rows with a
        ' non-standard week go through ChangeWeekDays instead of CalculateWD.
        If row("TypeObject") = SOLBEFEN.Global.TypeObject.Дисциплина Or row("TypeObject") = SOLBEFEN.Global.TypeObject.Дисциплина_часть Then
            If Not row("IsNotStandartWeek") Then
                CalculateWD(row, C, Im, ChangeDistr)
            Else
                ChangeWeekDays(row, C, Im, ChangeDistr)
            End If
        End If

    End Sub

    ''' <summary>
    ''' The session counterpart of UpdateInformAboutDiscIm. It reads the "_S" columns at index
    ''' (C-1)*CountS+S and passes True as the last argument of each UpdateHours call.
    ''' </summary>
    Public Sub UpdateInformAboutDiscSes(ByVal row As DataRow, ByVal C As Integer, ByVal S As Integer, Optional ByVal isUpdateCtrl As Boolean = False)

        'выполняется для остальных видов работ.
        Dim drObj As dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.FindByКод(row("ID"))

        For Each col As CColumn In ColumnsVZColl
            ' Unlike the interval version, kind 1000 is not excluded here.
            If Not (col.ID = 1002 Or col.ID = 1003) Then
                UpdateHours(drObj.Код, col.ID, GetValueIsDBNull(row(col.Name & "_S" & ((C - 1) * CountS + S))), C, S, TypeHours.Normal, True)
                If col.HasInter Then
                    UpdateHours(drObj.Код, col.ID, GetValueIsDBNull(row(col.Name & "Inter_S" & ((C - 1) * CountS + S))), C, S, TypeHours.Interactive, True)
                End If


                If col.HasDistH Then
                    UpdateHours(drObj.Код, col.ID, GetValueIsDBNull(row(col.Name & "Dist_S" & ((C - 1) * CountS + S))), C, S, TypeHours.Distant, True)
                End If
                If col.HasPrPreparing Then
                    UpdateHours(drObj.Код, col.ID, GetValueIsDBNull(row(col.Name & "PrPreparing_S" & ((C - 1) * CountS + S))), C, S, TypeHours.PrPreparing, True)
                End If
            End If
        Next

        'формируем контрольные-строка
        Dim controlValue As Integer = 0
        Dim UpdateControlString As String = ""

        ' Builds the same control text as UpdateControlsSesMod, but from this row's own records
        ' only, with no roll-up from children.
        For Each ctr As CControlType In fRUP.Plan.ControlsColl
            controlValue = GetValueIsDBNull(fRUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & row("ID") & " and КодВидаРаботы=" & ctr.Code &
               " and Курс=" & C & " and IsNull(Сессия,0)=" & S))
            If controlValue > 1 Then
                UpdateControlString = UpdateControlString & controlValue.ToString & ctr.ControlSymbol
            End If
            If controlValue = 1 Then
                UpdateControlString = UpdateControlString & ctr.ControlSymbol
            End If
        Next
        row("Control_S" & ((C - 1) * (fRUP.CountS) + S).ToString) = UpdateControlString
    End Sub

    ''' <summary>
    ''' Sets the work-kind-90 normal-hours value for one object, course and interval. When
    ''' IsUpdateParent is set, it also pushes sums up the hierarchy.
    ''' </summary>
    Public Sub UpdateET(ByVal vID As Integer, ByVal Value As Decimal, ByVal C As Integer, ByVal I As Integer, Optional ByVal plds As dsSOLBEFEN = Nothing, Optional ByVal IsUpdateParent As Boolean = False)
        Dim plansHours() As dsSOLBEFEN.ПланыНовыеЧасыRow

        If plds Is Nothing Then plds = RUP.PlanDS

        plansHours = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & vID & " and КодТипаЧасов=" & TypeHours.Normal & " and КодВидаРаботы=90 " &
                                    " and IsNull(Курс,0)=" & C & " and IsNull(Семестр,0)=" & I)
        ' A record is added only for a positive value; an existing record takes any value,
        ' including zero.
        If plansHours.Length = 0 AndAlso Value > 0 Then
            AddZET(vID, C, I, 0, 90, SOLBEFEN.Global.TypeHours.Normal, Value, False, plds)
        ElseIf plansHours.Length > 0 Then
            If Not plansHours(0).Item("Количество").Equals(Value) Then
                plansHours(0).Item("Количество") = Value
            End If
        End If
        Dim drObj As dsSOLBEFEN.ПланыСтрокиRow = plds.ПланыСтроки.FindByКод(vID)
        ' The parent gets the sum of kind 90 over all its non-part children, and the recursion
        ' repeats until level 1. For example, siblings holding 2 and 3 set the parent to 5.
        If Not drObj Is Nothing AndAlso IsUpdateParent AndAlso drObj.УровеньВложения > 1 Then
            Dim sum As Decimal = 0
            For Each rw As dsSOLBEFEN.ПланыСтрокиRow In plds.ПланыСтроки.Select("КодРодителя=" & GetValueIsDBNull(drObj.Item("КодРодителя")) & " and ВидОбъекта<>" & SOLBEFEN.Global.VidObject.Дисциплина_часть)
                sum = sum + GetValueIsDBNull(plds.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & rw.Код & " and КодТипаЧасов=" & TypeHours.Normal & " and КодВидаРаботы=90 and IsNull(Курс,0)=" & C &
                                    " and IsNull(Семестр,0)=" & I))
            Next
            UpdateET(GetValueIsDBNull(drObj.Item("КодРодителя")), sum, C, I, plds, IsUpdateParent)
        End If
    End Sub


    ''' <summary>
    ''' Passes the arguments straight to GetControlsUniFromString.
    ''' </summary>
    Public Sub GetControlsFact_FromString(ByVal vIDObject As Integer, ByVal controlType As Integer, ByVal value As String)
        GetControlsUniFromString(vIDObject, controlType, value)
    End Sub

End Class
