' Applies one change record from the plan in fRUP.PlanDS to the plan held in a workspace, and
' builds the displayed index code (ДисциплинаКод) of plan rows. CorrectObj branches on the
' record's check type: it adds a copied row with its hours and splits, deletes, renames, moves a
' row to another block, or re-parents it. After structural changes it renumbers the block and
' calls NewIndex. Add stores a source-to-copy key pair in lstObjIUPs(vIndex), and ChangeParent
' reads that map to find local counterparts of source parents, so those lookups only succeed for
' rows already added under the same vIndex. ValidVZ decides which hour rows are copied.
Imports SOLBEFEN
Imports SOLBEFEN.Global

Partial Public Class clMINOTIX

    ''' <summary>
    ''' vIndex picks both the child-key column, e.g. vIndex 2 reads "IdRowChild2", and the key map
    ''' lstObjIUPs(vIndex); for every case, a row missing on either side makes the record a no-op.
    ''' </summary>
    Private Sub CorrectObj(ByVal vSWS As clsWorkSpace, ByVal vRow As DataRow, ByVal vIndex As Integer)
        Dim lObj As dsSOLBEFEN.ПланыСтрокиRow = Nothing
        Select Case vRow("IdTypeCheck")
            Case MINOTIX_Enum.TypeCheck.Add
                lObj = fRUP.PlanDS.ПланыСтроки.FindByКод(vRow("IdRowParent"))
                If lObj IsNot Nothing Then
                    Dim lRow As dsSOLBEFEN.ПланыСтрокиRow = vSWS.plds.ПланыСтроки.NewПланыСтрокиRow

                    ' All source columns are copied except КодПлана, which is then pointed at the
                    ' workspace plan so the copy belongs there and not to the source plan.
                    ImportDataRow(lObj, lRow, {"КодПлана"}, False, vSWS.plds.ПланыСтроки.FindByКод(vRow("IdRowParent")) Is Nothing)
                    lRow.КодПлана = vSWS.PRow.Код

                    vSWS.plds.ПланыСтроки.AddПланыСтрокиRow(lRow)
                    ' Maps source Код to the copy's Код; the ChangeParent branch later uses this
                    ' map to translate source parent keys into workspace keys.
                    lstObjIUPs(vIndex).Add(lObj.Код, lRow.Код)

                    For Each lhours As dsSOLBEFEN.ПланыНовыеЧасыRow In lObj.GetПланыНовыеЧасыRows
                        ' Hour rows whose work kind fails ValidVZ are skipped together with their
                        ' splits.
                        If ValidVZ(vSWS, lhours.КодВидаРаботы) Then
                            Dim uh As dsSOLBEFEN.ПланыНовыеЧасыRow = vSWS.plds.ПланыНовыеЧасы.NewПланыНовыеЧасыRow
                            ImportDataRow(lhours, uh, {"Код"}, False, False)
                            uh.КодОбъекта = lRow.Код

                            If vSWS.PParamRow IsNot Nothing Then
                                ' Hours are scaled only when the workspace plan's TypeHours is 0,
                                ' the source plan's is 1 and the copied row has СчитатьБезЗЕТ set;
                                ' work types 10 and 11 and work kinds 50 and 90 keep their value,
                                ' others get 0.75, e.g. 36 becomes 27.
                                If GetValueIsDBNull(vSWS.PParamRow("TypeHours")) = 0 AndAlso
                           GetValueIsDBNull(fRUP.PlanParamRow("TypeHours")) = 1 Then
                                    If Not GetValueIsDBNull(lRow("СчитатьБезЗЕТ")) Then
                                        If Not (GetValueIsDBNull(vSWS.plds.СправочникВидыРабот.FindByКод(uh("КодВидаРаботы"))("КодТипРабот")) = CType(11, TypeWorks) OrElse
                                                GetValueIsDBNull(vSWS.plds.СправочникВидыРабот.FindByКод(uh("КодВидаРаботы"))("КодТипРабот")) = CType(10, TypeWorks)) Then
                                            If uh.КодВидаРаботы <> 50 Then
                                                If uh.КодВидаРаботы <> 90 Then
                                                    uh("Количество") = GetValueIsDBNull(uh("Количество")) * (0.75)
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                            vSWS.plds.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(uh)
                            For Each lRazbienie As dsSOLBEFEN.ПланыРазбиенияRow In lhours.GetПланыРазбиенияRows
                                ' Splits are copied only for departments that exist in the
                                ' workspace's Кафедры table; the rest are dropped.
                                If vSWS.plds.Кафедры.FindByКод(GetValueIsDBNull(lRazbienie("КодКафедры"))) IsNot Nothing Then
                                    Dim uRazbienie As dsSOLBEFEN.ПланыРазбиенияRow = vSWS.plds.ПланыРазбиения.NewПланыРазбиенияRow
                                    ImportDataRow(lRazbienie, uRazbienie, {"Код"}, False, False)
                                    uRazbienie.КодПланыНовыеЧасы = uh.Код

                                    vSWS.plds.ПланыРазбиения.AddПланыРазбиенияRow(uRazbienie)
                                End If
                            Next
                        End If
                    Next
                End If
            Case MINOTIX_Enum.TypeCheck.Delete
                lObj = vSWS.plds.ПланыСтроки.FindByКод(vRow("IdRowChild" & vIndex))
                If lObj IsNot Nothing Then
                    ' The block code is read before Delete because ADO.NET throws when the current
                    ' values of a deleted row are accessed.
                    Dim codeIUPBlock As Integer = lObj.КодБлока
                    lObj.Delete()
                    ' Renumbers the remaining objects of the block the row was removed from.
                    fRUP.ModulPlan.UpdateNumberBlockObject(codeIUPBlock, True, False, False, vSWS.plds)
                End If
            Case MINOTIX_Enum.TypeCheck.Rename
                lObj = vSWS.plds.ПланыСтроки.FindByКод(vRow("IdRowChild" & vIndex))
                If lObj IsNot Nothing Then
                    ' The new name comes from the record's ValueOfParent column.
                    lObj.Дисциплина = vRow("ValueOfParent")
                End If
            Case MINOTIX_Enum.TypeCheck.Move
                Dim newParent As dsSOLBEFEN.ПланыСтрокиRow = fRUP.PlanDS.ПланыСтроки.FindByКод(vRow("IdRowParent"))
                lObj = vSWS.plds.ПланыСтроки.FindByКод(vRow("IdRowChild" & vIndex))
                If newParent IsNot Nothing AndAlso lObj IsNot Nothing Then
                    ' The row moves to the block of the source parent, and its index code is
                    ' rebuilt because the prefix depends on the block's cycle.
                    ChangeBlock(vSWS, lObj, newParent)
                    lObj.ДисциплинаКод = NewIndex(vSWS, lObj)
                End If
            Case MINOTIX_Enum.TypeCheck.ChangeParent
                Dim newParent As dsSOLBEFEN.ПланыСтрокиRow = fRUP.PlanDS.ПланыСтроки.FindByКод(vRow("IdRowParent"))
                lObj = vSWS.plds.ПланыСтроки.FindByКод(vRow("IdRowChild" & vIndex))
                If newParent IsNot Nothing AndAlso lObj IsNot Nothing Then
                    ' A top-level new parent turns the local row into a root row: no parent key
                    ' and nesting level 1.
                    If newParent.УровеньВложения = 1 Then
                        lObj("КодРодителя") = DBNull.Value
                        lObj.УровеньВложения = 1
                    Else
                        ' Proceeds when the levels differ by exactly one, or when the source
                        ' grandparent has a local copy that differs from the row's current parent.
                        If (Math.Abs(newParent.УровеньВложения - lObj.УровеньВложения) = 1) OrElse
                            (newParent.ПланыСтрокиRowParent IsNot Nothing AndAlso
                            lstObjIUPs(vIndex).ContainsKey(newParent.КодРодителя) AndAlso
                            GetValueIsDBNull(lObj("КодРодителя")) <> lstObjIUPs(vIndex)(newParent.КодРодителя)) Then
                            If newParent.ПланыСтрокиRowParent IsNot Nothing AndAlso lstObjIUPs(vIndex).ContainsKey(newParent.КодРодителя) Then
                                Dim parentBrother = newParent.ПланыСтрокиRowParent
                                Dim localBrother = vSWS.plds.ПланыСтроки.FindByКод(lstObjIUPs(vIndex)(newParent.КодРодителя))
                                If localBrother IsNot Nothing Then
                                    ' The local counterpart is accepted only if its name matches
                                    ' the source grandparent's name after lowercasing and
                                    ' TrueStringShort; otherwise the row keeps its parent and
                                    ' level.
                                    If TrueStringShort(LCase(localBrother("Дисциплина"))) = TrueStringShort(LCase(parentBrother("Дисциплина"))) Then
                                        lObj.КодРодителя = lstObjIUPs(vIndex)(newParent.КодРодителя)
                                        lObj.УровеньВложения = newParent.УровеньВложения
                                    End If
                                End If
                            End If
                        End If
                    End If
                    ' Renumbering and the index rebuild run even when the parent was left
                    ' unchanged.
                    fRUP.ModulPlan.UpdateNumberBlockObject(lObj.КодБлока, True, False, False, vSWS.plds)
                    lObj.ДисциплинаКод = NewIndex(vSWS, lObj)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Work kind codes below 101 or from 999 up always pass, e.g. 50; codes in between, e.g. 150,
    ''' pass only if listed in ВыбранныеВидыРабот.
    ''' </summary>
    Private Function ValidVZ(ByVal vSWS As clsWorkSpace, codeVZ As Integer) As Boolean
        If codeVZ < 101 Or codeVZ >= 999 Then Return True
        For Each uVZ As dsSOLBEFEN.ВыбранныеВидыРаботRow In vSWS.plds.ВыбранныеВидыРабот.Select
            If uVZ.КодВидаРабот = codeVZ Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Builds the code from a prefix (parent code, cycle identifier or practice prefix), a dot or
    ''' ДВ./ДЭ. part, the row's Номер padded by TypeViewIndex, and suffixes by object type; returns
    ''' "" for Nothing.
    ''' </summary>
    Public Function NewIndex(ByVal vSWS As clsWorkSpace, ByVal vRow As dsSOLBEFEN.ПланыСтрокиRow) As String
        Dim newNumber As Integer = 0, newCode As String = "", preallFix As String = ""
        If vRow Is Nothing Then Return newCode
        Dim FlagCreatePrallfix As Boolean = False
        ' Education levels 4 and 6 use the practice-module scheme with ПМ, МДК, УП, ПП and ПДП
        ' prefixes.
        Dim CheckCNsSubject As Boolean =
            vSWS.PRow.КодУровняОбразования = 4 OrElse
            vSWS.PRow.КодУровняОбразования = 6
        Dim RowCycleOP As dsSOLBEFEN.ПланыЦиклыRow = vRow.ПланыЦиклыRow
        ' Marks rows in a cycle whose СтарыйКод is 71, and only under the education levels above.
        Dim FlagCheckCycleTypeP_Vid18 As Boolean =
            RowCycleOP IsNot Nothing AndAlso
            CheckCNsSubject AndAlso
            Not RowCycleOP.IsСтарыйКодNull AndAlso
            RowCycleOP.СтарыйКод = 71
        If CheckCNsSubject Then
            If FlagCheckCycleTypeP_Vid18 AndAlso GetValueIsDBNull(vRow("УровеньВложения")) = 1 Then
                newCode = If(vSWS.PRow.ТипГОСа = 4.5, "*", "ПДП*")
            End If
        End If
        ' For level 7 with ГОС type 3.0, rows in cycles 27 or 28 under a parent cycle 20 take
        ' their prefix from the identifier of the first cycle with СтарыйКод 30.
        If vSWS.PRow.КодУровняОбразования = 7 AndAlso
            vSWS.PRow.ТипГОСа = 3.0! AndAlso
            GetValueIsDBNull(vRow("УровеньВложения")) Then
            Try
                If (RowCycleOP IsNot Nothing AndAlso RowCycleOP.ПланыЦиклыRowParent IsNot Nothing AndAlso
                  GetValueIsDBNull(RowCycleOP.ПланыЦиклыRowParent("СтарыйКод")) = CType(20, CNs)) And
                  (GetValueIsDBNull(RowCycleOP("СтарыйКод")) = CType(27, CNs) Or
                   GetValueIsDBNull(RowCycleOP("СтарыйКод")) = CType(28, CNs)) Then
                    Dim HFCycle As DataRow() = vSWS.plds.ПланыЦиклы.Select("IsNull(СтарыйКод,0)=" & 30)
                    If HFCycle.Length > 0 Then preallFix = HFCycle(0)("Идентификатор")
                    ' The flag is set even when no such cycle exists, which keeps the later
                    ' top-level branch from overwriting the empty prefix.
                    FlagCreatePrallfix = True
                End If
            Catch ex As Exception
            End Try
        End If
        'end вид «пр» для ФГОС 3
        Dim mFGoSLevel2 As Boolean = False
        If vRow.УровеньВложения > 1 Then
            ' Second-level rows in the practice cycle reuse the parent's code with ПМ swapped by
            ' object type, e.g. parent "ПМ.01", type 2, Номер 3 and TypeViewIndex 0 give
            ' "МДК.01.03".
            If FlagCheckCycleTypeP_Vid18 AndAlso GetValueIsDBNull(vRow("УровеньВложения")) = 2 Then
                newNumber = vRow("Номер")
                Try
                    preallFix = vRow.ПланыСтрокиRowParent.ДисциплинаКод & "."
                Catch ex As Exception
                End Try
                If preallFix <> "" Then
                    Select Case vRow.ТипОбъекта
                        Case 2
                            preallFix = preallFix.Replace("ПМ", "МДК")
                        Case 3
                            If GetValueIsDBNull(vRow("ВидПрактики")) = CType(6, CNs) Then
                                preallFix = preallFix.Replace("ПМ", "УП")
                            ElseIf GetValueIsDBNull(vRow("ВидПрактики")) = CType(7, CNs) Then
                                preallFix = preallFix.Replace("ПМ", "ПП")
                            ElseIf GetValueIsDBNull(vRow("ВидПрактики")) = CType(72, CNs) Then 'КПС-157-ДПП
                                preallFix = preallFix.Replace("ПМ", "ПДП")
                            End If
                        Case 1
                            preallFix = preallFix.Replace("ПМ", "МДК")
                    End Select
                End If
            Else
                Try
                    preallFix = vRow.ПланыСтрокиRowParent.ДисциплинаКод
                    ' For faculty elective parents under level 7 with ГОС type 3.75, the parent's
                    ' "(Ф)" mark is stripped so it is not repeated inside the child's code.
                    If vRow.ПланыСтрокиRowParent.Факультатив AndAlso vSWS.PRow.КодУровняОбразования = 7 AndAlso vSWS.PRow.ТипГОСа = 3.75! Then 'АБ-21-ФАК
                        preallFix = Replace(preallFix, "(Ф)", "")
                    End If
                Catch ex As Exception
                End Try
            End If
        ElseIf Not FlagCreatePrallfix Then
            If FlagCheckCycleTypeP_Vid18 AndAlso vRow.ТипОбъекта = 1 Then 'только для блока практики 
                preallFix = "ПМ"
            ElseIf CheckCNsSubject AndAlso GetValueIsDBNull(vRow("ВидПрактики")) <> 0 AndAlso vRow.ТипОбъекта <> 6 Then 'ФГОС3+: вид и тип объекта у всех дисциплин блока практик будет одинаковый, а не как у дочерних
                Select Case GetValueIsDBNull(vRow("ВидПрактики"))
                    Case CType(72, CNs)
                        preallFix = "ПДП."
                    Case CType(6, CNs)
                        preallFix = "УП."
                    Case CType(7, CNs)
                        preallFix = "ПП."
                End Select
                mFGoSLevel2 = True
            ElseIf Not RowCycleOP Is Nothing Then
                preallFix = GetStrValueIsDBNull(RowCycleOP("Идентификатор"))
            End If
        End If

        ' Object types 1, 2, 3, 4 and 6 just get a dot after a non-empty prefix; other types get
        ' ".ДВ." or ".ДЭ." from TypeIndexDV unless FlagNotAutoSortIndex is set or the cycle's
        ' СтарыйКод is 28.
        If Not ((FlagCheckCycleTypeP_Vid18 AndAlso GetValueIsDBNull(vRow("УровеньВложения")) = 2) OrElse mFGoSLevel2) Then
            Select Case vRow.ТипОбъекта
                Case 1, 2, 3, 4, 6
                    preallFix = If(preallFix <> "", preallFix & ".", "")
                Case Else
                    If GetValueIsDBNull(vSWS.PParamRow("FlagNotAutoSortIndex")) Then
                        preallFix = If(preallFix <> "", preallFix & ".", "")
                    Else
                        preallFix &= If((RowCycleOP IsNot Nothing) AndAlso (GetValueIsDBNull(RowCycleOP("СтарыйКод")) = CType(28, CNs)), "", (If(preallFix <> "", ".", "")) & If(GetValueIsDBNull(vSWS.PParamRow("TypeIndexDV")) = 0, "ДВ.", "ДЭ."))
                    End If
            End Select
            newNumber = GetValueIsDBNull(vRow("Номер"))
        End If
        Dim idxView As Integer = GetValueIsDBNull(vSWS.PParamRow("TypeViewIndex"))
        ' Numbers below 10 are zero-padded only for TypeViewIndex 0 or 2, e.g. prefix "Б1." with
        ' Номер 5 gives "Б1.05", or "Б1.5" for view 1.
        newCode = preallFix & If(newNumber < 10 AndAlso (idxView = 0 Or idxView = 2), "0", "") & newNumber.ToString
        ' Outside levels 4 and 6, practice rows get their practice kind's Префикс in brackets, or
        ' the first letter of its name when Префикс is empty.
        If vRow.ТипОбъекта = 3 AndAlso Not CheckCNsSubject Then
            Dim RowTypePractice As dsSOLBEFEN.СправочникВидыПрактикRow = vSWS.plds.СправочникВидыПрактик.FindByКод(GetValueIsDBNull(vRow("ВидПрактики")))
            preallFix = ""
            If RowTypePractice IsNot Nothing Then
                If GetStrValueIsDBNull(RowTypePractice("Префикс")) <> "" Then
                    preallFix = "(" & GetStrValueIsDBNull(RowTypePractice("Префикс")) & ")"
                Else
                    preallFix = "(" & Left(RowTypePractice.Наименование, 1) & ")"
                End If
            End If
            newCode = newCode & preallFix
        End If

        If vRow.ТипОбъекта = 6 Then
            Dim RowTypePractice As dsSOLBEFEN.СправочникВидыПрактикRow = vSWS.plds.СправочникВидыПрактик.FindByКод(GetValueIsDBNull(vRow("ВидПрактики")))
            preallFix = ""
            If RowTypePractice IsNot Nothing Then
                If GetStrValueIsDBNull(RowTypePractice("Префикс")) <> "" Then
                    preallFix = "(" & GetStrValueIsDBNull(RowTypePractice("Префикс")) & ")"
                Else
                    ' Without a Префикс, only practice kinds 15, 16, 77 and 78 get a suffix; other
                    ' kinds add nothing.
                    Select Case RowTypePractice.Код
                        Case 15 : preallFix = "(Д)"
                        Case 16 : preallFix = "(Г)"
                        Case 77 : preallFix = "(Дп)"
                        Case 78 : preallFix = "(Гп)"
                    End Select
                End If
            End If
            newCode = newCode & preallFix
        End If
        If vRow.ТипОбъекта = 4 Then newCode = newCode & "(К)"
        If Not vRow.IsNull("Факультатив") AndAlso vRow("Факультатив") AndAlso vSWS.PRow.КодУровняОбразования = 7 AndAlso vSWS.PRow.ТипГОСа = 3.75! Then 'АБ-21-ФАК
            newCode = newCode & "(Ф)"
        End If
        Dim parOV = If(GetValueIsDBNull(vSWS.PParamRow("TypeIndexDV")) = 0, "(ДВ.", "(ДЭ.")
        If vRow.ТипОбъекта = 5 Then
            ' Besides returning the code, this rewrites the row's name so its "(ДВ." or "(ДЭ."
            ' tail shows the current Номер, e.g. "Физика (ДВ.3)" with Номер 5 becomes "Физика
            ' (ДВ.5)".
            If InStr(vRow.Дисциплина, parOV) > 0 AndAlso RowCycleOP("ТипОбъекта") = CType(3, TypeObject) Then
                vRow.Дисциплина = RTrim(Left(vRow.Дисциплина, InStr(vRow.Дисциплина, parOV) - 1)) & " " & parOV & GetValueIsDBNull(vRow("Номер")) & ")"
            End If
        End If
        Return newCode
    End Function

End Class
