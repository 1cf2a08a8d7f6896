' Helpers for a plan module's per-semester data: one folds the rows of a chosen practice kind into
' another plan row and then deletes them, two work out semester start and end dates from the
' schedule grid, and two check whether reduction rows differ from the stored plan. All of them
' read the plan data set through RUP and the per-level row tables through Me(level); semester
' columns are addressed by a flat index built from course C and semester I. The reduction check
' must run on a table that carries TypeObject, IsNotEmpty and LevelNum columns.
Imports UPVODLL.Dialogs
Imports MMIS.Common.Generic
#If TARGET_DB = "MSSQL" Then
Imports System.Data.SqlClient
#Else
Imports Devart.Data.Oracle
#End If

Partial Public Class CPlanModule

    ''' <summary>
    ''' Finds the plan rows of object type 3 with practice kind iTypePr and adds their per-semester
    ''' ZET, Weeks and Days into the level row of the first type-6 plan row. It pushes each changed
    ''' total through UpdateZET, UpdateZETExp and ChangeWeekDays, and then deletes the type-3 rows
    ''' and their cycle.
    ''' </summary>
    Private Sub ChangePrInGIA(ByVal iTypePr As Integer)
        Dim nRows() As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.Select("КодПлана=" & RUP.MyPlanRow.Код & " and ТипОбъекта=" & 3 & " and ВидПрактики=" & iTypePr & " and Дисциплина<>''")

        If nRows.Length > 0 Then
            Dim dRow() As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow
            dRow = RUP.PlanDS.ПланыСтроки.Select("КодПлана=" & RUP.MyPlanRow.Код & " and ТипОбъекта=" & 6 & " and Дисциплина<>''")
            If dRow.Length > 0 Then
                Dim drr() As DataRow = Me(dRow(0).УровеньВложения).Select("ID =" & dRow(0).Код)
                If drr.Length > 0 Then
                    For Each cRow As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In nRows
                        Dim crr() As DataRow = Me(cRow.УровеньВложения).Select("ID =" & cRow.Код)
                        If crr.Length > 0 Then
                            ' The column suffix is (C - 1) * CountI + I. With CountI = 2, course 2
                            ' and semester 1 map to ZET3, Weeks3 and Days3.
                            For C As Integer = 1 To CountC
                                For I As Integer = 1 To CountI
                                    ' A semester where the source row has ZET, Weeks and Days all
                                    ' equal to 0 is skipped, so the target row and the update
                                    ' calls are left alone for it.
                                    If (GetValueIsDBNull(crr(0)("ZET" & ((C - 1) * CountI + I))) = 0 And GetValueIsDBNull(crr(0)("Weeks" & ((C - 1) * CountI + I))) = 0 And GetValueIsDBNull(crr(0)("Days" & ((C - 1) * CountI + I))) = 0) Then Continue For
                                    drr(0)("ZET" & ((C - 1) * CountI + I)) = GetValueIsDBNull(drr(0)("ZET" & ((C - 1) * CountI + I))) + GetValueIsDBNull(crr(0)("ZET" & ((C - 1) * CountI + I)))
                                    ' ZETExp is a running total across all semesters, so it grows
                                    ' by every source ZET value that is added.
                                    drr(0)("ZETExp") = GetValueIsDBNull(drr(0)("ZETExp")) + GetValueIsDBNull(crr(0)("ZET" & ((C - 1) * CountI + I)))
                                    UpdateZET(GetValueIsDBNull(drr(0)("ID")), GetValueIsDBNull(drr(0)("ZET" & ((C - 1) * CountI + I))), C, I, False, Nothing, False)
                                    UpdateZETExp(drr(0)("ID"), GetValueIsDBNull(drr(0)("ZETExp")))
                                    drr(0)("Weeks" & ((C - 1) * CountI + I)) = GetValueIsDBNull(drr(0)("Weeks" & ((C - 1) * CountI + I))) + GetValueIsDBNull(crr(0)("Weeks" & ((C - 1) * CountI + I)))
                                    drr(0)("Days" & ((C - 1) * CountI + I)) = GetValueIsDBNull(drr(0)("Days" & ((C - 1) * CountI + I))) + GetValueIsDBNull(crr(0)("Days" & ((C - 1) * CountI + I)))
                                    ' Called only after Weeks and Days have both been summed, so
                                    ' ChangeWeekDays sees the merged values.
                                    ChangeWeekDays(drr(0), C, I, True)
                                Next
                            Next
                            ' Totals are recomputed once per source row, after all of its
                            ' semesters are merged.
                            FillItogHours(drr(0)("ID"), 1)
                        End If
                    Next
                End If
            End If
            ' The source rows are deleted whether or not a type-6 row was found to receive their
            ' values.
            For Each row As DataRow In nRows
                row.Delete()
            Next
        End If

        Dim nRow() As SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow = RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow.Код & " and ТипБлока=" & 2 & " and ТипОбъекта=" & 3 & " and СтарыйКод=" & iTypePr)
        If nRow.Length > 0 Then
            ' Child rows in the level-1 table are removed before their parent cycle row.
            For Each oRow As DataRow In Me(1).Select("IDPart=" & nRow(0).Код)
                oRow.Delete()
            Next
            nRow(0).Delete()
        End If
    End Sub

    Public Sub ImportCmptFromPlan(ByVal vRup As CRUP)


        For Each planRow As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In vRup.PlanDS.ПланыСтроки
            Dim planRows() As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.Select("Дисциплина='" & planRow.Дисциплина & "'")
            For Each planRowTemp As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In planRows

            Next
        Next
    End Sub

    ''' <summary>
    ''' Gives the start date of course C, semester I, counting from 1 September of BeginYear. It
    ''' reads the schedule cells in week 1 of that semester. Example: first week 3, two parts per
    ''' week and a minimum part number of 2 give v = 3, so the date is 1 September plus 14 + 3 days,
    ''' which is 18 September. If there are no cells, the default Date is returned.
    ''' </summary>
    Public Function FirstDateIm(ByVal C As Integer, ByVal I As Integer, ByVal BeginYear As Integer) As Date
        Dim v As Integer = 0
        Dim d1 As Date = CDate("01.09." & BeginYear.ToString())
        Dim nRows() As SOLBEFEN.dsSOLBEFEN.ПланыГрафикиЯчейкиRow = RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & C & " and Семестр=" & I & " and НомерНедели=1")
        Dim CountParts As Integer = GetValueIsDBNull(Me.RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерЧастиНедели)", "Курс=" & C & " and Семестр=" & I & " and НомерНедели=1"))
        Dim d2 As Date
        If nRows.Length > 0 Then
            ' v is an Integer, so 6 / parts is rounded. With 4 parts, 1.5 becomes 2.
            If GetValueIsDBNull(nRows(0)("КоличествоЧастейВНеделе")) > 0 Then v = 6 / nRows(0).КоличествоЧастейВНеделе
            d2 = d1.AddDays((nRows(0).НомерПервойНедели - 1) * 7 + (CountParts - 1) * v)
        End If
        Return d2
    End Function

    ''' <summary>
    ''' The end date is the day before the next semester starts. If the next semester is in the
    ''' following course, that course's first semester is used. The last semester of the last course
    ''' ends on 31 August of BeginYear + 1.
    ''' </summary>
    Public Function LastDateIm(ByVal C As Integer, ByVal I As Integer, ByVal BeginYear As Integer) As Date
        If I < Me.CountI Then
            Return Me.FirstDateIm(C, I + 1, BeginYear).AddDays(-1)
        Else
            If C < Me.CountC Then
                Return Me.FirstDateIm(C + 1, 1, BeginYear).AddDays(-1)
            Else
                Return CDate("31.08." & (BeginYear + 1).ToString())
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns True at the first non-empty row, other than TypeObject 5 or 1, whose stored level
    ''' row differs. The row is looked up by IDDisc when TypeReduce is 2 and by ID otherwise. Any
    ''' TypeReduce other than 1 or 2 never reports a change.
    ''' </summary>
    Public Function HasReduceChange(ByVal vTable As DataTable) As Boolean
        Dim arr() As DataRow = vTable.Select("TypeObject <> " & 5 & " AND TypeObject <> " & 1 & " AND IsNotEmpty = true")
        For Each row As DataRow In arr

            Dim DRow = Me(CInt(row("LevelNum"))).Rows.Find(If(Me.fRUP.TypeReduce = 2, row("IDDisc"), row("ID")))
            If (Not DRow Is Nothing) Then
                Dim PlanRow As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = Me.RUP.PlanDS.ПланыСтроки.FindByКод(CInt(DRow("ID")))
                Select Case Me.fRUP.TypeReduce
                    Case 1 : If (ReduceRowChanged(row, DRow, PlanRow)) Then Return True
                    Case 2 : If (ReduceDetailRowChanged(row, False, False)) Then Return True
                End Select
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Null control flags ending in "P" are written back as False in both rows, so calling this
    ''' also changes row and DRow. Any differing flag, or any Pz, ZETPereatt or HoursPereatt value
    ''' that differs from either DRow or the plan row, counts as a change.
    ''' </summary>
    Private Function ReduceRowChanged(ByVal row As DataRow, ByVal DRow As DataRow, ByVal ObjRow As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow) As Boolean
        Dim Changed As Boolean = False
        If (DRow Is Nothing) Then Return False

        For Each [CType] As CControlType In Me.fRUP.Plan.ControlsColl
            If DRow.IsNull([CType].ExtShortName & "P") Then DRow([CType].ExtShortName & "P") = False
            If row.IsNull([CType].ExtShortName & "P") Then row([CType].ExtShortName & "P") = False
            If DRow([CType].ExtShortName & "P") <> row([CType].ExtShortName & "P") Then
                Changed = True
                Exit For
            End If
        Next

        If (Not Changed And
            GetValueIsDBNull(row("PzType")) = GetValueIsDBNull(DRow("PzType")) And
            GetValueIsDBNull(row("PzType")) = GetValueIsDBNull(ObjRow("ТипПерезачета")) And
            GetValueIsDBNull(row("PzOcenka")) = GetValueIsDBNull(DRow("PzOcenka")) And
            GetValueIsDBNull(row("PzOcenka")) = GetValueIsDBNull(ObjRow("Оценка")) And
            GetValueIsDBNull(row("ZETPereatt")) = GetValueIsDBNull(DRow("ZETPereatt")) And
            GetValueIsDBNull(row("ZETPereatt")) = GetValueIsDBNull(ObjRow("ЗЕТизучено")) And
            GetValueIsDBNull(row("HoursPereatt")) = GetValueIsDBNull(DRow("HoursPereatt")) And
            GetValueIsDBNull(row("HoursPereatt")) = GetValueIsDBNull(ObjRow("ЧасовИзучено"))) Then
            Return False
        End If

        Return True
    End Function


End Class
