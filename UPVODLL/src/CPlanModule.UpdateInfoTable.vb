' Keeps the per-level grid tables in Levels in step with the plan rows table ПланыСтроки, and
' assigns default names, numbers and indexes to grid rows. UpdateInfoTable fills in a chosen row's
' type, kind, number, index and name, then calls UpdateRowTable_ПланыОбъекты. That method creates
' the matching ПланыСтроки row on first use and copies the grid columns into it.
' UpdateRows_ПланыСтроки repeats that sync for every non-empty row and pushes its nonzero hour
' columns through UpdateHours. NewName rebuilds only the default name, and UpdateNumberObject
' renumbers objects block by block.
Imports SOLBEFEN
Imports SOLBEFEN.[Global]

Partial Public Class CPlanModule

    ''' <summary>
    ''' Returns an empty string when the row is missing or not marked IsNotEmpty. Otherwise the name
    ''' is built from a count of rows of the same kind across the whole level table, this row
    ''' included. For example, a Choice folder on a level that has two other Choice or Selectinst
    ''' folders gets the suffix 3. For a Discpln row the count appears twice: once after the text
    ''' and once after the prefix picked by TypeIndexDV, where 0 gives ДВ. and any other value gives
    ''' ДЭ.
    ''' </summary>
    Public Function NewName(ByVal vID As Long, ByVal vLevelNum As Integer, Optional ByVal isUpdateRow As Boolean = False) As String
        Dim row As DataRow = Levels(vLevelNum).Rows.Find(vID)
        Dim vStr As String = ""
        If row Is Nothing Then Return vStr
        If Not row("IsNotEmpty") Then Return vStr
        Dim count As Integer = 0
        Select Case row("TypeObject")
            Case TypeObject.Folder
                If row("VidObject") = VidObject.Choice Or row("VidObject") = VidObject.Selectinst Then
                    count = Levels(vLevelNum).Compute("Count(ID)", "TypeObject=" & TypeObject.Folder & " and (VidObject=" & VidObject.Choice & " or VidObject=" & VidObject.Selectinst & ")")
                    vStr = "Модуль по выбору " & count
                Else
                    count = Levels(vLevelNum).Compute("Count(ID)", "TypeObject=" & TypeObject.Folder & " and VidObject=" & VidObject.Folder)
                    vStr = "Модуль " & count
                End If
            Case TypeObject.Discpln
                Dim sDVDE As String = If(GetValueIsDBNull(RUP.PlanParamRow("TypeIndexDV")) = 0, "ДВ.", "ДЭ.")
                count = Levels(vLevelNum).Compute("Count(ID)", "TypeObject=" & TypeObject.Discpln)
                vStr = "Дисциплины (модули) по выбору " & count & " (" & sDVDE & count & ")"

                Try
                    ' The type of the IDPart block decides whether the discipline wording is
                    ' replaced by the practice or GIA wording. If the lookup throws, the
                    ' discipline wording stays.
                    Dim rowCycle As dsSOLBEFEN.ПланыЦиклыRow = RUP.PlanDS.ПланыЦиклы.Rows.Find(row("IDPart"))
                    If rowCycle.ТипОбъекта = TypeObject.PracticeDiscpln Then vStr = "Практики (модули) по выбору " & count & " (" & sDVDE & count & ")"
                    If rowCycle.ТипОбъекта = TypeObject.GIADiscpln Then vStr = "ГИА по выбору " & count & " (" & sDVDE & count & ")"
                Catch ex As Exception
                End Try
        End Select

        Return vStr
    End Function

    ''' <summary>
    ''' Turns an existing grid row into an object of the given type and kind and resets its flags. A
    ''' non-empty vName is used as the name as it is. Otherwise the name follows the same counting
    ''' rule as NewName, but without the practice or GIA wording check.
    ''' </summary>
    Public Sub UpdateInfoTable(ByVal vID As Long, ByVal vLevelNum As Integer, ByVal vTypeObj As Integer, ByVal vVidObj As Integer, Optional ByVal vName As String = "", Optional ByVal vNumRowObj As Integer = 0)
        Dim row As DataRow = Levels(vLevelNum).Rows.Find(vID)
        Dim vStr As String = ""
        If row Is Nothing Then Exit Sub

        Dim IDPart As Integer = row("IDPart")
        ' Type and kind are stored before the name counts below, so those counts already include
        ' this row.
        row("TypeObject") = vTypeObj
        row("VidObject") = vVidObj
        row("IsNotEmpty") = True
        row("IsPhizk") = False
        row("IsDiff") = False
        row("IsNotStandartWeek") = False
        If vTypeObj = TypeObject.Discpln Then
            ' A discipline is numbered after the highest Номер among disciplines in the same
            ' block. Any other type is numbered after the highest non-discipline Номер among rows
            ' with the same parent, or within the block when the row has no parent. For example, a
            ' maximum of 4 gives 5.
            row("Number") = GetValueIsDBNull(RUP.PlanDS.ПланыСтроки.Compute("Max(Номер)", "КодБлока= " & row("IDPart") & " and ТипОбъекта=" & TypeObject.Discpln)) + 1
        Else
            row("Number") = GetValueIsDBNull(RUP.PlanDS.ПланыСтроки.Compute("Max(Номер)", If(IsDBNull(row("IDParent")), "КодБлока= " & row("IDPart"), "КодРодителя=" & row("IDParent")) & " and ТипОбъекта<>" & TypeObject.Discpln)) + 1
        End If
        row("Index") = NewIndex(vID, vLevelNum, True)
        If vTypeObj = TypeObject.Practic Then row("HinZET") = 36
        If vName = "" Then
            Dim count As Integer
            Select Case vTypeObj
                Case TypeObject.Folder
                    If vVidObj = VidObject.Choice Or vVidObj = VidObject.Selectinst Then
                        count = Levels(vLevelNum).Compute("Count(ID)", "TypeObject=" & TypeObject.Folder & " and (VidObject=" & VidObject.Choice & " or VidObject=" & VidObject.Selectinst & ")")
                        vStr = "Модуль по выбору " & count
                    Else
                        count = Levels(vLevelNum).Compute("Count(ID)", "TypeObject=" & TypeObject.Folder & " and VidObject=" & VidObject.Folder)
                        vStr = "Модуль " & count
                    End If
                Case TypeObject.Discpln
                    Dim sDVDE As String = If(GetValueIsDBNull(RUP.PlanParamRow("TypeIndexDV")) = 0, "ДВ.", "ДЭ.")
                    count = Levels(vLevelNum).Compute("Count(ID)", "TypeObject=" & TypeObject.Discpln)
                    vStr = "Дисциплины (модули) по выбору " & count & " (" & sDVDE & count & ")"
            End Select
        Else
            vStr = vName
        End If

        row("Name") = vStr
        ' Pushes the updated grid row into ПланыСтроки, creating that plan row if it does not
        ' exist yet.
        UpdateRowTable_ПланыОбъекты(row)

    End Sub

    Public Sub UpdateRows_ПланыСтроки()
        ' Levels are walked from the deepest, RUP.CountLevel, up to level 1.
        For i As Integer = RUP.CountLevel To 1 Step -1
            Dim rows() As DataRow = Levels(i).Select("IsNotEmpty=true")
            For Each row As DataRow In rows
                UpdateRowTable_ПланыОбъекты(row)
                For k As Integer = 1 To CountC
                    For kk As Integer = 1 To CountI
                        ' The column suffix flattens the pair k, kk: with CountI = 2, k = 3 and kk
                        ' = 1 it is (3-1)*2+1 = 5, which gives ЧасовИтого5. Hours are sent only
                        ' when the total or the СР value is nonzero, and then both values are sent
                        ' together.
                        If GetValueIsDBNull(row("ЧасовИтого" & (k - 1) * CountI + kk)) <> 0 OrElse GetValueIsDBNull(row("ЧасовСР" & (k - 1) * CountI + kk)) <> 0 Then
                            UpdateHours(row("ID"), HourTypes.ХорошееБезобразие, GetValueIsDBNull(row("ЧасовИтого" & (k - 1) * CountI + kk)), k, kk, 1, False, Nothing, False)
                            UpdateHours(row("ID"), HourTypes.Часов_Ср, GetValueIsDBNull(row("ЧасовСР" & (k - 1) * CountI + kk)), k, kk, 1, False, Nothing, False)
                            ' For the regular columns, addon hours are updated only when
                            ' fRUP.CountS is 0. The _S loop below always updates them, passing
                            ' True.
                            If fRUP.CountS = 0 Then
                                UpdateAddonHoursSRS(row, k, kk, False)
                            End If
                        End If
                    Next
                    ' Uses the same flattening as above, but with CountS as the stride.
                    For kk As Integer = 1 To CountS
                        If GetValueIsDBNull(row("ЧасовИтого_S" & (k - 1) * CountS + kk)) <> 0 OrElse GetValueIsDBNull(row("ЧасовСР_S" & (k - 1) * CountS + kk)) <> 0 Then
                            UpdateHours(row("ID"), HourTypes.ХорошееБезобразие, GetValueIsDBNull(row("ЧасовИтого_S" & (k - 1) * CountS + kk)), k, kk, 1, True, Nothing, False)
                            UpdateHours(row("ID"), HourTypes.Часов_Ср, GetValueIsDBNull(row("ЧасовСР_S" & (k - 1) * CountS + kk)), k, kk, 1, True, Nothing, False)
                            UpdateAddonHoursSRS(row, k, kk, True)
                        End If
                    Next
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Finds the ПланыСтроки row whose key equals the grid row's ID, adding a new object first if
    ''' none exists. It then overwrites the plan row's fields with the grid row's columns.
    ''' </summary>
    Public Sub UpdateRowTable_ПланыОбъекты(ByVal vRow As DataRow)
        Dim rowo As dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.Rows.Find(vRow("ID"))
        If rowo Is Nothing Then
            Dim rowCiclo As dsSOLBEFEN.ПланыЦиклыRow = RUP.PlanDS.ПланыЦиклы.Rows.Find(vRow("IDPart"))
            Dim rowTypeObj As DataRow = RUP.PlanDS.СправочникТипОбъекта.Rows.Find(vRow("TypeObject"))
            Dim rowVodObj As DataRow = RUP.PlanDS.СправочникВидОбъекта.Rows.Find(vRow("VidObject"))
            Dim rowoParent As dsSOLBEFEN.ПланыСтрокиRow = Nothing
            Dim rowLevelP As DataRow = Nothing
            ' Above level 1, the parent grid row is looked up on the level above by IDParent, and
            ' then its plan row is looked up. At level 1, or when no plan row exists for the
            ' parent, the object is added with parent code 0.
            If vRow("LevelNum") > 1 Then
                rowLevelP = Levels(vRow("LevelNum") - 1).Rows.Find(vRow("IDParent"))
                rowoParent = RUP.PlanDS.ПланыСтроки.Rows.Find(rowLevelP("ID"))
            End If
            If rowoParent Is Nothing Then
                AddNewObject(0, rowCiclo.Код, GetValueIsDBNull(vRow("IDProfil")), RUP.MyPlanRow.Код, vRow("TypeObject"), vRow("VidObject"), vRow("LevelNum"), GetStrValueIsDBNull(vRow("Name")), False, 0, 0)
            Else
                AddNewObject(rowoParent.Код, rowCiclo.Код, GetValueIsDBNull(vRow("IDProfil")), RUP.MyPlanRow.Код, vRow("TypeObject"), vRow("VidObject"), vRow("LevelNum"), GetStrValueIsDBNull(vRow("Name")), False, 0, 0)
            End If
            ' The new row is found through ID_Object, and the grid row's ID is replaced with it.
            ' Later calls therefore find this row instead of adding another.
            rowo = RUP.PlanDS.ПланыСтроки.Rows.Find(ID_Object)
            vRow("ID") = ID_Object
        End If
        ' If copying IDParent fails, the parent code is set to DBNull.
        Try
            rowo("КодРодителя") = vRow("IDParent")
        Catch ex As Exception
            rowo("КодРодителя") = DBNull.Value
        End Try
        rowo("КодБлока") = vRow("IDPart")
        rowo("КодООП") = vRow("IDProfil")
        rowo("УровеньВложения") = vRow("LevelNum")
        rowo("ТипОбъекта") = vRow("TypeObject")
        rowo("ВидОбъекта") = vRow("VidObject")
        rowo("ВидПрактики") = vRow("TypePr")
        rowo("РассредПрактика") = vRow("IsDiff")
        rowo("НестандартНедПрактики") = vRow("IsNotStandartWeek")
        rowo("ДисциплинаКод") = vRow("Index")
        rowo("Дисциплина") = vRow("Name")
        rowo("Свернуть") = vRow("IsCollapse")
        rowo("КодКафедры") = vRow("Kaf")
        rowo("ТрудоемкостьКредитов") = vRow("ZETExp")
        rowo("ЗЕТФакт") = vRow("ZETFact")
        rowo("ЧасовПоЗЕТ") = vRow("HoursItogo")
        rowo("ЧасовПоПлану") = vRow("HPlanItogo")
        rowo("ЗЕТизучено") = vRow("ZETPereatt")
        rowo("ЧасовИзучено") = vRow("HoursPereatt")
        rowo("Multiselect") = vRow("Multiselect")
        rowo("DVnotEquals") = vRow("DVnotEquals")
        rowo("СчитатьВПлане") = vRow("IsSelect")
        rowo("Номер") = vRow("Number")
        rowo("Порядок") = vRow("PNumber")
        rowo("HideInTabPract") = vRow("HideInTabPract")
    End Sub

    ''' <summary>
    ''' Renumbers objects in each block of the current plan whose type is Structure or SpecialCycle,
    ''' in ascending Номер order. Both flags are passed through unchanged to
    ''' UpdateNumberBlockObject.
    ''' </summary>
    Public Sub UpdateNumberObject(Optional ByVal flagAllProfilUpdate As Boolean = False, Optional ByVal flagSortNum As Boolean = False)
        Dim rows() As DataRow = fRUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & fRUP.MyPlanRow.Код & " and (ТипБлока=" & TypeBlock.Structure & " or ТипБлока=" & TypeBlock.SpecialCycle & ")", "Номер ASC")
        For Each rowCycle As dsSOLBEFEN.ПланыЦиклыRow In rows
            UpdateNumberBlockObject(rowCycle.Код, True, flagAllProfilUpdate, flagSortNum, Nothing)
        Next
        ' These two flags on fRUP are raised only after every block has been renumbered.
        fRUP.needToUpdateCmpt_ListCmpt = True
        fRUP.needToUpdateCmpt_DistrCmpt = True
    End Sub

End Class
