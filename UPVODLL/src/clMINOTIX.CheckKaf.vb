' Checks that each Discipline, Practice or GIA row of the main plan has the same КодКафедры in
' every IUP that contains it. For each selected row, the IUP workspaces are walked in list order,
' and the same index selects the map in lstObjIUPs that links the plan row's Код to the IUP row's
' Код. A mismatch clears the caller's isCheck flag and records one check row per plan row,
' covering all IUPs.
Imports SOLBEFEN
Imports SOLBEFEN.dsSOLBEFEN
Imports SOLBEFEN.Common
Imports System.Data.SqlClient
Partial Public Class clMINOTIX
    Inherits CheckSamples

    ''' <summary>
    ''' 3.45. Согласование 03 - Если в строке указано значение в поле "Кафедра", то это же значение должно быть заполнено в строках ИУП.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckKaf(ByVal lstWS_IUP As List(Of clsWorkSpace), ByRef isCheck As Boolean)
        ' Only rows with a non-empty Дисциплина are checked, ordered by Порядок so reported rows
        ' follow plan order.
        Dim lstRows As ПланыСтрокиRow() = CType(fRUP.PlanDS.ПланыСтроки.Select("(ТипОбъекта=" & CBRS.Common.TypesObjRUP.Discipline & " or ТипОбъекта=" & CBRS.Common.TypesObjRUP.Practice & _
                                        "or ТипОбъекта=" & CBRS.Common.TypesObjRUP.GIA & ") and Дисциплина<>''", "Порядок ASC"), ПланыСтрокиRow())
        Dim ObjName As String
        Dim isCheckRow As Boolean
        Dim iiup As Integer
        Dim lstIups, lstNameIup As List(Of String)
        Dim lstKafID, lstKaf As List(Of Integer)
        For Each _Row As ПланыСтрокиRow In lstRows
            isCheckRow = False
            iiup = 0
            ' The four lists are rebuilt per plan row and get exactly one entry per workspace, so
            ' index iiup lines up with lstWS_IUP and lstObjIUPs; defaults of 0 and "" stay for
            ' IUPs lacking the object.
            lstIups = New List(Of String)
            lstKafID = New List(Of Integer)
            lstNameIup = New List(Of String)
            lstKaf = New List(Of Integer)
            For Each WS As clsWorkSpace In lstWS_IUP
                lstIups.Add(WS.PRow.ИмяФайла)
                lstKafID.Add(0)
                lstNameIup.Add("")
                lstKaf.Add(0)
                If lstObjIUPs(iiup).ContainsKey(_Row.Код) Then
                    Dim dRow As ПланыСтрокиRow = WS.plds.ПланыСтроки.FindByКод(lstObjIUPs(iiup)(_Row.Код))
                    If dRow IsNot Nothing Then
                        ' A row is flagged if even one IUP differs.
                        If GetValueIsDBNull(_Row("КодКафедры")) <> GetValueIsDBNull(dRow("КодКафедры")) Then
                            ' isCheck is only ever cleared here, never set back to True.
                            isCheck = False
                            isCheckRow = True
                        End If
                        lstKafID(iiup) = dRow.Код
                        lstNameIup(iiup) = If(dRow.КафедрыRow IsNot Nothing, dRow.КафедрыRow.Номер & " " & dRow.КафедрыRow.Название, "")
                        lstKaf(iiup) = dRow.Код
                    End If
                End If
                iiup = iiup + 1
            Next
            If isCheckRow Then
                ' GIA rows get a fixed label; other types use the lower-cased type name.
                ObjName = If(_Row.ТипОбъекта <> CBRS.Common.TypesObjRUP.GIA, (LCase(Me.TypeObj(_Row.ТипОбъекта, cls.Obj))), "ГИА")
                AddNewCheckRow(fRUP.PlanDS.ПланыСтроки.TableName, 6, _
                               NameCheck(6) & " " & ObjName & " " & _Row.ДисциплинаКод & " """ & _Row.Дисциплина & """", _
                                0, "Закрепление за кафедрой", _Row.Код, If(_Row.КафедрыRow IsNot Nothing, _Row.КафедрыRow.Номер & " " & _Row.КафедрыRow.Название, ""), _
                                lstIups, lstKafID, lstNameIup, _Row.Код, lstKaf, Nothing, Nothing)
            End If
        Next
    End Sub

End Class
