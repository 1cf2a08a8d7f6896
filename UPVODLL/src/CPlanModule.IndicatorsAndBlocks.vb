' Maintains competence indicators and block lookups for a curriculum plan held in the typed
' DataSet dsSOLBEFEN. Indicators are ПланыКомпетенции rows whose КодРодителя points to a top-level
' competence. The indicator methods create, renumber or fold them, and move or copy
' ПланыКомпетенцииДисциплины links between a competence and its indicators. The elective-naming
' methods rewrite ПланыСтроки text according to RUP.Settings and push it into the per-level tables
' reached through this class's default property. The block helpers find an anchor ПланыЦиклы row
' by СтарыйКод and expand its subtree through the recursive GetBlocks.
Imports DevExpress.XtraEditors
Imports MMISSHARED
Imports System.Windows.Forms

Imports MMISDBRUPTEACH.Слой_бизнес_логики.PlanModuleNameSpace
Imports DRANOLOR.CustomControlsRegistration
Imports DRANOLOR.CustomControls
Imports System.Drawing
Imports UPVODLL.CPlan.ШаблоныОтчетовПрокси
Imports DevExpress.XtraRichEdit.Commands.Internal
Imports DevExpress.XtraBars
Imports MMISDBRUPTEACH.Слой_бизнес_логики
Imports SOLBEFEN
Imports SOLBEFEN.dsSOLBEFENTableAdapters

Partial Public Class CPlanModule

    ''' <summary>
    ''' Добавляет индикаторы для компетенций созданных при импорте
    ''' </summary>
    ''' <param name="plds"></param>
    Public Sub AddIndicatorForCmpt(plds As dsSOLBEFEN, Optional isImportObject As Boolean = False)

        'Вид шифра индикаторов берется из ПараметрыПлана.IndicatorMode:
        '   а) IndicatorMode = 1 => шифр вида ИД-1, ИД-2 ...
        '   б) иначе => шифр компетенции с номером индикатора через точку

        Dim indicatorMode As Integer = 0
        ' If ПараметрыПлана has no rows or IndicatorMode cannot be converted, the exception is
        ' swallowed and mode 0, the competence-cipher style, is used.
        Try
            indicatorMode = plds.ПараметрыПлана.Select()(0)("IndicatorMode")
        Catch ex As Exception

        End Try

        ' Select returns a snapshot array, so indicator rows added inside this loop, which have
        ' КодРодителя set, are never visited; only top-level competences receive indicators.
        For Each roW As dsSOLBEFEN.ПланыКомпетенцииRow In plds.ПланыКомпетенции.Select("КодРодителя is null")

            ' The top-level row gets its own cipher and number copied into the parent columns, the
            ' same values each new indicator below receives from it.
            roW("ШифрРодителя") = roW.ШифрКомпетенции
            If Not roW.IsНомерNull Then
                roW("НомерРодителя") = roW.Номер
            End If

            ' Stays 0 until the first indicator is added during an import; the links moved after
            ' the inner loop point to this Код.
            Dim ico As Integer = 0 'Код первого индикатора
            ' Creates MaxCountIndicators rows numbered from 1 without checking whether the
            ' competence already has indicators.
            For ind As Integer = 1 To RUP.Norms.MaxCountIndicators

                'Добавляем индикаторы.
                Dim icr As dsSOLBEFEN.ПланыКомпетенцииRow = plds.ПланыКомпетенции.NewПланыКомпетенцииRow
                ' For competence УК-1 and indicator 2, mode 1 gives ИД-2 and any other mode gives
                ' УК-1.2.
                icr.ШифрКомпетенции = If(indicatorMode = 1, "ИД-" + ind.ToString, (roW.ШифрКомпетенции & "." & ind.ToString))
                icr.КодПлана = fRUP.MyPlanRow.Код
                icr.КодРодителя = roW.Код
                icr.Номер = ind
                icr("КодООП") = roW("КодООП")
                icr("КодВидаДеятельности") = roW("КодВидаДеятельности")
                ' In mode 1 the display cipher appends the parent cipher as small subscript HTML,
                ' so ИД-2 stays tied to УК-1; otherwise Шифр equals ШифрКомпетенции.
                icr("Шифр") = icr.ШифрКомпетенции & If(indicatorMode = 1, "<sub><small style='font-size:0.6em;'>" & roW.ШифрКомпетенции & "</small></sub>", "")
                icr("ШифрРодителя") = roW.ШифрКомпетенции
                If Not roW.IsНомерNull Then
                    icr("НомерРодителя") = roW.Номер
                End If
                plds.ПланыКомпетенции.AddПланыКомпетенцииRow(icr)

                'Добавляем связи индикаторов с дисциплинами.
                If isImportObject Then
                    ' The first indicator gets no copies because the parent's original link rows
                    ' are moved onto it after this loop; its Код is read only after the row has
                    ' been added.
                    If ind = 1 Then
                        ico = icr.Код
                    Else
                        ' The parent still owns its links here because they are moved only after
                        ' the loop, so every indicator from the second on gets a full copy of
                        ' them.
                        For Each rowD As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow In roW.GetПланыКомпетенцииДисциплиныRows
                            Dim icrD As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow = plds.ПланыКомпетенцииДисциплины.NewПланыКомпетенцииДисциплиныRow
                            ' Each copy takes the parent link's column values, with Код passed in
                            ' the column array, and is then repointed to the new indicator.
                            Global.SOLBEFEN.Global.ImportDataRow(rowD, icrD, New String() {"Код"}, False, False)
                            icrD.КодКомпетенции = icr.Код
                            plds.ПланыКомпетенцииДисциплины.AddПланыКомпетенцииДисциплиныRow(icrD)
                        Next
                    End If
                End If

            Next

            'Переназначаем у дисциплин общую компетенцию на первый индикатор
            If isImportObject Then
                ' Example with three indicators and a parent linked to disciplines A and B:
                ' indicator 1 ends up with the original A and B rows, indicators 2 and 3 each get
                ' copies, and the parent keeps none.
                For Each rowD As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow In roW.GetПланыКомпетенцииДисциплиныRows
                    rowD.КодКомпетенции = ico
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Например, Добавили компетенцию УК1. Если у ком-ции есть индикаторы, должен обновиться после цифры шифр и нумерация индикаторов
    ''' </summary>
    ''' <param name="plds">Данные плана</param>
    ''' <param name="isNumberUpdate">Если true перенумеровываются индикаторы.
    ''' Если false не меняются номера индикаторов.
    ''' </param>
    Public Sub UpdateIndicatorForCmpt(plds As dsSOLBEFEN, Optional isNumberUpdate As Boolean = False)

        ' Only top-level competences are visited; their indicators are reached through the inner
        ' Select on КодРодителя.
        For Each roW As dsSOLBEFEN.ПланыКомпетенцииRow In plds.ПланыКомпетенции.Select("КодРодителя is null")

            roW("ШифрРодителя") = roW.ШифрКомпетенции
            If Not roW.IsНомерNull Then
                roW("НомерРодителя") = roW.Номер
            End If

            Dim counterIndicator As Integer = 0 'Значение для индикаторов

            ' Sorting by Номер keeps the relative order during renumbering, so numbers 2, 5 and 7
            ' become 1, 2 and 3.
            For Each icrRow As dsSOLBEFEN.ПланыКомпетенцииRow In plds.ПланыКомпетенции.Select("КодРодителя=" & roW.Код, "Номер ASC")

                If isNumberUpdate Then
                    counterIndicator += 1
                    icrRow.Номер = counterIndicator
                End If

                ' Called for every indicator, whether or not it was renumbered, and only after its
                ' Номер is settled.
                IndexIndicator(plds, icrRow.Код)

            Next
        Next

    End Sub


    ''' <summary>
    ''' Single-competence form of UpdateIndicatorForCmpt: the caller passes the top-level row, whose
    ''' parent columns are refreshed before its indicators are renumbered and indexed in Номер
    ''' order.
    ''' </summary>
    Public Sub UpdateIndexIndicator(plds As dsSOLBEFEN, cmpt_row As dsSOLBEFEN.ПланыКомпетенцииRow, Optional isNumberUpdate As Boolean = False)

        cmpt_row("ШифрРодителя") = cmpt_row.ШифрКомпетенции
        If Not cmpt_row.IsНомерNull Then
            cmpt_row("НомерРодителя") = cmpt_row.Номер
        End If

        Dim counterIndicator As Integer = 0 'Значение для индикаторов

        For Each icrRow As dsSOLBEFEN.ПланыКомпетенцииRow In plds.ПланыКомпетенции.Select("КодРодителя=" & cmpt_row.Код, "Номер ASC")

            If isNumberUpdate Then
                counterIndicator += 1
                icrRow.Номер = counterIndicator
            End If

            IndexIndicator(plds, icrRow.Код)

        Next
    End Sub

    'Изменяет общую компетецию на индикаторы.
    Public Sub ChangeObjCmpt(plds As dsSOLBEFEN)
        ' Holds the Код of the lowest-numbered indicator in mode 2 and is reset for each
        ' competence.
        Dim icoCode As Integer
        For Each roW As dsSOLBEFEN.ПланыКомпетенцииRow In plds.ПланыКомпетенции.Select("КодРодителя is null")
            icoCode = 0
            ' Compute yields DBNull when the competence has no indicators; the smallest number
            ' marks the indicator whose links survive or receive the parent's links.
            Dim icr_min As Integer = GetValueIsDBNull(plds.ПланыКомпетенции.Compute("Min(Номер)", "КодРодителя=" & roW.Код))
            For Each icrRow As dsSOLBEFEN.ПланыКомпетенцииRow In plds.ПланыКомпетенции.Select("КодРодителя=" & roW.Код)
                ' The mode is read for every indicator; values other than 0, 1 and 2 leave the
                ' data unchanged.
                Select Case RUP.TypeWorkIndicator
                    ' Mode 0 removes every indicator; only the links of the lowest-numbered one
                    ' are kept and moved to the parent competence.
                    Case 0
                        For Each rowD As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow In icrRow.GetПланыКомпетенцииДисциплиныRows
                            If GetValueIsDBNull(icrRow("Номер")) = icr_min Then 'Первый индикатор обновляем текущую общую компетенцию.
                                rowD.КодКомпетенции = roW.Код
                            Else 'Остальные индикаторы удаляем
                                rowD.Delete()
                            End If
                        Next
                        icrRow.Delete() 'Удаляем индикатор.
                    ' Mode 1 keeps the indicators but moves all their links to the parent,
                    ' dropping any that would duplicate a parent link.
                    Case 1 'Изменяем все индикаторы(хотя бы один) на общую компетенцию.
                        For Each irBase As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow In icrRow.GetПланыКомпетенцииДисциплиныRows
                            ' A duplicate is a parent link with the same КодСтроки and profile,
                            ' where a null profile counts as 0; links moved earlier count too, so
                            ' if indicators 1 and 2 both link row 10 with no profile, the first is
                            ' moved and the second deleted.
                            If plds.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & irBase.КодСтроки & " and КодКомпетенции=" & roW.Код & " and IsNull(КодПрофиля,0)=" & GetValueIsDBNull(irBase("КодПрофиля"))).Length = 0 Then
                                irBase.КодКомпетенции = roW.Код
                            Else
                                irBase.Delete()
                            End If
                        Next
                    ' Mode 2 loops over the parent's own links, not the indicator's: the lowest
                    ' indicator only has its Код recorded, and every other indicator gets copies
                    ' of the parent's links.
                    Case 2 'Объединяем невыбранные индикаторы и общую компетенцию в новый индикатор и добавляем все дисциплины, которые привязаны к данным индикаторам.
                        For Each rowD As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow In roW.GetПланыКомпетенцииДисциплиныRows
                            If GetValueIsDBNull(icrRow("Номер")) = icr_min Then 'Первый индикатор обновляем текущую общую компетенцию
                                icoCode = icrRow.Код
                            Else 'Остальные индикаторы добавляем строки
                                Dim irBase As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow = plds.ПланыКомпетенцииДисциплины.NewПланыКомпетенцииДисциплиныRow
                                Global.SOLBEFEN.Global.ImportDataRow(rowD, irBase, New String() {"Код"}, False, False)
                                irBase.КодКомпетенции = icrRow.Код
                                plds.ПланыКомпетенцииДисциплины.AddПланыКомпетенцииДисциплиныRow(irBase)
                            End If
                        Next
                End Select
            Next

            'Объединяем невыбранные индикаторы и общую компетенцию в новый индикатор и добавляем все дисциплины, которые привязаны к данным индикаторам.
            If RUP.TypeWorkIndicator = 2 Then
                ' Runs once per competence after all indicators have been processed, so the copies
                ' above were taken from the parent's links before they move.
                For Each rowD As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow In roW.GetПланыКомпетенцииДисциплиныRows
                    ' If no indicator was recorded, icoCode remains 0 and the parent's links are
                    ' deleted instead of moved to the first indicator.
                    If plds.ПланыКомпетенции.FindByКод(icoCode) Is Nothing Then
                        rowD.Delete()
                    Else
                        rowD.КодКомпетенции = icoCode
                    End If
                Next
            End If

        Next


    End Sub

    ''' <summary>
    ''' Изменяет наименования ФТД и ДВ(для Элективных практик=ПВ - Факультативные; ПО - Вариативные) у дисциплин в ОК и в ПО(Выносим во всех ООП, которые существуют)
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ChangeNameVB()
        'ОК
        For Each roW As dsSOLBEFEN.ПланыСтрокиRow In RUP.PlanDS.ПланыСтроки.Select("ТипОбъекта=" & 5)
            ' When TypeNameVB is 1 the "по выбору" wording becomes "Элективные"; otherwise the
            ' text is converted back.
            If RUP.Settings.TypeNameVB = 1 Then
                roW.Дисциплина = Replace(roW.Дисциплина, "Дисциплины (модули) по выбору", "Элективные дисциплины (модули)")
                roW.Дисциплина = Replace(roW.Дисциплина, "Практики (модули) по выбору", "Элективные практики (модули)")
                roW.Дисциплина = Replace(roW.Дисциплина, "Дисциплины по выбору", "Элективные дисциплины")
                roW.Дисциплина = Replace(roW.Дисциплина, "Практики по выбору", "Элективные практики")
                roW.Дисциплина = Replace(roW.Дисциплина, "Комплексные модули по выбору", "Элективные комплексные модули")
            Else
                ' Longer phrases go first because "Элективные дисциплины" is a prefix of
                ' "Элективные дисциплины (модули)"; in the other order the result would be
                ' "Дисциплины по выбору (модули)".
                roW.Дисциплина = Replace(roW.Дисциплина, "Элективные дисциплины (модули)", "Дисциплины (модули) по выбору")
                roW.Дисциплина = Replace(roW.Дисциплина, "Элективные практики (модули)", "Практики (модули) по выбору")
                roW.Дисциплина = Replace(roW.Дисциплина, "Элективные дисциплины", "Дисциплины по выбору")
                roW.Дисциплина = Replace(roW.Дисциплина, "Элективные практики", "Практики по выбору")
                roW.Дисциплина = Replace(roW.Дисциплина, "Элективные комплексные модули", "Комплексные модули по выбору")
            End If
            ' Rows missing from the level table make Find fail; the exception is swallowed and the
            ' DataSet change stays.
            Try
                Me(roW.УровеньВложения).Rows.Find(roW.Код).Item("Name") = roW.Дисциплина
            Catch ex As Exception
            End Try
        Next

    End Sub

    Sub ChangeIndexVB()
        'ОК
        For Each roW As dsSOLBEFEN.ПланыСтрокиRow In RUP.PlanDS.ПланыСтроки.Select("ТипОбъекта=" & 5)
            ' For type-5 rows both the index and the name carry the ДВ./ДЭ. prefix, so both are
            ' rewritten.
            If RUP.Settings.TypeIndexVB = 1 Then
                roW.ДисциплинаКод = Replace(roW.ДисциплинаКод, "ДВ.", "ДЭ.")
                roW.Дисциплина = Replace(roW.Дисциплина, "ДВ.", "ДЭ.")
            Else
                roW.ДисциплинаКод = Replace(roW.ДисциплинаКод, "ДЭ.", "ДВ.")
                roW.Дисциплина = Replace(roW.Дисциплина, "ДЭ.", "ДВ.")
            End If
            Try
                Me(roW.УровеньВложения).Rows.Find(roW.Код).Item("Index") = roW.ДисциплинаКод
                Me(roW.УровеньВложения).Rows.Find(roW.Код).Item("Name") = roW.Дисциплина
            Catch ex As Exception
            End Try
        Next
        'Строки
        For Each roW As dsSOLBEFEN.ПланыСтрокиRow In RUP.PlanDS.ПланыСтроки.Select("ТипОбъекта<>" & 5 & " and ВидОбъекта=" & 2 & " or ВидОбъекта=" & 3)
            ' In the filter above AND binds before OR, so kind-3 rows are selected whatever their
            ' ТипОбъекта; rows with a null or empty index are skipped, and only the index is
            ' rewritten.
            If Not roW.IsДисциплинаКодNull AndAlso roW.ДисциплинаКод <> "" Then
                If RUP.Settings.TypeIndexVB = 1 Then
                    roW.ДисциплинаКод = Replace(roW.ДисциплинаКод, "ДВ.", "ДЭ.")
                Else
                    roW.ДисциплинаКод = Replace(roW.ДисциплинаКод, "ДЭ.", "ДВ.")
                End If
                Try
                    Me(roW.УровеньВложения).Rows.Find(roW.Код).Item("Index") = roW.ДисциплинаКод
                Catch ex As Exception

                End Try
            End If
        Next

    End Sub

    ''' <summary>
    ''' Appends the Код of every descendant of blkId depth-first, each child followed by its own
    ''' subtree, excluding blkId itself; callers add the root first.
    ''' </summary>
    Public Sub GetBlocks(blkId As Integer, ByRef lst As List(Of Integer))
        ' 0 means "no block", the value GetBlockIdByOldID returns when nothing matches.
        If blkId = 0 Then Exit Sub
        For Each roWs As dsSOLBEFEN.ПланыЦиклыRow In RUP.PlanDS.ПланыЦиклы.Select("КодРодителя = " & blkId.ToString)
            lst.Add(roWs.Код)
            ' Recursion assumes the КодРодителя links form a tree; nothing here guards against a
            ' cycle.
            GetBlocks(roWs.Код, lst)
        Next
    End Sub

    Function IsBlockInPP(bcode As Integer) As Boolean
        ' Only the first block with this СтарыйКод anchors the subtree.
        Dim rowsAniPart = DirectCast(fRUP.PlanDS.ПланыЦиклы.Select("СтарыйКод = " & 66), dsSOLBEFEN.ПланыЦиклыRow())
        If rowsAniPart.Length > 0 Then
            Dim biList = New List(Of Integer)
            biList.Add(rowsAniPart(0).Код)
            fRUP.ModulPlan.GetBlocks(rowsAniPart(0).Код, biList)

            ' Each integer Код is converted to a string and compared with bcode as text, which
            ' matches integer equality.
            For Each code As String In biList
                If code = bcode.ToString Then
                    Return True
                End If
            Next
        End If

        Return False
    End Function

    Function GetBlocksInOO() As Integer()
        Dim c As New List(Of Integer)

        ' Returns the anchor and all its descendants, or an empty array when no anchor exists.
        Dim rowsAniPart = DirectCast(fRUP.PlanDS.ПланыЦиклы.Select("СтарыйКод = " & 60), dsSOLBEFEN.ПланыЦиклыRow())
        If rowsAniPart.Length > 0 Then
            c.Add(rowsAniPart(0).Код)
            fRUP.ModulPlan.GetBlocks(rowsAniPart(0).Код, c)
        End If

        Return c.ToArray
    End Function

    Function GetBlocksInPP() As Integer()
        Dim c As New List(Of Integer)

        Dim rowsAniPart = DirectCast(fRUP.PlanDS.ПланыЦиклы.Select("СтарыйКод = " & 66), dsSOLBEFEN.ПланыЦиклыRow())
        If rowsAniPart.Length > 0 Then
            c.Add(rowsAniPart(0).Код)
            fRUP.ModulPlan.GetBlocks(rowsAniPart(0).Код, c)
        End If

        Return c.ToArray
    End Function

    Function IsBlockInANIPart(bcode As Integer) As Boolean
        ' Membership covers the anchor itself as well as every nested level below it.
        Dim rowsAniPart = DirectCast(fRUP.PlanDS.ПланыЦиклы.Select("СтарыйКод = " & 21), dsSOLBEFEN.ПланыЦиклыRow())
        If rowsAniPart.Length > 0 Then
            Dim biList = New List(Of Integer)
            biList.Add(rowsAniPart(0).Код)
            fRUP.ModulPlan.GetBlocks(rowsAniPart(0).Код, biList)

            For Each code As String In biList
                If code = bcode.ToString Then
                    Return True
                End If
            Next
        End If

        Return False
    End Function

    Function GetANIPartBlocks() As Integer()

        Dim rowsAniPart = DirectCast(fRUP.PlanDS.ПланыЦиклы.Select("СтарыйКод = " & 21), dsSOLBEFEN.ПланыЦиклыRow())
        If rowsAniPart.Length > 0 Then
            Dim biList = New List(Of Integer)
            biList.Add(rowsAniPart(0).Код)
            fRUP.ModulPlan.GetBlocks(rowsAniPart(0).Код, biList)

            Return biList.ToArray
        End If

        ' A zero-length array, so callers can loop without checking for Nothing.
        Return New Integer(-1) {}
    End Function

    Function GetGIABlocks() As Integer()
        Dim sList = New List(Of Integer)

        ' Unlike the helpers above, this is a flat filter on ТипОбъекта and does not walk the
        ' tree.
        For Each gb As dsSOLBEFEN.ПланыЦиклыRow In fRUP.PlanDS.ПланыЦиклы.Select("ТипОбъекта = " & 6)
            sList.Add(gb.Код)
        Next

        Return sList.ToArray
    End Function


    Function HasANIPartEx() As Boolean
        Return HasDataInBlockByOldCode(81)
    End Function

    Function HasABasePartEx() As Boolean
        Return HasDataInBlockByOldCode(80)
    End Function

    Private Function HasDataInBlockByOldCode(ByVal parentOldCode As Integer)
        Dim abaseblock = RUP.PlanDS.ПланыЦиклы.FirstOrDefault(Function(itm) itm.СтарыйКод = parentOldCode)
        If abaseblock Is Nothing Then Return False

        ' Only discipline rows attached directly to the anchor block are checked, not those in
        ' nested blocks; a row counts if its name is non-empty and its КодООП matches either the
        ' plan's КодООП or its КодАктивногоООП.
        Dim haveData = abaseblock.GetПланыСтрокиRows.FirstOrDefault(Function(disc) disc.IsДисциплинаNull = False AndAlso disc.Дисциплина <> "" AndAlso (Main.GetValueIsDBNull(disc("КодООП")) = Main.GetValueIsDBNull(RUP.MyPlanRow("КодООП")) OrElse Main.GetValueIsDBNull(disc("КодООП")) = Main.GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП"))))

        Return Not haveData Is Nothing
    End Function

    ''' <summary>
    ''' Looks up the first block with the given СтарыйКод and returns its Код, or 0 when there is
    ''' none, which GetBlocks treats as an empty subtree.
    ''' </summary>
    Function GetBlockIdByOldID(oldId As Integer) As Integer
        Dim rowsAniPart = DirectCast(fRUP.PlanDS.ПланыЦиклы.Select("СтарыйКод = " & oldId.ToString), dsSOLBEFEN.ПланыЦиклыRow())
        If rowsAniPart.Length > 0 Then
            Return rowsAniPart(0).Код
        Else
            Return 0
        End If
    End Function

    Function IsLastVisibleBlockInANIPart(blkId As Integer) As Boolean
        Return IsLastVisibleBlockInParentByOldCode(blkId, 21)
    End Function

    Function IsLastVisibleBlockInABasePart(blkId As Integer) As Boolean
        Return IsLastVisibleBlockInParentByOldCode(blkId, 20)
    End Function

    Private Function IsLastVisibleBlockInParentByOldCode(blkId As Integer, ByVal parentOldCode As Integer)
        Dim apartBlk = RUP.PlanDS.ПланыЦиклы.FirstOrDefault(Function(itm) itm.СтарыйКод = parentOldCode)
        If apartBlk Is Nothing Then Return False

        ' Only direct children of the anchor are ranked by Номер; with equal numbers the stable
        ' ordering makes the one later in table order the last.
        Dim lastBlk = (From blk In RUP.PlanDS.ПланыЦиклы Where blk.КодРодителя = apartBlk.Код Order By blk.Номер).LastOrDefault
        If lastBlk Is Nothing Then Return False

        ' False also results when the anchor is absent or has no children.
        Return lastBlk.Код = blkId
    End Function


End Class
