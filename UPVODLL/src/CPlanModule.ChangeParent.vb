' Keeps the per-level row tables of the plan module (Me(n)) and the plan dataset RUP.PlanDS in
' step when a row's department, parent, GIA detailing, control or contact flags, or profile
' change. ChangeParent does most of the work: it rewrites the plan row for the new parent, updates
' the level row in place or moves it into another level table, numbers it among its new siblings,
' and then recurses into the children it captured beforehand. ChangeKafedra pushes one department
' value into the plan row and into the distribution rows (ПланыРазбиения) of the row's hours
' (ПланыНовыеЧасы). ChangeProfil pushes a profile down the level hierarchy.
Imports SOLBEFEN
Imports SOLBEFEN.[Global]

Partial Public Class CPlanModule

#Region "Поля"

#End Region

#Region "Методы"


  ''' <summary>
  ''' Copies the row's Kaf into the plan row, then into the distribution rows of lecture and lab
  ''' hours, practice hours and, when planning is on, the planned hours.
  ''' </summary>
  Public Sub ChangeKafedra(ByVal row As DataRow)
    Dim myPRow As dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.Rows.Find(row("ID"))
    If Not row Is Nothing Then
      row("Kaf") = SetValueIsDBNull(row("Kaf"))
      If Not myPRow Is Nothing Then
        myPRow("КодКафедры") = row("Kaf")
      End If

      'Меняем кафедры в новых часах
      For Each vNewRow As DataRow In RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & row("ID") & " and (КодВидаРаботы=" & ControlsType.Lect & " or КодВидаРаботы=" & ControlsType.Lab & ")")
        'Получаем запись разбиения добавленную ранее, если таковая есть
        Dim vRazbRows() As DataRow = RUP.PlanDS.ПланыРазбиения.Select("КодПланыНовыеЧасы=" & vNewRow("Код") & " and IsNull(КодКафедры,0)<>0")
        ' A distribution row that already has a non-zero department wins; only when there is none
        ' does the first row with a null or zero department get it, and then AddDistr is called
        ' for the hours row.
        If vRazbRows.Length > 0 Then
          vRazbRows(0)("КодКафедры") = row("Kaf")
        Else
          vRazbRows = RUP.PlanDS.ПланыРазбиения.Select("КодПланыНовыеЧасы=" & vNewRow("Код") & " and IsNull(КодКафедры,0)=0")
          If vRazbRows.Length > 0 Then
            vRazbRows(0)("КодКафедры") = row("Kaf")
          End If
          AddDistr(vNewRow("Код"), 0, 0, 0, 0, 0, 0, 0, 0, False, "", 0, False)
        End If
      Next

      ' For PdPr rows, day-form Ppp hours get the department only when they have exactly one
      ' distribution row and it has no department; that row is also marked Суммировать, and
      ' AddDistr receives the hours row's weeks and days.
      If Not myPRow Is Nothing AndAlso myPRow.ТипОбъекта = TypeObject.PdPr Then
        For Each vNewRow As dsSOLBEFEN.ПланыНовыеЧасыRow In RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & myPRow("Код") & " and КодВидаРаботы=" & ViewWorks.Ppp & " and КодТипаЧасов=" & HoursForm.Dnevn)
          Dim vRazbRows() As dsSOLBEFEN.ПланыРазбиенияRow = vNewRow.GetПланыРазбиенияRows
          If vRazbRows.Length = 1 AndAlso vRazbRows(0).IsКодКафедрыNull Then
            vRazbRows(0)("КодКафедры") = row("Kaf")
            vRazbRows(0).Суммировать = True
            AddDistr(vNewRow("Код"), 0, 0, GetValueIsDBNull(vNewRow("Недель")), GetValueIsDBNull(vNewRow("Дней")), 0, 0, 0, 0, False, "", 0, False)
          End If
        Next
      End If

      'планирование
      If RUP.flagForMINOTIX Then
        ' Hours must be day-form with course > 0 and count > 0; for asZaochF a session > 0 is also
        ' needed, otherwise session 0 and semester > 0. For example, with asZaochF false, a row
        ' with Сессия=2 is skipped. Only distribution rows with a non-empty teacher get the
        ' department.
        For Each vNewRow As dsSOLBEFEN.ПланыНовыеЧасыRow In RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & row("ID") & " and КодТипаЧасов=" & HoursForm.Dnevn & " and IsNull(Курс,0)>0" & If(RUP.asZaochF, " and IsNull(Сессия,0)>0", " and IsNull(Сессия,0)=0 and IsNull(Семестр,0)>0") & " and IsNull(Количество,0)>0")
          For Each vRazRow As dsSOLBEFEN.ПланыРазбиенияRow In RUP.PlanDS.ПланыРазбиения.Select("КодПланыНовыеЧасы=" & vNewRow.Код & " and Преподаватель<>''")
            vRazRow("КодКафедры") = row("Kaf")
          Next
        Next
      End If
    End If
  End Sub


  ''' <summary>
  ''' Изменение Родителя
  ''' </summary>
  ''' <param name="row">Подчиняемая строка</param>
  ''' <param name="vIDParent">КодРодителя</param>
  ''' <param name="vLevelNum">УровеньВложения</param>
  ''' <returns>строка из таблицы по уровню слоя</returns>
  Public Function ChangeParent(ByVal row As DataRow, ByVal vIDParent As Integer, ByVal vLevelNum As Integer) As DataRow
    ' The old level is kept because the row may be replaced by a row in another level table
    ' further down.
    Dim vOldLevelNum As Integer = row("LevelNum") 'старый слой
    Dim vTempNum As Integer = 0
    Dim newrow As DataRow
    Dim oldrow As DataRow
    Dim parentrow As DataRow = Nothing
    Dim levelrow As DataRow = Nothing
    Dim newLevelNum As Integer
    Dim IsMultiselect As Boolean = False
    Dim IsNotEqualsDV As Boolean = False

    ' Children are captured now, before the row can be moved or deleted; the recursion near the
    ' end works from this list.
    Dim childrows() As DataRow = row.GetChildRows("Children_" & row("LevelNum"))

    ' Multiselect is taken first from the current parent one level up, but for a level-row target
    ' it is overwritten by the target parent's flag.
    If row("LevelNum") > 1 And row("VidObject") <> VidObject.VidObj Then
      parentrow = Me(row("LevelNum") - 1).Rows.Find(row("IDParent"))
      If Not parentrow Is Nothing Then
        IsMultiselect = GetValueIsDBNull(parentrow("Multiselect")) > 0
      End If
    End If
    ' vLevelNum 0 means the target is a block in ПланыЦиклы; otherwise oldrow is the target parent
    ' found in level table vLevelNum.
    If vLevelNum = 0 Then
      oldrow = RUP.PlanDS.ПланыЦиклы.Rows.Find(vIDParent)
    Else
      oldrow = Me(vLevelNum).Rows.Find(vIDParent)
      If Not oldrow Is Nothing Then
        IsMultiselect = GetValueIsDBNull(oldrow("Multiselect")) > 0
        IsNotEqualsDV = GetValueIsDBNull(oldrow("DVnotEquals"))
      End If
    End If

    newrow = RUP.PlanDS.ПланыСтроки.Rows.Find(row("ID"))
    Dim newVzakldInPlan As Boolean = False
    ' If either the target or the plan row is missing, nothing changes and the row is returned as
    ' is.
    If Not oldrow Is Nothing And Not newrow Is Nothing Then
      If vLevelNum = 0 Then 'блок или вид работы
        ' Under a block the row goes to level 1 with no parent; КодООП comes from the plan's ООП
        ' for Dop blocks, from the active ООП for Fakult blocks, and is left unchanged otherwise.
        newLevelNum = 1
        newrow("КодБлока") = oldrow("Код")
        newrow("Факультатив") = oldrow("Факультативы")
        If oldrow("ТипБлока") = TypeBlock.Dop Then
          newrow("КодООП") = RUP.MyPlanRow("КодООП")
        ElseIf oldrow("ТипБлока") = TypeBlock.Fakult Then
          newrow("КодООП") = RUP.MyPlanRow("КодАктивногоООП")
        End If
        newrow("УровеньВложения") = newLevelNum

        'Если Проверка в один уровень то
        'Ищем следующую после проверки строку и делаем её видимой и входящей
        If row("VidObject") = VidObject.Check1 And Not IsMultiselect Then
          Dim NextRows() As DataRow = Me(row("LevelNum")).Select("ID<>" & row("ID") & " and IDParent=" & GetValueIsDBNull(row("IDParent")) & " and IsNotEmpty=true" & " and VidObject=" & VidObject.Disc)
          If NextRows.Length > 0 Then
            NextRows(0)("VidObject") = VidObject.Check1
            Try
              Dim Psrow As dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.Rows.Find(NextRows(0)("ID"))
              Psrow.ВидОбъекта = NextRows(0)("VidObject")
              Psrow.СчитатьВПлане = NextRows(0)("IsSelect")
            Catch ex As Exception
            End Try
          Else 'если нет строки, то проверяем пустые строки
            NextRows = Me(row("LevelNum")).Select("ID<>" & row("ID") & " and IDParent=" & GetValueIsDBNull(row("IDParent")) & " and VidObject=" & VidObject.Disc & " and IsNotEmpty=false")
            If NextRows.Length > 0 Then
              NextRows(0)("VidObject") = VidObject.Check1
              Try
                Dim Psrow As dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.Rows.Find(NextRows(0)("ID"))
                Psrow.ВидОбъекта = NextRows(0)("VidObject")
                Psrow.СчитатьВПлане = NextRows(0)("IsSelect")
              Catch ex As Exception
              End Try
            End If
          End If
        End If
        newrow("КодРодителя") = System.DBNull.Value
        ' At the top level every non-Vid row becomes VidObj and is counted in the plan.
        If newrow("ТипОбъекта") <> TypeObject.Vid Then
          newrow("ВидОбъекта") = VidObject.VidObj
          newrow("СчитатьВПлане") = True
        End If
      Else
        ' Under a level row the new level is the parent's plus one (parent at level 2 gives 3);
        ' the block is copied only when the parent's part is not a dopBlock.
        newLevelNum = oldrow("LevelNum") + 1
        newrow("КодРодителя") = oldrow("ID")
        newrow("КодООП") = oldrow("IDProfil")
        Dim vPartRow As dsSOLBEFEN.ПланыЦиклыRow = RUP.PlanDS.ПланыЦиклы.FindByКод(oldrow("IDPart"))
        If vPartRow.ТипБлока <> TypeBlock.dopBlock Then
          newrow("КодБлока") = oldrow("IDPart")
        End If
        If RUP.asAspFGT2022 Then
          newrow("Факультатив") = oldrow("Elective")
        Else
          newrow("Факультатив") = vPartRow("Факультативы")
        End If
        newrow("УровеньВложения") = newLevelNum

        'Если строка разрешенная к сохранению, то ищем строки с учетом вариативности
        If oldrow("TypeObject") = TypeObject.Vid And Not IsMultiselect Then 'Блок вариативности
          ' If another non-empty Check1 row already exists under this variation block, the moved
          ' row becomes an uncounted Disc and newVzakldInPlan marks it for FillAltDisc. Otherwise
          ' it becomes the Check1 row and any empty Check1 sibling is demoted to Disc.
          If Me(vLevelNum + 1).Select("ID<>" & newrow("Код") & "and IDParent=" & oldrow("ID") & " and VidObject=" & VidObject.Check1 & " and IsNotEmpty=true").Length > 0 Then
            newrow("ВидОбъекта") = VidObject.Disc
            newrow("СчитатьВПлане") = False
            newVzakldInPlan = newrow("ТипОбъекта") <> TypeObject.Vid
          Else
            newrow("ВидОбъекта") = VidObject.Check1
            newrow("СчитатьВПлане") = True
            Dim vPrefRows() As DataRow = Me(vLevelNum + 1).Select("IDParent=" & oldrow("ID") & " and VidObject=" & VidObject.Check1 & " and IsNotEmpty=false")
            If vPrefRows.Length > 0 Then
              vPrefRows(0)("VidObject") = VidObject.Disc
              RUP.PlanDS.ПланыСтроки.FindByКод(vPrefRows(0)("ID")).ВидОбъекта = VidObject.Disc
            End If
          End If
        ElseIf oldrow("TypeObject") = TypeObject.Vid And IsMultiselect And newrow("ВидОбъекта") = VidObject.VidObj Then
          newrow("ВидОбъекта") = VidObject.Check1
          newrow("СчитатьВПлане") = True
        ElseIf newrow("ТипОбъекта") <> TypeObject.Vid And oldrow("TypeObject") <> TypeObject.Vid Then
          newrow("ВидОбъекта") = VidObject.VidObj
          newrow("СчитатьВПлане") = True
        End If
      End If

      'параметры при перемещении в ЦИКЛ
      'Например при перемещении в выборный блок вариативности
      If Not parentrow Is Nothing And GetValueIsDBNull(row("IsSelect")) Then
        FillRowInfo(row, parentrow("ID"), parentrow("LevelNum"), False)
      End If

      If newLevelNum = 1 Then
        ' The next number is the largest Number among non-empty rows in the same block (level 1)
        ' or under the same parent, plus one; a maximum of 4 gives 5.
        vTempNum = GetValueIsDBNull(Me(newLevelNum).Compute("Max(Number)", "IDPart=" & newrow("КодБлока") & " and IsNotEmpty=true"))
      Else
        vTempNum = GetValueIsDBNull(Me(newLevelNum).Compute("Max(Number)", "IDParent=" & newrow("КодРодителя") & " and IsNotEmpty=true"))
      End If

      Dim IsParentChanged As Boolean = False
      ' Same level: the row is updated in place, IDPart only below level 3, and it is renumbered
      ' only when it is non-empty and either at level 1 or its parent really changed.
      If vOldLevelNum = newLevelNum Then
        IsParentChanged = GetValueIsDBNull(row("IDParent")) <> GetValueIsDBNull(newrow("КодРодителя"))
        row("IDParent") = newrow("КодРодителя")
        If newLevelNum < 3 Then row("IDPart") = newrow("КодБлока")
        row("VidObject") = newrow("ВидОбъекта")
        If row("IsNotEmpty") And (newLevelNum = 1 Or newLevelNum > 1 And IsParentChanged) Then
          row("Number") = vTempNum + 1
          newrow("Номер") = vTempNum + 1
        End If
      Else
        ' Different level: a copy with the plan row's ID is added to the target level table before
        ' the children recurse, so their parent lookup in that table finds it.
        levelrow = Me(newLevelNum).NewRow()
        levelrow.ItemArray = row.ItemArray
        levelrow.Item("ID") = newrow("Код")
        IsParentChanged = GetValueIsDBNull(levelrow("IDParent")) <> GetValueIsDBNull(newrow("КодРодителя"))
        levelrow("IDParent") = newrow("КодРодителя")
        levelrow("IDPart") = newrow("КодБлока")
        levelrow("VidObject") = newrow("ВидОбъекта")
        levelrow("LevelNum") = newrow("УровеньВложения")
        levelrow("Elective") = newrow("Факультатив")
        If levelrow("IsNotEmpty") And (newLevelNum = 1 Or newLevelNum > 1 And IsParentChanged) Then
          levelrow("Number") = vTempNum + 1
          newrow("Номер") = vTempNum + 1
        End If
        Me(newLevelNum).Rows.Add(levelrow)
      End If

      If newVzakldInPlan AndAlso Not IsNotEqualsDV Then
        ' Each flag passed to FillAltDisc is true when the plan requires equal variants, or when
        ' the matching "not equals" setting is off.
        FillAltDisc(If(vOldLevelNum = newLevelNum, row, levelrow), fRUP.PlanParamRow.IsEqualsDV Or Not fRUP.PlanParamRow.IsNotEqualsCtrl,
                    fRUP.PlanParamRow.IsEqualsDV Or Not fRUP.PlanParamRow.IsNotEqualsVZ, fRUP.PlanParamRow.IsEqualsDV Or Not fRUP.PlanParamRow.IsNotEqualsOther)
      End If
      ImportRowInTbl(newrow, True, False)

      ' Each child keeps its own parent ID but is looked up at newLevelNum, so it ends one level
      ' below the moved row.
      For Each childrow As DataRow In childrows
        ChangeParent(childrow, childrow("IDParent"), newLevelNum)
      Next
      If vOldLevelNum = newLevelNum Then
        ChangeParent = row
      Else
        ' The old row is deleted only after its children have been moved out.
        row.Delete()
        ChangeParent = levelrow
      End If

    Else
      ChangeParent = row
    End If
  End Function

  Public Sub ChangeDetailGIA()
    ' Handles only PrPort rows of the current plan whose ВидПрактики null state disagrees with
    ' DetailGiA: it sets GIA1 or null, mirrors this into TypePr, rebuilds Index unless the index
    ' view mode is Redact, and runs CalculateWD when detailing is turned off.
    For Each vPRow As dsSOLBEFEN.ПланыСтрокиRow In RUP.PlanDS.ПланыСтроки.Select("КодПлана=" & RUP.MyPlanRow.Код & " and ТипОбъекта=" & TypeObject.PrPort)
      If vPRow.IsВидПрактикиNull And RUP.DetailGiA Or Not vPRow.IsВидПрактикиNull And Not RUP.DetailGiA Then
        vPRow("ВидПрактики") = If(RUP.DetailGiA, CNs.GIA1, DBNull.Value)
        Dim vIRow As DataRow = Me(vPRow.УровеньВложения).Rows.Find(vPRow.Код)
        If Not vIRow Is Nothing Then
          vIRow("TypePr") = vPRow("ВидПрактики")
          If GetValueIsDBNull(RUP.PlanParamRow("TypeViewIndex")) <> Constants.TypeViewIndex.Redact Then
            vIRow("Index") = NewIndex(vIRow("ID"), vPRow.УровеньВложения, False)
          End If
          vPRow.ДисциплинаКод = vIRow("Index")
          If Not RUP.DetailGiA Then CalculateWD(vIRow)
        End If
      End If
    Next
  End Sub

  Public Sub IncludeDiscControls(ByVal vRow As DataRow)
    Dim vPRow = RUP.PlanDS.ПланыСтроки.FindByКод(vRow("ID"))
    If Not vPRow Is Nothing Then
      ' A null flag counts as false, so the first call sets True; the level row is not updated
      ' here.
      If vPRow.IsНеСчитатьКонтрольNull Then
        vPRow.НеСчитатьКонтроль = True
      Else
        vPRow.НеСчитатьКонтроль = Not vPRow.НеСчитатьКонтроль
      End If
    End If
  End Sub
  Public Sub IncludeDiscKontact(ByVal vRow As DataRow)
    Dim vPRow = RUP.PlanDS.ПланыСтроки.FindByКод(vRow("ID"))
    If Not vPRow Is Nothing Then
      ' Same toggle as for controls, but the result is also copied back into the level row.
      If vPRow.IsNotCalcInSumKontNull Then
        vPRow.NotCalcInSumKont = True
      Else
        vPRow.NotCalcInSumKont = Not vPRow.NotCalcInSumKont
      End If
      vRow("NotCalcInSumKont") = vPRow("NotCalcInSumKont")
    End If
  End Sub

  Public Sub ChangeProfil(ByVal vRow As DataRow)
    ' Works depth-first: children down to level 3 take the parent's IDProfil and recurse, and
    ' UpdateProfil runs for each row after its subtree is done.
    If vRow("LevelNum") < 3 Then
      For Each vRow2 As DataRow In Me(vRow("LevelNum") + 1).Select("IDParent=" & vRow("ID"))
        vRow2("IDProfil") = vRow("IDProfil")
        ChangeProfil(vRow2)
      Next
    End If
    UpdateProfil(GetValueIsDBNull(vRow("ID")), GetValueIsDBNull(vRow("IDProfil")))
  End Sub

#End Region

End Class
