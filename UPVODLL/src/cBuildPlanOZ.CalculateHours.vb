' Rescales the per-period auditorium hour columns of DTableOZ rows by a coefficient, keeping each
' result even and bounded by two reference values from the same row. It then clears or zeroes
' those columns for rows flagged IsWithoutZET or isPhizk that have positive auditorium ZaoF hours
' in RUP.PlanDS for that period. CalculateHours works on semester columns, and CalculateHoursZ
' does the same on the "_S" columns. Both write straight into DTableOZ and read shared state
' (RUPNew, FormZ.BlockProcTable, NewSrokObuch, SrokObuch, FirstCourse), which must be set before
' either is called.
Imports SOLBEFEN.Global
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet
Imports SOLBEFEN.clsReport
Imports DRANOLOR.clsReportUI
Imports DevExpress.XtraSpreadsheet.Model
Partial Public Class cBuildPlanOZ

  ''' <summary>
  ''' Columns are addressed by VZ.AttrH plus the index (C - 1) * CountI + I; for example C = 2,
  ''' CountI = 2, I = 1 gives index 3, so the column is AttrH &amp; "3".
  ''' </summary>
  Private Sub CalculateHours(ByVal Koef As Single, ByVal isMaxHours As Boolean, ByVal C As Integer, ByVal I As Integer, _
                             ByVal vIDProfil As Integer, Optional ByVal IsWithoutB As Boolean = False)

    Dim vWhereProfil As String
    ' With IsWithoutB only rows whose IDProfil equals vIDProfil are taken; otherwise rows tied to
    ' the plan's КодООП are also taken. A null IDProfil counts as 0 in both cases.
    If IsWithoutB Then
      vWhereProfil = "IsNull(IDProfil,0)=" & vIDProfil
    Else
      vWhereProfil = "(IsNull(IDProfil,0)=" & GetValueIsDBNull(RUPNew.MyPlanRow("КодООП")) & " or IsNull(IDProfil,0)=" & _
                      vIDProfil & ")"
    End If

    Dim vHour, vMinHour, vHourSum As Integer
    Dim curKoef As Single
    ' Flagged rows are excluded here unless RUP.EduSPO_NPO is set, in which case they are rescaled
    ' too and are still handled by the second pass below.
    Dim MyOZRows() As DataRow = DTableOZ.Select(If(RUP.EduSPO_NPO, "", "IsWithoutZET=false and isPhizk=false and ") & _
                   vWhereProfil, "Index ASC")
    For Each vRow As DataRow In MyOZRows
      curKoef = Koef
      ' For ZaochF plans the coefficient is scaled by the row block's Procent; for example Koef
      ' 0.8 with Procent 50 gives 0.4. Rows whose block is absent from BlockProcTable keep Koef.
      If RUPNew.ZaochF = True AndAlso FormZ.BlockProcTable.Rows.Find(vRow("IDBlock")) IsNot Nothing Then curKoef = curKoef * FormZ.BlockProcTable.Rows.Find(vRow("IDBlock"))("Procent") / 100
      If isMaxHours Then 'делаем на больший часов
        For Each VZ As cVidZan In RUPNew.Plan.CollVZ
          ' Only auditorium types counted in InAudN are changed, and TypeID 10 and 11 are skipped.
          If VZ.IsAud And VZ.InAudN And VZ.TypeID <> 10 And VZ.TypeID <> 11 Then
            vHour = SOLBEFEN.Global.GetValueIsDBNull(vRow(VZ.AttrH & (C - 1) * CountI + I))
            vMinHour = SOLBEFEN.Global.GetValueIsDBNull(vRow("Часов" & RUPNew.Plan.GetVZ(107).AttrH & (C - 1) * CountI + I))
            ' The second bound is the period total minus the hours of view 108. Null cells read as
            ' 0 through GetValueIsDBNull.
            vHourSum = SOLBEFEN.Global.GetValueIsDBNull(vRow("ЧасовИтого" & (C - 1) * CountI + I)) - SOLBEFEN.Global.GetValueIsDBNull(vRow(RUPNew.Plan.GetVZ(108).AttrH & (C - 1) * CountI + I))
            ' Rounds down to even. For example, vHour 30 and curKoef 0.5 give CInt(15) = 15 and
            ' then 14. The result is kept if it is below vMinHour or below vHourSum. Otherwise
            ' vMinHour rounded down to even, or 0, is written. With vMinHour 10 and vHourSum 12,
            ' 14 is replaced by 10.
            vRow(VZ.AttrH & (C - 1) * CountI + I) = If((CInt(vHour * curKoef) \ 2) * 2 < vMinHour Or (CInt(vHour * curKoef) \ 2) * 2 < vHourSum, (CInt(vHour * curKoef) \ 2) * 2, If(vMinHour > 0, (vMinHour \ 2) * 2, 0))
          End If
        Next
      Else 'делаем на меньший часов
        For Each VZ As cVidZan In RUPNew.Plan.CollVZ
          If VZ.IsAud And VZ.InAudN And VZ.TypeID <> 10 And VZ.TypeID <> 11 Then
            vHour = SOLBEFEN.Global.GetValueIsDBNull(vRow(VZ.AttrH & (C - 1) * CountI + I))
            vMinHour = SOLBEFEN.Global.GetValueIsDBNull(vRow("Часов" & RUPNew.Plan.GetVZ(107).AttrH & (C - 1) * CountI + I))
            vHourSum = SOLBEFEN.Global.GetValueIsDBNull(vRow("ЧасовИтого" & (C - 1) * CountI + I)) - SOLBEFEN.Global.GetValueIsDBNull(vRow(RUPNew.Plan.GetVZ(108).AttrH & (C - 1) * CountI + I))
            ' Rounds up to even instead: 15 becomes 16. CInt uses banker's rounding, so 12.5 gives
            ' 12 before this step.
            vRow(VZ.AttrH & (C - 1) * CountI + I) = If(CInt(vHour * curKoef) Mod 2 = 0, CInt(vHour * curKoef), CInt(vHour * curKoef) + 1)
            ' Caps the value only when it exceeds both bounds, using the same even-floored
            ' vMinHour or 0 as the other branch.
            If vRow(VZ.AttrH & (C - 1) * CountI + I) > vMinHour And vRow(VZ.AttrH & (C - 1) * CountI + I) > vHourSum Then vRow(VZ.AttrH & (C - 1) * CountI + I) = If(vMinHour > 0, (vMinHour \ 2) * 2, 0)
          End If
        Next
      End If
    Next
    ' Processes every flagged row, with no profile filter.
    Dim NoNeedRow() As DataRow = DTableOZ.Select("IsWithoutZET=true or isPhizk=true", "Index ASC")
    For Each vRow As DataRow In NoNeedRow
      ' Matches plan-hour rows for this object with positive Количество, Курс = C, Семестр = I,
      ' auditorium work type and ZaoF hours type.
      Dim MyRows() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & vRow("ID") & " and IsNull(Количество,0)>0 and IsNull(Курс,0)=" & _
        C & " and IsNull(Семестр,0)=" & I & " and КодВидаРаботы=" & HoursType.Aud & " and КодТипаЧасов=" & HoursForm.ZaoF)
      Dim sCmd1 As Integer = (GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Count(Семестр)", "КодОбъекта=" & vRow("ID") & " and IsNull(Количество,0)>0 and IsNull(Курс,0)>0 and  IsNull(Семестр,0)>0 and КодВидаРаботы=" & HoursType.Aud & " and КодТипаЧасов=" & HoursForm.ZaoF)) - 1) \ RUP.CountI + 1

      ' Rows with no such hours are left untouched.
      If MyRows.Length > 0 Then
        ' These loops have no TypeID filter, so types 10 and 11 are affected here as well.
        If NewSrokObuch > SrokObuch Then
          'можно обнулить только семестры включения
          If C = FirstCourse Then
            For Each VZ As cVidZan In RUPNew.Plan.CollVZ
              If VZ.IsAud And VZ.InAudN Then
                ' DBNull empties the cell, unlike the 0 written in the non-first-course branch.
                vRow(VZ.AttrH & (C - 1) * CountI + I) = DBNull.Value
              End If
            Next
          Else
            'если не первый курс обнулять со всеми нулями или обнулять только фактические ауд часы
            For Each VZ As cVidZan In RUPNew.Plan.CollVZ
              If VZ.IsAud And VZ.InAudN Then
                ' Zero keeps the cell filled while removing the hours.
                vRow(VZ.AttrH & (C - 1) * CountI + I) = 0
              End If
            Next
            ' Removes every occurrence of the string for index (C - 1) * CountI + 1 from each
            ' control column; a null cell is read as a string first.
            For Each VC As CControlType In RUPNew.Plan.ControlsColl
              vRow(VC.ExtShortName) = Replace(SOLBEFEN.Global.GetStrValueIsDBNull(vRow(VC.ExtShortName)), _
              GetStrImestrNum((C - 1) * CountI + 1), "")
            Next
          End If
        Else
          ' When NewSrokObuch does not exceed SrokObuch, the cells are emptied regardless of
          ' course.
          For Each VZ As cVidZan In RUPNew.Plan.CollVZ
            If VZ.IsAud And VZ.InAudN Then
              vRow(VZ.AttrH & (C - 1) * CountI + I) = DBNull.Value
            End If
          Next

        End If
      End If
    Next
  End Sub

  ''' <summary>
  ''' Uses the index (C - 1) * RUPNew.CountS + S with an "_S" infix; for example C = 2, CountS = 3,
  ''' S = 2 gives AttrH &amp; "_S5". The bound columns use the same pattern.
  ''' </summary>
  Private Sub CalculateHoursZ(ByVal Koef As Single, ByVal isMaxHours As Boolean, ByVal C As Integer, ByVal S As Integer, _
                              ByVal vIDProfil As Integer, Optional ByVal IsWithoutB As Boolean = False)


    Dim vWhereProfil As String
    If IsWithoutB Then
      vWhereProfil = "IsNull(IDProfil,0)=" & vIDProfil
    Else
      vWhereProfil = "(IsNull(IDProfil,0)=" & GetValueIsDBNull(RUPNew.MyPlanRow("КодООП")) & " or IsNull(IDProfil,0)=" & _
                      vIDProfil & ")"
    End If

    Dim vHour, vMinHour, vHourSum As Integer
    Dim curKoef As Single
    Dim MyOZRows() As DataRow = DTableOZ.Select(If(RUP.EduSPO_NPO, "", "IsWithoutZET=false and isPhizk=false and ") & _
                   vWhereProfil, "Index ASC")
    For Each vRow As DataRow In MyOZRows
      curKoef = Koef
      ' Block percentage scaling is the same as in CalculateHours.
      If RUPNew.ZaochF = True AndAlso FormZ.BlockProcTable.Rows.Find(vRow("IDBlock")) IsNot Nothing Then curKoef = curKoef * FormZ.BlockProcTable.Rows.Find(vRow("IDBlock"))("Procent") / 100
      If isMaxHours Then 'делаем на больший часов
        For Each VZ As cVidZan In RUPNew.Plan.CollVZ
          If VZ.IsAud And VZ.InAudN And VZ.TypeID <> 10 And VZ.TypeID <> 11 Then
            vHour = SOLBEFEN.Global.GetValueIsDBNull(vRow(VZ.AttrH & "_S" & (C - 1) * RUPNew.CountS + S))
            vMinHour = SOLBEFEN.Global.GetValueIsDBNull(vRow("Часов" & RUPNew.Plan.GetVZ(107).AttrH & "_S" & (C - 1) * RUPNew.CountS + S))
            vHourSum = SOLBEFEN.Global.GetValueIsDBNull(vRow("ЧасовИтого_S" & (C - 1) * RUPNew.CountS + S)) - SOLBEFEN.Global.GetValueIsDBNull(vRow(RUPNew.Plan.GetVZ(108).AttrH & "_S" & (C - 1) * RUPNew.CountS + S))
            ' Rounds down to even and applies the same bound rule as in CalculateHours.
            vRow(VZ.AttrH & "_S" & (C - 1) * RUPNew.CountS + S) = If((CInt(vHour * curKoef) \ 2) * 2 < vMinHour Or (CInt(vHour * curKoef) \ 2) * 2 < vHourSum, (CInt(vHour * curKoef) \ 2) * 2, If(vMinHour > 0, (vMinHour \ 2) * 2, 0))
          End If
        Next
      Else 'делаем на меньший часов
        For Each VZ As cVidZan In RUPNew.Plan.CollVZ
          If VZ.IsAud And VZ.InAudN And VZ.TypeID <> 10 And VZ.TypeID <> 11 Then
            vHour = SOLBEFEN.Global.GetValueIsDBNull(vRow(VZ.AttrH & "_S" & (C - 1) * RUPNew.CountS + S))
            vMinHour = SOLBEFEN.Global.GetValueIsDBNull(vRow("Часов" & RUPNew.Plan.GetVZ(107).AttrH & "_S" & (C - 1) * RUPNew.CountS + S))
            vHourSum = SOLBEFEN.Global.GetValueIsDBNull(vRow("ЧасовИтого_S" & (C - 1) * RUPNew.CountS + S)) - SOLBEFEN.Global.GetValueIsDBNull(vRow(RUPNew.Plan.GetVZ(108).AttrH & "_S" & (C - 1) * RUPNew.CountS + S))
            ' Rounds up to even, then the next line caps the value exactly as in CalculateHours.
            vRow(VZ.AttrH & "_S" & (C - 1) * RUPNew.CountS + S) = If(CInt(vHour * curKoef) Mod 2 = 0, CInt(vHour * curKoef), CInt(vHour * curKoef) + 1)
            If vRow(VZ.AttrH & "_S" & (C - 1) * RUPNew.CountS + S) > vMinHour And vRow(VZ.AttrH & "_S" & (C - 1) * RUPNew.CountS + S) > vHourSum Then vRow(VZ.AttrH & "_S" & (C - 1) * RUPNew.CountS + S) = If(vMinHour > 0, (vMinHour \ 2) * 2, 0)
          End If
        Next
      End If
    Next
    Dim NoNeedRow() As DataRow = DTableOZ.Select("IsWithoutZET=true or isPhizk=true", "Index ASC")
    For Each vRow As DataRow In NoNeedRow
      ' Matches plan-hour rows on Сессия = S rather than Семестр.
      Dim MyRows() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & vRow("ID") & " and IsNull(Количество,0)>0 and IsNull(Курс,0)=" & _
        C & " and IsNull(Сессия,0)=" & S & " and КодВидаРаботы=" & HoursType.Aud & " and КодТипаЧасов=" & HoursForm.ZaoF)
      Dim sCmd1 As Integer = (GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Count(Семестр)", "КодОбъекта=" & vRow("ID") & " and IsNull(Количество,0)>0 and IsNull(Курс,0)>0 and IsNull(Сессия,0)>0 and КодВидаРаботы=" & HoursType.Aud & " and КодТипаЧасов=" & HoursForm.ZaoF)) - 1) \ RUPNew.CountS + 1

      If MyRows.Length > 0 Then
        If NewSrokObuch > SrokObuch Then
          'можно обнулить только семестры включения
          If C = FirstCourse Then
            For Each VZ As cVidZan In RUPNew.Plan.CollVZ
              If VZ.IsAud And VZ.InAudN Then
                vRow(VZ.AttrH & "_S" & (C - 1) * RUPNew.CountS + S) = DBNull.Value
              End If
            Next
          Else
            'если не первый курс обнулять со всеми нулями или обнулять только фактические ауд часы
            For Each VZ As cVidZan In RUPNew.Plan.CollVZ
              If VZ.IsAud And VZ.InAudN Then
                vRow(VZ.AttrH & "_S" & (C - 1) * RUPNew.CountS + S) = 0
              End If
            Next
            ' Strips the same index string as CalculateHours, computed with CountI rather than
            ' CountS.
            For Each VC As CControlType In RUPNew.Plan.ControlsColl
              vRow(VC.ExtShortName) = Replace(SOLBEFEN.Global.GetStrValueIsDBNull(vRow(VC.ExtShortName)), _
              GetStrImestrNum((C - 1) * CountI + 1), "")
            Next
          End If
        Else
          For Each VZ As cVidZan In RUPNew.Plan.CollVZ
            If VZ.IsAud And VZ.InAudN Then
              ' Empties the session cell when NewSrokObuch does not exceed SrokObuch.
              vRow(VZ.AttrH & "_S" & (C - 1) * RUPNew.CountS + S) = DBNull.Value
            End If
          Next

        End If
      End If
    Next
  End Sub

End Class
