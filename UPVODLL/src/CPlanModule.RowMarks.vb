' Handles toggling per-row flags on the plan's grid rows, and mirrors each change onto the
' matching ПланыСтроки row in RUP.PlanDS, located by the grid row's ID. Most setters ask for a
' Yes/No confirmation and then rebuild dependent columns such as TypeImgAdaptOnline or Index. Rows
' form a hierarchy: Me(n) holds the table for level n, children sit in Me(n + 1), and they are
' reached through the "Children_" & LevelNum relation. Changes to the Elective flag and to the
' selection state are pushed down to child rows. Selection changes are also pushed sideways to
' sibling rows and up to the parent's summary.
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports System.Data.SqlClient
Imports ELTARIO_DB.Constants
Imports SOLBEFEN.[Global]
Imports Disc = SOLBEFEN.dsSOLBEFEN.ДисциплиныDataTable
Imports DiscRow = SOLBEFEN.dsSOLBEFEN.ДисциплиныRow
Imports PlanCompRow = SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow
Imports WP = DevExpress.XtraRichEdit.API.Native
Imports RE = DevExpress.XtraRichEdit
Imports DevExpress.XtraCharts
Imports DevExpress.Utils

Imports DevExpress.XtraSpreadsheet.Model

Partial Public Class CPlanModule

    ''' <summary>
    ''' Toggles the dispersed flag, but only on practice rows; any other row gets a warning and
    ''' stays unchanged.
    ''' </summary>
    Public Sub SetDifPr(vRow As DataRow)
        If vRow("TypeObject") = TypeObject.Practic Then
            If Not vRow("IsDiff") Then
                Dim res As MsgBoxResult = MsgBox("Вы действительно хотите установить признак 'Рассредоточено'?",
                                                 MsgBoxStyle.YesNo, "Предупреждение")
                If res = MsgBoxResult.Yes Then
                    vRow("IsDiff") = True
                    vRow("IsNotStandartWeek") = False
                End If
            Else
                ' Switching the flag off needs no confirmation. Switching it on also clears
                ' IsNotStandartWeek.
                vRow("IsDiff") = False
            End If

            ' Once the flag is on, every column and semester cell of the row is refreshed. With
            ' CountS = 0 the refresh is skipped.
            If vRow("IsDiff") And CountS > 0 Then
                For colNum As Integer = 1 To CountC
                    ' Semesters run from 1 to CountS, so with CountS = 8 semesters 1 to 8 are
                    ' updated.
                    For semNum As Integer = 1 To CountS
                        UpdateControlsSesAll(vRow, colNum, semNum)
                    Next
                Next
            End If
            ' Copies both flags to the plan row even when the user answered No, so the plan row
            ' always matches the grid row.
            Dim updRow = RUP.PlanDS.ПланыСтроки.FindByКод(vRow("ID"))
            If Not updRow Is Nothing Then
                updRow.РассредПрактика = vRow("IsDiff")
                updRow.НестандартНедПрактики = vRow("IsNotStandartWeek")
            End If
        Else
            MsgBox("Установить признак 'Рассредоточено' можно только для практик." &
                   vbNewLine & "Действие не выполнено.", MsgBoxStyle.Exclamation, Title:="Внимание")
        End If

    End Sub

    ''' <summary>
    ''' Toggles Adaptation after confirmation, but only for rows whose IsNotEmpty is True. A null
    ''' Adaptation is treated as False.
    ''' </summary>
    Public Sub SetAdaptation(vRow As DataRow)
        ' The double negation reduces to "IsNotEmpty is True".
        If Not CBool(Not vRow("IsNotEmpty")) Then
            If vRow.IsNull("Adaptation") Then
                vRow("Adaptation") = False
            End If

            Dim res As MsgBoxResult = MsgBox("Вы действительно хотите " & If(CBool(vRow("Adaptation")), "убрать", "установить") & " признак 'Адаптационная'?",
                                                 MsgBoxStyle.YesNo, "Предупреждение")
            If res = MsgBoxResult.Yes Then
                vRow("Adaptation") = Not vRow("Adaptation")
            End If

            ' The icon type is rebuilt from both flags even when the user declined. For example,
            ' Adaptation=True with UseOnlineCourse=True gives Adaptation_Online, and both False
            ' gives None.
            vRow("TypeImgAdaptOnline") = Constants.TypeImgAdaptOnline.None
            If vRow("Adaptation") Then
                vRow("TypeImgAdaptOnline") = If(CBool(vRow("UseOnlineCourse")), Constants.TypeImgAdaptOnline.Adaptation_Online, Constants.TypeImgAdaptOnline.Adaptation)
            ElseIf vRow("UseOnlineCourse") Then
                vRow("TypeImgAdaptOnline") = Constants.TypeImgAdaptOnline.Online
            End If

            Dim updRow = RUP.PlanDS.ПланыСтроки.FindByКод(vRow("ID"))
            If Not updRow Is Nothing Then
                updRow.Адаптационная = vRow("Adaptation")
            End If

        End If
    End Sub

    ''' <summary>
    ''' Toggles Elective after confirmation, then forces the row's resulting flag onto its direct
    ''' children.
    ''' </summary>
    Public Sub SetElective(vRow As DataRow)
        If Not CBool(Not vRow("IsNotEmpty")) Then
            If vRow.IsNull("Elective") Then
                vRow("Elective") = False
            End If

            Dim res As MsgBoxResult = MsgBox("Вы действительно хотите " & If(CBool(vRow("Elective")), "убрать", "установить") & " признак 'Факультатив'?",
                                                 MsgBoxStyle.YesNo, "Предупреждение")
            If res = MsgBoxResult.Yes Then
                vRow("Elective") = Not vRow("Elective")
                ' Turning the flag on turns an index such as "X.01" into "X.01(Ф)". Turning it off
                ' removes every "(Ф)" in the index.
                vRow("Index") = If(CBool(vRow("Elective")), vRow("Index") & "(Ф)", Replace(vRow("Index"), "(Ф)", ""))
            End If

            Dim updRow = RUP.PlanDS.ПланыСтроки.FindByКод(vRow("ID"))
            If Not updRow Is Nothing Then
                updRow.Факультатив = vRow("Elective")
                updRow.ДисциплинаКод = vRow("Index")
            End If

            ' Children receive the parent's current flag even if the user answered No. The
            ' overload does not recurse, so grandchildren are not touched.
            If (vRow.GetChildRows("Children_" & vRow("LevelNum")).Length > 0) Then
                For Each childrow As DataRow In vRow.GetChildRows("Children_" & vRow("LevelNum"))
                    SetElective(childrow, vRow("Elective"))
                Next
            End If

        End If
    End Sub
    ''' <summary>
    ''' Sets Elective to the given value without asking and rewrites Index to match. Because the
    ''' marker is stripped before it is re-added, calling this twice leaves a single "(Ф)".
    ''' </summary>
    Public Sub SetElective(vRow As DataRow, flagElective As Boolean)
        If Not CBool(Not vRow("IsNotEmpty")) Then
            If vRow.IsNull("Elective") Then
                vRow("Elective") = False
            End If

            vRow("Elective") = flagElective
            ' "(Ф)" is appended once whenever the flag is True.
            vRow("Index") = If(CBool(vRow("Elective")), Replace(vRow("Index"), "(Ф)", "") & "(Ф)", Replace(vRow("Index"), "(Ф)", ""))

            Dim updRow = RUP.PlanDS.ПланыСтроки.FindByКод(vRow("ID"))
            If Not updRow Is Nothing Then
                updRow.Факультатив = vRow("Elective")
                updRow.ДисциплинаКод = vRow("Index")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Toggles NotCalcInNagr without confirmation and without the IsNotEmpty check. A null value
    ''' counts as False, so the first toggle sets it to True.
    ''' </summary>
    Public Sub SetNotCalcInNagr(vRow As DataRow)
        If vRow.IsNull("NotCalcInNagr") Then
            vRow("NotCalcInNagr") = False
        End If

        vRow("NotCalcInNagr") = Not vRow("NotCalcInNagr")

        Dim updRow = RUP.PlanDS.ПланыСтроки.FindByКод(vRow("ID"))
        If Not updRow Is Nothing Then
            updRow.NotCalcInNagr = vRow("NotCalcInNagr")
        End If
    End Sub

    ''' <summary>
    ''' Mirrors SetAdaptation for the online-course flag. It rebuilds TypeImgAdaptOnline the same
    ''' way and copies the flag to Дистанционная.
    ''' </summary>
    Public Sub SetUseOnlineCourse(vRow As DataRow)
        If Not CBool(Not vRow("IsNotEmpty")) Then
            If vRow.IsNull("UseOnlineCourse") Then
                vRow("UseOnlineCourse") = False
            End If

            Dim res As MsgBoxResult = MsgBox("Вы действительно хотите " & If(CBool(vRow("UseOnlineCourse")), "убрать", "установить") & " признак 'Реализуется с использованием онлайн-курса'?",
                                                 MsgBoxStyle.YesNo, "Предупреждение")
            If res = MsgBoxResult.Yes Then
                vRow("UseOnlineCourse") = Not vRow("UseOnlineCourse")
            End If

            vRow("TypeImgAdaptOnline") = Constants.TypeImgAdaptOnline.None
            If vRow("Adaptation") Then
                vRow("TypeImgAdaptOnline") = If(CBool(vRow("UseOnlineCourse")), Constants.TypeImgAdaptOnline.Adaptation_Online, Constants.TypeImgAdaptOnline.Adaptation)
            ElseIf vRow("UseOnlineCourse") Then
                vRow("TypeImgAdaptOnline") = Constants.TypeImgAdaptOnline.Online
            End If

            Dim updRow = RUP.PlanDS.ПланыСтроки.FindByКод(vRow("ID"))
            If Not updRow Is Nothing Then
                updRow.Дистанционная = vRow("UseOnlineCourse")
            End If
        End If

    End Sub


    ''' <summary>
    ''' Flips a row between disciplina and work, then updates descendants, siblings and the parent
    ''' so the plan rows stay consistent.
    ''' </summary>
    Public Sub ChangeIsSelect(row As DataRow)
        Dim updRow As PlanCompRow = RUP.PlanDS.ПланыСтроки.FindByКод(row("ID"))
        Dim LevelNum As Integer
        Dim rowPar As DataRow
        Dim flagIsMultiselect As Boolean = False

        If Not row Is Nothing Then
            LevelNum = row("LevelNum")
            ' The parent is looked up by primary key in the table one level above the row's own
            ' level.
            rowPar = Me(LevelNum - 1).Rows.Find(GetValueIsDBNull(row("IDParent")))

            ' Any VidObject value other than disciplina becomes disciplina.
            If row("VidObject") = VidObject.disciplina Then
                row("VidObject") = VidObject.work
            Else
                row("VidObject") = VidObject.disciplina
            End If

            ' IsSelect is copied after VidObject has changed.
            If Not updRow Is Nothing Then
                updRow.ВидОбъекта = row("VidObject")
                updRow.СчитатьВПлане = row("IsSelect")
            End If

            If row.GetChildRows("Children_" & row("LevelNum")).Length > 0 Then
                ChangeIsSelectChild(row)
            End If

            ' When the parent allows multiple selection (Multiselect > 0), siblings are left
            ' alone. Otherwise the choice is exclusive.
            If Not rowPar Is Nothing AndAlso
                GetValueIsDBNull(rowPar("Multiselect")) > 0 Then
                flagIsMultiselect = True
            End If

            If Not flagIsMultiselect Then
                ' With IDParent = 5 and ID = 12, the filter "IDParent=5 and ID<>12" returns every
                ' other child of the same parent.
                Dim rowsDiscs As DataRow() = Me(LevelNum).Select("IDParent=" & row("IDParent") & " and ID<>" & row("ID"))

                For Each rowDisc As DataRow In rowsDiscs
                    ' Each sibling that was a discipline is demoted to work, so at most this row
                    ' stays selected among its siblings.
                    If rowDisc("VidObject") = VidObject.disciplina Then
                        rowDisc("VidObject") = VidObject.work
                    End If

                    updRow = RUP.PlanDS.ПланыСтроки.FindByКод(rowDisc("ID"))

                    If Not updRow Is Nothing Then
                        updRow.ВидОбъекта = rowDisc("VidObject")
                        updRow.СчитатьВПлане = rowDisc("IsSelect")
                    End If

                    If rowDisc.GetChildRows("Children_" & rowDisc("LevelNum")).Length > 0 Then
                        ChangeIsSelectChild(rowDisc)
                    End If
                Next
            End If

            ' Top-level rows have no parent to refresh. For deeper rows, the parent's competence
            ' data is rebuilt before its row info is filled.
            If LevelNum > 1 Then
                UpdateInfoCmptForParentStructureByChildsContent(row("IDParent"))
                FillRowInfo(row("IDParent"), LevelNum - 1, False)
            End If

        End If

    End Sub
    ''' <summary>
    ''' Walks all descendants depth-first and copies each child's IsSelect into СчитатьВПлане.
    ''' VidObject is left unchanged.
    ''' </summary>
    Private Sub ChangeIsSelectChild(row As DataRow)
        Dim LevelNum As Integer = row("LevelNum")
        Dim updRow As PlanCompRow = Nothing
        ' Children are found by selecting on IDParent in the next level's table, not through the
        ' relation.
        For Each rowchild As DataRow In Me(LevelNum + 1).Select("IDParent=" & row("ID"))
            updRow = RUP.PlanDS.ПланыСтроки.FindByКод(rowchild("ID"))
            If Not updRow Is Nothing Then
                updRow.СчитатьВПлане = rowchild("IsSelect")
            End If
            If rowchild.GetChildRows("Children_" & rowchild("LevelNum")).Length > 0 Then
                ChangeIsSelectChild(rowchild)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Normalises Index and copies it to ДисциплинаКод. The plan row is found by primary key
    ''' through Rows.Find.
    ''' </summary>
    Public Sub ChangeIndex(row As DataRow)
        Dim updRow = CType(RUP.PlanDS.ПланыСтроки.Rows.Find(row("ID")), PlanCompRow)
        If Not row Is Nothing Then
            row("Index") = SetStrValueIsDBNull(row("Index"))
            If Not updRow Is Nothing Then updRow("ДисциплинаКод") = row("Index")
            ' Both RUP flags are raised whenever the index changes, even if no plan row matched.
            RUP.needToUpdateCmpt_DistrCmpt = True
            RUP.needToUpdateCmpt_ListCmpt = True
        End If
    End Sub
End Class
