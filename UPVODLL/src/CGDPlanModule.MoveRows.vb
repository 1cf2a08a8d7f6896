' Moves curriculum plan rows in two ways: it swaps the order of two sibling rows within one
' container, or it shifts a discipline's hours from the focused semester or session column to a
' neighbouring one. MoveRow works on two grid DataRows. It copies their new Number and PNumber
' into the ПланыСтроки table of fRUP.PlanDS and re-indexes both rows through fModPlan. MoveH and
' MoveHSes read the focused view, row and column of MainGridControl and derive the course and
' semester from the column's field name. They hand the data move to fModPlan, then refresh parent
' rows, course visibility and focus, and restore the scroll position and focused row captured at
' the start.
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports SOLBEFEN
Imports SOLBEFEN.[Global]
Imports DevExpress.XtraBars

Partial Public Class CGDPlanModule


#Region "Перемещение строк плана в одном контейнере и выделение"


    ''' <summary>
    ''' Swaps the Number and PNumber of row with those of rowPrev, which the caller supplies as the
    ''' neighbour in the given direction. Returns -1 and changes nothing when row is already first
    ''' (Number 1) moving up, or already has the highest Номер among its siblings moving down.
    ''' </summary>
    Public Function MoveRow(ByVal row As DataRow, ByVal rowPrev As DataRow, ByVal direction As SNSDataTableMoveRow) As Integer

        Dim objType As DataTable
        Dim objLevel As Integer
        Dim objNumber As Integer
        Dim objPNumber As Integer

        objLevel = row("LevelNum")
        objType = fModPlan(objLevel)

        ' The old values are kept in locals because row's fields are overwritten before rowPrev
        ' receives them.
        objNumber = GetValueIsDBNull(row("Number"))
        objPNumber = GetValueIsDBNull(row("PNumber"))

        Select Case direction
            Case SNSDataTableMoveRow.Up
                If objNumber = 1 Then Return -1
            Case SNSDataTableMoveRow.Down
                ' Siblings are ПланыСтроки rows in the same block (КодБлока equal to IDPart) under
                ' the same parent, with a missing parent treated as 0 on both sides, narrowed
                ' further by the OOP code filter from fRUP. If Number already equals or exceeds
                ' their maximum Номер, the row is last.
                If objNumber >= fRUP.PlanDS.ПланыСтроки.Compute("Max(Номер)", "КодБлока=" & row("IDPart") & _
                                  " and IsNull(КодРодителя,0)=" & GetValueIsDBNull(row("IDParent")) & " and " & _
                                  fRUP.DefFilterOOPCode("КодООП", 0)) Then Return -1
        End Select

        ' Both rows are put in edit mode so the changes to two fields in each are committed
        ' together by the EndEdit calls at the end.
        row.BeginEdit()
        rowPrev.BeginEdit()

        row("Number") = rowPrev("Number")
        row("PNumber") = rowPrev("PNumber")

        rowPrev("Number") = objNumber
        rowPrev("PNumber") = objPNumber

        ' Copies the swapped values into the matching ПланыСтроки rows, found by the ID key;
        ' Number maps to Номер and PNumber to Порядок. Any exception here, such as FindByКод
        ' returning Nothing for a row absent from PlanDS, is swallowed, so the grid rows keep the
        ' swap even if PlanDS is not updated.
        Try
            'Synchronation with planDS
            fRUP.PlanDS.ПланыСтроки.FindByКод(row("ID"))("Номер") = row("Number")
            fRUP.PlanDS.ПланыСтроки.FindByКод(row("ID"))("Порядок") = row("PNumber")

            fRUP.PlanDS.ПланыСтроки.FindByКод(rowPrev("ID"))("Номер") = rowPrev("Number")
            fRUP.PlanDS.ПланыСтроки.FindByКод(rowPrev("ID"))("Порядок") = rowPrev("PNumber")
        Catch ex As Exception

        End Try
        ' Both rows are re-indexed in fModPlan after their numbers changed.
        fModPlan.SetIndexRow(row, False, False)
        fModPlan.SetIndexRow(rowPrev, False, False)

        ' For Service or Independent rows, the PNumbers are made consecutive starting from the
        ' smaller of the two, and each row's children are renumbered from that row's new PNumber.
        ' Example: after the swap row has PNumber 3 and rowPrev has 7; row keeps 3 and its
        ' children are renumbered from 3, then rowPrev becomes 4 and its children are renumbered
        ' from 4.
        If row("TypeObject") = TypeObject.Service _
        OrElse row("TypeObject") = TypeObject.Independent _
        OrElse rowPrev("TypeObject") = TypeObject.Service _
        OrElse rowPrev("TypeObject") = TypeObject.Independent Then

            If Not IsDBNull(row("PNumber")) AndAlso _
                            Not IsDBNull(rowPrev("PNumber")) Then

                Dim pNumber As Integer = Math.Min(row("PNumber"), rowPrev("PNumber"))

                If row("PNumber") < rowPrev("PNumber") Then

                    ' Children are ПланыСтроки rows whose КодРодителя is this row's ID and which
                    ' have a discipline name or a nonzero Номер. UpdatePNumberChildObject runs
                    ' only if at least one such child exists and the parent is present in PlanDS.
                    If fRUP.PlanDS.ПланыСтроки.Select("IsNull(КодРодителя,0)=" & row("ID") & " and (Дисциплина<>'' or IsNull(Номер,0)<>0)", "Номер ASC").Length > 0 _
                    AndAlso Not fRUP.PlanDS.ПланыСтроки.FindByКод(row("ID")) Is Nothing Then PlanMod.UpdatePNumberChildObject(pNumber, _
                                                                                                        fRUP.PlanDS.ПланыСтроки.FindByКод(row("ID")), Nothing)
                    pNumber = pNumber + 1
                    rowPrev("PNumber") = pNumber
                    fRUP.PlanDS.ПланыСтроки.FindByКод(rowPrev("ID"))("Порядок") = rowPrev("PNumber")

                    If fRUP.PlanDS.ПланыСтроки.Select("IsNull(КодРодителя,0)=" & rowPrev("ID") & " and (Дисциплина<>'' or IsNull(Номер,0)<>0)", "Номер ASC").Length > 0 _
                    AndAlso Not fRUP.PlanDS.ПланыСтроки.FindByКод(rowPrev("ID")) Is Nothing Then PlanMod.UpdatePNumberChildObject(pNumber, _
                                                                                                         fRUP.PlanDS.ПланыСтроки.FindByКод(rowPrev("ID")), Nothing)

                Else

                    ' Mirror branch: rowPrev holds the smaller PNumber, so its children take
                    ' pNumber first and row receives pNumber + 1.
                    If fRUP.PlanDS.ПланыСтроки.Select("IsNull(КодРодителя,0)=" & rowPrev("ID") & " and (Дисциплина<>'' or IsNull(Номер,0)<>0)", "Номер ASC").Length > 0 _
                    AndAlso Not fRUP.PlanDS.ПланыСтроки.FindByКод(rowPrev("ID")) Is Nothing Then PlanMod.UpdatePNumberChildObject(pNumber, _
                                                                                                        fRUP.PlanDS.ПланыСтроки.FindByКод(rowPrev("ID")), Nothing)

                    pNumber = pNumber + 1
                    row("PNumber") = pNumber
                    fRUP.PlanDS.ПланыСтроки.FindByКод(row("ID"))("Порядок") = row("PNumber")

                    If fRUP.PlanDS.ПланыСтроки.Select("IsNull(КодРодителя,0)=" & row("ID") & " and (Дисциплина<>'' or IsNull(Номер,0)<>0)", "Номер ASC").Length > 0 _
                    AndAlso Not fRUP.PlanDS.ПланыСтроки.FindByКод(row("ID")) Is Nothing Then PlanMod.UpdatePNumberChildObject(pNumber, _
                                                                                                         fRUP.PlanDS.ПланыСтроки.FindByКод(row("ID")), Nothing)

                End If

            End If

        End If

        ' Commits the edits opened on both rows.
        row.EndEdit()
        rowPrev.EndEdit()

    End Function

#End Region

#Region "Перемещение строк по горизонтали"

    ''' <summary>
    ''' Перемещение строки плана по горизонтали изменяет семестр
    ''' </summary>
    ''' <param name="iStep">Смещение в строке (со знаком). Если -1, то перемещение влево</param>
    Public Sub MoveH(ByVal iStep As Integer)
        ' Focus and scroll state are captured first so they can be restored after the grid updates
        ' at the end.
        Dim VertScroll As Integer = FVScrollBar.Value
        Dim grid As GridView = MainGridControl.FocusedView
        Dim row As DataRow = CType(grid.GridControl.FocusedView, ColumnView).GetFocusedDataRow
        Dim col As GridColumn = CType(grid.GridControl.FocusedView, ColumnView).FocusedColumn
        Dim FkRow As Integer = CType(grid, ColumnView).FocusedRowHandle

        ' Uses non-short-circuit Or, so every TypeObject comparison runs even when IsNotEmpty is
        ' False. Empty rows and Independent, Service or Practice rows are rejected.
        If Not row("IsNotEmpty") Or _
           row("TypeObject") = TypeObject.Independent Or _
           row("TypeObject") = TypeObject.Service Or _
           row("TypeObject") = TypeObject.Practice Then

            MsgBox("Перейдите в строку обычной дисциплины (практики)!", MsgBoxStyle.Exclamation, "Предупреждение")
            Exit Sub

        ElseIf CBool(row("VidObject") = VidObject.subObject) AndAlso _
             Not fRUP.PlanParamRow.IsNotEqualsOther AndAlso _
             Not fModPlan.IsMultiselect(row) AndAlso _
             Not fModPlan.IsDVnotEquals(row) AndAlso _
             CBool(GetValueIsDBNull(row("PzType")) = PzType.Default) Then

            ' A subObject row is refused only when the plan does not allow unequal alternatives,
            ' the row is not multiselect, IsDVnotEquals is False and PzType is the default.
            MsgBox("Перейдите в строку выбранной дисциплины (практики)!", MsgBoxStyle.Exclamation, "Предупреждение")
            Exit Sub
        End If

        'Must be impossible if Not is chosen semestr

        Dim courseNum, semestrNum, coursePrev, semestrPrev As Integer
        ' The column Tag holds an index into fModPlan.ColumnsVZColl for hour-type columns; 0 means
        ' no entry.
        Dim strColVZ As Integer = CType(col.Tag, Integer)
        Dim textTerm As String = ""

        ' Only columns at or to the right of ZET1 belong to semesters.
        If col.AbsoluteIndex < grid.Columns("ZET1").AbsoluteIndex Then
            MsgBox("Не выбран семестр! Перейдите в один из столбцов нужного семестра.", MsgBoxStyle.Exclamation, "Предупреждение")
            Exit Sub
        End If


        ' Picks the field-name prefix to strip. ZET is tested before ET because every ZET name
        ' also contains ET. The suffix checks that follow override the prefix with the
        ' ColumnsVZColl name plus the suffix.
        If InStr(col.FieldName, "ZET", CompareMethod.Binary) > 0 Then
            textTerm = "ZET"
        ElseIf InStr(col.FieldName, "ET", CompareMethod.Binary) > 0 Then
            textTerm = "ET"
        ElseIf strColVZ > 0 Then
            textTerm = fModPlan.ColumnsVZColl(strColVZ).Name
        End If

        If InStr(col.FieldName, "Inter", CompareMethod.Binary) > 0 Then textTerm = fModPlan.ColumnsVZColl(strColVZ).Name & "Inter"
        If InStr(col.FieldName, "Dist", CompareMethod.Binary) > 0 Then textTerm = fModPlan.ColumnsVZColl(strColVZ).Name & "Dist"
        If InStr(col.FieldName, "PrPreparing", CompareMethod.Binary) > 0 Then textTerm = fModPlan.ColumnsVZColl(strColVZ).Name & "PrPreparing"
        If InStr(col.FieldName, "ВНед", CompareMethod.Binary) > 0 Then textTerm = fModPlan.ColumnsVZColl(strColVZ).Name & "ВНед"

        Try
            ' What remains after removing textTerm is the absolute semester number, converted
            ' implicitly to Integer and then split into course and semester within the course.
            ' Example with CountI 2 and field ZET5: course (5 - 1) \ 2 + 1 = 3, semester 5 - 2 * 2
            ' = 1. A non-numeric remainder throws and leaves both at 0.
            semestrNum = Replace(col.FieldName, textTerm, "", 1, -1, CompareMethod.Binary)
            courseNum = (semestrNum - 1) \ fModPlan.CountI + 1
            semestrNum = semestrNum - (courseNum - 1) * fModPlan.CountI
        Catch ex As Exception
            courseNum = 0
            semestrNum = 0
        End Try

        ' The Then branch is empty; only the out-of-range case acts, showing the message and
        ' leaving.
        If (courseNum > 0) And _
           (semestrNum > 0) And _
           (courseNum <= fModPlan.CountC) And _
           (semestrNum <= fModPlan.CountI) Then

        Else

            MsgBox("Не выбран семестр! Перейдите в один из столбцов нужного семестра.", MsgBoxStyle.Exclamation, "Предупреждение")
            Exit Sub
        End If

        ' Moving left from absolute semester 1, or right from the last one (CountC * CountI),
        ' would leave the plan, so both are refused.
        If ((courseNum - 1) * fModPlan.CountI + semestrNum = 1) And (iStep < 0) Then
            MsgBox("Невозможно перести данные. Перейдите не в первый семестр.", MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        If ((courseNum - 1) * fModPlan.CountI + semestrNum = fModPlan.CountC * fModPlan.CountI) And (iStep > 0) Then
            MsgBox("Невозможно перести данные. Перейдите не в последний семестр.", MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        ' Batch updates on the footer, the main grid and the focused view suppress repainting
        ' until the matching EndDataUpdate calls, which are made in reverse order.
        MainGridFooter.BeginDataUpdate()
        MainGrid.BeginDataUpdate()
        grid.BeginDataUpdate()

        ' fModPlan.MoveH performs the data move; the grid follow-up runs only when it returns
        ' True.
        If fModPlan.MoveH(row, courseNum, semestrNum, iStep) Then

            ' For a child row that is not a subObject and whose parent exists one level up, the
            ' parent's totals are refilled for both the source and the destination semester.
            If CBool(row("LevelNum") > 1 And _
                row("VidObject") <> VidObject.subObject) AndAlso _
                 fModPlan(row("LevelNum") - 1).Rows.Find(row("IDParent")) IsNot Nothing Then

                fModPlan.FillRowImestr(row("IDParent"), row("LevelNum") - 1, courseNum, semestrNum, False)

                ' The destination is found by converting to an absolute semester, adding iStep and
                ' splitting again. Example with CountI 2, course 2, semester 2 and iStep 1:
                ' absolute 4 becomes 5, giving course 3, semester 1.
                semestrPrev = (courseNum - 1) * fRUP.CountI + semestrNum
                semestrPrev = semestrPrev + iStep
                coursePrev = (semestrPrev - 1) \ fRUP.CountI + 1
                semestrPrev = semestrPrev - (coursePrev - 1) * fRUP.CountI

                fModPlan.FillRowImestr(row("IDParent"), row("LevelNum") - 1, coursePrev, semestrPrev, False)

            End If

            ' Course of the destination semester, found by the same split.
            Dim courseNewIdx As Integer = ((courseNum - 1) * fModPlan.CountI + semestrNum + iStep - 1) \ fModPlan.CountI + 1
            Dim isVisible As Boolean = False

            ' Shows the destination course if it is hidden, so the moved values stay visible.
            If courseNewIdx > 0 And courseNewIdx <= fModPlan.CountC AndAlso _
                Not VisVisibleCourse(courseNewIdx) Then
                VisibleCourseInGrid(courseNewIdx)
                isVisible = True
            End If

            ' When settings mark the source course as hidden but it is still shown,
            ' VisibleCourseInGrid is called for it as well.
            If courseNum > 0 And courseNum <= fModPlan.CountC AndAlso _
                (fRUP.Settings.HideCourse(courseNum) And VisVisibleCourse(courseNum)) Then
                VisibleCourseInGrid(courseNum)
                isVisible = True
            End If

            ' Column visibility is rebuilt once, and only if a course was changed.
            If isVisible Then ChangeVisibleColumnsInGrid("", True)

            ' Focus follows the data to the destination semester's ZET column, so repeated moves
            ' continue from there.
            grid.FocusedColumn = grid.Columns("ZET" & CStr((courseNum - 1) * fModPlan.CountI + semestrNum + iStep))

        End If

        grid.EndDataUpdate()
        MainGrid.EndDataUpdate()
        MainGridFooter.EndDataUpdate()

        ' The grid control is scrolled by shifting it up by the scroll bar value, so both are set
        ' back together.
        FVScrollBar.Value = VertScroll
        FMainGridControl.Location = New Point(FMainGridControl.Location.X, -1 * FVScrollBar.Value)

        CType(grid, ColumnView).FocusedRowHandle = FkRow

        ' Only MainGrid gets its horizontal offset reapplied.
        If grid.Equals(MainGrid) Then SetLeftCoord(MainGrid, MainGrid.LeftCoord)

        ' Opens the editor in the focused cell.
        grid.ShowEditor()
    End Sub

    ''' <summary>
    ''' Перемещение строки плана по горизонтали в сессию
    ''' </summary>
    ''' <param name="iStep">Смещение в строке (со знаком). Если -1, то перемещение влево</param>
    Public Sub MoveHSes(ByVal iStep As Integer)
        ' Follows the same flow as MoveH, applied to session columns named with the _S suffix and
        ' split by CountS instead of CountI.
        Dim VertScroll As Integer = FVScrollBar.Value
        Dim grid As GridView = MainGridControl.FocusedView
        Dim row As DataRow = CType(grid.GridControl.FocusedView, ColumnView).GetFocusedDataRow
        Dim col As GridColumn = CType(grid.GridControl.FocusedView, ColumnView).FocusedColumn
        Dim FkRow As Integer = CType(grid, ColumnView).FocusedRowHandle

        If Not row("IsNotEmpty") Or _
           row("TypeObject") = TypeObject.Independent Or _
           row("TypeObject") = TypeObject.Service Or _
           row("TypeObject") = TypeObject.Practice Then

            MsgBox("Перейдите в строку обычной дисциплины (практики)!", MsgBoxStyle.Exclamation, "Предупреждение")
            Exit Sub

        ElseIf CBool(row("VidObject") = VidObject.subObject) AndAlso _
             Not fRUP.PlanParamRow.IsNotEqualsOther AndAlso _
             Not fModPlan.IsMultiselect(row) AndAlso _
             Not fModPlan.IsDVnotEquals(row) AndAlso _
             CBool(GetValueIsDBNull(row("PzType")) = PzType.Default) Then

            MsgBox("Перейдите в строку выбранной дисциплины (практики)!", MsgBoxStyle.Exclamation, "Предупреждение")
            Exit Sub
        End If


        'Must be impossible if Not is chosen semestr

        Dim courseNum, semestrNum, coursePrev, semestrPrev As Integer
        ' Tag is converted implicitly to Integer here.
        Dim strColVZ As Integer = col.Tag
        Dim textTerm As String = ""

        If col.AbsoluteIndex < grid.Columns("ZET_S1").AbsoluteIndex Then
            MsgBox("Не выбрана сессия! Перейдите в один из столбцов нужной сессии.", MsgBoxStyle.Exclamation, "Предупреждение")
            Exit Sub
        End If


        ' The ColumnsVZColl prefix is used only when Tag is positive and the collection has an
        ' entry for it. Control_S columns use a fixed prefix with no collection name.
        If InStr(col.FieldName, "ZET_S", CompareMethod.Binary) > 0 Then
            textTerm = "ZET_S"
        ElseIf strColVZ > 0 AndAlso Not fModPlan.ColumnsVZColl(strColVZ) Is Nothing Then
            textTerm = fModPlan.ColumnsVZColl(strColVZ).Name & "_S"
        End If

        If InStr(col.FieldName, "Inter_S", CompareMethod.Binary) > 0 Then textTerm = fModPlan.ColumnsVZColl(strColVZ).Name & "Inter_S"
        If InStr(col.FieldName, "Dist_S", CompareMethod.Binary) > 0 Then textTerm = fModPlan.ColumnsVZColl(strColVZ).Name & "Dist_S"
        If InStr(col.FieldName, "PrPreparing_S", CompareMethod.Binary) > 0 Then textTerm = fModPlan.ColumnsVZColl(strColVZ).Name & "PrPreparing_S"
        If InStr(col.FieldName, "Control_S", CompareMethod.Binary) > 0 Then textTerm = "Control_S"

        Try
            ' Example with CountS 2 and field ZET_S3: absolute session 3 gives course (3 - 1) \ 2
            ' + 1 = 2 and session 3 - 2 = 1.
            semestrNum = Replace(col.FieldName, textTerm, "", 1, -1, CompareMethod.Binary)
            courseNum = (semestrNum - 1) \ fModPlan.CountS + 1
            semestrNum = semestrNum - (courseNum - 1) * fModPlan.CountS
        Catch ex As Exception
            courseNum = 0
            semestrNum = 0
        End Try

        If (courseNum > 0) And _
           (semestrNum > 0) And _
           (courseNum <= fModPlan.CountC) And _
           (semestrNum <= fModPlan.CountS) Then

        Else

            MsgBox("Не выбрана сессия! Перейдите в один из столбцов нужной сессии.", MsgBoxStyle.Exclamation, "Предупреждение")
            Exit Sub
        End If


        ' Only the footer and MainGrid are batched here, not the focused view.
        MainGridFooter.BeginDataUpdate()
        MainGrid.BeginDataUpdate()

        ' fModPlan.MoveHSes does the move; the refresh happens only when it returns True.
        If fModPlan.MoveHSes(row, courseNum, semestrNum, iStep) Then

            ' Unlike MoveH, the parent is refilled when the child row has IsSelect set, rather
            ' than when it is not a subObject.
            If CBool(row("LevelNum") > 1 And row("IsSelect")) AndAlso _
                fModPlan(row("LevelNum") - 1).Rows.Find(row("IDParent")) IsNot Nothing Then

                fModPlan.FillRowSession(row("IDParent"), row("LevelNum") - 1, courseNum, semestrNum, False)

                ' Same absolute conversion using CountS, giving the destination course and session
                ' for the parent's second refill.
                semestrPrev = (courseNum - 1) * fRUP.CountS + semestrNum
                semestrPrev = semestrPrev + iStep
                coursePrev = (semestrPrev - 1) \ fRUP.CountS + 1
                semestrPrev = semestrPrev - (coursePrev - 1) * fRUP.CountS

                fModPlan.FillRowSession(row("IDParent"), row("LevelNum") - 1, coursePrev, semestrPrev, False)

            End If

            ' Destination course; it is shown if hidden, and the source course is handled as in
            ' MoveH.
            Dim courseNewIdx As Integer = ((courseNum - 1) * fModPlan.CountS + semestrNum + iStep - 1) \ fModPlan.CountS + 1
            Dim isVisible As Boolean = False

            If courseNewIdx > 0 And courseNewIdx <= fModPlan.CountC AndAlso _
                Not VisVisibleCourse(courseNewIdx) Then
                VisibleCourseInGrid(courseNewIdx)
                isVisible = True
            End If

            If courseNum > 0 And courseNum <= fModPlan.CountC AndAlso _
                (fRUP.Settings.HideCourse(courseNum) And VisVisibleCourse(courseNum)) Then
                VisibleCourseInGrid(courseNum)
                isVisible = True
            End If

            If isVisible Then ChangeVisibleColumnsInGrid("", True)

            ' Focus moves to the ZET_S column of the destination session.
            grid.FocusedColumn = grid.Columns("ZET_S" & CStr((courseNum - 1) * fModPlan.CountS + semestrNum + iStep))

        End If

        MainGrid.EndDataUpdate()
        MainGridFooter.EndDataUpdate()

        ' Scroll position, focused row and horizontal offset are restored as in MoveH, then the
        ' editor reopens.
        FVScrollBar.Value = VertScroll
        FMainGridControl.Location = New Point(FMainGridControl.Location.X, -1 * FVScrollBar.Value)

        CType(grid, ColumnView).FocusedRowHandle = FkRow

        If grid.Equals(MainGrid) Then SetLeftCoord(MainGrid, MainGrid.LeftCoord)

        grid.ShowEditor()
    End Sub

#End Region

End Class
