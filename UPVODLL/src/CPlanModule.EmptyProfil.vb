' Manages which profile the plan's grid rows belong to, and clears reattestation data. The grid
' rows are reached through the class indexer Me(level), and changes are mirrored into the
' ПланыСтроки, ПланыКонтингент and competence tables of RUP.PlanDS. ChangeEmptyProfil and
' DeleteProfil move rows between a chosen profile and the plan's own КодООП, or delete them, and
' UpdateProfil carries a new КодООП down the ПланыСтроки children. ClearSokrInfo resets
' reattestation values row by row, using IsEmptySokr to pick the rows that carry any. The IsEmpty
' functions build DataTable filter strings over the level tables and return True only when no
' matching value is found.
Imports NHunspell
Imports System.Drawing.Drawing2D
Imports System.Data.SqlClient
Imports SOLBEFEN.dsSOLBEFEN
Partial Public Class CPlanModule
    ''' <summary>
    ''' Walks every row of every table in RUP.myPlanDS and resets only rows for which
    ''' IsEmptySokr(ID, LevelNum) reports reattestation data. The details table is cleared once at
    ''' the end, after all rows have been reset.
    ''' </summary>
    Public Sub ClearSokrInfo()
        Dim vRow As ПланыСтрокиRow
        Dim vDataRows() As System.Data.DataRow
        For Each vTable As DataTable In RUP.myPlanDS.Tables
            vDataRows = vTable.Select
            Dim I As Integer = 0
            While I < vDataRows.Length
                With vDataRows(I)
                    If Not IsEmptySokr(vDataRows(I)("ID"), vDataRows(I)("LevelNum")) Then
                        ' The matching ПланыСтроки row may be absent. The grid columns are still
                        ' cleared, but the studied hours and ZET and the ChangeControlsPereatt
                        ' call are applied only when the row exists.
                        vRow = RUP.PlanDS.ПланыСтроки.FindByКод(vDataRows(I)("ID"))
                        .Item("ZETPereatt") = DBNull.Value : .Item("HoursPereatt") = DBNull.Value
                        If Not vRow Is Nothing Then
                            vRow.ЧасовИзучено = 0 : vRow.ЗЕТизучено = 0
                            vRow.GetПереаттестацияДеталиRows()
                        End If
                        For Each vControlType As CControlType In ParentPlan.ControlsColl
                            ' The flag's previous value is read through GetValueIsDBNull and held
                            ' as a Boolean before the column is reset to False, so
                            ' ChangeControlsPereatt runs only for control types that were marked.
                            Dim IsDBNull As Boolean = GetValueIsDBNull(vDataRows(I)(vControlType.ExtShortName & "P"))
                            vDataRows(I)(vControlType.ExtShortName & "P") = False
                            If IsDBNull And Not vRow Is Nothing Then
                                Call ChangeControlsPereatt(vControlType, vDataRows(I))
                            End If
                        Next
                    End If
                End With
                I += 1
            End While
        Next
        If RUP.PlanDS.ПереаттестацияДетали.Rows.Count > 0 Then
            RUP.PlanDS.ПереаттестацияДетали.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Moves unassigned content into profile vIDProfil. Nothing happens if vIDProfil is 0 or equals
    ''' the plan's own КодООП, which the rows use to mean no profile. vTypeChange is ByRef: 0 means
    ''' the user has not been asked yet, and the MsgBox answer (Yes = 6) is passed back so later
    ''' calls reuse it.
    ''' </summary>
    Public Sub ChangeEmptyProfil(ByVal vIDProfil As Integer, ByRef vTypeChange As Integer, Optional ByVal isChangeInfo As Boolean = False)
        If vIDProfil = GetValueIsDBNull(RUP.MyPlanRow("КодООП")) Or vIDProfil = 0 Then Exit Sub
        ' Contingent rows with a null or zero code, or with the plan's own code, are all
        ' reassigned to the new profile.
        Dim vEmptyVR As System.Data.DataRow() = RUP.PlanDS.ПланыКонтингент.Select("IsNull(КодООП,0)=0 or IsNull(КодООП,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")))
        For Each vKont As System.Data.DataRow In vEmptyVR
            vKont("КодООП") = vIDProfil
        Next

        Dim vCyclesProf As System.Data.DataRow() = RUP.PlanDS.ПланыЦиклы.Select("ТипБлока=" & CTypeCycles.cProfil)
        ' Counts non-empty level-1 rows already tied to another profile. Any such row means
        ' profiles are in use and blocks the prompt below.
        Dim vNoProfilCount As Integer = Me(1).Select("IsNull(IDProfil,0)<>" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & " and IsNotEmpty=true").Length
        Dim vPar As System.Data.DataRow = Nothing
        Dim vIsPar As Boolean = False
        ' Only the first practice-type cycle is used, and its level-2 rows from another profile
        ' are added to the count.
        If RUP.PlanDS.ПланыЦиклы.Select("ТипБлока=" & CTypeCycles.cPrakt).Length > 0 Then
            vIsPar = True
            vPar = RUP.PlanDS.ПланыЦиклы.Select("ТипБлока=" & CTypeCycles.cPrakt)(0)
            vNoProfilCount += Me(2).Select("IDBlock=" & vPar("Код") & " and IsNull(IDProfil,0)<>" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & " and IsNotEmpty=true").Length
        End If
        If vCyclesProf.Length > 0 Then
            Dim vPartsEmpty As System.Data.DataRow() = Nothing
            For Each vProf As System.Data.DataRow In vCyclesProf
                vEmptyVR = Me(1).Select("IDPart=" & vProf("Код") & " and IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & " and IsNotEmpty=true")
                If Not vPar Is Nothing Then
                    vPartsEmpty = Me(2).Select("IDBlock=" & vPar("Код") & " and IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & " and IsNotEmpty=true")
                End If
                ' Example: a profile cycle has three non-empty level-1 rows, all carrying the
                ' plan's КодООП, there is no practice cycle and vNoProfilCount is 0. Then vCountS
                ' = 3 and three rows are empty, so the condition holds and the user is asked.
                Dim vCountS As Integer = Me(1).Select("IDPart=" & vProf("Код") & " and IsNotEmpty=true").Length + If(vIsPar, Me(2).Select("IDPart=" & vProf("Код") & " and IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & " and IsNotEmpty=true").Length, 0)
                If vCountS > 0 And (vEmptyVR.Length + If(vPartsEmpty Is Nothing, 0, vPartsEmpty.Length)) = vCountS And vNoProfilCount = 0 Then
                    ' The wording of the question depends on the education form; the choice that
                    ' follows is handled the same way.
                    If vTypeChange = 0 Then
                        Select Case RUP.EduForm
                            Case EduFormEnum.A2
                                vTypeChange = MsgBox("Дисциплины/Практики вариативных частей не относятся ни к какому профилю. Добавить их в выбранный профиль (в противном случае они будут удалены)?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Внимание")
                            Case EduFormEnum.A3
                                vTypeChange = MsgBox("Дисциплины/Практики вариативных частей не относятся ни к какой программе магистратуры. Добавить их в выбранную программу магистратуры (в противном случае они будут удалены)?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Внимание")
                            Case EduFormEnum.A1
                                vTypeChange = MsgBox("Дисциплины/Практики вариативных частей не относятся ни к какой специализации. Добавить их в выбранной специализации (в противном случае они будут удалены)?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Внимание")
                            Case Else
                                vTypeChange = MsgBox("Дисциплины/Практики вариативных частей не относятся ни к какой направленности программы. Добавить их в выбранную направленность программы (в противном случае они будут удалены)?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Внимание")
                        End Select
                    End If
                    ' Without isChangeInfo only the question is asked and vTypeChange is returned,
                    ' and no rows are changed.
                    If isChangeInfo Then
                        If vTypeChange = 6 Then
                            ' Only the level-1 rows are reassigned. IDProfil is copied down two
                            ' relation levels in the grid, while UpdateProfil updates ПланыСтроки
                            ' recursively.
                            For Each vItemEmpty As System.Data.DataRow In vEmptyVR
                                vItemEmpty("IDProfil") = vIDProfil
                                Call UpdateProfil(GetValueIsDBNull(vItemEmpty("ID")), vIDProfil)
                                For Each vItem1 As System.Data.DataRow In vItemEmpty.GetChildRows("Children_1")
                                    vItem1("IDProfil") = vIDProfil
                                    For Each vItem2 As System.Data.DataRow In vItem1.GetChildRows("Children_2")
                                        vItem2("IDProfil") = vIDProfil
                                    Next
                                Next
                            Next
                        Else
                            ' Any answer other than Yes removes the unassigned level-1 rows
                            ' through DeleteChild.
                            For Each vItemEmpty As System.Data.DataRow In vEmptyVR
                                Call DeleteChild(vItemEmpty)
                            Next
                        End If
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Sets КодООП on a ПланыСтроки row and then, depth first, on every descendant returned by
    ''' GetПланыСтрокиRows. An ID with no row ends that branch silently.
    ''' </summary>
    Private Sub UpdateProfil(ByVal vID As Integer, ByVal vIDProfil As Integer)
        Dim vPSRow As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.FindByКод(vID)
        If vPSRow IsNot Nothing Then
            vPSRow.КодООП = vIDProfil
            For Each vChild As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In vPSRow.GetПланыСтрокиRows
                Call UpdateProfil(vChild.Код, vIDProfil)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Removes profile vIDProfil from the plan. With vIsNotDeleteObj, its rows, contingents and
    ''' discipline competences are handed back to the plan's own КодООП instead of being deleted.
    ''' vIsDeleteAll also deletes the profile record and its activity types, and
    ''' needToUpdateCmpt_DistrCmpt is raised at the end in every case.
    ''' </summary>
    Public Sub DeleteProfil(ByVal vIDProfil As Integer, Optional ByVal vIsDeleteAll As Boolean = False, Optional ByVal vIsNotDeleteObj As Boolean = False)
        Dim vRows1 As System.Data.DataRow() = Me(1).Select("IsNull(IDProfil,0)=" & vIDProfil & " and IsNotEmpty=true")
        Dim vProfRows As DataRow() = RUP.PlanDS.ПланыПрофили.Select("КодПлана=" & RUP.MyPlanRow("Код") & " and КодООП=" & vIDProfil)
        Dim vKontRows As ПланыКонтингентRow() = RUP.PlanDS.ПланыКонтингент.Select("КодПлана=" & RUP.MyPlanRow("Код") & " and КодООП=" & vIDProfil)
        ' Sorting by УровеньВложения handles parents before children. The RowState check below
        ' skips rows that are already deleted or detached by the time the loop reaches them.
        Dim vRowsS As System.Data.DataRow() = RUP.PlanDS.ПланыСтроки.Select("КодООП=" & vIDProfil, "УровеньВложения ASC")
        For I As Integer = 0 To vRowsS.Length - 1
            Dim vRowS As ПланыСтрокиRow = vRowsS(I)
            If vRowS.RowState <> DataRowState.Deleted AndAlso vRowS.RowState <> DataRowState.Detached Then
                ' The grid table is chosen by the row's nesting level and searched by primary key;
                ' the grid row may be missing.
                Dim vRow As DataRow = Me(vRowS.УровеньВложения).Rows.Find(vRowS.Код)
                If vIsNotDeleteObj Then
                    vRowS("КодООП") = RUP.MyPlanRow("КодООП")
                    ' Grid IDProfil is rewritten only for levels below 4.
                    If Not vRow Is Nothing AndAlso vRowS.УровеньВложения < 4 Then
                        vRow("IDProfil") = RUP.MyPlanRow("КодООП")
                    End If
                Else
                    vRowS.Delete()
                    If Not vRow Is Nothing Then
                        Call DeleteChild(vRow)
                    End If
                End If
            End If
        Next
        For Each vKont As ПланыКонтингентRow In vKontRows
            ' A contingent row is kept only when this is the plan's sole profile, in which case it
            ' reverts to the plan's КодООП; otherwise it is deleted. The test does not depend on
            ' vKont, so it gives the same answer for every row.
            If RUP.PlanDS.ПланыПрофили.Select("КодПлана=" & RUP.MyPlanRow("Код") & " and КодООП<>" & vIDProfil).Length = 0 Then
                vKont("КодООП") = RUP.MyPlanRow("КодООП")
            Else
                vKont.Delete()
            End If
        Next
        Dim vCmptRows As DataRow() = RUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодПрофиля = " & vIDProfil)
        For I As Integer = 0 To vCmptRows.Length - 1
            Dim vRow As ПланыКомпетенцииДисциплиныRow = vCmptRows(I)
            ' A link is reassigned only if no link for the same row and competence already exists
            ' with no profile or with the plan's КодООП, so reassignment never creates a
            ' duplicate; otherwise the link is deleted. With IsEqualsCmpt the profile code becomes
            ' DBNull.
            If vIsNotDeleteObj And _
               RUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & vRow.КодСтроки & " and КодКомпетенции=" & vRow.КодКомпетенции & " and (КодПрофиля is null or КодПрофиля=" & RUP.MyPlanRow("КодООП") & ")").Length = 0 Then
                vRow("КодПрофиля") = If(RUP.PlanParamRow.IsEqualsCmpt, DBNull.Value, RUP.MyPlanRow("КодООП"))
            Else
                vRow.Delete()
            End If
        Next
        ' Profile competences are deleted whatever the flags say.
        Dim vRowsC As DataRow() = RUP.PlanDS.ПланыКомпетенции.Select("КодООП = " & vIDProfil)
        For I As Integer = 0 To vRowsC.Length - 1
            vRowsC(I).Delete()
        Next
        If vIsDeleteAll Then
            For I As Integer = 0 To vProfRows.Length - 1
                vProfRows(I).Delete()
            Next
            For Each vAct As DataRow In RUP.PlanDS.ПланыВидыДеятельности.Select("КодООП=" & vIDProfil)
                vAct.Delete()
            Next
        End If
        RUP.needToUpdateCmpt_DistrCmpt = True
    End Sub
    ''' <summary>
    ''' Проверка пустоты столбца
    ''' </summary>
    ''' <param name="vID_VZ">Код столбца</param>
    Public Function IsEmptyColumn(ByVal vID_VZ As Integer) As Boolean
        ' Returns True when no level table has a positive value in any cell of the column group
        ' vID_VZ, and column 107 is never treated as empty. The filter ORs one ">0" test per cell
        ' column: one per semester when CountS > 0, otherwise one per CountI subdivision.
        Dim vFilt As String = ""
        Dim vIsEmpty As Boolean = False
        If vID_VZ = 107 Then
            Return False
        End If
        For c As Integer = 1 To fRUP.CountC
            If fRUP.CountS = 0 Then
                For I As Integer = 1 To fRUP.CountI
                    ' Example: CountC = 2, CountI = 3 and CountS = 0 give suffixes 1 to 6, with
                    ' course 2 starting at (2-1)*3+1 = 4.
                    vFilt = vFilt & If(vFilt = "", "", " or ") & Me.ColumnsVZColl(vID_VZ).Name & CStr((c - 1) * fRUP.CountI + I) & ">0"
                Next
            End If
            For S As Integer = 1 To fRUP.CountS
                ' Example: CountC = 2 and CountS = 2 give Name_S1 to Name_S4.
                vFilt = vFilt & If(vFilt = "", "", " or ") & Me.ColumnsVZColl(vID_VZ).Name & "_S" & CStr((c - 1) * fRUP.CountS + S) & ">0"
            Next
        Next
        ' If CountC is 0 the filter stays empty, and DataTable.Select with an empty filter returns
        ' every row, so any level with rows counts as filled. vIsEmpty here records that a value
        ' was found.
        For vLevelNum As Integer = 1 To RUP.CountLevel
            If Me(vLevelNum).Select(vFilt).Length > 0 Then
                vIsEmpty = True
                Exit For
            End If
        Next
        If vIsEmpty Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Проверка наличия значения в контрольном столбце
    ''' </summary>
    ''' <param name="vID_Ctrl">Код столбца</param>
    Public Function IsEmptyContrlColumn(ByVal vID_Ctrl As Integer) As Boolean
        ' Returns True only when no level holds a non-empty string in the control column. Columns
        ' whose ID is 1, 2 or 3 count as filled whatever their content, provided there is at least
        ' one level.
        Dim vIsEmpty As Boolean = False
        For vLevelNum As Integer = 1 To RUP.CountLevel
            If Me(vLevelNum).Select(Me.ColumnsCntrColl(vID_Ctrl).Name & "<>''").Length > 0 Or Me.ColumnsCntrColl(vID_Ctrl).ID = 1 Or Me.ColumnsCntrColl(vID_Ctrl).ID = 2 Or Me.ColumnsCntrColl(vID_Ctrl).ID = 3 Then
                vIsEmpty = True
                Exit For
            End If
        Next
        If vIsEmpty Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Проверка наличия значения в контрольном столбце у дочернего уровня
    ''' </summary>
    Public Function IsEmptyChildContrl(ByVal IDParent As Integer, ByVal vLevelNum As Integer, ByVal vID_Ctrl As Integer) As Boolean
        ' Counts next-level rows with the given IDParent and a non-empty control column. The
        ' result is True at the last level or when no such child exists.
        Dim vIsEmpty As Boolean = False
        If vLevelNum < fRUP.CountLevel Then
            vIsEmpty = GetValueIsDBNull(Me(vLevelNum + 1).Compute("Count(ID)", "IDParent=" & IDParent & " and " & Me.ColumnsCntrColl(vID_Ctrl).Name & "<>''")) > 0
        End If
        If vIsEmpty Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Проверка пустоты у дочернего уровня
    ''' </summary>
    ''' <param name="IDParent">Код родителя, к которому проверяются потомки</param>
    Public Function IsEmptyChild(ByVal IDParent As Integer, ByVal vLevelNum As Integer, ByVal sFieldName As String) As Boolean
        ' For string columns a child counts as filled when its value, with null read as "", is
        ' non-empty. The parent also counts: a missing parent row or a non-empty parent value
        ' makes the result False. For other types only children with a non-zero value count, and
        ' when vLevelNum is the last level or beyond, the result is always True.
        Dim vIsEmpty As Boolean = False
        Dim vRow As DataRow
        vRow = Me(vLevelNum).Rows.Find(IDParent)
        If vLevelNum >= fRUP.CountLevel Then Return True
        If Me(vLevelNum + 1).Columns(sFieldName).DataType.Equals(System.Type.GetType("System.String")) Then
            Me(vLevelNum + 1).Select("IDParent=" & IDParent & " and (IsNull(" & sFieldName & ",'')<>'')")
            If vLevelNum < fRUP.CountLevel Then
                ' Or and OrElse share precedence and bind left to right, so when vRow is Nothing
                ' the OrElse short-circuits and vRow.Item is never read.
                vIsEmpty = GetValueIsDBNull(Me(vLevelNum + 1).Compute("Count(ID)", "IDParent=" & IDParent & " and (IsNull(" & sFieldName & ",'')<>'')")) > 0 Or vRow Is Nothing OrElse GetStrValueIsDBNull(vRow.Item(sFieldName)) <> ""
            End If
        Else
            Me(vLevelNum + 1).Select("IDParent=" & IDParent)
            If vLevelNum < fRUP.CountLevel Then
                vIsEmpty = GetValueIsDBNull(Me(vLevelNum + 1).Compute("Count(ID)", "IDParent=" & IDParent & " and (IsNull(" & sFieldName & ",0)<>0)")) > 0
            End If
        End If
        If vIsEmpty Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Проверка пустоты Сокращения через переаттестацию
    ''' </summary>
    Public Function IsEmptySokr() As Object
        ' Checks the whole plan. Reattestation credits are looked for only on level 1, while the
        ' control "P" flags are searched on every level, and a boxed Boolean is returned that is
        ' True when nothing is found.
        Dim vIsEmpty As Boolean = False
        vIsEmpty = Me(1).Select("IsNull(ZETPereatt,0)>0 or IsNull(HoursPereatt,0)>0").Length > 0
        If Not vIsEmpty Then
            ' Scanning stops at the first level and control type that has a flagged row.
            For vLevelNum As Integer = 1 To RUP.CountLevel
                For Each vControl_CellType As CControlType In ParentPlan.ControlsColl
                    vIsEmpty = Me(vLevelNum).Select(vControl_CellType.ExtShortName & "P=true").Length > 0
                    If vIsEmpty Then Exit For
                Next
                If vIsEmpty Then Exit For
            Next
        End If
        If vIsEmpty Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Проверка пустоты Сокращения через переаттестацию
    ''' </summary>
    ''' <param name="vID">Код строки</param>
    ''' <param name="vLevelNum">Уровень вложения</param>
    Public Function IsEmptySokr(ByVal vID As Integer, ByVal vLevelNum As Integer) As Object
        ' Per-row version of the check, used by ClearSokrInfo. A row not found on the given level
        ' counts as empty.
        Dim vIsEmpty As Boolean = False
        Dim vRow As DataRow = Me(vLevelNum).Rows.Find(vID)
        If vRow Is Nothing Then Return True
        vIsEmpty = GetValueIsDBNull(vRow.Item("ZETPereatt")) > 0 Or GetValueIsDBNull(vRow.Item("HoursPereatt")) > 0
        If Not vIsEmpty Then
            For Each vControl_CellType As CControlType In ParentPlan.ControlsColl
                ' Each control's "P" column is read through GetValueIsDBNull and held as a
                ' Boolean, and the first flag that is set ends the loop.
                vIsEmpty = GetValueIsDBNull(vRow.Item(vControl_CellType.ExtShortName & "P"))
                If vIsEmpty Then Exit For
            Next
        End If
        If vIsEmpty Then
            Return False
        Else
            Return True
        End If
    End Function
End Class
