' Copies plan rows into this module's tables, one table per nesting level (УровеньВложения), keyed
' by Код. ImportInfoIGAInMyTables picks the current plan's rows with ТипОбъекта 6 and passes each
' one to ImportRowInTbl. ImportRowInTbl finds or adds the target row, adjusts the source row's
' ВидОбъекта, hands field copying to ImportInfoInTable, and then sets the source row's
' СчитатьВПлане.
Partial Public Class CPlanModule

    Public Sub ImportInfoIGAInMyTables()

        Dim msRows() As DataRow

        '1. обновляем только те строки, тип объекта - строка ИГА
        msRows = RUP.PlanDS.ПланыСтроки.Select("КодПлана=" & RUP.MyPlanRow.Код & " and ТипОбъекта=" & 6)
        'импортируем в свои таблицы только строки ИГА 
        For Each vRow As DataRow In msRows
            ImportRowInTbl(vRow)
        Next
    End Sub

    Public Sub ImportRowInTbl(ByVal vRow As DataRow, Optional ByVal IsNewRow As Boolean = False, Optional ByVal isNotUpdateHours As Boolean = False)
        Dim vNewRow As DataRow
        vNewRow = Me.Item(vRow("УровеньВложения")).Rows.Find(vRow("Код"))
        If vNewRow Is Nothing Then
            vNewRow = Me.Item(vRow("УровеньВложения")).NewRow()

            If vRow("УровеньВложения") = 1 Then
                ' Level-1 rows are top rows, so the source parent is cleared before it is copied
                ' to IDParent.
                vRow("КодРодителя") = DBNull.Value
                vNewRow("IDProfil") = vRow("КодООП")
            ElseIf vRow("УровеньВложения") < 4 Then
                vNewRow("IDProfil") = vRow("КодООП")
            End If

            vNewRow("ID") = vRow("Код")
            vNewRow("IDParent") = vRow("КодРодителя")
            vNewRow("IDPart") = vRow("КодБлока")
            If vRow("УровеньВложения") = 1 Then
                GetValueIsDBNull(Me.Item(vRow("УровеньВложения")).Compute("Count(ID)", "IDPart=" & GetValueIsDBNull(vRow("КодБлока")) & " and IsNotEmpty=true and " & IIf(vRow("ТипОбъекта") = TypeObject.Дисциплина, "TypeObject=", "TypeObject<>") & TypeObject.Дисциплина & " and Name<>''"))
            Else
                GetValueIsDBNull(Me.Item(vRow("УровеньВложения")).Compute("Count(ID)", "IDParent=" & GetValueIsDBNull(vRow("КодРодителя")) & " and IsNotEmpty=true and " & IIf(vRow("ТипОбъекта") = TypeObject.Дисциплина, "TypeObject=", "TypeObject<>") & TypeObject.Дисциплина & " and Name<>''"))
            End If

            Me.Item(vRow("УровеньВложения")).Rows.Add(vNewRow)
        End If
        If vRow("УровеньВложения") > 1 Then
            ' This is set before ImportInfoInTable, so the copy sees it: a type-5 row under a
            ' parent with ВидОбъекта 1 becomes ВидОбъекта 2.
            If vRow("ТипОбъекта") = 5 Then
                If Me.fRUP.PlanDS.ПланыСтроки.FindByКод(vRow("КодРодителя")) IsNot Nothing Then
                    If Me.fRUP.PlanDS.ПланыСтроки.FindByКод(vRow("КодРодителя")).ВидОбъекта = 1 Then
                        vRow("ВидОбъекта") = 2
                    End If
                End If
            End If
        End If

        ImportInfoInTable(vNewRow, vRow("УровеньВложения"), vRow, IsNewRow, False, isNotUpdateHours)
        If vRow("УровеньВложения") = 1 Then
            ' Курсовая rows are never counted. Other level-1 rows are counted, deeper rows take
            ' the parent's flag, and a row keeps its value when its parent is not found.
            vRow("СчитатьВПлане") = IIf(vRow("ВидОбъекта") = VidObject.Курсовая, False, True)
        Else
            If Me.fRUP.PlanDS.ПланыСтроки.FindByКод(vRow("КодРодителя")) IsNot Nothing Then
                vRow("СчитатьВПлане") = IIf(vRow("ВидОбъекта") = VidObject.Курсовая, False, Me.fRUP.PlanDS.ПланыСтроки.FindByКод(vRow("КодРодителя"))("СчитатьВПлане"))
            End If
        End If
    End Sub

End Class
