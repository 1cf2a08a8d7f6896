' Writes edited curriculum values back into the plan dataset, both single fields on ПланыСтроки
' rows and per-course, per-semester or per-session quantities in ПланыНовыеЧасы. Most field
' setters come in pairs: an ID overload finds the row by Код in RUP.PlanDS and hands it to a
' DataRow overload, which assigns only when the stored value differs. UpdateZET and UpdateHours
' insert or change one hours record. They can then rebuild parent totals by summing every sibling
' and recursing up through КодРодителя. UpdateControlsSes stores control counts per session,
' renders them as a symbol string in a Control_S column, and passes the change to the parent
' level.
Imports SOLBEFEN
Imports SOLBEFEN.Global

Partial Public Class CPlanModule
    Inherits CModule

#Region "Элементы"
#End Region

    ' Обновляет данные
    Public Sub UpdateZET(ByVal vID As Integer, ByVal Value As Decimal, ByVal C As Integer, ByVal I As Integer, Optional ByVal vIsPj As Boolean = False, Optional ByVal plds As dsSOLBEFEN = Nothing, Optional ByVal IsUpdateParent As Boolean = False)
        ' Falls back to the main plan dataset, so callers working on a separate dataset copy must
        ' pass it explicitly, including into the recursive parent calls.
        If plds Is Nothing Then plds = RUP.PlanDS
        ' Hour type is 3 when vIsPj and 1 otherwise, and work kind 50 marks the ZET record. Null
        ' course or semester counts as 0; for vID=12, C=2, I=1 the filter reads "КодОбъекта=12 and
        ' КодТипаЧасов=1 and КодВидаРаботы=50 and IsNull(Курс,0)=2 and IsNull(Семестр,0)=1".
        Dim DRz As dsSOLBEFEN.ПланыНовыеЧасыRow() = plds.ПланыНовыеЧасы.Select("КодОбъекта=" + vID.ToString + " and КодТипаЧасов=" + (If(vIsPj, 3, 1)).ToString + " and КодВидаРаботы=" + CStr(50) + " and IsNull(Курс,0)=" + C.ToString + " and IsNull(Семестр,0)=" + I.ToString)

        ' A record is created only for a positive value, so zero or negative input with no
        ' existing record adds nothing, while an existing record is overwritten even with 0. Only
        ' the first match is ever touched.
        If (DRz.Length = 0) AndAlso (Value > 0) Then
            AddZET(vID, C, I, 0, 50, If(vIsPj, 3, 1), Value, False, plds)
        ElseIf (DRz.Length > 0) AndAlso (DRz(0)("Количество").Equals(Value) = False) Then
            DRz(0)("Количество") = Value
        End If
        Dim dr As dsSOLBEFEN.ПланыСтрокиRow = plds.ПланыСтроки.FindByКод(vID)
        If dr IsNot Nothing Then
            ' Only nested rows propagate. The parent is recomputed from all its children rather
            ' than adjusted by a delta, so repeating the call gives the same total.
            If IsUpdateParent AndAlso dr.УровеньВложения > 1 Then
                Dim SumChild As Decimal = 0
                Dim DRIPar() As DataRow
                ' The siblings include the row just written, so its new value enters the sum; rows
                ' whose ВидОбъекта is ВидПлана are left out.
                DRIPar = plds.ПланыСтроки.Select("КодРодителя=" & GetValueIsDBNull(dr("КодРодителя")) & " and ВидОбъекта<>" & VidObject.ВидПлана)
                For j As Integer = 0 To DRIPar.Length - 1
                    Dim DRCh As dsSOLBEFEN.ПланыСтрокиRow = DRIPar(j)
                    ' Compute yields DBNull for a child without a matching record, and that result
                    ' passes through GetValueIsDBNull before it is added.
                    SumChild += GetValueIsDBNull(plds.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" + DRCh.Код.ToString + " and КодТипаЧасов=" + (If(vIsPj, 3, 1)).ToString + " and КодВидаРаботы=" + CStr(50) + " and IsNull(Курс,0)=" + C.ToString + " and IsNull(Семестр,0)=" + I.ToString))
                Next
                ' IsUpdateParent is passed on, so the recursion climbs until a row at level 1 or a
                ' missing row. Example: children holding 2 and 3 ZET give the parent 5, then the
                ' grandparent is rebuilt from its own children.
                UpdateZET(GetValueIsDBNull(dr("КодРодителя")), SumChild, C, I, vIsPj, plds, IsUpdateParent)
            End If
        End If

    End Sub

    Public Sub UpdateZETExp(ByVal vID As Integer, ByVal Value As Decimal)
        Dim row As DataRow
        row = RUP.PlanDS.ПланыСтроки.FindByКод(vID)
        If row IsNot Nothing Then UpdateZETExp(row, Value)
    End Sub

    ''' <summary>
    ''' Same compare-then-assign pattern as the other DataRow overloads, here for
    ''' ТрудоемкостьКредитов.
    ''' </summary>
    Public Sub UpdateZETExp(ByVal OrigRow As DataRow, ByVal Value As Decimal)
        If OrigRow IsNot Nothing Then
            If GetValueIsDBNull(OrigRow("ТрудоемкостьКредитов")) <> Value Then
                OrigRow("ТрудоемкостьКредитов") = Value
            End If
        End If
    End Sub
    ' обновление трудоемкости ИСО (было ЗЕТфакт)
    Public Sub UpdateZETFact(ByVal vID As Integer, ByVal Value As Decimal)
        Dim row As DataRow
        row = RUP.PlanDS.ПланыСтроки.FindByКод(vID)
        If row IsNot Nothing Then UpdateZETFact(row, Value)
    End Sub

    Public Sub UpdateZETFact(ByVal OrigRow As DataRow, ByVal Value As Decimal)
        If OrigRow IsNot Nothing Then
            If GetValueIsDBNull(OrigRow("ЗЕТфакт")) <> Value Then
                OrigRow("ЗЕТфакт") = Value
            End If
        End If
    End Sub
    ' обновление Перезачтено предметов по ЗЕТизучено

    Public Sub UpdateZETIzucheno(ByVal vID As Integer, ByVal Value As Decimal)
        Dim row As DataRow
        row = RUP.PlanDS.ПланыСтроки.FindByКод(vID)
        If row IsNot Nothing Then UpdateZETIzucheno(row, Value)
    End Sub

    Public Sub UpdateZETIzucheno(ByVal OrigRow As DataRow, ByVal Value As Decimal)
        If OrigRow IsNot Nothing Then
            If GetValueIsDBNull(OrigRow("ЗЕТизучено")) <> Value Then
                OrigRow("ЗЕТизучено") = Value
            End If
        End If
    End Sub

    ''' <summary>
    ''' General form of UpdateZET for any work kind vID_VZ and hour type, keyed by semester or, when
    ''' vIsSes, by session number.
    ''' </summary>
    Public Sub UpdateHours(ByVal vID As Integer, ByVal vID_VZ As Integer, ByVal Value As Decimal, ByVal C As Integer, ByVal I As Integer, Optional ByVal vTypeHours As Integer = 1, Optional ByVal vIsSes As Boolean = False, Optional ByVal plds As dsSOLBEFEN = Nothing, Optional ByVal IsUpdateParent As Boolean = False)
        If plds Is Nothing Then plds = RUP.PlanDS
        Dim DRz As dsSOLBEFEN.ПланыНовыеЧасыRow() = plds.ПланыНовыеЧасы.Select("КодОбъекта=" + vID.ToString + " and КодТипаЧасов=" + vTypeHours.ToString + " and КодВидаРаботы=" + vID_VZ.ToString + " and IsNull(Курс,0)=" + C.ToString + If(vIsSes = True, " and IsNull(Сессия,0)=" + I.ToString, " and IsNull(Семестр,0)=" + I.ToString))

        If (DRz.Length = 0) AndAlso (Value <> 0) Then
            If vIsSes Then
                AddHours(vID, C, 0, I, vID_VZ, vTypeHours, Value, 0, False, plds)
            Else
                AddHours(vID, C, I, 0, vID_VZ, vTypeHours, Value, 0, False, plds)
            End If
        ElseIf (DRz.Length > 0) AndAlso (GetValueIsDBNull(DRz(0)("Количество")) <> Value) Then
            DRz(0)("Количество") = Value
        End If

        Dim dr As dsSOLBEFEN.ПланыСтрокиRow = plds.ПланыСтроки.FindByКод(vID)
        ' With session editing and CountI equal to 1, the sum over every session of the course is
        ' written as the semester-1 value. This is skipped for work kind 1000 on rows typed
        ' Предмет or ЭлементКонтроля; example: sessions holding 4 and 6 set semester 1 to 10.
        If vIsSes = True AndAlso CountI = 1 AndAlso (vID_VZ <> 1000 OrElse dr Is Nothing OrElse (dr.ТипОбъекта <> TypeObject.Предмет AndAlso dr.ТипОбъекта <> TypeObject.ЭлементКонтроля)) Then
            Dim SumNagr As Decimal
            SumNagr = GetValueIsDBNull(plds.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" + vID.ToString + " and КодТипаЧасов=" + vTypeHours.ToString + " and КодВидаРаботы=" + vID_VZ.ToString + " and IsNull(Курс,0)=" + C.ToString + " and IsNull(Сессия,0)>0"))
            ' Parent update is off here; parents are rebuilt below from the session values
            ' themselves.
            UpdateHours(vID, vID_VZ, SumNagr, C, 1, vTypeHours, False, plds, False)
        End If
        If dr IsNot Nothing Then
            If IsUpdateParent AndAlso dr.УровеньВложения > 1 Then
                Dim SumChild As Decimal = 0
                Dim DRIPar() As DataRow
                DRIPar = plds.ПланыСтроки.Select("КодРодителя=" & GetValueIsDBNull(dr("КодРодителя")) & " and ВидОбъекта<>" & VidObject.ВидПлана)
                For j As Integer = 0 To DRIPar.Length - 1
                    Dim DRCh As dsSOLBEFEN.ПланыСтрокиRow = DRIPar(j)
                    ' For the EduSPO3p/EduSPO3pp plan kinds, children of type Предмет are left out
                    ' of the parent sum. The exception is when YPrWithTO is set and the child's
                    ' TypePr is КурсоваяРабота; then it is counted.
                    If (RUP.EduSPO3p OrElse RUP.EduSPO3pp) AndAlso (DRCh("TypeObject") = TypeObject.Предмет AndAlso Not (fRUP.YPrWithTO AndAlso DRCh("TypePr") = CNs.КурсоваяРабота)) Then

                    Else
                        SumChild += GetValueIsDBNull(plds.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" + DRCh.Код.ToString + " and КодТипаЧасов=" + vTypeHours.ToString + " and КодВидаРаботы=" + vID_VZ.ToString + " and IsNull(Курс,0)=" + C.ToString + If(vIsSes = True, " and IsNull(Сессия,0)=" + I.ToString, " and IsNull(Семестр,0)=" + I.ToString)))
                    End If
                Next
                ' Recurses upward with the same session/semester mode and hour type, rebuilding
                ' each ancestor from its children.
                UpdateHours(GetValueIsDBNull(dr("КодРодителя")), vID_VZ, SumChild, C, I, vTypeHours, vIsSes, plds, IsUpdateParent)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Copies HPlanItogo into ЧасовПоПлану for this row, then repeats for each ancestor. The parent
    ''' is found by IDParent in the table one level up, Item(LevelNum - 1), and uses its own
    ''' HPlanItogo as is; nothing is summed here.
    ''' </summary>
    Public Sub UpdateHoursItogFactWithParent(ByVal row As DataRow)
        UpdateHoursItogFact(row("ID"), GetValueIsDBNull(row("HPlanItogo")))
        If CInt(GetValueIsDBNull(row("LevelNum"))) > 1 Then
            Dim row1 As DataRow
            row1 = Item(CInt(GetValueIsDBNull(row("LevelNum"))) - 1).Rows.Find(GetValueIsDBNull(row("IDParent")))
            If row1 IsNot Nothing Then
                UpdateHoursItogFactWithParent(row1)
            End If
        End If
    End Sub

    Public Sub UpdateHoursItogFact(ByVal vID As Integer, ByVal Value As Decimal)
        Dim row As DataRow
        row = RUP.PlanDS.ПланыСтроки.FindByКод(vID)
        If row IsNot Nothing Then UpdateHoursItogFact(row, Value)
    End Sub
    ' Изучено Всего по плану Аудиторных и Самостоятельных

    Public Sub UpdateHoursItogFact(ByVal OrigRow As DataRow, ByVal Value As Decimal)
        If OrigRow IsNot Nothing Then
            If GetValueIsDBNull(OrigRow("ЧасовПоПлану")) <> Value Then
                OrigRow("ЧасовПоПлану") = Value
            End If
        End If
    End Sub

    Public Sub UpdateHoursPoZET(ByVal vID As Integer, ByVal Value As Decimal)
        Dim row As DataRow
        row = RUP.PlanDS.ПланыСтроки.FindByКод(vID)
        If row IsNot Nothing Then UpdateHoursPoZET(row, Value)
    End Sub
    ' сохранение Изучается Всего

    Public Sub UpdateHoursPoZET(ByVal OrigRow As DataRow, ByVal Value As Decimal)
        If OrigRow IsNot Nothing Then
            If GetValueIsDBNull(OrigRow("ЧасовПоЗЕТ")) <> Value Then
                OrigRow("ЧасовПоЗЕТ") = Value
            End If
        End If
    End Sub
    ' обновление изучено в данном семестре
    Public Sub UpdateHoursIzucheno(ByVal vID As Integer, ByVal Value As Decimal)
        Dim row As DataRow
        row = RUP.PlanDS.ПланыСтроки.FindByКод(vID)
        If row IsNot Nothing Then UpdateHoursIzucheno(row, Value)
    End Sub

    Public Sub UpdateHoursIzucheno(ByVal OrigRow As DataRow, ByVal Value As Decimal)
        If OrigRow IsNot Nothing Then
            If GetValueIsDBNull(OrigRow("ЧасовИзучено")) <> Value Then
                OrigRow("ЧасовИзучено") = Value
            End If
        End If
    End Sub

    Public Sub UpdateHoursIzuchenoAud(ByVal vID As Integer, ByVal Value As Decimal)
        Dim row As DataRow
        row = RUP.PlanDS.ПланыСтроки.FindByКод(vID)
        If row IsNot Nothing Then UpdateHoursIzuchenoAud(row, Value)
    End Sub

    Public Sub UpdateHoursIzuchenoAud(ByVal OrigRow As DataRow, ByVal Value As Decimal)
        If OrigRow IsNot Nothing Then
            If GetValueIsDBNull(OrigRow("ПерезачтеноЧасовАуд")) <> Value Then
                OrigRow("ПерезачтеноЧасовАуд") = Value
            End If
        End If
    End Sub

    ' обновление строки Объем дисциплины в семестрах
    Public Sub UpdateVarSPO(ByVal vID As Integer, ByVal Value As Single, ByVal cl_name As String)
        Dim row As DataRow
        row = RUP.PlanDS.ПланыСтроки.FindByКод(vID)
        If row IsNot Nothing Then UpdateVarSPO(row, Value, cl_name)
    End Sub

    ''' <summary>
    ''' cl_name selects any column of the row; the Single value is compared with the stored value
    ''' before assigning.
    ''' </summary>
    Public Sub UpdateVarSPO(ByVal OrigRow As DataRow, ByVal Value As Single, ByVal cl_name As String)
        If OrigRow IsNot Nothing Then
            If GetValueIsDBNull(OrigRow(cl_name)) <> Value Then
                OrigRow(cl_name) = Value
            End If
        End If
    End Sub
    ' 3.0 пересчитывает ЧасовПодлежитИзучению для всех строк плана
    Public Sub UpdateHoursOstIzuchAll()
        ' Enumerates deleted rows too; the row overload skips them because reading fields of a
        ' deleted DataRow throws.
        For Each OrigRow As DataRow In RUP.PlanDS.ПланыСтроки
            UpdateHoursOstIzuchAll(OrigRow)
        Next
    End Sub
    ' 3.0 пересчитывает ЧасовПодлежитИзучению для строки плана
    Public Sub UpdateHoursOstIzuchAll(ByVal row As dsSOLBEFEN.ПланыСтрокиRow)
        If row.RowState <> DataRowState.Deleted Then
            ' Remaining hours are ЧасовПоЗЕТ minus ЧасовИзучено, e.g. 144 − 36 = 108.
            Dim Est As Object = GetValueIsDBNull(row("ЧасовПоЗЕТ")) - GetValueIsDBNull(row("ЧасовИзучено"))
            If GetValueIsDBNull(row("ПодлежитИзучениюЧасов")) <> Est Then
                row("ПодлежитИзучениюЧасов") = Est
            End If

        End If
    End Sub


    ' заполнение экз/зач в сессии - для всех контролей
    Public Sub UpdateControlsSesAll(ByVal row As DataRow, ByVal C As Integer, ByVal S As Integer)
        ' FillSessionCtrlHours runs inside the loop, once per control type, whenever the
        ' AutoRaspControlHours setting is on.
        For Each o As CControlType In ParentPlan.ControlsColl
            UpdateControlsSes(o, row, C, S)
            If RUP.Settings.AutoRaspControlHours Then
                FillSessionCtrlHours(row("ID"), row("LevelNum"), C, S, False)
            End If
        Next
    End Sub
    'заполнение зач/экз в сессии для конкретного контроля, плана, семестра, курса
    Public Overloads Sub UpdateControlsSes(ByVal vContr As CControlType, ByVal row As DataRow, ByVal C As Integer, ByVal S As Integer, Optional ByVal CountCtrl As Integer = 0, Optional ByVal isNotLastSesSum As Boolean = False)
        ' k is the count to store for this control in session S; it starts from the caller's
        ' CountCtrl.
        Dim k As Integer = CountCtrl
        Dim dr1() As dsSOLBEFEN.ПланыНовыеЧасыRow = fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & row("ID").ToString & " and КодВидаРаботы=" & vContr.Code.ToString & " and Курс=" & C.ToString & " and Сессия=" & S.ToString)
        ' For the last session, CountCtrl is ignored and k becomes the remainder. Example:
        ' semester-1 records for the course hold 3, and sessions before CountS hold 1, so the last
        ' session gets 2.
        If S = CountS AndAlso Not isNotLastSesSum Then 'сумма за курс в последнем семестре
            k = 0
            Dim DRi() As dsSOLBEFEN.ПланыНовыеЧасыRow = fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & row("ID").ToString & " and КодВидаРаботы=" & vContr.Code.ToString & " and Курс=" & C.ToString & " and Семестр=1" & " and IsNull(Количество,0)<>0")
            For i As Integer = 0 To DRi.Length - 1
                Dim drHours As DataRow = DRi(i)
                k += GetValueIsDBNull(drHours("Количество"))
            Next
            ' Records with no session (null or 0) and the last session itself are excluded from
            ' what is subtracted.
            k -= GetValueIsDBNull(fRUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & row("ID").ToString & " and КодВидаРаботы=" & vContr.Code.ToString & " and Курс=" & C.ToString & " and IsNull(Сессия,0)<>0 and IsNull(Сессия,0)<>" & CountS))
        End If
        ' The new record has hour type 1 and semester 0, so it is tied only to the session; a zero
        ' count with no record creates nothing.
        If k <> 0 AndAlso dr1.Length = 0 Then
            Dim dr As dsSOLBEFEN.ПланыНовыеЧасыRow
            dr = fRUP.PlanDS.ПланыНовыеЧасы.NewПланыНовыеЧасыRow
            dr.КодОбъекта = row("ID")
            dr.КодВидаРаботы = vContr.Code
            dr.КодТипаЧасов = 1
            dr.Курс = C
            dr("Семестр") = 0
            dr.Сессия = S
            dr.Количество = k
            fRUP.PlanDS.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(dr)
        ElseIf dr1.Length > 0 AndAlso GetValueIsDBNull(dr1(0)("Количество")) <> k Then
            dr1(0).Количество = k
        End If
        ' Builds the session's control label over every control type: a count above 1 is prefixed
        ' by the number, a count of 1 shows the symbol alone, and 0 or negative is omitted.
        Dim st1 As String = ""
        For Each sk As CControlType In fRUP.Plan.ControlsColl
            k = GetValueIsDBNull(fRUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & row("ID").ToString & " and КодВидаРаботы=" & sk.Code.ToString & " and Курс=" & C.ToString & " and IsNull(Сессия,0)=" & S.ToString))
            If k > 1 Then
                st1 += k.ToString + sk.ControlSymbol
            End If
            If k = 1 Then
                st1 += sk.ControlSymbol
            End If
        Next
        ' Columns are numbered across courses: C=2, CountS=2, S=1 gives Control_S3.
        row("Control_S" & ((C - 1) * fRUP.CountS + S).ToString) = st1
        ' The last session's remainder depends on the earlier sessions, so it is recomputed after
        ' any earlier session changes. That call has S=CountS, so it does not recurse again.
        If S < CountS AndAlso Not isNotLastSesSum Then ' делаем подсчеты для последующих семестров в сессии за курс
            UpdateControlsSes(vContr, row, C, CountS)
        End If
        ' изменения по всем обязательно
        If row("LevelNum") > 1 Then
            Dim rowp As DataRow
            ' The parent row comes from the table one level up by IDParent, and
            ' UpdateControlsSesMod carries the change into it.
            rowp = Item(row("LevelNum") - 1).Rows.Find(row("IDParent"))
            UpdateControlsSesMod(vContr, rowp, C, S) ' обновляем контрольные суммы в семестре
        End If

    End Sub
End Class
