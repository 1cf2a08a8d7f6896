' Returns a stored case form for a table, column and case from the plan dataset, or an empty
' string on no match or error.
Imports SOLBEFEN.DB

Partial Public Class CRUP

    Public Function ProtRepCaseValue(ByVal TbName As String, ByVal ColName As String, ByVal iCase As Integer, Optional ByVal vId As Integer = 0) As String
        Dim str As String = ""
        Try
            ' Doubled quotes keep names valid in the filter; only ПредОбразование also matches
            ' vId, null ids counting as 0.
            Dim adrs() As SOLBEFEN.dsSOLBEFEN.ПадежныеЗначенияRow = CType(PlanDS.ПадежныеЗначения.Select("ИмяТаблицы='" & Replace(TbName, "'", "''") & "' And ИмяСтолбца ='" & Replace(ColName, "'", "''") & "' AND Падеж=" & iCase & If(TbName = "ПредОбразование", " AND IsNull(КодПредОбразования,0)=" & vId, "")), SOLBEFEN.dsSOLBEFEN.ПадежныеЗначенияRow())
            If adrs.Length > 0 Then
                str = Main.GetStrValueIsDBNull(adrs(0)("Значение"))
            End If
        Catch ex As Exception
        End Try
        Return str
    End Function

End Class
