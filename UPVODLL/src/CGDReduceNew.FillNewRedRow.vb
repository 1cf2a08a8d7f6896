' Builds and adjusts rows of NewTable from discipline rows and from the ПереаттестацияДетали and
' ПланыНовыеЧасы tables in fRUP.PlanDS. InitNewRedRow copies a discipline's fields and its
' course/semester position into a new row. FillNewRedRow then adds the ZET and hour figures to
' that row and clones it once for each matching control detail. FillNewRedRow reads IDDisc,
' isWithoutZET and HinZET from the row, so those must be set before it runs, which InitNewRedRow
' does. ProvPzType and UpdateDosdacha later correct credit types and detail positions, and the
' remaining public methods filter the grid and format FlexCell values.
Partial Public Class CGDReduceNew

    Private Sub InitNewRedRow(ByVal vNewRow As DataRow, ByVal vRow As DataRow, Optional ByVal vCourse As Integer = 0, Optional ByVal vImestr As Integer = 0, Optional ByVal vOrigCourse As Integer = 0, Optional ByVal vOrigImestr As Integer = 0)
        vNewRow("IDDisc") = vRow("ID")
        vNewRow("IDBlock") = vRow("IDBlock")
        vNewRow("IDProfil") = vRow("IDProfil")
        vNewRow("TypeObject") = vRow("TypeObject")
        vNewRow("VidObject") = vRow("VidObject")
        vNewRow("TypePr") = vRow("TypePr")
        vNewRow("LevelNum") = vRow("LevelNum")
        vNewRow("isWithoutZET") = vRow("isWithoutZET")
        vNewRow("IsDiff") = vRow("IsDiff")
        vNewRow("IsNotEmpty") = vRow("IsNotEmpty")
        vNewRow("IsSelect") = vRow("IsSelect")
        vNewRow("Index") = vRow("Index")
        vNewRow("Name") = vRow("Name")
        vNewRow("HinZET") = vRow("HinZET")
        vNewRow("Course") = vCourse
        vNewRow("Im") = vImestr
        ' The absolute semester index counts every semester of earlier courses. For example, with
        ' fRUP.CountI = 2, course 3 and semester 1 give (3 - 1) * 2 + 1 = 5.
        vNewRow("Imestr") = (vCourse - 1) * fRUP.CountI + vImestr
        ' The original position is written only while GetValueIsDBNull of OrigImestr returns 0. A
        ' row that already holds a non-zero original position keeps it.
        If GetValueIsDBNull(vNewRow("OrigImestr")) = 0 Then
            vNewRow("OrigCourse") = vOrigCourse
            vNewRow("OrigIm") = vOrigImestr
            vNewRow("OrigImestr") = (vOrigCourse - 1) * fRUP.CountI + vOrigImestr
        End If
        vNewRow("Adaptation") = vRow("Adaptation")
        vNewRow("UseOnlineCourse") = vRow("UseOnlineCourse")
        vNewRow("TypeImgAdaptOnline") = vRow("TypeImgAdaptOnline")
        vNewRow("PNumber") = vRow("PNumber")
    End Sub

    ''' <summary>
    ''' vCountRow is ByRef and counts the rows produced for this discipline across calls. Only while
    ''' it is 0 does the first control detail go into vNewRow itself; every later detail becomes a
    ''' cloned row added to NewTable.
    ''' </summary>
    Private Sub FillNewRedRow(ByVal vNewRow As DataRow, ByVal vRedRow As SOLBEFEN.dsSOLBEFEN.ПереаттестацияДеталиRow, ByRef vCountRow As Integer)
        vNewRow("Course") = vRedRow.Курс
        vNewRow("Im") = vRedRow.Семестр
        vNewRow("Imestr") = (vRedRow.Курс - 1) * fRUP.CountI + vRedRow.Семестр
        ' When the detail row has no ИсходныйКурс or ИсходныйСеместр value, the current course and
        ' semester stand in as the original position.
        vNewRow("OrigCourse") = If(GetValueIsDBNull(vRedRow("ИсходныйКурс")) = 0, vRedRow.Курс, vRedRow.ИсходныйКурс)
        vNewRow("OrigIm") = If(GetValueIsDBNull(vRedRow("ИсходныйСеместр")) = 0, vRedRow.Семестр, vRedRow.ИсходныйСеместр)
        vNewRow("OrigImestr") = (vNewRow("OrigCourse") - 1) * fRUP.CountI + vNewRow("OrigIm")
        ' Without ZET, only hours are filled and the ZET columns are cleared. Otherwise the
        ' figures are ZET amounts, converted to hours through HinZET.
        If CBool(vNewRow("isWithoutZET")) Then
            Dim rMyObj() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow = fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & vNewRow("IDDisc") & " and КодВидаРаботы=" & SOLBEFEN.Global.HoursType.ВидРаботНагрузка & " and КодТипаЧасов=" & SOLBEFEN.Global.HoursForm.Итого & "and IsNull(Курс,0)=" & vRedRow.Курс & " and IsNull(Семестр,0)=" & vRedRow.Семестр)
            Dim ValEx As Single = GetValueIsDBNull(vRedRow("КоличествоИзучено"))
            If rMyObj.Length > 0 Then
                ValEx += GetValueIsDBNull(rMyObj(0)("Количество"))
            End If
            vNewRow("ZETExp") = System.DBNull.Value
            vNewRow("HoursItogo") = SetValueIsDBNull(ValEx)
            vNewRow("ZETPereatt") = System.DBNull.Value
            vNewRow("HoursPereatt") = SetValueIsDBNull(vRedRow("КоличествоИзучено"))
        Else
            Dim rMyObj() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow = fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & vNewRow("IDDisc") & " and КодВидаРаботы=" & SOLBEFEN.Global.ViewWorks.ЗЕТ_Итого & " and КодТипаЧасов=" & SOLBEFEN.Global.HoursForm.Итого & "and IsNull(Курс,0)=" & vRedRow.Курс & " and IsNull(Семестр,0)=" & vRedRow.Семестр)
            ' The expected total is the studied amount plus the plan amount for the same course
            ' and semester. For example, studied 2 plus plan 3 gives ZETExp 5, and with HinZET 36
            ' that gives HoursItogo 180, ZETPereatt 2 and HoursPereatt 72.
            Dim ValEx As Single = GetValueIsDBNull(vRedRow("КоличествоИзучено"))
            If rMyObj.Length > 0 Then
                ValEx += GetValueIsDBNull(rMyObj(0)("Количество"))
            End If
            vNewRow("ZETExp") = SetValueIsDBNull(ValEx)
            vNewRow("HoursItogo") = SetValueIsDBNull(ValEx * GetValueIsDBNull(vNewRow("HinZET")))
            vNewRow("ZETPereatt") = SetValueIsDBNull(vRedRow("КоличествоИзучено"))
            vNewRow("HoursPereatt") = SetValueIsDBNull(GetValueIsDBNull(vRedRow("КоличествоИзучено")) * GetValueIsDBNull(vNewRow("HinZET")))
        End If
        vNewRow("PzType") = vRedRow.ТипЗачета
        ' Only control kinds with codes above 0 and below ТекущийКонтроль are used. When
        ' fRUP.CountS is not 0, they are sorted by session first.
        Dim rRedDet() As SOLBEFEN.dsSOLBEFEN.ПереаттестацияДеталиRow = fRUP.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & vNewRow("IDDisc") & " And КодВидаРабот<" & SOLBEFEN.Global.ViewWorks.ТекущийКонтроль & " And КодВидаРабот>0 And IsNull(Курс, 0) = " & vRedRow.Курс & " And IsNull(Семестр, 0) = " & vRedRow.Семестр, If(fRUP.CountS = 0, "КодВидаРабот DESC", "Сессия ASC, КодВидаРабот DESC"))

        ' With no control details the row still gets Number 1. vCountRow is left unchanged in this
        ' case.
        If rRedDet.Length = 0 Then
            vNewRow("Number") = 1
        End If

        For Each rrRedDet As SOLBEFEN.dsSOLBEFEN.ПереаттестацияДеталиRow In rRedDet
            If vCountRow = 0 Then
                vCountRow += 1
                vNewRow("ControlType") = rrRedDet.КодВидаРабот
                If Not rrRedDet.IsСессияNull AndAlso rrRedDet.Сессия > 0 Then
                    vNewRow("Session") = rrRedDet.Сессия
                    vNewRow("SessionName") = fRUP.NameSession(rrRedDet.Курс, rrRedDet.Сессия, False)
                End If
                vNewRow("Number") = vCountRow
                vNewRow("PzTypeControl") = rrRedDet("ТипЗачета")
                vNewRow("PzOcenka") = rrRedDet("Оценка")
                vNewRow("IDPereatt") = rrRedDet.Код
            Else
                Dim vNewRow1 As DataRow = NewTable.NewRow
                ' NewTable.NewRow gives the new row its own ID value. Copying the whole ItemArray
                ' overwrites it, so the ID is saved first and restored afterwards.
                Dim vID As Integer = vNewRow1("ID")
                vNewRow1.ItemArray = vNewRow.ItemArray.Clone
                vNewRow1("ID") = vID
                vCountRow += 1
                vNewRow1("ControlType") = rrRedDet.КодВидаРабот
                If Not rrRedDet.IsСессияNull AndAlso rrRedDet.Сессия > 0 Then
                    vNewRow1("Session") = rrRedDet.Сессия
                    vNewRow1("SessionName") = fRUP.NameSession(rrRedDet.Курс, rrRedDet.Сессия, False)
                End If
                vNewRow1("Number") = vCountRow
                vNewRow1("PzTypeControl") = rrRedDet("ТипЗачета")
                vNewRow1("PzOcenka") = rrRedDet("Оценка")
                vNewRow1("IDPereatt") = rrRedDet.Код
                NewTable.Rows.Add(vNewRow1)
            End If
        Next
        ' This step applies only to a Зачет detail whose КоличествоБыло equals КоличествоИзучено.
        ' It adds rows for plan control kinds in the same course and semester that are not marked
        ' Переаттестовано.
        If vRedRow.ТипЗачета = SOLBEFEN.Global.PzType.Зачет AndAlso GetValueIsDBNull(vRedRow("КоличествоБыло")) = GetValueIsDBNull(vRedRow("КоличествоИзучено")) Then
            Dim rMyObj() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow = fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & vNewRow("IDDisc") & " And КодВидаРаботы<" & SOLBEFEN.Global.ViewWorks.ТекущийКонтроль & " And КодВидаРаботы>0 And Переаттестовано=False And IsNull(Курс,0)= " & vRedRow.Курс & " And IsNull(Семестр, 0) = " & vRedRow.Семестр & " And IsNull(Количество, 0) > 0 And КодТипаЧасов = " & SOLBEFEN.Global.HoursForm.Итого, "КодВидаРаботы DESC")
            For Each rrMyObj As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow In rMyObj
                ' Rows are generated only when the number of Зачет details for that kind differs
                ' from the plan Количество. In that case, one row is added for each unit of
                ' Количество.
                If fRUP.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & vNewRow("IDDisc") & " And КодВидаРабот=" & rrMyObj.КодВидаРаботы & " And IsNull(Курс,0)=" & rrMyObj.Курс & " And IsNull(Семестр,0)=" & rrMyObj.Семестр & " And IsNull(ТипЗачета,0)=" & SOLBEFEN.Global.PzType.Зачет).Length <> GetValueIsDBNull(rrMyObj("Количество")) Then
                    For I As Integer = 1 To GetValueIsDBNull(rrMyObj("Количество"))
                        If vCountRow = 0 Then
                            vCountRow += 1
                            vNewRow("ControlType") = rrMyObj.КодВидаРаботы
                            If Not rrMyObj.IsСессияNull AndAlso rrMyObj.Сессия > 0 Then
                                vNewRow("Session") = rrMyObj.Сессия
                                vNewRow("SessionName") = fRUP.NameSession(rrMyObj.Курс, rrMyObj.Сессия, False)
                            End If
                            vNewRow("Number") = vCountRow
                        Else
                            Dim vNewRow1 As DataRow = NewTable.NewRow
                            Dim vID As Integer = vNewRow1("ID")
                            vNewRow1.ItemArray = vNewRow.ItemArray.Clone
                            vNewRow1("ID") = vID
                            vCountRow += 1
                            vNewRow1("ControlType") = rrMyObj.КодВидаРаботы
                            If Not rrMyObj.IsСессияNull AndAlso rrMyObj.Сессия > 0 Then
                                vNewRow1("Session") = rrMyObj.Сессия
                                vNewRow1("SessionName") = fRUP.NameSession(rrMyObj.Курс, rrMyObj.Сессия, False)
                            End If
                            vNewRow1("Number") = vCountRow
                            ' The clone carries the previous row's detail values, so these fields
                            ' are cleared because no ПереаттестацияДетали row backs this entry.
                            vNewRow1("PzTypeControl") = DBNull.Value
                            vNewRow1("PzOcenka") = DBNull.Value
                            vNewRow1("IDPereatt") = DBNull.Value
                            NewTable.Rows.Add(vNewRow1)
                        End If
                    Next
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Only rows whose PzType equals Нет are changed, since the double negation at the condition
    ''' reduces to equality. Each such row becomes ДифЗачет or Зачет when its re-attested amount
    ''' equals the expected amount, and Экзамен otherwise.
    ''' </summary>
    Private Sub ProvPzType(ByRef vRows() As DataRow)
        For Each rrRow As DataRow In vRows
            Dim flEmpty As Boolean = True
            Dim flP As Boolean = False
            If Not GetValueIsDBNull(rrRow("PzType")) <> SOLBEFEN.Global.PzType.Нет Then
                ' When TypeReduce is not 1, flEmpty stays True and flP stays False. That
                ' combination rules out ДифЗачет for the row.
                If fRUP.TypeReduce = 1 Then
                    For Each rCa As CControlType In fRUP.Plan.ControlsColl
                        If GetStrValueIsDBNull(rrRow(rCa.ExtShortName)) <> "" Then
                            flEmpty = False
                        End If
                        If CBool(rrRow(rCa.ExtShortName & "P")) Then
                            flP = True
                        End If
                    Next
                End If
                ' Amounts are compared in ZET first. Rows without ZET can also match on hours.
                If GetValueIsDBNull(rrRow("ZETPereatt")) = GetValueIsDBNull(rrRow("ZETExp")) Or (rrRow("isWithoutZET") And GetValueIsDBNull(rrRow("HoursPereatt")) = GetValueIsDBNull(rrRow("HoursItogo"))) Then
                    If flEmpty And flP Then
                        rrRow("PzType") = SOLBEFEN.Global.PzType.ДифЗачет
                    Else
                        rrRow("PzType") = SOLBEFEN.Global.PzType.Зачет
                    End If
                Else
                    rrRow("PzType") = SOLBEFEN.Global.PzType.Экзамен
                End If
            End If
        Next
    End Sub

    Private Sub UpdateDosdacha()
        ' The Select filter applies And before Or. It therefore takes Зачет details that are
        ' either ТекущийКонтроль or ПромежАтт rows with КоличествоБыло above КоличествоИзучено, or
        ' any kind coded below ТекущийКонтроль.
        Dim rRD() As SOLBEFEN.dsSOLBEFEN.ПереаттестацияДеталиRow = fRUP.PlanDS.ПереаттестацияДетали.Select("ТипЗачета=" & SOLBEFEN.Global.PzType.Зачет & " and ((КодВидаРабот=" & SOLBEFEN.Global.ViewWorks.ТекущийКонтроль & " or КодВидаРабот=" & SOLBEFEN.Global.ViewWorks.ПромежАтт & ") and IsNull(КоличествоБыло,0)>IsNull(КоличествоИзучено,0) or КодВидаРабот<" & SOLBEFEN.Global.ViewWorks.ТекущийКонтроль & ")", "КодВидаРабот ASC, Курс ASC, Семестр ASC")
        For Each rr As SOLBEFEN.dsSOLBEFEN.ПереаттестацияДеталиRow In rRD
            Dim rMyObj() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow = fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rr.КодСтроки & " and КодВидаРаботы=" & rr.КодВидаРабот & " and КодТипаЧасов=" & SOLBEFEN.Global.HoursForm.Итого & "and Переаттестовано=False and IsNull(Курс,0)=" & rr.Курс & " and IsNull(Семестр,0)=" & rr.Семестр & " and IsNull(Количество, 0)>0")
            ' A detail is moved only when its own course and semester have no positive, not yet
            ' Переаттестовано plan hours. It then goes to the earliest course and semester whose
            ' plan amount equals its КоличествоБыло.
            If rMyObj.Length = 0 Then
                Dim rMyObj2() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow = fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rr.КодСтроки & " and КодВидаРаботы=" & rr.КодВидаРабот & "and КодТипаЧасов=" & SOLBEFEN.Global.HoursForm.Итого & " and Переаттестовано=False and IsNull(Количество, 0)=" & GetValueIsDBNull(rr("КоличествоБыло")), "Курс ASC, Семестр ASC")
                If rMyObj2.Length > 0 Then
                    Dim flUpdate As Boolean = True
                    ' Kinds below ТекущийКонтроль move only together with a matching
                    ' ТекущийКонтроль or ПромежАтт detail in the same course and semester. That
                    ' detail's КоличествоБыло must also appear in the plan at the target position.
                    ' Because the sort is by КодВидаРабот ascending, these kinds are visited
                    ' before the ТекущийКонтроль rows, so the check sees those rows still at their
                    ' original position.
                    If rr.КодВидаРабот < SOLBEFEN.Global.ViewWorks.ТекущийКонтроль Then
                        Dim rCompareDetailsDos() As SOLBEFEN.dsSOLBEFEN.ПереаттестацияДеталиRow = fRUP.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & rr.КодСтроки & " and ТипЗачета=" & SOLBEFEN.Global.PzType.Зачет & " and (КодВидаРабот=" & SOLBEFEN.Global.ViewWorks.ТекущийКонтроль & " or КодВидаРабот=" & SOLBEFEN.Global.ViewWorks.ПромежАтт & ") and IsNull(КоличествоБыло,0)>IsNull(КоличествоИзучено,0) and IsNull(Курс,0)=" & rr.Курс & " and IsNull(Семестр,0)=" & rr.Семестр)
                        If rCompareDetailsDos.Length = 0 OrElse (rCompareDetailsDos.Length > 0 AndAlso fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rCompareDetailsDos(0).КодСтроки & " and КодВидаРаботы=" & rCompareDetailsDos(0).КодВидаРабот & " and КодТипаЧасов=" & SOLBEFEN.Global.HoursForm.Итого & " and Переаттестовано=False and IsNull(Курс,0)=" & rMyObj2(0).Курс & " and IsNull(Семестр,0)=" & rMyObj2(0).Семестр & " and IsNull(Количество, 0)=" & GetValueIsDBNull(rCompareDetailsDos(0)("КоличествоБыло"))).Length = 0) Then
                            flUpdate = False
                        End If
                    End If
                    If flUpdate Then
                        rr.Курс = rMyObj2(0).Курс
                        rr.Семестр = rMyObj2(0).Семестр
                    End If
                End If
            End If
        Next

    End Sub

    Public Sub FilterData()
        ' Rows with no profile, or with a profile equal to the plan's КодООП or КодАктивногоООП,
        ' stay visible.
        fGrid.ActiveFilterString = "(IsNull([IDProfil],0)=0 Or IsNull([IDProfil],0)=" & GetValueIsDBNull(fRUP.MyPlanRow("КодООП")) & " Or IsNull([IDProfil],0)=" & GetValueIsDBNull(fRUP.MyPlanRow("КодАктивногоООП")) & ")"
    End Sub


    Public Sub SetIntValueInCell(ByVal cell As FlexCell.Cell, ByVal iVal As Decimal)

        cell.Text = If(iVal <> 0, iVal, "")
    End Sub
    Public Sub SetDblValueInCell(ByVal cell As FlexCell.Cell, ByVal iVal As Decimal)
        ' Rounds to two decimals through Convert.ToInt32, which rounds halves to even. For
        ' example, 1.225 becomes 122.5, then 122, then 1.22. A value whose hundredfold exceeds the
        ' Int32 range throws an OverflowException.
        iVal = Convert.ToInt32(iVal * 100) / 100
        cell.Text = If(iVal <> 0, iVal, "")
    End Sub
    ''' <summary>
    ''' A zero denominator shows 0% instead of dividing. Otherwise the ratio is rounded to a whole
    ''' percent, so 2 of 3 gives 66.67, shown as 67%.
    ''' </summary>
    Public Sub SetPersentVInCell(ByVal cell As FlexCell.Cell, ByVal iVal As Decimal, ByVal ivalDt As Decimal)
        If ivalDt = 0 Then
            cell.Text = "0%"
            Exit Sub
        End If
        cell.Text = Convert.ToInt32(iVal / ivalDt * 100) & "%"
    End Sub
End Class
