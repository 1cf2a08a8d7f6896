' Reports whether a practice of the given type, marked as spread out, has planned hours in the
' given course while a schedule cell in the date range stays unhidden for it. Plan rows lead to
' their hour records, then to schedule cells, then to the hide table, and the search stops at the
' first match.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports SOLBEFEN.dsSOLBEFEN
Imports System.Array


Partial Public Class cGlobalCheck

    ''' <summary>
    ''' The result is True at the first qualifying cell, otherwise False, including when any
    ''' selection returns no rows.
    ''' </summary>
    Private Function IsContainedSymbolDiffPr(ByVal vCourse As Integer, ByVal vSession As Integer, ByVal vStartDate As Date, ByVal vEndDate As Date, ByVal vTypePr As Integer)
        Dim row() As ПланыСтрокиRow

        row = Rup.PlanDS.ПланыСтроки.Select("ТипОбъекта=" & CStr(3) & " And ВидПрактики=" & vTypePr & " And РассредПрактика")

        For Each rt As ПланыСтрокиRow In row
            ' The session narrows the filter only when DifPrInSes is present and true, and IsNull
            ' makes a missing course or session compare as 0.
            If Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rt.Код & " And КодТипаЧасов=" & CStr(1) & " And IsNull(Курс,0)=" & vCourse & If(Not Rup.PlanParamRow.IsDifPrInSesNull AndAlso Rup.PlanParamRow.DifPrInSes, " And IsNull(Сессия,0)=" & vSession, "") & " And КодВидаРаботы=" & CStr(1000) & " And IsNull(Количество,0)>0").Length > 0 Then
                'для каждой строки плана, попадающей в условие выборки
                'выбираем ячейки графиков, которые могут быть скрыты
                Dim rte() As DataRow = Rup.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & vCourse & " And DateElementGYP>=#" & vStartDate.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# And DateElementGYP<=#" & vEndDate.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# And КодВидаДеятельности=" & CStr(1), "НомерНедели ASC, НомерЧастиНедели ASC")


                ' A cell counts only when no hide record links it to this practice type and
                ' DifPrInSes is present and false, so with that flag true or unset this loop never
                ' returns True.
                For Each rt1 As ПланыГрафикиЯчейкиRow In rte
                    'не прошло графиком
                    'если не определена настройка и параметр работы
                    If Rup.PlanDS.HideElementGYP.Select("IdCellGYP=" & rt1.Код & " And IdTypePr=" & vTypePr).Length = 0 AndAlso Not Rup.PlanParamRow.IsDifPrInSesNull AndAlso Not Rup.PlanParamRow.DifPrInSes Then
                        Return True
                    End If
                Next
            End If
        Next
        ' Reached when no plan row qualifies, when every cell is hidden, or when the flag blocks
        ' the match.
        Return False
    End Function
End Class
