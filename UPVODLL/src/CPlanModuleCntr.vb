' Keeps the level tables of a plan-module view (Me.Item(level)) in step with the plan dataset in
' RUP.PlanDS. Competence links of plan rows are moved between profiles, and the view's competence
' list is refreshed. Control-type columns are set on module rows and their child rows. ZET hours,
' OOP codes, parent IDs and indexes are written into the level tables, and where a matching
' ПланыСтроки row exists they are copied to it as well.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports Utils.Excel
Imports DRANOLOR.Main
Imports System.Collections.Generic
Imports SOLBEFEN.Global
Imports SOLBEFEN
Imports System.Windows.Forms


Partial Public Class CPlanModule

    ' обновляет состав компетенций (при изменении этого состава в УП)
    Public Sub UpdateProfilCmpt()
        Dim CmptRows() As dsSOLBEFEN.ПланыСтрокиRow
        Dim CmptRow As dsSOLBEFEN.ПланыСтрокиRow
        Dim CompetenceRows() As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow
        Dim CompetenceRow As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow
        Dim DiscRowsLevel() As DataRow
        Dim i As Integer
        Dim flCanDistribCmpt As Boolean

        ' Takes rows not bound to any OOP, plus rows bound to the plan's own КодООП. For example,
        ' plan КодООП 5 gives the filter "IsNull(КодООП,0)=0 or IsNull(КодООП,0)=5".
        CmptRows = CType(RUP.PlanDS.ПланыСтроки.Select("IsNull(КодООП,0)=0 or IsNull(КодООП,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП"))), _
            dsSOLBEFEN.ПланыСтрокиRow())
        If CmptRows IsNot Nothing Then
            For Each CmptRow In CmptRows
                flCanDistribCmpt = False
                ' Profile-aware mode: the link of the active profile becomes profile-less
                ' (КодПрофиля set to DBNull), and links of every other profile are deleted.
                If RUP.PlanParamRow.IsEqualsCmpt Then ' нужно учесть профили - чтобы распределялись только свои компетенции
                    CompetenceRows = _
                        CType(RUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & CmptRow.Код.ToString), _
                        dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow())
                    For i = CompetenceRows.Length - 1 To 0 Step -1
                        CompetenceRow = CompetenceRows(i)
                        If GetValueIsDBNull(CompetenceRow("КодПрофиля")) = GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) Then
                            CompetenceRow("КодПрофиля") = DBNull.Value
                        Else
                            CompetenceRow.Delete()
                        End If
                    Next
                    ' The flag is set whenever the row had links, even if all of them were just
                    ' deleted, so the view is still refreshed.
                    If CompetenceRows.Length > 0 Then flCanDistribCmpt = True
                End If
                ' Reverse mode: every link is tied to the active profile and duplicated for each
                ' other profile of the plan. Only links whose competence shares the plan's КодООП
                ' are handled.
                If Not RUP.PlanParamRow.IsEqualsCmpt Then ' НЕ нужно учесть профили

                    CompetenceRows = _
                        CType(RUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & CmptRow.Код.ToString), _
                        dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow())

                    For Each CompetenceRow In CompetenceRows
                        If CompetenceRow.ПланыКомпетенцииRow IsNot Nothing Then
                            ' The double negation is an equality test on the two КодООП values.
                            If Not (GetValueIsDBNull(CompetenceRow.ПланыКомпетенцииRow("КодООП")) <> GetValueIsDBNull(RUP.MyPlanRow("КодООП"))) Then
                                CompetenceRow.КодПрофиля = RUP.MyPlanRow.КодАктивногоООП ' закрепили компетенцию за активным профилем
                                ' For example, with active profile 7 and plan profiles 7, 8 and 9,
                                ' this returns 8 and 9. The link gets 7, and two new rows are
                                ' added for 8 and 9.
                                Dim PlanProfileRows As DataRow() = RUP.PlanDS.ПланыПрофили.Select("КодПлана=" & RUP.MyPlanRow.Код & " and КодООП<>" & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")))
                                For iP As Integer = 0 To PlanProfileRows.Length - 1
                                    Dim PlanProfileRow As dsSOLBEFEN.ПланыПрофилиRow = CType(PlanProfileRows(iP), dsSOLBEFEN.ПланыПрофилиRow)
                                    Dim rowCmpt As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow = RUP.PlanDS.ПланыКомпетенцииДисциплины.NewRow
                                    rowCmpt.КодКомпетенции = CompetenceRow.КодКомпетенции
                                    rowCmpt.КодПрофиля = PlanProfileRow.КодООП
                                    rowCmpt.КодСтроки = CompetenceRow.КодСтроки
                                    RUP.PlanDS.ПланыКомпетенцииДисциплины.Rows.Add(rowCmpt)
                                Next
                            End If
                        End If
                    Next
                    If CompetenceRows.Length > 0 Then flCanDistribCmpt = True
                End If

                ' The view row sits at the table of the plan row's nesting level. Its competence
                ' list is rebuilt from the links just changed.
                If flCanDistribCmpt Then
                    DiscRowsLevel = Me.Item(CmptRow.УровеньВложения).Select("ID =" & CmptRow.Код.ToString)
                    If DiscRowsLevel.Length > 0 Then
                        FillCmptList(DiscRowsLevel(0)("ID"), CmptRow.УровеньВложения, True)
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds a filter over КодКомпетенции for top-level competences of the ОК, ОПК and ПК groups
    ''' named in WhatChange. It returns "" for Nothing, an empty list, no selected group or no
    ''' matching competence.
    ''' </summary>
    Private Function GetQueryCmptForUpd(ByVal WhatChange As List(Of String), del As Boolean) As String
        If WhatChange Is Nothing Then Return ""
        If WhatChange.Count = 0 Then Return ""
        Dim mas As String = ""
        Dim queryWhere As String = ""

        For Each str As String In WhatChange
            If str = "ОК" Then
                ' A group is used when its IsNotEquals flag differs from del. So a False flag
                ' selects the group only when del is True.
                If (RUP.PlanParamRow.IsNotEqualsOK AndAlso Not del) OrElse (Not RUP.PlanParamRow.IsNotEqualsOK AndAlso del) Then
                    ' Both the "ОК-" and "ОК " spellings are matched. The prefix 'ОК' does not
                    ' match codes starting with 'ОПК'.
                    queryWhere += If(queryWhere = "", "", " OR ") + "ШифрКомпетенции like 'ОК-%' OR ШифрКомпетенции like 'ОК %'"
                End If
            ElseIf str = "ОПК" Then
                If (RUP.PlanParamRow.IsNotEqualsOPK AndAlso Not del) OrElse (Not RUP.PlanParamRow.IsNotEqualsOPK AndAlso del) Then
                    queryWhere += If(queryWhere = "", "", " OR ") + "ШифрКомпетенции like 'ОПК-%' OR ШифрКомпетенции like 'ОПК %'"
                End If
            ElseIf str = "ПК" Then
                If (RUP.PlanParamRow.IsNotEqualsPK AndAlso Not del) OrElse (Not RUP.PlanParamRow.IsNotEqualsPK AndAlso del) Then
                    queryWhere += If(queryWhere = "", "", " OR ") + "ШифрКомпетенции like 'ПК-%' OR ШифрКомпетенции like 'ПК %'"
                End If
            End If
        Next
        If queryWhere = "" Then Return ""
        For Each rowCompet As dsSOLBEFEN.ПланыКомпетенцииRow In CType(RUP.PlanDS.ПланыКомпетенции.Select("КодРодителя is null and (" & queryWhere & ")"), dsSOLBEFEN.ПланыКомпетенцииRow())
            mas += If(mas <> "", ", ", "") & rowCompet.Код
        Next
        ' For example, matching competences with Код 3 and 12 give "(КодКомпетенции IN (3, 12))".
        If mas <> "" Then mas = "(КодКомпетенции IN (" & mas & "))"
        Return mas
    End Function

    Public Sub AddControlMod(ByVal vRow As DataRow, ByVal ContrImColl As Collection)
        Dim vIDparent As Long = vRow.Item("ID")
        Dim vLevelNum As Integer = vRow.Item("LevelNum")
        ' Block type defaults to 2. It is replaced by the part's object type only when the part
        ' row exists and is neither a module nor already 2.
        Dim vIDBlock As Integer = 2
        Dim vRowMod As dsSOLBEFEN.ПланыЦиклыRow = RUP.PlanDS.ПланыЦиклы.Rows.Find(vRow("IDPart"))
        If (vRowMod IsNot Nothing) AndAlso (vRowMod.ТипОбъекта <> TypeObject.Модуль) AndAlso (vRowMod.ТипОбъекта <> vIDBlock) Then
            vIDBlock = vRowMod.ТипОбъекта
        End If

        Try
            Dim Discipline As CColumn
            For Each Discipline In ContrImColl
                If Discipline.IsVisible Then
                    ColumnsCntrColl(Discipline.ID).IsVisible = True
                    ' Reuses an existing empty child row of the module if there is one. Otherwise
                    ' one is created and looked up again.
                    Dim rows() As DataRow = Me.Item(vLevelNum + 1).Select("IDParent=" & vIDparent & " and IsNotEmpty=false")
                    If rows.Length = 0 Then
                        AddNewEmptyRow(vIDparent, vLevelNum + 1, vIDBlock, 1, False, 0, 0)
                        rows = Me.Item(vLevelNum + 1).Select("IDParent=" & vIDparent & " and IsNotEmpty=false")
                    End If
                    UpdateInfoTable(CLng(rows(0).Item("ID")), vLevelNum + 1, 4, 1, Discipline.FullName & " по модулю """ & vRow("Name") & """", 0)
                    ' The control's abbreviation goes into the column named after the control.
                    rows(0).Item(Discipline.Name) = Discipline.Abbr
                    ChangeControls(ParentPlan.Item(Discipline.ID), rows(0))
                    ' After each filled row another empty child row is added under the module.
                    AddNewEmptyRow(vIDparent, vLevelNum + 1, vIDBlock, 1, False, 0, 0)
                End If
            Next
            ' Marks that competence distribution must be recomputed after controls were added.
            RUP.needToUpdateCmpt_DistrCmpt = True
        Catch
            ' Any failure ends the loop. Controls applied before the failure stay applied.
            MsgBox("Не удалось добавить контроль по модулю """ & vRow.Item("Name") & """", MsgBoxStyle.Exclamation)
        End Try


    End Sub

    ''' <summary>
    ''' Each visible control writes its abbreviation into the row, and each hidden one clears its
    ''' column. ChangeControls then receives the control type found in RUP.Plan.ControlsColl under
    ''' the control's ID as a string.
    ''' </summary>
    Public Sub UpdateControlMod(ByVal vRow As DataRow, ByVal ContrImColl As Collection)
        Try
            Dim Discipline As CColumn
            For Each Discipline In ContrImColl
                If Discipline.IsVisible Then
                    vRow.Item(Discipline.Name) = Discipline.Abbr
                Else
                    vRow.Item(Discipline.Name) = ""
                End If
                ' TryCast yields Nothing when the collection entry is not a CControlType.
                ChangeControls(TryCast(RUP.Plan.ControlsColl(Discipline.ID.ToString()), CControlType), vRow)
            Next
        Catch
            ' Only the message text depends on whether the row is a module.
            If vRow.Item("TypeObject") = TypeObject.Модуль Then
                MsgBox("Не удалось обновить контроль по модулю """ & vRow.Item("Name") & """", MsgBoxStyle.Exclamation)
            Else
                MsgBox("Не удалось обновить контроль """ & vRow.Item("Name") & """", MsgBoxStyle.Exclamation)
            End If
        End Try


    End Sub


    Public Sub UpdateInfoChangeZET(ByRef vRow As DataRow, ByVal C As Integer, ByVal Im As Integer)
        ' The column suffix is (C-1)*CountI+Im. For example, C=2, CountI=4 and Im=3 give 7, so
        ' ZET7*HinZET is written to the column named ColumnsVZColl(1000).Name & "7".
        vRow(ColumnsVZColl(1000).Name & CStr(((C - 1) * CountI) + Im)) = SetValueIsDBNull(GetValueIsDBNull(vRow("ZET" & CStr(((C - 1) * CountI) + Im))) * GetValueIsDBNull(vRow("HinZET")))
    End Sub

    ''' <summary>
    ''' Walks every level table from 1 to RUP.CountLevel and sets the given OOP code.
    ''' </summary>
    Public Sub UpdateOOPInTable(ByVal vIDOOP As Integer)

        Dim NumCol1, i As Integer

        NumCol1 = RUP.CountLevel
        For i = 1 To NumCol1
            For Each row As DataRow In Item(i).Rows
                ' IDProfil is set only on levels 1 to 3. The plan row's КодООП is updated at every
                ' level.
                If i < 4 Then
                    row("IDProfil") = SetValueIsDBNull(vIDOOP)
                End If
                Dim PlanRow As dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.FindByКод(CInt(row("ID")))
                If PlanRow IsNot Nothing Then
                    PlanRow("КодООП") = SetValueIsDBNull(vIDOOP)
                End If
            Next
        Next

    End Sub


    Public Sub UpdateIDInfoTable(ByVal vID As Long, ByVal vIDParent As Long, ByVal vIDBlock As Integer, ByVal vIDPart As Integer, ByVal vLevelNum As Integer)
        ' Rows.Find returns Nothing for an unknown vID, so callers must pass an ID already present
        ' at vLevelNum.
        Dim info As DataRow = Item(vLevelNum).Rows.Find(vID)
        info("IDParent") = vIDParent
        info("IDBlock") = vIDBlock
        info("IDPart") = vIDPart
    End Sub

    Public Sub UpdateIndexInTable(ByVal vID As Long, ByVal vLevelNum As Integer, ByVal vIndex As String)
        Dim InfoRow As DataRow = Item(vLevelNum).Rows.Find(vID)
        ' The index is stored in the view row and copied to ДисциплинаКод of the plan row with the
        ' same ID, when that row exists.
        InfoRow("Index") = vIndex
        Dim PlanRow As dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.FindByКод(CInt(InfoRow("ID")))
        If PlanRow IsNot Nothing Then
            PlanRow.ДисциплинаКод = vIndex
        End If

    End Sub

End Class
