' Counts plan hour entries of control work types that fall at or after a given course and
' semester, for the disciplines under a plan row. ItogCtrl takes rows from Rup.PlanDS and control
' types from Rup.Plan.ControlsColl, and builds DataTable.Select filters from their codes. When a
' row yields nothing, it calls itself on the parent row found by FindByКод.
Imports SOLBEFEN.SOLBEFEN
Imports SOLBEFEN.ConnectDb
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports SOLBEFEN.Common
Imports DRANOLOR.ReportSupport
Imports DRANOLOR.cPrintRUP
Imports DRANOLOR.cExportExcelDoc
Imports DRANOLOR.cGlobalise
Imports FastReport
Imports UPVODLL.cFixLoad

Partial Public Class cGlobalCheck

    Private Function ItogCtrl(ByVal vObject As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow, ByVal C_Itog As Integer, ByVal Im_Itog As Integer) As Integer
        'Функция участвует в определении количества ошибок по исправлению переноса раздела в график УП
        'Возвращаемое значение раскладывается по правилам добавления ошибки в таблицу ошибок ошибок вида 006
        Dim Find_Obj() As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow
        Dim FilterStr As String = ""
        Dim FilterVidSem As String = ""
        Dim Count As Integer = 0
        Dim Temp_Obj As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = Nothing
        Select Case vObject.ТипОбъекта
            Case 1
                ' Direct type 4 children are used first; only when there are none are type 5
                ' children searched and their type 4, kind 2 children used instead.
                Find_Obj = Rup.PlanDS.ПланыСтроки.Select("КодРодителя=" & vObject.Код & " and ТипОбъекта=" & 4, "ДисциплинаКод ASC")
                If Find_Obj.Length = 0 Then
                    Find_Obj = Rup.PlanDS.ПланыСтроки.Select("КодРодителя=" & vObject.Код & " and ТипОбъекта=" & 5, "ДисциплинаКод ASC")
                    If Find_Obj.Length = 0 Then
                        Return 0
                    End If
                    For Each row_Modular In Find_Obj
                        ' Builds a group such as "(КодРодителя=10 or КодРодителя=12", which the
                        ' next step closes and joins with ") and ".
                        FilterStr = FilterStr & If(FilterStr = "", "(", " or ") & "КодРодителя=" & row_Modular.Код
                    Next
                    FilterStr = FilterStr & If(FilterStr = "", "", ") and ")
                    Find_Obj = Rup.PlanDS.ПланыСтроки.Select(FilterStr & "ТипОбъекта=" & 4 & " and ВидОбъекта=" & 2, "ДисциплинаКод ASC")
                    If Find_Obj.Length = 0 Then
                        Return 0
                    End If
                End If
                FilterStr = ""
                For Each row_Disc In Find_Obj
                    FilterStr = FilterStr & If(FilterStr = "", "(", " or ") & "КодОбъекта=" & row_Disc.Код
                Next

                FilterStr = FilterStr & If(FilterStr = "", "", ") and ")

                For Each rowCType In Rup.Plan.ControlsColl
                    FilterVidSem = FilterVidSem & If(FilterVidSem = "", "(", " or ") & "КодВидаРаботы=" & CType(rowCType, CControlType).Code
                Next

                ' An empty control-type collection leaves this empty, so hours of every work type
                ' are counted.
                FilterVidSem = FilterVidSem & If(FilterVidSem = "", "", ") and ")
                ' AND binds tighter than OR here, so with C_Itog=2 and Im_Itog=3, course 2
                ' semester 3 and course 3 semester 1 count, but course 2 semester 2 does not; rows
                ' with a non-zero session or no positive quantity are skipped.
                Count = Rup.PlanDS.ПланыНовыеЧасы.Select(FilterStr & FilterVidSem & "(Курс=" & C_Itog & " and Семестр>=" & Im_Itog & " or Курс>" & C_Itog & ") and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0").Length

                ' A zero count on a nested row that has a parent moves the search up to that
                ' parent.
                If vObject.УровеньВложения = 1 Or vObject.IsКодРодителяNull Or (Count > 0 And vObject.ТипОбъекта <> 5) Then
                    Return Count
                Else
                    Temp_Obj = Rup.PlanDS.ПланыСтроки.FindByКод(vObject.КодРодителя)
                    If Not Temp_Obj Is Nothing Then
                        Return ItogCtrl(Temp_Obj, C_Itog, Im_Itog)
                    Else
                        Return 0
                    End If

                End If
            Case 5

                ' A type 5 row has no count of its own; below the top level it defers to its
                ' parent.
                If vObject.УровеньВложения = 1 Then
                    Return 0
                Else
                    Temp_Obj = Rup.PlanDS.ПланыСтроки.FindByКод(vObject.КодРодителя)
                    If Not Temp_Obj Is Nothing Then
                        Return ItogCtrl(Temp_Obj, C_Itog, Im_Itog)
                    Else
                        Return 0
                    End If
                End If
        End Select
        Return 0
    End Function

End Class
