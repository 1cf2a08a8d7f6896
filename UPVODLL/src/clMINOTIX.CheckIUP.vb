' Compares the plan rows in fRUP.PlanDS with each IUP workspace and records every difference it
' finds as a row of tblCheck, which has one column group per workspace. CheckIUP first builds one
' map per workspace from RUP row codes to matching workspace row codes, then runs only the checks
' ticked on the form, and any of them may clear the shared result flag. The map lists lstObjIUPs,
' lstBlockIUPs and lstObjByIndIUPs are read by workspace position, so they must be filled in the
' same order as the workspace list. tblCheck must already have been shaped by CreateTableCheck
' with enough column groups for every workspace before AddNewCheckRow runs.
Imports SOLBEFEN
Imports Microsoft.VisualBasic.FileIO
Imports DevExpress.XtraSpreadsheet.Model
Imports UPVODLL.clsMINOTIX.DataSetForeignKeyHelper
Imports DevExpress.XtraSpreadsheet.Commands
Imports DevExpress.XtraSpreadsheet.Export.OpenXml
Imports DevExpress.XtraPrinting.Native
Imports DRANOLOR
Imports System.Data.OleDb
Imports DevExpress.XtraSpreadsheet.Utils
Imports DevExpress.Utils
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Office.History
Imports DevExpress.XtraSpreadsheet.Services
Imports UPVODLL.clsMINOTIX
Imports DevExpress.XtraEditors

Partial Public Class clMINOTIX
    Public Sub CreateTableCheck(ByVal vCountIUP As Integer)
        ' The table shape is fixed by the first call: once columns exist, a later call with a
        ' larger vCountIUP adds no new groups.
        If tblCheck.Columns.Count > 0 Then Exit Sub
        tblCheck.BeginInit()

        With fRUP
            .AddColumn(tblCheck, "Id", GetType(System.Int32))
            .AddColumn(tblCheck, "IsSelect", GetType(System.Boolean))

            .AddColumn(tblCheck, "IdCheck", GetType(System.Int32))
            .AddColumn(tblCheck, "NameCheck", GetType(System.String))
            .AddColumn(tblCheck, "IdTypeCheck", GetType(System.Int32))
            .AddColumn(tblCheck, "Remark", GetType(System.String))

            .AddColumn(tblCheck, "TableName", GetType(System.String))
            .AddColumn(tblCheck, "IdRowParent", GetType(System.Int32))
            .AddColumn(tblCheck, "IdObjParent", GetType(System.Int32))
            .AddColumn(tblCheck, "ValueOfParent", GetType(System.String))

            ' Each workspace gets seven columns with its index as a suffix. For example, vCountIUP
            ' = 2 adds IsSelect0…ImestrChild0 and IsSelect1…ImestrChild1, giving 10 + 7·2 = 24
            ' columns.
            For i = 0 To vCountIUP - 1
                .AddColumn(tblCheck, "IsSelect" & i.ToString, GetType(System.Boolean))
                .AddColumn(tblCheck, "PlanNameIUP" & i.ToString, GetType(System.String))
                .AddColumn(tblCheck, "IdRowChild" & i.ToString, GetType(System.Int32))
                .AddColumn(tblCheck, "IdObjChild" & i.ToString, GetType(System.Int32))
                .AddColumn(tblCheck, "ValueOfChild" & i.ToString, GetType(System.String))
                .AddColumn(tblCheck, "CourseChild" & i.ToString, GetType(System.Int32))
                .AddColumn(tblCheck, "ImestrChild" & i.ToString, GetType(System.Int32))
            Next
        End With

        ' Id is the auto-incrementing key, so AddNewCheckRow never sets it.
        tblCheck.PrimaryKey = New DataColumn() {tblCheck.Columns("Id")}
        tblCheck.Columns("Id").AutoIncrement = True

        tblCheck.EndInit()
    End Sub
    ''' <summary>
    ''' Element k of each per-workspace list goes into the column group with suffix k. A list longer
    ''' than the number of groups makes the row indexer throw ArgumentException, because that column
    ''' does not exist. Optional lists left as Nothing, and groups beyond a list's length, stay
    ''' DBNull.
    ''' </summary>
    Private Sub AddNewCheckRow(ByVal vTableName As String, ByVal idParamCheck As Integer, ByVal vNameCheck As String,
                               ByVal idTypeCheck As Integer, ByVal vRemark As String, ByVal vIdRowParent As Integer,
                               ByVal parentValue As String, ByVal lstPlanNameIUP As List(Of String),
                               ByVal lstIdRowChild As List(Of Integer), ByVal lstChildValue As List(Of String),
                               Optional ByVal vIdObjParent As Integer = 0,
                               Optional ByVal lstIdObjChild As List(Of Integer) = Nothing,
                               Optional ByVal lstCourseChild As List(Of Integer) = Nothing,
                               Optional ByVal lstImestrChild As List(Of Integer) = Nothing)
        Dim dtrow = tblCheck.NewRow
        Dim i As Integer = 0
        dtrow("IsSelect") = False
        dtrow("IdCheck") = idParamCheck
        dtrow("NameCheck") = vNameCheck
        dtrow("IdTypeCheck") = idTypeCheck
        dtrow("Remark") = vRemark
        dtrow("TableName") = vTableName
        dtrow("IdRowParent") = vIdRowParent
        dtrow("IdObjParent") = vIdObjParent
        dtrow("ValueOfParent") = parentValue

        ' Only groups that receive a plan name get their IsSelect flag set to False.
        For Each item In lstPlanNameIUP
            dtrow("IsSelect" & i.ToString) = False
            dtrow("PlanNameIUP" & i.ToString) = item
            i += 1
        Next
        ' The counter is reset before each list so that every list starts filling at group 0.
        i = 0
        For Each item In lstIdRowChild
            dtrow("IdRowChild" & i.ToString) = item
            i += 1
        Next
        i = 0
        For Each item In lstChildValue
            dtrow("ValueOfChild" & i.ToString) = item
            i += 1
        Next
        If lstIdObjChild IsNot Nothing Then
            i = 0
            For Each item In lstIdObjChild
                dtrow("IdObjChild" & i.ToString) = item
                i += 1
            Next
        End If
        If lstCourseChild IsNot Nothing Then
            i = 0
            For Each item In lstCourseChild
                dtrow("CourseChild" & i.ToString) = item
                i += 1
            Next
        End If
        If lstImestrChild IsNot Nothing Then
            i = 0
            For Each item In lstImestrChild
                dtrow("ImestrChild" & i.ToString) = item
                i += 1
            Next
        End If
        tblCheck.Rows.Add(dtrow)
    End Sub
    Private Sub FindAnalogObjects(ByVal lstWS_IUP As List(Of clsWorkSpace))
        For Each ws In lstWS_IUP
            FindAnalogObjects(ws)
        Next
    End Sub
    ''' <summary>
    ''' Maps each qualifying RUP row code to the workspace row that fRUP.MyWS.FindDisc returns for
    ''' it. RUP rows with no match are left out of the map.
    ''' </summary>
    Private Sub FindAnalogObjects(ByVal wsIUP As clsWorkSpace)
        Dim itemsIUP As dsSOLBEFEN.ПланыСтрокиRow
        Dim lstObjIUP As New SortedDictionary(Of Integer, Integer)
        ' Type 5 rows are handled by FindAnalogBlock, and rows with an empty Дисциплина are
        ' skipped.
        For Each rrow As dsSOLBEFEN.ПланыСтрокиRow In fRUP.PlanDS.ПланыСтроки.Select("ТипОбъекта<>" & 5 & " and Дисциплина<>''")
            itemsIUP = fRUP.MyWS.FindDisc(rrow, wsIUP.plds)
            If itemsIUP IsNot Nothing Then
                ' If a key is already present, the first match kept wins.
                If Not lstObjIUP.ContainsKey(rrow.Код) Then
                    lstObjIUP.Add(rrow.Код, itemsIUP.Код)
                End If
            End If
        Next

        ' One dictionary is appended per workspace, so its position in lstObjIUPs is the
        ' workspace's position.
        lstObjIUPs.Add(lstObjIUP)
    End Sub
    Private Sub FindAnalogObjByIndex(ByVal lstWS_IUP As List(Of clsWorkSpace))
        For Each ws In lstWS_IUP
            FindAnalogObjByIndex(ws)
        Next
    End Sub
    ''' <summary>
    ''' Matches rows of the same ТипОбъекта by ДисциплинаКод instead of by FindDisc, and only
    ''' considers rows with ВидОбъекта 1.
    ''' </summary>
    Private Sub FindAnalogObjByIndex(ByVal wsIUP As clsWorkSpace)
        Dim lstObjByIndIUP As New SortedDictionary(Of Integer, Integer)

        For Each rowRUP As dsSOLBEFEN.ПланыСтрокиRow In fRUP.PlanDS.ПланыСтроки.Select("ТипОбъекта<>" & 5 & " and ВидОбъекта=" & 1 & " and Дисциплина<>''")
            For Each rowIUP As dsSOLBEFEN.ПланыСтрокиRow In wsIUP.plds.ПланыСтроки.Select("ТипОбъекта=" & rowRUP.ТипОбъекта)
                ' The codes are compared after trimming and lowercasing, so " AB.1 " matches
                ' "ab.1".
                If LCase(Trim(rowIUP("ДисциплинаКод"))) = LCase(Trim(rowRUP("ДисциплинаКод"))) Then
                    ' The scan stops at the first matching workspace row whether or not it was
                    ' added, so later matches are never used.
                    If lstObjByIndIUP.ContainsKey(rowRUP.Код) Then Exit For
                    lstObjByIndIUP.Add(rowRUP.Код, rowIUP.Код)
                    Exit For
                End If
            Next
        Next
        lstObjByIndIUPs.Add(lstObjByIndIUP)
    End Sub
    Private Sub FindAnalogBlock(ByVal lstWS_IUP As List(Of clsWorkSpace))
        For Each ws In lstWS_IUP
            FindAnalogBlock(ws)
        Next
    End Sub
    ''' <summary>
    ''' Same matching as FindAnalogObjByIndex but only for type 5 rows and without the ВидОбъекта
    ''' filter, appending one map per workspace to lstBlockIUPs.
    ''' </summary>
    Private Sub FindAnalogBlock(ByVal wsIUP As clsWorkSpace)
        Dim lstBlockIUP As New SortedDictionary(Of Integer, Integer)

        For Each rRow As dsSOLBEFEN.ПланыСтрокиRow In fRUP.PlanDS.ПланыСтроки.Select("ТипОбъекта=" & 5 & " and Дисциплина<>''")
            For Each iRow As dsSOLBEFEN.ПланыСтрокиRow In wsIUP.plds.ПланыСтроки.Select("ТипОбъекта=" & rRow.ТипОбъекта)
                If LCase(Trim(iRow("ДисциплинаКод"))) = LCase(Trim(rRow("ДисциплинаКод"))) Then
                    If lstBlockIUP.ContainsKey(rRow.Код) Then Exit For
                    lstBlockIUP.Add(rRow.Код, iRow.Код)
                    Exit For
                End If
            Next
        Next
        lstBlockIUPs.Add(lstBlockIUP)
    End Sub
    ''' <summary>
    ''' Reverse lookup by linear scan in ascending key order, so the smallest key holding the value
    ''' is returned. For example, {3→7, 5→7} with value 7 returns 3. A result of 0 means not found
    ''' and cannot be told apart from a real key of 0.
    ''' </summary>
    Private Function FindKeyByValue(ByVal value As Integer, ByVal vList As SortedDictionary(Of Integer, Integer)) As Integer
        For Each item In vList
            If item.Value = value Then
                Return item.Key
            End If
        Next
        Return 0
    End Function
    ''' <summary>
    ''' Compares element vIndex of each list value. A list shorter than vIndex + 1 throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Private Function FindKeyByValue(ByVal value As Integer, ByVal vList As SortedDictionary(Of Integer, List(Of Integer)), ByVal vIndex As Integer) As Integer
        For Each item In vList
            If item.Value(vIndex) = value Then
                Return item.Key
            End If
        Next
        Return 0
    End Function
    Public Function CheckIUP(ByVal lstWS_IUP As List(Of clsWorkSpace), ByVal vForm As frmUpdateRelatedIUP) As Boolean
        ' The function's own return variable is passed ByRef to each check, so it ends True only
        ' if no enabled check cleared it.
        CheckIUP = True

        ' Old results are removed but the columns stay, so CreateTableCheck is not repeated.
        tblCheck.Rows.Clear()

        ' These maps must exist before any check runs, because the checks look rows up through
        ' them by workspace position.
        FindAnalogObjects(lstWS_IUP)
        FindAnalogBlock(lstWS_IUP)

        FindAnalogCmpt(lstWS_IUP)

        ' When the box is unticked, fImestr keeps whatever value it already had.
        If vForm.chkFirstImestr.Checked Then
            fImestr = vForm.numImestr.Value
        End If

        ' Checks run in this fixed order, and their rows are added to tblCheck in the same order.
        If vForm.chkChangeObj.Checked Then
            CheckChangeObj(lstWS_IUP, CheckIUP)
        End If
        If vForm.chkMoveObj.Checked Then
            CheckMoveObj(lstWS_IUP, CheckIUP)
        End If
        If vForm.chkUpdateCmpt.Checked Then
            CheckCmpt(lstWS_IUP, CheckIUP)
        End If
        If vForm.chkUpdatePS.Checked Then
            CheckPS(lstWS_IUP, CheckIUP)
        End If
        If vForm.chkUpdateHoursAndWeek.Checked Then
            CheckHoursAndWeeks(lstWS_IUP, CheckIUP)
        End If
        If vForm.chkUpdateCmptLink.Checked Then
            CheckCmptLink(lstWS_IUP, CheckIUP)
        End If
        If vForm.chkUpdateKaf.Checked Then
            CheckKaf(lstWS_IUP, CheckIUP)
        End If
        If vForm.chkUpdateTitle.Checked Then
            CheckTitleInfo(lstWS_IUP, CheckIUP)
        End If
        If vForm.chkUpdateAltBlocks.Checked Then
            CheckBlockDV(lstWS_IUP, CheckIUP)
        End If

    End Function
    Private Sub CheckChangeObj(ByVal lstWS_IUP As List(Of clsWorkSpace), ByRef isCheck As Boolean) 'Проверка изменения объекта
        ' The index map is built only here, so only this check fills lstObjByIndIUPs.
        FindAnalogObjByIndex(lstWS_IUP)
        Dim aend As String = ""

        ' Only types 1, 2 and 3 with ВидОбъекта 1 are examined, in Порядок order, which is also
        ' the order of the resulting rows.
        For Each row As dsSOLBEFEN.ПланыСтрокиRow In fRUP.PlanDS.ПланыСтроки.Select("(ТипОбъекта=" & 2 & " or ТипОбъекта=" & 3 & " or ТипОбъекта=" & 1 & ") and ВидОбъекта=" & 1 & " And Дисциплина <>''", "Порядок ASC")
            ' For types other than 1, "а" is appended to every reason word.
            aend = If(row.ТипОбъекта = 1, "", "а")
            ' b holds one change code for the RUP row across all workspaces and becomes the row's
            ' IdTypeCheck. i keeps the workspace position aligned with the map lists.
            Dim i As Integer = 0
            Dim b As Integer = 0
            Dim lstPlanNamesIUP As New List(Of String)
            Dim lstIdRows As New List(Of Integer)
            Dim lstChildValue As New List(Of String)
            Dim lstIdRowChild As New List(Of Integer)

            For Each ws In lstWS_IUP
                Dim rowByInd As dsSOLBEFEN.ПланыСтрокиRow
                Dim rowByIndNot As dsSOLBEFEN.ПланыСтрокиRow
                ' rowByIndNot comes from the code-based map, while rowByInd comes from the
                ' FindDisc map.
                If lstObjByIndIUPs(i).ContainsKey(row.Код) Then
                    rowByIndNot = ws.plds.ПланыСтроки.FindByКод(lstObjByIndIUPs(i)(row.Код))
                Else
                    rowByIndNot = Nothing
                End If
                If lstObjIUPs(i).ContainsKey(row.Код) Then
                    rowByInd = ws.plds.ПланыСтроки.FindByКод(lstObjIUPs(i)(row.Код))
                Else
                    rowByInd = Nothing
                End If

                ' Each workspace starts with the defaults 0 and "отсутствует", which the branches
                ' below overwrite when they find a matching row.
                lstPlanNamesIUP.Add(ws.PRow.ИмяФайла)
                lstIdRows.Add(0)
                lstChildValue.Add("отсутствует")
                lstIdRowChild.Add(0)

                If rowByIndNot IsNot Nothing Then
                    ' When the code match has the same shortened, lowercased name, nothing has
                    ' changed, but the child columns are still filled so the workspace shows its
                    ' row.
                    If TrueStringShort(LCase(rowByIndNot("Дисциплина"))) = TrueStringShort(LCase(row("Дисциплина"))) Then
                        lstIdRows(i) = rowByIndNot.Код
                        lstChildValue(i) = If(b <> 2, rowByIndNot.Дисциплина, rowByIndNot.ДисциплинаКод)
                        lstIdRowChild(i) = rowByIndNot.Код
                    ElseIf TrueStringShort(LCase(rowByIndNot("Дисциплина"))) <> TrueStringShort(LCase(row("Дисциплина"))) AndAlso rowByInd Is Nothing Then 'Индекс переименован
                        ' The code matched but the name differs and FindDisc found nothing, so the
                        ' row is taken as renamed. Code 3 is protected from being overwritten in
                        ' this branch by the b <> 3 guards below.
                        isCheck = False
                        b = 3
                        lstIdRows(i) = rowByIndNot.Код
                        lstChildValue(i) = rowByIndNot.Дисциплина
                        lstIdRowChild(i) = rowByIndNot.Код
                    ElseIf rowByInd IsNot Nothing AndAlso row.УровеньВложения <> rowByInd.УровеньВложения Then
                        ' The FindDisc match sits at a different nesting level. The child value
                        ' shown is the code, not the name.
                        isCheck = False
                        If b <> 3 Then
                            b = 23
                        End If
                        lstIdRows(i) = rowByInd.Код
                        lstChildValue(i) = rowByInd.ДисциплинаКод
                        lstIdRowChild(i) = rowByInd.Код
                    Else
                        ' The name differs but FindDisc found a row at the same level, so the row
                        ' is taken as moved.
                        isCheck = False
                        If b <> 3 Then
                            b = 5
                        End If
                        lstIdRows(i) = rowByInd.Код
                        lstChildValue(i) = rowByInd.ДисциплинаКод
                        lstIdRowChild(i) = rowByInd.Код
                    End If
                Else
                    ' When neither map has a match, b becomes 1 only if no earlier workspace set a
                    ' code.
                    If rowByInd Is Nothing Then 'Объект не найден
                        isCheck = False
                        If b = 0 Then
                            b = 1
                        End If
                        lstChildValue(i) = "отсутствует"
                    Else
                        ' A FindDisc-only match counts only when the parent cycles agree on
                        ' ТипБлока and Факультативы. Otherwise nothing is recorded and isCheck is
                        ' left unchanged.
                        If rowByInd.ПланыЦиклыRow?.ТипБлока = row.ПланыЦиклыRow?.ТипБлока AndAlso rowByInd.ПланыЦиклыRow?.Факультативы = row.ПланыЦиклыRow?.Факультативы Then
                            isCheck = False
                            ' A different level, or a parent that maps to a different workspace
                            ' parent, gives code 23. Unlike the other branches, this overwrites an
                            ' earlier 3 or 1.
                            If row.УровеньВложения <> rowByInd.УровеньВложения OrElse (row.ПланыСтрокиRowParent IsNot Nothing AndAlso lstObjIUPs(i).ContainsKey(row.КодРодителя) AndAlso GetValueIsDBNull(rowByInd("КодРодителя")) <> lstObjIUPs(i)(row.КодРодителя)) Then
                                b = 23
                            ElseIf b = 0 Then
                                b = 5
                            End If
                            If b = 0 Then
                                b = 5
                            End If
                            lstIdRows(i) = rowByInd.Код
                            lstChildValue(i) = rowByInd.ДисциплинаКод
                            lstIdRowChild(i) = rowByInd.Код
                        End If
                    End If
                End If
                i += 1
            Next

            ' Trace with two workspaces: workspace 0 has no match in either map, so b = 1.
            ' Workspace 1 has a code match with a different name and a same-level FindDisc match,
            ' so b = 5. The row is then reported as " смещен". Cases 2 and 4 leave the reason
            ' empty.
            If b > 0 Then
                Dim reason = ""
                Select Case b
                    Case 1
                        reason = " добавлен" & aend
                    Case 2
                    Case 3
                        reason = " переименован" & aend
                    Case 4
                    Case 5
                        reason = " смещен" & aend
                    Case 23
                        reason = " смещен" & aend & " (изменен уровень вложения)"
                End Select
                ' For codes 5 and 23 the remark quotes the name and ValueOfParent holds the code;
                ' for other codes it is the other way round. lstIdRows and lstIdRowChild hold the
                ' same codes and go into IdRowChild and IdObjChild.
                AddNewCheckRow(fRUP.PlanDS.ПланыСтроки.TableName, 1, NameCheck(1), b,
                               Me(row.ТипОбъекта, 1) & " " & If(b <> 5 AndAlso b <> 23, row.ДисциплинаКод, """" & row.Дисциплина & """") & reason, row.Код, If(b <> 5 AndAlso b <> 23, row.Дисциплина, row.ДисциплинаКод), lstPlanNamesIUP, lstIdRows, lstChildValue, row.Код, lstIdRowChild)
            End If
        Next


        'Объекты, которые есть в ИУП, но не в РУП
        Dim lstObjNotRUP As New List(Of String)
        ' iWS keeps the workspace position aligned with the map lists in this second pass.
        Dim iWS As Integer = 0
        Dim lstIdRowChild_ObjNotRUP As List(Of Integer)
        For Each ws In lstWS_IUP
            For Each row As dsSOLBEFEN.ПланыСтрокиRow In ws.plds.ПланыСтроки.Select("(ТипОбъекта=" & 2 & " or ТипОбъекта=" & 3 & " or ТипОбъекта=" & 1 & ") and ВидОбъекта=" & 1 & " and Дисциплина<>''", "Порядок ASC")
                ' A workspace row whose code is a value in neither map has no RUP counterpart.
                ' ContainsValue scans the whole map each time.
                If Not lstObjByIndIUPs(iWS).ContainsValue(row.Код) AndAlso Not lstObjIUPs(iWS).ContainsValue(row.Код) AndAlso Not lstObjNotRUP.Contains(row.ДисциплинаКод) Then
                    isCheck = False
                    Dim lstPlanNamesIUP As New List(Of String)
                    Dim lstIdRows As New List(Of Integer)
                    Dim lstChildValue As New List(Of String)
                    lstIdRowChild_ObjNotRUP = New List(Of Integer)
                    ' The code is recorded so that the same object missing in several workspaces
                    ' yields only one row, built from the workspace where it is first met.
                    lstObjNotRUP.Add(row.ДисциплинаКод)
                    Dim j As Integer = 0
                    For Each ws2 In lstWS_IUP
                        ' Workspaces are told apart by file name, so two workspaces with the same
                        ' file name both take the own-row branch.
                        If ws2.PRow.ИмяФайла <> ws.PRow.ИмяФайла Then
                            ' Single quotes are doubled so that the code stays a valid string
                            ' literal inside the DataTable.Select filter.
                            Dim objs() As dsSOLBEFEN.ПланыСтрокиRow = ws2.plds.ПланыСтроки.Select("ТипОбъекта=" & row.ТипОбъекта & " and ДисциплинаКод='" & Replace(row.ДисциплинаКод, "'", "''") & "'")
                            lstPlanNamesIUP.Add(ws2.PRow.ИмяФайла)
                            lstIdRows.Add(0)
                            lstChildValue.Add("отсутствует")
                            lstIdRowChild_ObjNotRUP.Add(0)
                            ' Only the first row with that code in another workspace is shown.
                            If objs.Length > 0 Then
                                lstIdRows(j) = objs(0).Код
                                lstChildValue(j) = objs(0).Дисциплина
                                lstIdRowChild_ObjNotRUP(j) = objs(0).Код
                            End If
                        Else
                            lstPlanNamesIUP.Add(ws.PRow.ИмяФайла)
                            lstIdRows.Add(row.Код)
                            lstChildValue.Add(row.Дисциплина)
                            lstIdRowChild_ObjNotRUP.Add(row.Код)
                        End If
                        j += 1
                    Next
                    ' These rows use type code 2, parent id 0 and "отсутствует" for the parent,
                    ' because the RUP has no such row.
                    AddNewCheckRow(fRUP.PlanDS.ПланыСтроки.TableName, 1, NameCheck(1), 2,
                                               Me(row.ТипОбъекта, 1) & " " & row.ДисциплинаКод & " удален" & If(row.ТипОбъекта = 1, "", "а"), 0, "отсутствует", lstPlanNamesIUP, lstIdRows, lstChildValue, 0, lstIdRowChild_ObjNotRUP)
                End If
            Next
            iWS += 1
        Next
    End Sub
End Class
