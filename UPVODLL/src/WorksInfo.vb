' Copies work-type data from one plan to another. It takes the work-type reference rows, the
' selected work types, the hidden work types and the display parameter row of a source plan
' (CRUP), and later merges them into a target plan. FillData, which the constructor calls when
' given a plan, must run before ApplyTo, which reads only the lists and the parameter row captured
' at that time.
Imports SOLBEFEN

Public Class WorksInfo
    Public UseIt As Boolean = False
    ''' <summary>
    ''' Stays at 3 when the constructor gets Nothing.
    ''' </summary>
    Public EduLevel As Integer = 3
    Private WorksList As New List(Of dsSOLBEFEN.СправочникВидыРаботRow)
    Private SelectedWorksList As New List(Of dsSOLBEFEN.ВыбранныеВидыРаботRow)
    Private WorksVisibilityList As New List(Of dsSOLBEFEN.СкрытьВидыРаботRow)
    Private ParamRow As dsSOLBEFEN.ПараметрыПланаRow = Nothing

    Public Sub New(rup As CRUP)
        If rup IsNot Nothing Then
            ' The flags are checked in order and the first true one wins: EduDPO gives 4, then
            ' EduSPO_NPO gives 2, then EduOO gives 5, otherwise 3. For example, with both EduDPO
            ' and EduOO true the result is 4.
            EduLevel = If(rup.EduDPO, 4, If(rup.EduSPO_NPO, 2, If(rup.EduOO, 5, 3)))
            FillData(rup)
        End If
    End Sub

    Public Sub FillData(rup As CRUP)
        If rup IsNot Nothing Then
            ' Deleted rows are skipped because their field values can't be read. The two lists
            ' below also drop rows with a null КодВидаРабот, since ApplyTo builds filter strings
            ' from that code.
            WorksList = rup.PlanDS.СправочникВидыРабот.Where(Function(it) it.RowState <> DataRowState.Deleted).ToList()
            SelectedWorksList = rup.PlanDS.ВыбранныеВидыРабот.Where(Function(it) it.RowState <> DataRowState.Deleted AndAlso Not it.IsКодВидаРаботNull).ToList()
            WorksVisibilityList = rup.PlanDS.СкрытьВидыРабот.Where(Function(it) it.RowState <> DataRowState.Deleted AndAlso Not it.IsКодВидаРаботNull).ToList()
            ParamRow = rup.PlanParamRow
        End If
    End Sub

    Public Sub ApplyTo(rup As CRUP)
        If rup IsNot Nothing Then
            WorksList.ForEach(Sub(it)
                                  ' Reference rows are matched by primary key Код. A match is
                                  ' updated through ImportDataRow, and a code missing from the
                                  ' target is imported as a new row.
                                  Dim Row = rup.PlanDS.СправочникВидыРабот.FindByКод(it.Код)
                                  If Row IsNot Nothing Then
                                      ImportDataRow(it, Row, Nothing, False, False)
                                  Else
                                      ImportRow(it, rup.PlanDS.СправочникВидыРабот, Nothing, True)
                                  End If
                              End Sub)
            SelectedWorksList.ForEach(Sub(it)
                                          ' Adds a selection only if the target has no row with
                                          ' the same code, so running ApplyTo twice adds nothing
                                          ' more. The new row is linked to the target plan's key,
                                          ' not the source's.
                                          If rup.PlanDS.ВыбранныеВидыРабот.Select("КодВидаРабот=" & it.КодВидаРабот).Length = 0 Then
                                              Dim NewRow = rup.PlanDS.ВыбранныеВидыРабот.NewВыбранныеВидыРаботRow
                                              NewRow.КодВидаРабот = it.КодВидаРабот
                                              NewRow.КодПлана = rup.MyPlanRow.Код
                                              rup.PlanDS.ВыбранныеВидыРабот.AddВыбранныеВидыРаботRow(NewRow)
                                          End If
                                      End Sub)
            ' Hidden work types and display flags are copied only when the source plan's
            ' FlagSaveParamView is true. A null flag counts as false.
            If ParamRow IsNot Nothing AndAlso Not ParamRow.IsFlagSaveParamViewNull AndAlso ParamRow.FlagSaveParamView Then
                WorksVisibilityList.ForEach(Sub(it)
                                                ' A null Itog is read as false.
                                                Dim Итог As Boolean = Not it.IsNull("Itog") AndAlso it.Itog
                                                ' Rows match on the code and the same Itog state, so
                                                ' a code can have one hidden row for totals and one
                                                ' for others. Example: source code 7 with Itog true
                                                ' and target code 7 with Itog null gives the filter
                                                ' "КодВидаРабот=7 and Itog = true", which finds
                                                ' nothing, so a row is added.
                                                If rup.PlanDS.СкрытьВидыРабот.Select("КодВидаРабот=" & it.КодВидаРабот & If(Итог, " and Itog = true", " and (IsNull(Itog, 0) = 0 or Itog = false)")).Length = 0 Then
                                                    Dim NewRow = rup.PlanDS.СкрытьВидыРабот.NewСкрытьВидыРаботRow
                                                    NewRow.КодВидаРабот = it.КодВидаРабот
                                                    NewRow.КодПлана = rup.MyPlanRow.Код
                                                    NewRow("Itog") = Итог
                                                    rup.PlanDS.СкрытьВидыРабот.AddСкрытьВидыРаботRow(NewRow)
                                                End If
                                            End Sub)
                ' Marks the target to keep its view settings, then copies each display column by
                ' name. DBNull values are copied as they are.
                rup.Settings.SaveParam = True
                rup.PlanParamRow("ShowIndex") = ParamRow("ShowIndex")
                rup.PlanParamRow("ShowKafCode") = ParamRow("ShowKafCode")
                rup.PlanParamRow("ShowKafName") = ParamRow("ShowKafName")
                rup.PlanParamRow("ShowCmpt") = ParamRow("ShowCmpt")
                rup.PlanParamRow("ShowZETExp") = ParamRow("ShowZETExp")
                rup.PlanParamRow("ShowZETFact") = ParamRow("ShowZETFact")
                rup.PlanParamRow("ShowHinZET") = ParamRow("ShowHinZET")
                rup.PlanParamRow("ShowHFromPlan") = ParamRow("ShowHFromPlan")
                rup.PlanParamRow("ShowHFromZET") = ParamRow("ShowHFromZET")
                rup.PlanParamRow("ShowItogoSRS") = ParamRow("ShowItogoSRS")
                rup.PlanParamRow("ShowItogoCtrl") = ParamRow("ShowItogoCtrl")
                rup.PlanParamRow("ShowItogoKontact") = ParamRow("ShowItogoKontact")
                rup.PlanParamRow("ShowItogoAud") = ParamRow("ShowItogoAud")
                rup.PlanParamRow("ShowItogoPrPreparing") = ParamRow("ShowItogoPrPreparing")
                rup.PlanParamRow("ShowZETIm") = ParamRow("ShowZETIm")
                rup.PlanParamRow("ShowHItogIm") = ParamRow("ShowHItogIm")
                rup.PlanParamRow("ShowHAudIm") = ParamRow("ShowHAudIm")
                rup.PlanParamRow("ShowHKontactIm") = ParamRow("ShowHKontactIm")
                rup.PlanParamRow("ShowVarAud") = ParamRow("ShowVarAud")
                rup.PlanParamRow("ShowVarMax") = ParamRow("ShowVarMax")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears only two of the lists. The class does not implement IDisposable, so a Using block
    ''' will not call this.
    ''' </summary>
    Public Sub Dispose()
        SelectedWorksList = Nothing
        WorksVisibilityList = Nothing
    End Sub

End Class
