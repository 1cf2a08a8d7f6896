' Builds and maintains the competency lists shown on plan rows. Link rows in
' ПланыКомпетенцииДисциплины tie a plan row (КодСтроки) to a competency and optionally to a
' profile (КодПрофиля). FillCmptList turns those links into "; "-joined strings in the Cmpt and
' Cmpt2 columns of the level tables returned by Item. It uses QuaryDiscFromDVB to gather links
' from under ДВБ rows and can walk upward to refresh ancestors. DeleteCmpt removes a link and
' cascades upward; UpdateObjectCmptProfil rewrites or duplicates links per profile and recurses
' down the row tree. CreateShifrCmptRows and CreateShifrCmptRow derive the Шифр codes that
' FillCmptList shows when they are non-empty.
Imports FlexCell
Imports SOLBEFEN.Global
Imports UPVODLL.CConsts
Imports UPVODLL.Report
Partial Public Class CPlanModule
    ''' <summary>
    ''' Writes the competency codes linked to row into Cmpt and "code-parentcode" pairs into Cmpt2,
    ''' both deduplicated and sorted by a numeric key, then optionally refreshes ancestors. A row
    ''' with no links, or a ДВБ row while NoCmptInHeadDVB is set, gets empty strings.
    ''' </summary>
    Public Sub FillCmptList(ByVal row As DataRow, ByVal vLevelNum As Integer, Optional ByVal UpdateParent As Boolean = False)
        If Not row Is Nothing Then
            ' Starts from the row's own links, restricted by the profile filter from
            ' DefFilterOOPCode; for a ДВБ row this set may be replaced below.
            Dim arrCmptDisc() As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow = RUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & row("ID").ToString & " and " & RUP.DefFilterOOPCode("КодПрофиля", 0))
            Dim strListCmpt As String = ""
            Dim strListCmpt2 As String = ""
            ' A ДВБ row shows the competencies of the rows beneath it rather than its own links,
            ' unless NoCmptInHeadDVB blanks it.
            If row("TypeObject") = SOLBEFEN.Global.TypeObject.ДВБ AndAlso Not RUP.PlanParamRow Is Nothing Then
                If Not RUP.PlanParamRow Is Nothing AndAlso RUP.PlanParamRow.NoCmptInHeadDVB Then
                    arrCmptDisc = Nothing
                Else
                    ' Only ДВБ rows above level 4 collect from their children; deeper ones, and
                    ' any whose children yield no filter, keep their own links.
                    If row("LevelNum") < 4 Then
                        ' Children come from the next level's table, skipping Семестры rows.
                        ' Nested ДВБ children are expanded through QuaryDiscFromDVB, so only their
                        ' non-ДВБ descendants contribute.
                        Dim arrRow() As DataRow = Item(row("LevelNum") + 1).Select("IDParent=" & row("ID") & " and VidObject<>" & SOLBEFEN.Global.VidObject.Семестры)
                        Dim strListCode As String = ""
                        For Each arow As DataRow In arrRow
                            If arow("TypeObject") = SOLBEFEN.Global.TypeObject.ДВБ Then
                                Dim strCodeDisc As String = QuaryDiscFromDVB(arow)
                                If strCodeDisc <> "" Then
                                    strListCode &= If(strListCode = "", "", " or ") & strCodeDisc
                                End If
                            Else
                                ' The filter becomes a chain such as "КодСтроки=5 and <profile
                                ' filter> or КодСтроки=8 and <profile filter>". DataTable
                                ' expressions bind "and" tighter than "or", so each row keeps its
                                ' own profile condition.
                                strListCode &= If(strListCode = "", "", " or ") & "КодСтроки=" & arow("ID").ToString & " and " & RUP.DefFilterOOPCode("КодПрофиля", 0)
                            End If
                        Next
                        If strListCode <> "" Then
                            arrCmptDisc = RUP.PlanDS.ПланыКомпетенцииДисциплины.Select(strListCode)
                        End If
                    End If
                End If
            End If
            If Not arrCmptDisc Is Nothing Then
                If arrCmptDisc.Length > 0 Then
                    Dim vCmpt As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow = Nothing
                    Dim iCount As Integer = 0
                    ' The arrays start with one empty slot. The first accepted competency fills
                    ' it, and each later one grows them by ReDim Preserve. If nothing is accepted,
                    ' the single Nothing entry is joined as an empty string.
                    Dim MasShifrCmpt(iCount) As String
                    Dim MasShifrCmpt2(iCount) As String
                    Dim MasNumCmpt(iCount) As Long

                    For Each rowCmptDisc As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow In arrCmptDisc
                        Dim IsKontr As Boolean = False
                        Dim rowStrok As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.FindByКод(rowCmptDisc.КодСтроки)
                        If Not rowStrok Is Nothing Then
                            ' IsKontr marks links whose plan row sits in a block of type Контроль.
                            If Not rowStrok.IsКодБлокаNull Then IsKontr = (RUP.PlanDS.ПланыЦиклы.FindByКод(rowStrok.КодБлока).ТипОбъекта = SOLBEFEN.Global.TypeObject.Контроль)
                        End If
                        vCmpt = RUP.PlanDS.ПланыКомпетенции.FindByКод(GetValueIsDBNull(rowCmptDisc("КодКомпетенции")))

                        If vCmpt Is Nothing Then Continue For
                        ' When detailed view is off, or for Контроль rows while
                        ' FlagVisibleGIAOnlyCmpt is set, a child competency is replaced by its
                        ' parent. Links whose parent row is gone are dropped.
                        If RUP.PlanParamRow.FlagDetailViewDistrCmpt = False OrElse (IsKontr AndAlso RUP.PlanParamRow.FlagVisibleGIAOnlyCmpt = True) Then
                            If Not vCmpt.IsКодРодителяNull Then
                                vCmpt = RUP.PlanDS.ПланыКомпетенции.FindByКод(vCmpt.КодРодителя)
                                If vCmpt Is Nothing Then Continue For
                            End If
                        End If
                        Dim vCheck As Boolean = True
                        ' A top-level competency's key is its Номер; a child's key is parent Номер
                        ' × 1000 + own Номер. For example, parent 3 and child 2 give 3002, so
                        ' children sort right after their parent. A child whose parent row is
                        ' missing gets key 0.
                        Dim vNumKey As Long = GetValueIsDBNull(vCmpt("Номер"))
                        If Not vCmpt.IsКодРодителяNull Then
                            Dim rowKeyParent As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow = RUP.PlanDS.ПланыКомпетенции.FindByКод(vCmpt.КодРодителя)
                            If rowKeyParent Is Nothing Then
                                vNumKey = 0
                            Else
                                vNumKey = GetValueIsDBNull(rowKeyParent("Номер")) * 1000 + vNumKey
                            End If
                        End If
                        ' A competency is listed once even when several links reach it, for
                        ' example after the roll-up to parents. Matches compare the key and the
                        ' shown code case-insensitively.
                        For i = 0 To MasNumCmpt.Length - 1
                            If Not MasShifrCmpt(i) Is Nothing AndAlso MasNumCmpt(i) = vNumKey AndAlso MasShifrCmpt(i).ToUpper() = If(GetStrValueIsDBNull(vCmpt("Шифр")) = "", GetStrValueIsDBNull(vCmpt("ШифрКомпетенции")).ToString().ToUpper(), GetStrValueIsDBNull(vCmpt("Шифр")).ToString().ToUpper()) Then
                                vCheck = False
                                Exit For
                            End If
                        Next
                        If vCheck Then
                            ReDim Preserve MasShifrCmpt(iCount)
                            ReDim Preserve MasShifrCmpt2(iCount)
                            ReDim Preserve MasNumCmpt(iCount)
                            ' The shown code prefers Шифр and falls back to ШифрКомпетенции when
                            ' Шифр is empty. Cmpt2 always pairs ШифрКомпетенции with ШифрРодителя.
                            MasShifrCmpt(iCount) = If(GetStrValueIsDBNull(vCmpt("Шифр")) = "", GetStrValueIsDBNull(vCmpt("ШифрКомпетенции")), GetStrValueIsDBNull(vCmpt("Шифр")))
                            MasShifrCmpt2(iCount) = GetStrValueIsDBNull(vCmpt("ШифрКомпетенции")) & "-" & GetStrValueIsDBNull(vCmpt("ШифрРодителя"))
                            If Not vCmpt.IsКодРодителяNull Then
                                Dim rowCmptParent As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow = RUP.PlanDS.ПланыКомпетенции.FindByКод(vCmpt.КодРодителя)
                                If Not rowCmptParent Is Nothing Then
                                    ' Recomputes the same key as vNumKey. When the parent row is
                                    ' missing, the slot keeps the 0 that ReDim Preserve gives new
                                    ' elements.
                                    MasNumCmpt(iCount) = GetValueIsDBNull(rowCmptParent("Номер")) * 1000 + GetValueIsDBNull(vCmpt("Номер"))

                                End If

                            Else
                                MasNumCmpt(iCount) = GetValueIsDBNull(vCmpt("Номер"))
                            End If
                            iCount += 1
                        End If

                    Next
                    ' Array.Sort reorders its second array together with the keys. Without the
                    ' clone, the second call would find the keys already sorted and leave
                    ' MasShifrCmpt2 in insertion order.
                    Dim MasNumCmpt2 As Long() = CType(MasNumCmpt.Clone(), Long())
                    Array.Sort(MasNumCmpt, MasShifrCmpt)
                    Array.Sort(MasNumCmpt2, MasShifrCmpt2)
                    strListCmpt = String.Join("; ", MasShifrCmpt)
                    strListCmpt2 = String.Join("; ", MasShifrCmpt2)
                End If
            End If
            row.Item("Cmpt") = strListCmpt
            row.Item("Cmpt2") = strListCmpt2
            ' Climbs one level by passing the parent's ID and never goes above level 1. From level
            ' 3 or deeper it always climbs; from level 2 it climbs only when IsEmptyChild reports
            ' the parent's Cmpt as not empty.
            If Not vLevelNum = 1 AndAlso UpdateParent AndAlso (Not IsEmptyChild(GetValueIsDBNull(row.Item("IDParent")), (vLevelNum - 1), "Cmpt") Or (vLevelNum - 1) > 1) Then
                Me.FillCmptList(row.Item("IDParent"), vLevelNum - 1, UpdateParent)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the same "or" filter as FillCmptList for the non-Семестры children of a ДВБ row. It
    ''' descends through nested ДВБ rows so only ordinary rows appear, and returns an empty string
    ''' when nothing is found.
    ''' </summary>
    Private Function QuaryDiscFromDVB(ByVal vRow As DataRow) As String
        Dim arrRow() As DataRow = Item(vRow("LevelNum") + 1).Select("IDParent=" & vRow("ID") & " and VidObject<>" & SOLBEFEN.Global.VidObject.Семестры)
        Dim strListDisc As String = ""
        For Each arow As DataRow In arrRow
            If arow("TypeObject") = SOLBEFEN.Global.TypeObject.ДВБ Then
                Dim strCodeDisc As String = QuaryDiscFromDVB(arow)
                If strCodeDisc <> "" Then
                    strListDisc &= If(strListDisc = "", "", " or ") & strCodeDisc
                End If
            Else
                strListDisc &= If(strListDisc = "", "", " or ") & "КодСтроки=" & arow("ID").ToString & " and " & RUP.DefFilterOOPCode("КодПрофиля", 0)
            End If
        Next
        Return strListDisc
    End Function

    ''' <summary>
    ''' Removes the link between plan row vID and competency vIdCmpt. It then walks up the tree,
    ''' removing the competency from each ancestor whose other children no longer carry it.
    ''' </summary>
    Public Sub DeleteCmpt(ByVal vID As Long, ByVal vLevelNum As Integer, ByVal vIdCmpt As Integer)
        Dim rowCurr As DataRow = Item(vLevelNum).Rows.Find(vID)
        Dim arr As DataRow() = RUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & vID.ToString & " AND КодКомпетенции=" & vIdCmpt & " AND " & RUP.DefFilterOOPCode("КодПрофиля", 0))

        ' Profile-filtered links are removed first. Only when none exist are all links for that
        ' row and competency removed regardless of profile; that wider removal also raises both
        ' needToUpdateCmpt flags.
        If arr.Length > 0 Then
            For Each row As DataRow In arr
                row.Delete()
            Next
        Else
            arr = RUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & vID.ToString & " and КодКомпетенции=" & vIdCmpt)
            For Each row As DataRow In arr
                row.Delete()
            Next
            RUP.needToUpdateCmpt_ListCmpt = True
            RUP.needToUpdateCmpt_PSCmpt = True
        End If

        If vLevelNum > 1 Then
            Dim vCheck As Boolean = True
            ' Siblings are read from ПланыСтроки by the parent's ID. A single sibling still linked
            ' to the competency under the profile filter stops the cascade.
            Dim arrChild As DataRow() = RUP.PlanDS.ПланыСтроки.Select("КодРодителя=" & GetValueIsDBNull(rowCurr.Item("IDParent")) & " AND Код<>" & vID.ToString)
            For Each rowChild As DataRow In arrChild
                If RUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & rowChild.Item("Код") & " AND КодКомпетенции=" & vIdCmpt & " AND " & RUP.DefFilterOOPCode("КодПрофиля", 0)).Length > 0 Then
                    vCheck = False
                    Exit For
                End If
            Next
            If vCheck Then
                DeleteCmpt(rowCurr.Item("IDParent"), vLevelNum - 1, vIdCmpt)
            End If
        End If
    End Sub

    Public Sub CreateShifrCmptRows()
        ' For each root competency, Шифр is set to its ШифрКомпетенции. Each direct child copies
        ' the parent's code and Номер into ШифрРодителя and НомерРодителя.
        Dim arr As DataRow() = RUP.PlanDS.ПланыКомпетенции.Select("КодРодителя is null")
        For Each rowParent As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow In arr
            If rowParent.RowState = DataRowState.Deleted Or rowParent.RowState = DataRowState.Detached Then Continue For
            rowParent.Item("Шифр") = rowParent.Item("ШифрКомпетенции")

            Dim arrRows As DataRow() = RUP.PlanDS.ПланыКомпетенции.Select("КодРодителя=" & rowParent.Код)

            For Each row As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow In arrRows
                row.Item("ШифрРодителя") = rowParent.Item("ШифрКомпетенции")
                If Not rowParent.IsНомерNull Then
                    row.Item("НомерРодителя") = rowParent.Номер
                End If
                ' With IndicatorMode 1, the child's Шифр gets the parent code appended inside sub
                ' and small HTML tags. Otherwise Шифр is just the child's own code.
                row.Item("Шифр") = row.Item("ШифрКомпетенции") & If(RUP.PlanParamRow.IndicatorMode = 1, "<sub><small style='font-size:0.6em;'>" & rowParent.Item("ШифрКомпетенции") & "</small></sub>", "")
            Next

        Next
    End Sub

    ''' <summary>
    ''' Pads the number after the dash to at least two digits. For example, "УК-3" becomes "УК-03"
    ''' while "ОПК-12" stays unchanged.
    ''' </summary>
    Public Sub CreateShifrCmptRow(ByVal row As DataRow)
        Dim vNomerBlock As Integer = 0
        Dim arrShifr As String() = Split(row.Item("ШифрКомпетенции"), "-")
        If arrShifr.Length > 1 Then
            ' Each numeric part overwrites vNomerBlock, so the last one wins. Since the prefix is
            ' cut at the first dash, "A-2-5" becomes "A-05".
            For Each str As String In arrShifr
                If IsNumeric(str) Then
                    vNomerBlock = CInt(str)
                End If
            Next
        End If
        ' Codes without a dash, without a numeric part, or whose number is 0 are copied unchanged.
        If vNomerBlock > 0 Then
            row.Item("Шифр") = Mid(row.Item("ШифрКомпетенции"), 1, InStr(1, row.Item("ШифрКомпетенции"), "-")) & If(vNomerBlock < 10, "0", "") & vNomerBlock.ToString

        Else
            row.Item("Шифр") = row.Item("ШифрКомпетенции")
        End If

    End Sub

    Public Sub FillProfilCmpt()
        ' Collects the blocks with ТипБлока 2 into a parenthesised "or" filter on КодБлока.
        Dim arrCicle() As SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow = RUP.PlanDS.ПланыЦиклы.Select("ТипБлока=" & 2)
        Dim strCodeBlock As String = ""
        For Each rowCicle As SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow In arrCicle
            strCodeBlock &= If(strCodeBlock = "", "(", " or ") & "КодБлока=" & rowCicle.Код
        Next
        If strCodeBlock <> "" Then
            strCodeBlock &= ")"
        End If
        ' If no such block exists, the filter is empty and DataTable.Select returns every plan
        ' row, so all rows are checked.
        Dim arrProfil() As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.Select(strCodeBlock)
        If Not arrProfil Is Nothing Then
            For Each rowProfil As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In arrProfil
                ' Only rows with at least one profile-specific link (non-zero КодПрофиля) are
                ' refreshed. The display row is looked up by ID in the level table given by
                ' УровеньВложения.
                If RUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & rowProfil.Код.ToString & " and IsNull(КодПрофиля,0)<>0").Length > 0 Then
                    Dim arr As DataRow() = Item(rowProfil.УровеньВложения).Select("ID =" & rowProfil.Код)
                    If arr.Length > 0 Then
                        FillCmptList(arr(0).Item("ID"), rowProfil.УровеньВложения)
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Empties Cmpt and Cmpt2 in every level table and marks every competency link deleted.
    ''' Select() returns a snapshot array, so deleting inside the loop does not disturb it.
    ''' </summary>
    Public Sub ClearCmpt()
        For i = 1 To RUP.CountLevel
            For Each row As DataRow In Me.Item(i).Select
                row("Cmpt") = System.DBNull.Value
                row("Cmpt2") = System.DBNull.Value
            Next
        Next
        Dim arrCpmt As DataRow() = RUP.PlanDS.ПланыКомпетенцииДисциплины.Select
        For Each rowCmpt As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow In arrCpmt
            rowCmpt.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Aligns the profile of a plan row's competency links with the row's КодООП, then repeats this
    ''' for each child row recursively.
    ''' </summary>
    Public Sub UpdateObjectCmptProfil(ByVal row As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow)
        ' Applies when the row is bound to an ООП other than the plan's. Its unprofiled links move
        ' to that ООП when the competency has no КодООП or belongs to the row's or the plan's ООП.
        ' Every link left with another profile is then deleted, including unprofiled ones that did
        ' not qualify.
        If GetValueIsDBNull(row("КодООП")) <> 0 AndAlso
            GetValueIsDBNull(row("КодООП")) <> GetValueIsDBNull(RUP.MyPlanRow("КодООП")) Then
            Dim arr As DataRow() = RUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & row.Item("Код") & " and IsNull(КодПрофиля,0)=0")
            For Each rowCmptDisc As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow In arr
                If Not rowCmptDisc.ПланыКомпетенцииRow Is Nothing Then
                    If rowCmptDisc.ПланыКомпетенцииRow.IsNull("КодООП") OrElse
                        GetValueIsDBNull(rowCmptDisc.ПланыКомпетенцииRow("КодООП")) = GetValueIsDBNull(row("КодООП")) OrElse
                        GetValueIsDBNull(rowCmptDisc.ПланыКомпетенцииRow("КодООП")) = GetValueIsDBNull(RUP.MyPlanRow("КодООП")) Then
                        rowCmptDisc.Item("КодПрофиля") = row("КодООП")
                    End If
                End If
            Next
            Dim arrDisc As DataRow() = RUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & row.Item("Код") & " and IsNull(КодПрофиля,0)<>" & GetValueIsDBNull(row("КодООП")))
            For Each rowCmptDisc As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow In arrDisc
                rowCmptDisc.Delete()
            Next
        Else
            Dim arrCmptDisc As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow() = Nothing
            Dim rowCmptDisk As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow = Nothing
            ' With IsEqualsCmpt, links of the active ООП become unprofiled and all other links of
            ' the row are deleted.
            If RUP.PlanParamRow.IsEqualsCmpt = True Then

                arrCmptDisc = RUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & row.Код.ToString)

                For i = arrCmptDisc.Length - 1 To 0 Step -1
                    rowCmptDisk = arrCmptDisc(i)
                    If GetValueIsDBNull(rowCmptDisk.Item("КодПрофиля")) = GetValueIsDBNull(RUP.MyPlanRow.Item("КодАктивногоООП")) Then
                        rowCmptDisk.Item("КодПрофиля") = System.DBNull.Value
                    Else
                        rowCmptDisk.Delete()
                    End If
                Next
            End If

            ' Without IsEqualsCmpt, each link moves to the active ООП and is copied once for every
            ' other profile of the plan. The array was selected before the copies were added, so
            ' the copies are not visited.
            If RUP.PlanParamRow.IsEqualsCmpt = False Then
                arrCmptDisc = RUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & row.Код.ToString)
                For Each rocCmptDisk As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow In arrCmptDisc
                    rocCmptDisk.КодПрофиля = RUP.MyPlanRow.КодАктивногоООП
                    Dim arrProfil As DataRow() = RUP.PlanDS.ПланыПрофили.Select("КодПлана=" & RUP.MyPlanRow.Код & " and КодООП<>" & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")))
                    For Each rowProfission As SOLBEFEN.dsSOLBEFEN.ПланыПрофилиRow In arrProfil
                        Dim newCmptDisc As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow = RUP.PlanDS.ПланыКомпетенцииДисциплины.NewRow
                        newCmptDisc.КодКомпетенции = rocCmptDisk.КодКомпетенции
                        newCmptDisc.КодПрофиля = rowProfission.КодООП
                        newCmptDisc.КодСтроки = rocCmptDisk.КодСтроки
                        RUP.PlanDS.ПланыКомпетенцииДисциплины.Rows.Add(newCmptDisc)
                    Next
                Next

            End If

        End If
        ' Children are found by КодРодителя, so the whole subtree under row is processed.
        Dim arrChild As DataRow() = RUP.PlanDS.ПланыСтроки.Select("КодРодителя=" & GetValueIsDBNull(row("Код")))
        For Each rowChild As DataRow In arrChild
            Me.UpdateObjectCmptProfil(rowChild)
        Next

    End Sub

End Class
