' Compares the current plan in fRUP.PlanDS with each workspace plan in a list and records every
' difference through AddNewCheckRow. CheckMoveObj matches top-level plan rows by normalized name
' and flags those whose parent cycle differs. FindAnalogCmpt builds, for each workspace, a
' dictionary from the current plan's competence and indicator codes to their counterparts found by
' cipher, and appends it to lstCmptIUPs. CheckCmpt reads those dictionaries by workspace position
' to compare wordings, so it must run after FindAnalogCmpt over the same list. The checks shown
' here only ever clear isCheck, never set it.
Imports System.Data.SqlClient
Imports SOLBEFEN.dsSOLBEFEN
Imports SOLBEFEN.Obj_Integrals
Imports SOLBEFEN.Global
Imports SOLBEFEN.Settings
Imports SOLBEFEN.Module1

Partial Public Class clMINOTIX

    ''' <summary>
    ''' Reports a discipline as moved when a workspace has a row with the same normalized name but
    ''' under a cycle with a different object type, block type or optional flag.
    ''' </summary>
    Private Sub CheckMoveObj(ByVal lstWS_IUP As List(Of SOLBEFEN.clsWorkSpace), ByRef isCheck As Boolean)
        'проверяем существование дисциплин, но уже не по номеру, а по наименованию и типу объекта
        Dim rowCurDis() As ПланыСтрокиRow = fRUP.PlanDS.ПланыСтроки.Select("(ТипОбъекта=" & 2 & " or ТипОбъекта=" & 3 & " or ТипОбъекта=" & 1 & ") and IsNull(КодРодителя,0)=0 and Дисциплина<>''", "Порядок ASC")
        For Each rowCurDisR As ПланыСтрокиRow In rowCurDis
            Dim isReplace As Boolean = False
            Dim idxWS As Integer = 0 'как обычно, просто индекс, а не код документа

            Dim lstNameFile As New List(Of String)
            Dim lstID_PS As New List(Of Integer)
            Dim lstDis As New List(Of String)
            Dim lstIndex As New List(Of Integer)
            For Each ws_iupR As SOLBEFEN.clsWorkSpace In lstWS_IUP
                Dim rowPMDR() As ПланыСтрокиRow = ws_iupR.plds.ПланыСтроки.Select("(ТипОбъекта=" & 2 & " or ТипОбъекта=" & 3 & " or ТипОбъекта=" & 1 & ") and IsNull(КодРодителя,0)=0 and Дисциплина<>''", "Порядок ASC")
                lstNameFile.Add(ws_iupR.PRow.ИмяФайла)
                ' Placeholders are added before searching so that position idxWS in every list
                ' always belongs to the same workspace; a workspace with no name match keeps its
                ' file name with 0, "" and 0.
                lstID_PS.Add(0)
                lstDis.Add("")
                lstIndex.Add(0)
                For Each rowCurDisI As ПланыСтрокиRow In rowPMDR
                    '1. сравниваем так - должно быть полное совпадение
                    If TrueStringShort(LCase(rowCurDisI("Дисциплина"))) = TrueStringShort(LCase(rowCurDisR("Дисциплина"))) Then
                        ' When either side has no cycle row, the comparisons yield Nothing, the
                        ' Not stays Nothing and the If treats it as false, so no move is reported.
                        If Not (rowCurDisI.ПланыЦиклыRow?.ТипОбъекта = rowCurDisR.ПланыЦиклыRow?.ТипОбъекта _
                            AndAlso rowCurDisI.ПланыЦиклыRow?.ТипБлока = rowCurDisR.ПланыЦиклыRow?.ТипБлока _
                            AndAlso rowCurDisI.ПланыЦиклыRow?.Факультативы = rowCurDisR.ПланыЦиклыRow?.Факультативы) Then
                            'работаем - ставим отметку
                            isCheck = False
                            isReplace = True
                        End If
                        ' The workspace row code is recorded even when the cycle matches, so the
                        ' report can show the discipline's position in every file.
                        lstID_PS(idxWS) = rowCurDisI.Код
                        lstDis(idxWS) = If(rowCurDisI.ПланыЦиклыRow Is Nothing, "", GetStrValueIsDBNull(rowCurDisI.ПланыЦиклыRow.Item("Идентификатор")))
                        lstIndex(idxWS) = rowCurDisI.Код
                        ' Only the first name match in each workspace, by Порядок, is considered.
                        Exit For
                    End If
                Next
                idxWS += 1
            Next
            ' One check row per discipline, carrying the entries of all workspaces, including
            ' those where nothing moved.
            If isReplace Then
                ' The message ends in the masculine form for object type 1 and the feminine form
                ' otherwise.
                AddNewCheckRow(fRUP.PlanDS.ПланыСтроки.TableName, 2, Me.NameCheck(2), 4,
                       Me(rowCurDisR.ТипОбъекта, 1) & " " & rowCurDisR.ДисциплинаКод & " " & """" & rowCurDisR.Дисциплина & """" & If(rowCurDisR.ТипОбъекта = 1, " перемещен", " перемещена"),
                       rowCurDisR.Код, GetStrValueIsDBNull(rowCurDisR.ПланыЦиклыRow.Item("Идентификатор")), lstNameFile, lstID_PS,
                       lstDis, rowCurDisR.Код, lstIndex, Nothing, Nothing)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Dictionaries are appended in list order, so entry i of lstCmptIUPs matches workspace i of
    ''' lstWS_IUP.
    ''' </summary>
    Private Sub FindAnalogCmpt(ByVal lstWS_IUP As List(Of SOLBEFEN.clsWorkSpace))
        For Each ws_iupr As SOLBEFEN.clsWorkSpace In lstWS_IUP
            FindAnalogCmpt(ws_iupr)
        Next
    End Sub
    Private Sub FindAnalogCmpt(ByVal wsIUP As SOLBEFEN.clsWorkSpace)
        ' Keys are codes in the current plan, values are the codes of the matching rows in the
        ' workspace plan.
        Dim dicCmpts As New SortedDictionary(Of Integer, Integer)

        For Each cmptModule As ПланыКомпетенцииRow In fRUP.PlanDS.ПланыКомпетенции.Select("КодРодителя is null")
            If cmptModule.RowState <> DataRowState.Deleted AndAlso cmptModule.RowState <> DataRowState.Detached Then
                Dim rowAnalogCmpt As ПланыКомпетенцииRow = GetCmptByIndex(cmptModule, wsIUP.plds.ПланыКомпетенции)
                If rowAnalogCmpt IsNot Nothing Then
                    ' The guard skips a code that is already mapped instead of letting Add throw
                    ' on a duplicate key.
                    If dicCmpts.ContainsKey(cmptModule.Код) = False Then dicCmpts.Add(cmptModule.Код, rowAnalogCmpt.Код)
                    'ищем индикаторы для одноименной компетенции
                    For Each cmptInd As ПланыКомпетенцииRow In fRUP.PlanDS.ПланыКомпетенции.Select("КодРодителя=" & cmptModule.Код)
                        If cmptInd.RowState <> DataRowState.Deleted AndAlso cmptInd.RowState <> DataRowState.Detached Then
                            ' Indicators are searched only among the children of the matched
                            ' competence, so equal ciphers under other parents are ignored.
                            Dim rowAnalogCmptInd As ПланыКомпетенцииRow = GetCmptByIndexAndIDParent(cmptInd, rowAnalogCmpt.Код, wsIUP.plds.ПланыКомпетенции)
                            If rowAnalogCmptInd IsNot Nothing Then
                                If dicCmpts.ContainsKey(cmptInd.Код) = False Then dicCmpts.Add(cmptInd.Код, rowAnalogCmptInd.Код)
                            End If
                        End If
                    Next
                End If
            End If
        Next

        ' A dictionary is added even when nothing matched, keeping the positions aligned with the
        ' workspaces.
        lstCmptIUPs.Add(dicCmpts)
    End Sub

    ''' <summary>
    ''' For each top-level competence and each of its indicators, compares the trimmed wording with
    ''' the mapped row in every workspace and reports a check row listing the files involved.
    ''' </summary>
    Private Sub CheckCmpt(ByVal lstWS_IUP As List(Of SOLBEFEN.clsWorkSpace), ByRef isCheck As Boolean)
        Dim idxWS As Integer
        Dim lstNameFile As List(Of String)
        Dim lstID_PS As List(Of Integer)
        Dim lstFormulation As List(Of String)
        For Each cmptModuleFGOS As ПланыКомпетенцииRow In fRUP.PlanDS.ПланыКомпетенции.Select("КодРодителя is null")
            If cmptModuleFGOS.RowState <> DataRowState.Deleted AndAlso cmptModuleFGOS.RowState <> DataRowState.Detached Then
                Dim isReplace As Boolean = False
                idxWS = 0
                lstNameFile = New List(Of String)
                lstID_PS = New List(Of Integer)
                lstFormulation = New List(Of String)
                For Each ws_iupr As SOLBEFEN.clsWorkSpace In lstWS_IUP
                    ' A code missing from the dictionary, or a mapped code that FindByКод cannot
                    ' find, both give Nothing and are treated as absent.
                    Dim rowCurDisI = If(lstCmptIUPs(idxWS).ContainsKey(cmptModuleFGOS.Код), ws_iupr.plds.ПланыКомпетенции.FindByКод(lstCmptIUPs(idxWS).Item(cmptModuleFGOS.Код)), Nothing)
                    ' Only surrounding spaces are ignored; case and inner spacing differences
                    ' count as a change.
                    If rowCurDisI IsNot Nothing AndAlso Trim(GetStrValueIsDBNull(rowCurDisI("Наименование"))) <> Trim(GetStrValueIsDBNull(cmptModuleFGOS("Наименование"))) Then
                        isCheck = False
                        isReplace = True
                        lstNameFile.Add(ws_iupr.PRow.ИмяФайла)
                        lstID_PS.Add(rowCurDisI.Код)
                        lstFormulation.Add(Trim(GetStrValueIsDBNull(rowCurDisI("Наименование"))))
                    ElseIf rowCurDisI Is Nothing Then
                        isCheck = False
                        isReplace = True
                        lstNameFile.Add(ws_iupr.PRow.ИмяФайла)
                        lstID_PS.Add(0)
                        lstFormulation.Add("отсутствует")
                    Else
                        lstNameFile.Add(ws_iupr.PRow.ИмяФайла)
                        lstID_PS.Add(rowCurDisI.Код)
                        lstFormulation.Add(Trim(GetStrValueIsDBNull(rowCurDisI("Наименование"))))
                    End If
                    idxWS += 1
                Next
                If isReplace Then
                    AddNewCheckRow(Me.fRUP.PlanDS.ПланыКомпетенции.TableName, 3, Me.NameCheck(3), 0, "Формулировки компетенции " & cmptModuleFGOS("ШифрКомпетенции"), cmptModuleFGOS.Код, Trim(GetStrValueIsDBNull(cmptModuleFGOS("Наименование"))), lstNameFile, lstID_PS, lstFormulation, 0, Nothing, Nothing, Nothing)
                End If

                ' Indicators are checked even when their competence itself was not reported.
                Dim rowsCmptInd() As DataRow = Me.fRUP.PlanDS.ПланыКомпетенции.Select("КодРодителя=" & cmptModuleFGOS.Код)
                For Each cmptIndFGOS As ПланыКомпетенцииRow In rowsCmptInd
                    idxWS = 0
                    isReplace = False
                    lstNameFile = New List(Of String)
                    lstID_PS = New List(Of Integer)
                    lstFormulation = New List(Of String)

                    If cmptIndFGOS.RowState <> DataRowState.Deleted AndAlso cmptIndFGOS.RowState <> DataRowState.Detached Then
                        ' For indicators only differing or absent workspaces are listed: with
                        ' three workspaces where the first matches, the second differs and the
                        ' third lacks the indicator, the lists hold two entries, the second file's
                        ' text and "отсутствует" with code 0.
                        For Each ws_iupr As SOLBEFEN.clsWorkSpace In lstWS_IUP
                            Dim rowCurCmptIUP = If(lstCmptIUPs(idxWS).ContainsKey(cmptIndFGOS.Код), ws_iupr.plds.ПланыКомпетенции.FindByКод(lstCmptIUPs(idxWS).Item(cmptIndFGOS.Код)), Nothing)
                            If rowCurCmptIUP IsNot Nothing AndAlso Trim(GetStrValueIsDBNull(rowCurCmptIUP("Наименование"))) <> Trim(GetStrValueIsDBNull(cmptIndFGOS("Наименование"))) Then
                                isCheck = False
                                isReplace = True
                                lstNameFile.Add(ws_iupr.PRow.ИмяФайла)
                                lstID_PS.Add(rowCurCmptIUP.Код)
                                lstFormulation.Add(Trim(GetStrValueIsDBNull(rowCurCmptIUP("Наименование"))))
                            ElseIf rowCurCmptIUP Is Nothing Then
                                isCheck = False
                                isReplace = True
                                lstNameFile.Add(ws_iupr.PRow.ИмяФайла)
                                lstID_PS.Add(0)
                                lstFormulation.Add("отсутствует")
                            End If
                            idxWS += 1
                        Next
                        If isReplace Then
                            AddNewCheckRow(Me.fRUP.PlanDS.ПланыКомпетенции.TableName, 3, Me.NameCheck(3), 0, "Формулировки индикатора " & cmptIndFGOS("ШифрКомпетенции"), cmptIndFGOS.Код, Trim(GetStrValueIsDBNull(cmptIndFGOS("Наименование"))), lstNameFile, lstID_PS, lstFormulation, 0, Nothing, Nothing, Nothing)
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the first non-deleted row of dt with the same cipher and the same level (both
    ''' top-level or both children), or Nothing if none or if dt has no cipher column.
    ''' </summary>
    Private Function GetCmptByIndex(ByVal cmpt As ПланыКомпетенцииRow, ByVal dt As DataTable, Optional ByVal id_profile As Integer = 0) As DataRow
        If cmpt Is Nothing OrElse dt.Columns("ШифрКомпетенции") Is Nothing Then
            Return Nothing
        End If

        For Each row As DataRow In dt.Rows
            If row.RowState <> DataRowState.Deleted Then
                If row("ШифрКомпетенции").ToString = cmpt.ШифрКомпетенции Then
                    ' A top-level competence matches only a top-level row and a child only a
                    ' child, so equal ciphers at different levels are not confused.
                    If (cmpt.IsКодРодителяNull And row.IsNull("КодРодителя")) OrElse (Not cmpt.IsКодРодителяNull And Not row.IsNull("КодРодителя")) Then
                        ' A profile of 0 accepts any row; otherwise the row's КодООП must equal
                        ' id_profile.
                        If If(id_profile = 0, True, GetValueIsDBNull(row("КодООП")) = id_profile) Then
                            Return row
                        End If
                    End If
                End If
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Like GetCmptByIndex but searches only rows whose parent is id_parent; since every such row
    ''' has a parent, only a cmpt that itself has a parent can match.
    ''' </summary>
    Private Function GetCmptByIndexAndIDParent(ByVal cmpt As ПланыКомпетенцииRow, ByVal id_parent As Integer, ByVal dt As DataTable) As DataRow
        If dt.Columns("ШифрКомпетенции") Is Nothing Then
            Return Nothing
        End If

        For Each row As DataRow In dt.Select("КодРодителя=" & id_parent)
            If row.RowState <> DataRowState.Deleted Then
                If row("ШифрКомпетенции").ToString = cmpt.ШифрКомпетенции Then
                    If (cmpt.IsКодРодителяNull AndAlso row.IsNull("КодРодителя")) OrElse (Not cmpt.IsКодРодителяNull AndAlso Not row.IsNull("КодРодителя")) Then
                        Return row
                    End If
                End If
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Runs the per-discipline link check for every row of object type 2 or 3 with a non-empty
    ''' name, including child rows, in Порядок order, sharing one isCheck flag across all of them.
    ''' </summary>
    Private Sub CheckCmptLink(ByVal lstWS_IUP As List(Of SOLBEFEN.clsWorkSpace), ByRef isCheck As Boolean)
        Dim rowsCurDis() As ПланыСтрокиRow = Me.fRUP.PlanDS.ПланыСтроки.Select("(ТипОбъекта=" & 2 & " or ТипОбъекта=" & 3 & ") and Дисциплина<>''", "Порядок ASC")
        For Each rowCurDis As ПланыСтрокиRow In rowsCurDis
            CheckCmptLink(lstWS_IUP, rowCurDis, isCheck)
        Next
    End Sub

End Class
