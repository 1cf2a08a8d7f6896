' Helpers for a curriculum plan's hierarchy of rows. MoveDistrPractice moves department breakdown
' rows for practice load from one course/semester to another and deletes the source hours row.
' IsMultiselect and IsDVnotEquals both find a row's parent, one level up in GetSubTable, and read
' a flag from it. GetRecipientSes steps from a semester number to the target semester, skipping
' hidden courses and periods.
Imports System.Drawing.Printing

Imports SOLBEFEN
Imports SOLBEFEN.[Global]
Imports SOLBEFEN.dsSOLBEFEN
Imports System.Data.SqlClient

Partial Public Class CPlanModule

    Private Sub MoveDistrPractice(ByVal vRow As DataRow, ByVal c As Integer, ByVal i As Integer, ByVal recC As Integer, ByVal recI As Integer)
        'Перенос учебной нагрузки по практике из источника в приемник (для циклового режима работы)
        If (IsNothing(vRow)) OrElse (vRow("TypeObject") <> TypeObject.RPD) Then Exit Sub
        Dim dRows() As DataRow = Nothing
        Dim drNHSource As dsSOLBEFEN.ПланыНовыеЧасыRow
        Dim drNHSDest As dsSOLBEFEN.ПланыНовыеЧасыRow, drkKafD As dsSOLBEFEN.ПланыРазбиенияRow, i1 As Integer

        ' Only the first matching row is used. If either the source or the destination row is
        ' missing, the method exits before any data changes.
        dRows = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта = " & Main.GetValueIsDBNull(vRow("ID")) & " AND КодВидаРаботы = " & ViewWorks.ПрочиеВиды & " AND Курс = " & c & " AND Семестр = " & i)
        If dRows.Length = 0 Then
            Exit Sub
        End If
        drNHSource = dRows(0)
        dRows = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта = " & Main.GetValueIsDBNull(vRow("ID")) & " AND КодВидаРаботы = " & ViewWorks.ПрочиеВиды & " AND Курс = " & recC & " AND Семестр = " & recI)
        If dRows.Length = 0 Then
            Exit Sub
        End If
        drNHSDest = dRows(0)

        ' Department breakdown rows are re-pointed to the destination before the source hours row
        ' is deleted.
        dRows = RUP.PlanDS.ПланыРазбиения.Select("КодПланыНовыеЧасы = " & drNHSource.Код & " AND КодКафедры is not null")
        For i1 = 0 To dRows.Length - 1
            drkKafD = dRows(i1)
            drkKafD.КодПланыНовыеЧасы = drNHSDest.Код
        Next

        'Удаляем строку по источнику
        drNHSource.Delete()
    End Sub

    Public Function IsMultiselect(ByVal vRow As DataRow)
        'Наличие множественного выбора (dr1 - предок)
        If vRow("LevelNum") > 1 Then
            Dim dr1 As DataRow = GetSubTable(vRow("LevelNum") - 1).Rows.Find(vRow("IDParent"))
            If Not (dr1 Is Nothing) Then
                Return GetValueIsDBNull(dr1("Multiselect")) > 0
            End If
        End If
        Return False
    End Function
    Public Function IsDVnotEquals(ByVal vRow As DataRow)
        'Наличие неравенства по ДВ у элемента и его предка (dr1 - предок)
        If vRow("LevelNum") > 1 Then
            Dim dr1 As DataRow = GetSubTable(vRow("LevelNum") - 1).Rows.Find(vRow("IDParent"))
            If Not (dr1 Is Nothing) Then
                ' The stored DVnotEquals value is returned as it is, without comparing it to zero.
                Return GetValueIsDBNull(dr1("DVnotEquals"))
            End If
        End If
        Return False
    End Function
    Private Function GetRecipientSes(ByVal numSourceI As Integer, ByVal iStep As Integer) As Integer
        'Функция возвращает код семестра, куда будет переноситься нагрузка
        Dim numRecipientI = numSourceI + iStep

        ' Out-of-range numbers are returned unchanged, so callers must check the range themselves.
        If numRecipientI < 1 Or numRecipientI > CountC() * CountS() Then
            Return numRecipientI
        End If

        ' Semesters are numbered through all courses; with CountS()=2, semester 5 gives (5-1)\2+1
        ' = course 3.
        Dim numRecipientC As Integer = (numRecipientI - 1) \ CountS() + 1

        If fRUP.Settings.HideCourse(numRecipientC) OrElse (fRUP.Settings.SaveParam() And fRUP.PlanDS.СкрытьПериод.Select("КодПлана=" & fRUP.MyPlanRow.Код & " and Номер=" & numRecipientI & " and Тип=" & 2).Length > 0) Then
            ' Recursion moves one semester at a time in the step's direction until it reaches a
            ' visible semester or leaves the range.
            Return GetRecipientSes(numRecipientI, If(iStep > 0, 1, -1))
        End If

        Return numRecipientI
    End Function

End Class
