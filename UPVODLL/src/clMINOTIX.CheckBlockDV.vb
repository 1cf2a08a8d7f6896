' Compares the workspaces in lstWS_IUP against the main plan's block rows and records each
' mismatch as a check row through AddNewCheckRow, then applies the corrections selected in
' tblCheck and saves the changed workspaces. CheckBlockDV needs lstBlockIUPs to be index-aligned
' with lstWS_IUP. Each dictionary in it maps a main-plan row Код to that workspace's row Код, and
' every pass reaches a workspace's matching block through it. CorrectIUP runs later: it reads the
' column IsSelect{i} to find the rows chosen for workspace i, sends each row to a Correct* method
' by IdCheck, and writes the file.
Imports SOLBEFEN, SOLBEFEN.Global, SOLBEFEN.MainLib
Imports SOLBEFEN.dsSOLBEFEN

Partial Public Class clMINOTIX

    ''' <summary>
    ''' Runs four passes per block: presence, children by code, extra children in workspaces, and
    ''' child order. A last pass finds workspace blocks with no main-plan counterpart. isCheck is
    ''' only ever set to False, so the caller must start it as True. lstBlockIUPs needs at least as
    ''' many entries as lstWS_IUP, or the indexing fails.
    ''' </summary>
    Private Sub CheckBlockDV(lstWS_IUP As List(Of clsWorkSpace), ByRef isCheck As Boolean)
        Dim idRowCheck, count As Integer
        Dim lstFileNameCheck As List(Of String)
        Dim lstIdPSRowCheck As List(Of Integer)
        Dim lstDis As List(Of String)
        Dim lstClAlt As List(Of Integer)
        Dim iPorElem As Integer
        Dim iType As Integer
        Dim psIUP As ПланыСтрокиRow

        count = 0
        Dim isSelect As Boolean = False
        ' Only block rows with a non-empty name are checked. Every list is rebuilt for each block
        ' so that position k always describes workspace k.
        For Each psRow As ПланыСтрокиRow In fRUP.PlanDS.ПланыСтроки.Select("ТипОбъекта=" & TypeObject.Блок & " And " & "Дисциплина <>''")
            idRowCheck = 0
            lstFileNameCheck = New List(Of String)
            lstIdPSRowCheck = New List(Of Integer)
            lstDis = New List(Of String)
            iPorElem = 0
            count = 0
            ' A workspace has the block only if its dictionary maps this Код and the mapped Код
            ' still exists in its table. Otherwise the slot gets 0 and "отсутствует", which keeps
            ' one entry per workspace.
            For Each ws In lstWS_IUP
                lstFileNameCheck.Add(ws.PRow.ИмяФайла)
                If lstBlockIUPs(count).ContainsKey(psRow.Код) AndAlso ws.plds.ПланыСтроки.FindByКод(lstBlockIUPs(count).Item(psRow.Код)) IsNot Nothing Then
                    psIUP = ws.plds.ПланыСтроки.FindByКод(lstBlockIUPs(count).Item(psRow.Код))
                    lstIdPSRowCheck.Add(psIUP.Код)
                    lstDis.Add(psIUP.Дисциплина)
                    iPorElem += 1
                Else
                    isCheck = False
                    lstIdPSRowCheck.Add(0)
                    lstDis.Add("отсутствует")
                End If
                count += 1
            Next

            ' With three workspaces and the block found in two, iPorElem is 2, which is less than
            ' 3. One AddAltBlock row is added listing all three files, and the missing one shows
            ' 0.
            If iPorElem < lstWS_IUP.Count Then
                AddNewCheckRow(fRUP.PlanDS.ПланыСтроки.TableName, MINOTIX_Enum.TypeCheck.CheckIUPAltBlock, NameCheck(MINOTIX_Enum.TypeCheck.CheckIUPAltBlock), MINOTIX_Enum.ParamCheck.AddAltBlock,
                        "Добавлен блок по выбору " & psRow.ДисциплинаКод, psRow.Код, psRow.Дисциплина, lstFileNameCheck, lstIdPSRowCheck, lstDis)
            End If

            ' Child checks run only when at least one workspace has the block. Workspaces without
            ' it keep placeholder slots and are skipped with Continue For, but count is still
            ' advanced so it stays aligned with lstBlockIUPs.
            If iPorElem > 0 Then
                'Проверка compchild
                Dim PSaltDvChild As New List(Of ПланыСтрокиRow)
                ' Each named child of the main block, in Порядок order, is looked up under every
                ' workspace's mapped block. Children of discipline kind are also collected for the
                ' order check further down.
                For Each PSChild As ПланыСтрокиRow In fRUP.PlanDS.ПланыСтроки.Select("КодРодителя=" & psRow.Код & " And Дисциплина <>''", "Порядок ASC")
                    If PSChild.ВидОбъекта = VidObject.Дисциплина Then
                        PSaltDvChild.Add(PSChild)
                    End If
                    iType = GetValueIsDBNull(PSChild("ТипОбъекта"))
                    ' idRowCheck is reset for each child, and 0 means no problem was found.
                    idRowCheck = 0
                    count = 0
                    lstFileNameCheck = New List(Of String)
                    lstIdPSRowCheck = New List(Of Integer)
                    lstDis = New List(Of String)
                    lstClAlt = New List(Of Integer)
                    For Each ws In lstWS_IUP
                        isSelect = False
                        lstFileNameCheck.Add(ws.PRow.ИмяФайла)
                        ' Placeholders are added first so that the slot at index count can be
                        ' overwritten when a matching child is found.
                        lstIdPSRowCheck.Add(0)
                        lstDis.Add("отсутствует")
                        lstClAlt.Add(0)
                        If Not lstBlockIUPs(count).ContainsKey(psRow.Код) OrElse ws.plds.ПланыСтроки.FindByКод(lstBlockIUPs(count).Item(psRow.Код)) Is Nothing Then
                            count += 1
                            Continue For
                        End If
                        Dim psBlockIup = ws.plds.ПланыСтроки.FindByКод(lstBlockIUPs(count).Item(psRow.Код))
                        Dim lstComChiIup = ws.plds.ПланыСтроки.Select("КодРодителя=" & psBlockIup.Код & " And Дисциплина <>''")
                        For Each comChil As ПланыСтрокиRow In lstComChiIup
                            ' Codes are compared after trimming and lowercasing, so "ab " and "AB"
                            ' count as the same child.
                            If LCase(Trim(comChil("ДисциплинаКод"))) = LCase(Trim(PSChild("ДисциплинаКод"))) Then
                                isSelect = True
                                If TrueStringShort(LCase(comChil("Дисциплина"))) <> TrueStringShort(LCase(PSChild("Дисциплина"))) Then
                                    isCheck = False
                                    idRowCheck = 3
                                End If
                                lstFileNameCheck.Item(count) = ws.PRow.ИмяФайла
                                lstIdPSRowCheck.Item(count) = comChil.Код
                                lstDis.Item(count) = comChil("ДисциплинаКод") & " " & comChil("Дисциплина")
                                lstClAlt.Item(count) = comChil.Код
                                ' Only the first child with the code is used.
                                Exit For
                            End If
                        Next
                        If Not isSelect Then
                            isCheck = False
                            idRowCheck = 1
                        End If

                        count += 1
                    Next
                    If idRowCheck <> 0 Then

                        AddNewCheckRow(fRUP.PlanDS.ПланыСтроки.TableName, MINOTIX_Enum.TypeCheck.CheckIUPAltBlock, NameCheck(MINOTIX_Enum.TypeCheck.CheckIUPAltBlock), idRowCheck,
                            "Несоответствие " & LCase(Me(iType, 2)) & " в блоке по выбору " & psRow.ДисциплинаКод,
                           PSChild.Код, PSChild.ДисциплинаКод & " " & PSChild.Дисциплина, lstFileNameCheck, lstIdPSRowCheck, lstDis)

                    End If
                Next
                ' Reverse pass: any named child under a workspace's mapped block whose
                ' ДисциплинаКод has no child under the main block is reported as AddAltBlockChild.
                count = 0
                For Each ws In lstWS_IUP
                    If Not lstBlockIUPs(count).ContainsKey(psRow.Код) OrElse ws.plds.ПланыСтроки.FindByКод(lstBlockIUPs(count).Item(psRow.Код)) Is Nothing Then
                        count += 1
                        Continue For
                    End If
                    psIUP = ws.plds.ПланыСтроки.FindByКод(lstBlockIUPs(count).Item(psRow.Код))
                    For Each comChil As ПланыСтрокиRow In ws.plds.ПланыСтроки.Select("КодРодителя=" & psIUP.Код & " And Дисциплина <>''", "Порядок ASC")
                        isSelect = False
                        iType = GetValueIsDBNull(comChil("ТипОбъекта"))
                        lstFileNameCheck = New List(Of String)
                        lstIdPSRowCheck = New List(Of Integer)
                        lstDis = New List(Of String)
                        lstClAlt = New List(Of Integer)
                        ' The main block's children are searched through a DataTable filter on
                        ' КодРодителя and ДисциплинаКод. Finding nothing marks the workspace child
                        ' as extra.
                        If fRUP.PlanDS.ПланыСтроки.Select("КодРодителя=" & psRow.Код & " And ДисциплинаКод='" & comChil.ДисциплинаКод & "'").Length = 0 Then
                            isCheck = False
                            isSelect = True
                            Dim iCountIUP As Integer = 0
                            ' The current workspace is recognised by file name and contributes its
                            ' own child. Every other workspace contributes the first child with
                            ' the same code under its mapped block, or 0 and "отсутствует".
                            ' iCountIUP indexes both lstBlockIUPs and the lists.
                            For Each wsFor In lstWS_IUP
                                If wsFor.PRow.ИмяФайла <> ws.PRow.ИмяФайла Then
                                    Dim lstIupAltBlock As ПланыСтрокиRow = Nothing
                                    If lstBlockIUPs(iCountIUP).ContainsKey(psRow.Код) Then lstIupAltBlock = wsFor.plds.ПланыСтроки.FindByКод(lstBlockIUPs(iCountIUP).Item(psRow.Код))
                                    If lstIupAltBlock Is Nothing Then
                                        lstFileNameCheck.Add(wsFor.PRow.ИмяФайла)
                                        lstIdPSRowCheck.Add(0)
                                        lstDis.Add("отсутствует")
                                        lstClAlt.Add(0)
                                        iCountIUP += 1
                                        Continue For
                                    End If
                                    Dim lstCompChild = wsFor.plds.ПланыСтроки.Select("КодРодителя=" & lstIupAltBlock.Код & " And ДисциплинаКод='" & comChil.ДисциплинаКод & "'")
                                    lstFileNameCheck.Add(wsFor.PRow.ИмяФайла)
                                    ' The placeholders are appended first and then overwritten at
                                    ' iCountIUP when a child with the code exists.
                                    lstIdPSRowCheck.Add(0)
                                    lstDis.Add("отсутствует")
                                    lstClAlt.Add(0)
                                    If lstCompChild.Length > 0 Then
                                        lstIdPSRowCheck.Item(iCountIUP) = CType(lstCompChild(0), ПланыСтрокиRow).Код
                                        lstDis.Item(iCountIUP) = CType(lstCompChild(0), ПланыСтрокиRow).ДисциплинаКод & " " & CType(lstCompChild(0), ПланыСтрокиRow).Дисциплина
                                        lstClAlt.Item(iCountIUP) = CType(lstCompChild(0), ПланыСтрокиRow).Код
                                    End If
                                Else
                                    lstFileNameCheck.Add(ws.PRow.ИмяФайла)
                                    lstIdPSRowCheck.Add(comChil.Код)
                                    lstDis.Add(comChil.ДисциплинаКод & " " & comChil.Дисциплина)
                                    lstClAlt.Add(comChil.Код)
                                End If
                                iCountIUP += 1
                            Next
                        End If
                        If isSelect Then
                            AddNewCheckRow(fRUP.PlanDS.ПланыСтроки.TableName, MINOTIX_Enum.TypeCheck.CheckIUPAltBlock, NameCheck(MINOTIX_Enum.TypeCheck.CheckIUPAltBlock), MINOTIX_Enum.ParamCheck.AddAltBlockChild,
                "Несоответствие " & LCase(Me(iType, 2)) & " в блоке по выбору " & psRow.ДисциплинаКод,
               psRow.Код, "отсутствует", lstFileNameCheck, lstIdPSRowCheck, lstDis)
                        End If

                    Next
                    count += 1
                Next
                ' Order check: the main block's discipline-kind child codes are joined with line
                ' feeds in Порядок order and compared as one string with each workspace's joined
                ' codes. For example, "A" then "B" against a workspace holding "B" then "A"
                ' differs. One UpdateAltBlockReadDVAlt row then lists every workspace's joined
                ' codes.
                If PSaltDvChild.Count > 0 Then
                    lstFileNameCheck = New List(Of String)
                    lstIdPSRowCheck = New List(Of Integer)
                    lstDis = New List(Of String)
                    lstClAlt = New List(Of Integer)
                    'Проверка дисциплин по выбору
                    Dim strChildAlt As String = ""
                    For Each psChil In PSaltDvChild
                        strChildAlt &= If(strChildAlt = "", "", vbLf) & psChil.ДисциплинаКод
                    Next
                    count = 0
                    isSelect = False
                    For Each ws In lstWS_IUP
                        Dim str As String = ""
                        lstFileNameCheck.Add(ws.PRow.ИмяФайла)
                        lstIdPSRowCheck.Add(0)
                        lstDis.Add("отсутствует")
                        lstClAlt.Add(0)
                        If Not lstBlockIUPs(count).ContainsKey(psRow.Код) OrElse ws.plds.ПланыСтроки.FindByКод(lstBlockIUPs(count).Item(psRow.Код)) Is Nothing Then
                            count += 1
                            Continue For
                        End If
                        Dim psBlockIup = ws.plds.ПланыСтроки.FindByКод(lstBlockIUPs(count).Item(psRow.Код))
                        ' On the workspace side, children are chosen by ВидОбъекта alone and read
                        ' in Порядок order, so both the set and the order of codes must match.
                        For Each comChil As ПланыСтрокиRow In ws.plds.ПланыСтроки.Select("КодРодителя=" & psBlockIup.Код & " and ВидОбъекта=" & VidObject.Дисциплина, "Порядок ASC")
                            str &= If(str = "", "", vbLf) & comChil.ДисциплинаКод
                        Next
                        ' For a workspace that has the block, the slot holds the block's Код and
                        ' its joined codes, even when they equal the main plan's.
                        lstIdPSRowCheck.Item(count) = psBlockIup.Код
                        lstDis.Item(count) = str
                        If str <> strChildAlt Then
                            isCheck = False
                            isSelect = True
                        End If
                        count += 1
                    Next
                    If isSelect Then
                        AddNewCheckRow(fRUP.PlanDS.ПланыСтроки.TableName, MINOTIX_Enum.TypeCheck.CheckIUPAltBlock, NameCheck(MINOTIX_Enum.TypeCheck.CheckIUPAltBlock), MINOTIX_Enum.ParamCheck.UpdateAltBlockReadDVAlt,
                                        "Несоответствие читаемых " & LCase(Me(iType, 2)) & " в блоке по выбору " & psRow.ДисциплинаКод,
                                       psRow.Код, strChildAlt, lstFileNameCheck, lstIdPSRowCheck, lstDis)
                    End If
                End If
            End If
        Next

        ' Final pass: a workspace block that no main-plan block maps to, meaning it is not a value
        ' in its dictionary, is reported as DelAltBlock. This happens only when no other workspace
        ' has a block with the same ДисциплинаКод. This pass leaves isCheck unchanged.
        count = 0
        For Each ws In lstWS_IUP
            For Each psBlock As ПланыСтрокиRow In ws.plds.ПланыСтроки.Select("ТипОбъекта=" & TypeObject.Блок & " And " & "Дисциплина <>''")
                lstFileNameCheck = New List(Of String)
                lstIdPSRowCheck = New List(Of Integer)
                lstDis = New List(Of String)
                If lstBlockIUPs(count).ContainsValue(psBlock.Код) Then Continue For
                Dim count_IUP As Integer = 0
                isSelect = False
                For Each wsFor In lstWS_IUP
                    If wsFor.PRow.ИмяФайла <> ws.PRow.ИмяФайла Then
                        lstFileNameCheck.Add(wsFor.PRow.ИмяФайла)
                        lstIdPSRowCheck.Add(0)
                        lstDis.Add("отсутствует")
                        ' Other workspaces are searched by code across all their blocks, not
                        ' through the mapping. The first hit fills the slot and suppresses the
                        ' report.
                        Dim dv_ps_check = wsFor.plds.ПланыСтроки.Select("ТипОбъекта=" & TypeObject.Блок & " and ДисциплинаКод='" & psBlock.ДисциплинаКод & "'")
                        If dv_ps_check.Length > 0 Then
                            isSelect = True
                            lstIdPSRowCheck.Item(count_IUP) = CType(dv_ps_check(0), ПланыСтрокиRow).Код
                            lstDis.Item(count_IUP) = CType(dv_ps_check(0), ПланыСтрокиRow).Дисциплина
                        End If
                    Else
                        lstFileNameCheck.Add(ws.PRow.ИмяФайла)
                        lstIdPSRowCheck.Add(psBlock.Код)
                        lstDis.Add(psBlock.Дисциплина)
                    End If
                    count_IUP += 1
                Next
                If Not isSelect Then
                    AddNewCheckRow(fRUP.PlanDS.ПланыСтроки.TableName, MINOTIX_Enum.TypeCheck.CheckIUPAltBlock, NameCheck(MINOTIX_Enum.TypeCheck.CheckIUPAltBlock), MINOTIX_Enum.ParamCheck.DelAltBlock,
                "Удален блок по выбору " & psBlock.ДисциплинаКод, 0, "отсутствует", lstFileNameCheck, lstIdPSRowCheck, lstDis)
                End If
            Next
            count += 1
        Next
    End Sub

    ''' <summary>
    ''' Returns the first row of dt with the same ТипОбъекта whose Дисциплина equals objRow's after
    ''' lowercasing and TrueStringShort, or Nothing if none does. The loop casts each row to
    ''' ПланыСтрокиRow, so dt must hold rows of that type.
    ''' </summary>
    Private Function GetObjectByName(ByVal objRow As ПланыСтрокиRow, dt As DataTable) As DataRow
        Dim lstObjPSRow As DataRow() = dt.Select("ТипОбъекта=" & objRow.ТипОбъекта)
        For Each objPsRow As ПланыСтрокиRow In lstObjPSRow
            If TrueStringShort(LCase(objPsRow("Дисциплина"))) = TrueStringShort(LCase(objRow("Дисциплина"))) Then
                Return objPsRow
            End If
        Next
        Return Nothing
    End Function

#Region "Исправление ошибок при проверке сгенерированного ИУП"

    Public Sub CorrectIUP(lstWS_IUP As List(Of clsWorkSpace), ByRef vMessage As String)
        ' With two workspaces the filter becomes "IsSelect OR IsSelect0 OR IsSelect1". If no row
        ' is selected in any of these columns, the method ends without touching any file.
        Dim strFilter As String = "IsSelect"
        For i = 0 To lstWS_IUP.Count - 1
            strFilter &= " OR IsSelect" & i
        Next
        If tblCheck.Select(strFilter).Length = 0 Then Exit Sub
        ' Column IsSelect{i}, lstWS_IUP(i) and lstFileName(i) share the index i. A workspace with
        ' no selected rows is skipped, and its file is not rewritten.
        For i = 0 To lstWS_IUP.Count - 1
            ' Sorting by IdCheck and then IdTypeCheck applies corrections of the same kind
            ' together, with lower ids first.
            Dim lstSeletedRow As DataRow() = tblCheck.Select("IsSelect" & i, "IdCheck ASC, IdTypeCheck ASC")
            If tblCheck.Select("IsSelect" & i).Length <= 0 Then Continue For
            Try
                Dim wsIUP = lstWS_IUP(i)
                For Each selRow As DataRow In lstSeletedRow
                    Dim iCheck As Object = selRow.Item("IdCheck")
                    ' Each row goes to the method for its IdCheck. Rows whose IdCheck matches none
                    ' of these branches are left untouched.
                    If iCheck = MINOTIX_Enum.ParamCheck.ChangeObj OrElse iCheck = MINOTIX_Enum.ParamCheck.MoveObj Then
                        CorrectObj(wsIUP, selRow, i)
                    ElseIf iCheck = MINOTIX_Enum.ParamCheck.UpdateCmpt Then
                        CorrectCmpt(wsIUP, selRow, i)
                    ElseIf iCheck = MINOTIX_Enum.ParamCheck.UpdatePS Then
                        CorrectPS(wsIUP, selRow, i)
                    ElseIf iCheck = MINOTIX_Enum.ParamCheck.UpdateHAndW Then
                        CorrectHandW(wsIUP, selRow, i)
                    ElseIf iCheck = MINOTIX_Enum.ParamCheck.UpdateKaf Then
                        CorrectKaf(wsIUP, selRow, i)
                    ElseIf iCheck = MINOTIX_Enum.ParamCheck.UpdateCmptLink Then
                        CorrectCmptLink(wsIUP, selRow, i)
                    ElseIf iCheck = MINOTIX_Enum.ParamCheck.UpdateAltBlock Then
                        CorrectBlockDV(wsIUP, selRow, i)
                    ElseIf iCheck = MINOTIX_Enum.ParamCheck.UpdateTitle Then
                        CorrectTitleInfo(wsIUP, selRow, i)
                    End If
                Next

                ' The file is saved only after all of the workspace's corrections have run. The
                ' new PlAppInfo keeps the workspace's creation and last-author fields but sets the
                ' current application version, fRUP's minimum version and the current time.
                wsIUP.SaveToFile(lstFileName(i), New PlAppInfo(wsIUP.AppInfo.CrAppVer, wsIUP.AppInfo.CrWrite, MyApplicationVersionNum, fRUP.MinVersionNum, wsIUP.AppInfo.RUPHead, wsIUP.AppInfo.LastName, wsIUP.AppInfo.LastWrite, lstFileName(i), Date.Now))
            Catch e As Exception
                ' Any exception in a correction or in the save skips saving that workspace and
                ' appends a tab-indented line with its file name to vMessage. The loop then goes
                ' on with the next workspace.
                vMessage &= vbTab & "- " & IO.Path.GetFileName(lstFileName(i)) & vbLf
            End Try

        Next

    End Sub

#End Region

End Class
