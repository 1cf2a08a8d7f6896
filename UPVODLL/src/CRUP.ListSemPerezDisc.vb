' Gathers, for one plan row, the distinct course or semester numbers of its matching
' re-attestation details, in ascending course-then-semester order.
Imports System
Imports System.Data

Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports System.Data.SqlClient
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid

Imports System.Math
Imports SOLBEFEN.dsSOLBEFEN
Imports DevExpress.Data

Partial Public Class CRUP
    Public Function ListSemPerezDisc(ByVal dis As ПланыСтрокиRow) As List(Of Integer)
        Dim sems As New List(Of Integer)
        ' The filter keeps only details of this row with work type 50 or 1000 and credit type 1 or
        ' 2.
        Dim rowss2() As DataRow = PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & dis.Код & " and (КодВидаРабот=50 or КодВидаРабот=1000) and (ТипЗачета=1 or ТипЗачета=2)", "Курс ASC, Семестр ASC")
        For Each rowm As ПереаттестацияДеталиRow In rowss2
            ' When CountS is nonzero, the course number itself is collected.
            If CountS <> 0 Then
                If Not sems.Contains(GetValueIsDBNull(rowm("Курс"))) Then sems.Add(GetValueIsDBNull(rowm("Курс")))
            Else
                ' This is the running semester number: with CountI 2, Курс 2 and Семестр 1 give
                ' (2-1)*2+1 = 3. Repeats are skipped.
                If Not sems.Contains((GetValueIsDBNull(rowm("Курс")) - 1) * CountI + GetValueIsDBNull(rowm("Семестр"))) Then sems.Add((GetValueIsDBNull(rowm("Курс")) - 1) * CountI + GetValueIsDBNull(rowm("Семестр")))
            End If
        Next
        ' The list is empty when no detail matches.
        Return sems
    End Function
End Class
