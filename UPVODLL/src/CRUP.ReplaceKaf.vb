' Applies edits to the in-memory plan dataset PlanDS and the plan row MyPlanRow. It can switch a
' plan to one track, flag state-exam practice, rebuild a workspace's department table and fill
' several helper tables. ReplaceKafListWithoutLink and ReplaceKafListWithLink first copy the
' source departments through ReadKafList, then hand them to ReplaceKaf. ReplaceKaf clears and
' refills the target table with constraints off; in linked mode it then calls ReplacedLink for
' each matched old row, passing a saved copy of that row's values. CreateOPOP_TORLATIA builds its
' grid with CreateTableTORLATIA and adds the official columns before showing the dialog, and
' writes the edits back only if the dialog is not cancelled.
Imports System.Windows.Forms
Imports SOLBEFEN
Imports SOLBEFEN.Global
Imports DS = SOLBEFEN.dsSOLBEFEN

Partial Public Class CRUP



    ''' <summary>
    ''' Делаем трек активным
    ''' </summary>
    ''' <param name="vIdTrack"></param>
    ''' <remarks></remarks>
    Public Sub ChangeActiveTrack(ByVal vIdTrack As Integer)

        'Обрабатываем принадлежащие активному треку строки титула
        Dim drsTracks() As DataRow = PlanDS.ПланыСтроки_Треки.Select("КодТрека=" & vIdTrack)
        ' drsTracks holds the link rows tying title rows to the requested track; each linked title
        ' row is activated below.
        Dim titulTrackRow As DS.ПланыСтроки_ТрекиRow
        For Each titulTrackRow In drsTracks
            ' FindByКод gives Nothing when the linked title row no longer exists, and the check
            ' below then skips that link.
            Dim titulRow As DS.ПланыСтрокиRow = PlanDS.ПланыСтроки.FindByКод(titulTrackRow.КодСтроки)

            'Если строку еще не обрабатывали делаем активной   
            If titulRow IsNot Nothing AndAlso titulRow.ВидОбъекта <> 2 Then
                ' Setting ВидОбъекта to 2 also serves as the "already processed" mark, so a second
                ' link to the same row fails the check above and its siblings are not scanned
                ' twice.
                titulRow.ВидОбъекта = 2
                titulRow.СчитатьВПлане = True

                'Добавляем дочерние строки 
                Dim drsChilds() As DataRow = PlanDS.ПланыСтроки.Select("КодРодителя=" & GetValueIsDBNull(titulRow("КодРодителя")) & " and Код<>" & titulRow.Код)
                ' drsChilds are the siblings of titulRow: rows with the same КодРодителя, with
                ' titulRow itself excluded by Код.
                Dim titulChildRow As DS.ПланыСтрокиRow
                For Each titulChildRow In drsChilds

                    'Если строка принадлежит другому треку, то не включаем ее в титул
                    Dim drsTrack() As DataRow = PlanDS.ПланыСтроки_Треки.Select("КодТрека=" & vIdTrack & " and КодСтроки=" & titulChildRow.Код)
                    ' A sibling with no link to this track becomes ВидОбъекта 3 and drops out of
                    ' plan totals. A sibling linked to this track is left alone here and is
                    ' activated through its own link.
                    If drsTrack.Length = 0 Then
                        titulChildRow.ВидОбъекта = 3
                        titulChildRow.СчитатьВПлане = False
                    End If
                Next
            End If
        Next

        'Не забыть изменить поля титулной таблицы 
        Dim trackRow As DS.ТрекиRow = PlanDS.Треки.FindByКод(vIdTrack)
        ' If the track row is missing, the title, departments and other-track rows below stay
        ' unchanged.
        If Not trackRow Is Nothing Then
            'Изменяем параметры плана в соответствии с принадлежностью к треку
            If asAspFGT2022 Then
                If trackRow.ООПRow IsNot Nothing Then
                    ' The title becomes "Шифр Название" joined by one space, for example "01 X"
                    ' for Шифр "01" and Название "X", or an empty string when Название is empty.
                    MyPlanRow("Титул") = If(GetStrValueIsDBNull(trackRow.ООПRow("Название")) = "", "", GetStrValueIsDBNull(trackRow.ООПRow("Шифр")) & " " & GetStrValueIsDBNull(trackRow.ООПRow("Название")))
                End If
            End If

            'КафедраПланирующая
            Dim kafRows() As DataRow = PlanDS.ПланыСтроки.Select("ТипОбъекта=" & TypeObjectПланыСтроки.Практика)
            ' Every practice row in the plan gets the track's department, whichever track it
            ' belongs to.
            For i As Integer = 0 To kafRows.Length - 1
                CType(kafRows(i), DS.ПланыСтрокиRow)("КодКафедры") = trackRow("КодКафедры")
            Next

            'Профилирующая кафедра 
            If Not PlanDS.Кафедры.FindByКод(GetValueIsDBNull(trackRow("КодКафедры"))) Is Nothing Then
                ' The profile department and faculty are set only when the track's department
                ' exists in Кафедры; the faculty is that department's Код_Факультета.
                MyPlanRow("КодПрофКафедры") = trackRow("КодКафедры")
                MyPlanRow("КодФакультета") = PlanDS.Кафедры.FindByКод(GetValueIsDBNull(trackRow("КодКафедры")))("Код_Факультета")
            End If

            'Удаляем переменные строки в плане (с другими треками)
            Dim rows() As DS.ПланыСтроки_ТрекиRow = PlanDS.ПланыСтроки_Треки.Select("КодТрека<>" & vIdTrack)
            ' For every link to another track, the linked title row is deleted if the relation
            ' still finds it, and then the link row itself is deleted.
            For Each r As DS.ПланыСтроки_ТрекиRow In rows
                If Not r.ПланыСтрокиRow Is Nothing Then
                    PlanDS.ПланыСтроки.FindByКод(r.ПланыСтрокиRow.Код).Delete()
                End If
                r.Delete()
            Next
        End If

    End Sub

    Public Sub ChangeGosExProperty()
        ' State-exam practice rows come sorted by Номер, so drsp's last element is the row with
        ' the highest Номер, and that row is the one flagged below.
        Dim drsp() As DS.ПланыСтрокиRow = PlanDS.ПланыСтроки.Select("ТипОбъекта=" & TypeObjectПланыСтроки.Практика & " and ВидПрактики=" & TypePractice.ГосЭкзамен, "Номер ASC")
        Dim vCodes As String = ""
        If drsp.Length <> 0 Then
            For Each drspRow As DS.ПланыСтрокиRow In drsp
                ' The codes form a comma list; codes 5, 9 and 12 give the filter "(КодОбъекта IN
                ' (5,9,12))".
                vCodes &= If(vCodes <> "", ",", "") & drspRow.Код.ToString
            Next
            vCodes = "(КодОбъекта IN (" & vCodes & "))"
            ' Keeps hour rows of pre-diploma practice type, counted in hours, with positive
            ' quantity, course and semester, that belong to any state-exam row.
            Dim drHours() As DS.ПланыНовыеЧасыRow = PlanDS.ПланыНовыеЧасы.Select("КодВидаРаботы=" & TypeOtherHours.ПреддипломнаяПрактика & " and КодТипаЧасов=" & TypeHours.Часы & " and IsNull(Количество,0)>0 and " & vCodes & " and IsNull(Курс,0)>0 and IsNull(Семестр,0)>0")
            If drHours.Length > 0 Then
                ' Only the first matching hour row's course and semester are tested. When
                ' HInW54gosex differs from Norms.HInWeekEx, the flag is set to True; this method
                ' never sets it back to False.
                If Not (ModulPlan.HInW54gosex(drHours(0).Курс, drHours(0).Семестр, 0) = Norms.HInWeekEx) Then
                    drsp(drsp.Length - 1).НестандартНедПрактики = True
                End If
            End If
        End If
    End Sub

    Private Sub ImportPS(ByVal isImportCmpt As Boolean)
    End Sub

    '*************************************** Замена общего справочника ***************************************
    Public Sub ReplaceKafListWithoutLink(ByVal sws_to As clsWorkSpace, ByVal sws_from As clsWorkSpace)
        Dim ds_kaf_from As New DS.КафедрыDataTable
        ' ReadKafList fills this fresh table. ReplaceKaf is then called with bSyncLink False, so
        ' every existing department goes through DeleteLink.
        ReadKafList(sws_to, sws_from, ds_kaf_from)

        ReplaceKaf(sws_to.plds.Кафедры, ds_kaf_from)
    End Sub

    Public Sub ReplaceKafListWithLink(ByVal sws_to As clsWorkSpace, ByVal sws_from As clsWorkSpace, ByVal vCompareType As Integer)
        Dim ds_kaf_from As New DS.КафедрыDataTable
        ' vCompareType decides whether old and new departments are matched by Номер or by Название
        ' inside ReplaceKaf.
        ReadKafList(sws_to, sws_from, ds_kaf_from)

        ReplaceKaf(sws_to.plds.Кафедры, ds_kaf_from, True, vCompareType)
    End Sub

    Private Sub ReadKafList(ByVal sws_to As clsWorkSpace, ByVal sws_from As clsWorkSpace, ByVal dtkaf As DS.КафедрыDataTable)
        Dim kaf_from As DS.КафедрыRow
        ' Only source rows that are not deleted are imported into dtkaf.
        For Each kaf_from In sws_from.plds.Кафедры.Rows
            If kaf_from.RowState <> DataRowState.Deleted Then
                dtkaf.ImportRow(kaf_from)
            End If
        Next

        ' A Код_Факультета that does not exist among the target workspace's faculties is set to
        ' DBNull, so imported departments never point at a missing faculty.
        For Each row As DS.КафедрыRow In dtkaf
            If Not row.IsКод_ФакультетаNull AndAlso sws_to.plds.Факультеты.FindByКод(row.Код_Факультета) Is Nothing Then
                row("Код_Факультета") = DBNull.Value
            End If
        Next
    End Sub

    Public Function ReplaceKaf(ByVal dsdt As DataTable, ByVal listdt As DataTable, Optional ByVal bSyncLink As Boolean = False, Optional ByVal vCompareType As Integer = 0) As Boolean
        ' False is returned only when dsdt is Nothing; every other path ends in True, even when
        ' nothing was replaced.
        If dsdt Is Nothing Then Return False

        ' kaf_info keeps copies of matched old rows. dsdt.Clear removes the originals, so
        ' ReplacedLink reads the old key values from these copies.
        Dim kaf_info As New DS.КафедрыDataTable

        'Список кодов старых записей, связанных с записями из другого справочника с таким же h-scode
        Dim ds_kaf_old_list As New List(Of Integer)
        'Список старых записей, связанных с записями из другого справочника с таким же h-scode
        Dim ds_kaf_list As New List(Of DS.КафедрыRow)
        'Список записей из другого справочника, совпадающих по h-scode
        Dim ds_kaf_from_list As New List(Of DS.КафедрыRow)

        ' First pass: for each live old row, either drop its links (unlinked mode) or look for a
        ' counterpart in listdt.
        For Each row As DataRow In dsdt.Rows
            If row.RowState <> DataRowState.Deleted Then
                If Not bSyncLink Then
                    DeleteLink(row)
                Else
                    Dim params As New List(Of String)
                    Dim columns As New List(Of String)
                    Dim ds_kaf_new_row As DS.КафедрыRow = Nothing

                    ' For any other vCompareType both lists stay empty, GetKafByParams returns
                    ' Nothing, and the row goes to DeleteLink.
                    Select Case vCompareType
                        Case CompareRefBookCaf.CompareCodeWriting
                            columns.Add("Номер")
                            params.Add(row("Номер").ToString)
                        Case CompareRefBookCaf.CompareName
                            columns.Add("Название")
                            params.Add(row("Название").ToString)
                    End Select

                    ds_kaf_new_row = GetKafByParams(params, columns, listdt)

                    'Запоминаем строки которые есть в новом справочнике и которые не надо удалять
                    If Not ds_kaf_new_row Is Nothing Then
                        ' The three lists are appended together, so the same index i refers to the
                        ' same old row in each of them.
                        kaf_info.ImportRow(row) 'Не изменяющаяся информация о кафедре
                        ds_kaf_old_list.Add(CInt(row("Код"))) ' Код старой записи
                        ds_kaf_list.Add(row) ' При замене кафедры ссылка старой записи переменится на ссылку новой записи
                        ds_kaf_from_list.Add(ds_kaf_new_row) ' Код известной переменной строки
                    Else
                        DeleteLink(row)
                    End If
                End If

            End If
        Next

        ' Without an owning DataSet nothing is cleared or imported, yet True is still returned.
        If dsdt.DataSet IsNot Nothing Then
            'Блокируем выполнение триггеров, во-первых, чтобы не ставили константы, 
            'во-вторых, чтобы ничего не удалялось в будущем
            Dim BlockTriggers As Boolean = dsdt.DataSet.EnforceConstraints
            ' The previous EnforceConstraints value is saved first and restored at the end, so
            ' callers keep their setting.
            dsdt.DataSet.EnforceConstraints = False

            ' В этот момент удаляется невязка 
            dsdt.Clear()
            ' After the clear, dsdt holds exactly the imported rows of listdt.
            For Each row As DataRow In listdt.Rows
                dsdt.ImportRow(row)
            Next

            If bSyncLink Then
                Dim i As Integer = 0
                For Each kaf_from As DS.КафедрыRow In ds_kaf_list
                    ' Looks up the saved copy of the old row by its old Код; ds_kaf_old_list(i)
                    ' matches ds_kaf_list(i).
                    Dim kaf_info_row As DS.КафедрыRow = kaf_info.Rows.Find(ds_kaf_old_list(i))
                    ' Child rows still holding the old key are moved to the matched new row's key
                    ' values.
                    ReplacedLink(kaf_from, kaf_info_row, ds_kaf_from_list(i))
                    i += 1
                Next
            End If

            'Присваиваем старое значение
            dsdt.DataSet.EnforceConstraints = BlockTriggers
        End If

        Return True
    End Function

    ''' <summary>
    ''' Returns the first non-deleted row whose listed columns all equal the parameters at the same
    ''' positions; a Nothing or empty list returns Nothing.
    ''' </summary>
    Private Function GetKafByParams(ByVal lstParams As List(Of String), ByVal lstColumns As List(Of String), ByVal dt As DataTable) As DataRow
        If lstParams Is Nothing OrElse lstParams.Count = 0 Then
            Return Nothing
        End If

        If lstColumns Is Nothing OrElse lstColumns.Count = 0 Then
            Return Nothing
        End If

        For Each row As DataRow In dt.Rows
            If row.RowState <> DataRowState.Deleted Then
                Dim b As Boolean = True
                Dim ip As Integer = 0
                For Each vColumn As String In lstColumns
                    ' Numeric cells are compared with VB's loose <> against the string, so Номер
                    ' 15 matches "15". Other cells are compared through EqualText with mode 2.
                    If (IsNumeric(row(vColumn)) AndAlso row(vColumn) <> lstParams(ip)) OrElse (Not IsNumeric(row(vColumn)) AndAlso Not EqualText(row(vColumn).ToString, lstParams(ip), 2)) Then
                        b = False
                        Exit For
                    End If
                    ip += 1
                Next

                If b Then Return row
            End If
        Next

        Return Nothing
    End Function

    '**************************************************************************************************************
    ' при использовании функции надо вычислить:
    ' oldr, в каком степени старая строка и какие ее дочерние, задается вручную
    ' newr, на какую строку заменить
    ' branch, какие связанные таблицы "дочерние", по каким полям связаны
    '***************************************************************************************************************

    Public Sub ReplacedLink(ByVal oldr As DataRow, ByVal old_info_r As DataRow, ByVal newr As DataRow)
        ' Scans every child relation of oldr's table and every non-deleted row of each child
        ' table.
        If oldr Is Nothing OrElse newr Is Nothing Then Exit Sub

        Dim b As Boolean = True
        'По всем дочерним таблицам строки oldr 
        For Each branch As DataRelation In oldr.Table.ChildRelations
            'В каждой дочерней таблице
            For Each childr As DataRow In branch.ChildTable.Rows
                'Всем строкам
                If childr.RowState <> DataRowState.Deleted Then
                    b = True
                    ' Child and parent columns are paired by position, only up to the shorter of
                    ' the two column lists.
                    For ik As Integer = 0 To Math.Min(branch.ChildColumns.Length, branch.ParentColumns.Length) - 1
                        'Если нашли не тот столбец 
                        If childr.HasVersion(DataRowVersion.Original) AndAlso childr.Item(branch.ChildColumns(ik), DataRowVersion.Current).ToString <> childr.Item(branch.ChildColumns(ik), DataRowVersion.Original).ToString Then
                            b = False
                            Exit For
                        End If
                        ' Key values come from the saved copy old_info_r and are compared as
                        ' strings.
                        If old_info_r.Item(branch.ParentColumns(ik).ColumnName).ToString <> childr.Item(branch.ChildColumns(ik)).ToString Then
                            b = False
                            Exit For
                        End If
                    Next
                    '<- нашли строку из дочерней таблицы, которая привязана к строке old
                    If b Then
                        'Делаем в дочерних строках замену
                        If Not childr.HasVersion(DataRowVersion.Original) Then
                            ' For a row with no original version, AcceptChanges makes its current
                            ' values the original and marks it Unchanged. The check above can then
                            ' detect this replacement on later calls.
                            childr.AcceptChanges()
                        End If

                        For ik As Integer = 0 To Math.Min(branch.ChildColumns.Length, branch.ParentColumns.Length) - 1
                            If newr Is Nothing Then
                                childr.Item(branch.ChildColumns(ik)) = DBNull.Value
                            Else
                                ' Each child key column receives the new row's value from the
                                ' parent column at the same position.
                                childr.Item(branch.ChildColumns(ik)) = newr.Item(branch.ParentColumns(ik).ToString)
                            End If
                        Next
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Same scan as the overload above, but keys are compared against oldr directly. There is no
    ''' original-version guard, so a child moved once can match again on a later call.
    ''' </summary>
    Public Sub ReplacedLink(ByVal oldr As DataRow, ByVal newr As DataRow)
        If oldr Is Nothing OrElse newr Is Nothing Then Exit Sub

        Dim b As Boolean = True
        'По всем дочерним таблицам строки oldr 
        For Each branch As DataRelation In oldr.Table.ChildRelations
            'В каждой дочерней таблице
            For Each childr As DataRow In branch.ChildTable.Rows
                'Всем строкам
                If childr.RowState <> DataRowState.Deleted Then
                    b = True
                    For ik As Integer = 0 To Math.Min(branch.ChildColumns.Length, branch.ParentColumns.Length) - 1
                        'Если нашли не тот столбец 
                        If oldr.Item(branch.ParentColumns(ik).ColumnName).ToString <> childr.Item(branch.ChildColumns(ik)).ToString Then
                            b = False
                            Exit For
                        End If
                    Next
                    '<- нашли строку из дочерней таблицы, которая привязана к строке old
                    If b Then
                        'Делаем в дочерних строках замену
                        For ik As Integer = 0 To Math.Min(branch.ChildColumns.Length, branch.ParentColumns.Length) - 1
                            If newr Is Nothing Then
                                childr.Item(branch.ChildColumns(ik)) = DBNull.Value
                            Else
                                childr.Item(branch.ChildColumns(ik)) = newr.Item(branch.ParentColumns(ik).ToString)
                            End If
                        Next
                    End If
                End If
            Next
        Next
    End Sub

    '**************************************************************************************************************
    ' Устанавливаем в ячейках графика значение "Не участвует в расчетах"
    '**************************************************************************************************************
    Public Sub ReplaceDonGinGYP()
        ' Only cells of the plan's own schedule (КодГрафика from MyPlanRow) with activity
        ' DonGinGYP are picked, and they are changed to NoParticipatingRaschet.
        Dim rg() As DS.ПланыГрафикиЯчейкиRow = PlanDS.ПланыГрафикиЯчейки.Select("КодГрафика=" & GetValueIsDBNull(MyPlanRow("КодГрафика")) & " and КодВидаДеятельности=" & GYPSymbol.DonGinGYP)
        Dim i As Integer
        For i = 0 To rg.Length - 1
            rg(i).КодВидаДеятельности = GYPSymbol.NoParticipatingRaschet
        Next i
    End Sub

    Public Sub CreateOPOP_TORLATIA()
        Dim dtTORLATIA As New DataTable
        ' Fills the grid with one row per professional-standard group before the dialog edits it.
        CreateTableTORLATIA(dtTORLATIA)

        ' Adds the computed official columns before the dialog opens.
        AddColumnsInPlanyExtOff()

        Dim fmfo As New FormTORLATIA(Me, dtTORLATIA)
        Dim result As DialogResult = fmfo.ShowDialog()
        ' The result is read before Dispose, so the form can be released right away.
        fmfo.Dispose()

        If result <> DialogResult.Cancel Then
            Dim rowx As DataRow
            Dim cnt As Integer
            For Each rowx In dtTORLATIA.Rows
                ' Every professional-standard row of the grid row's group under the OOP filter
                ' gets that grid row's Zad and Object values.
                Dim dr() As DataRow = PlanDS.ПланыПрофСтандарты.Select(DefFilterOOPCode("КодООП", 0) & " and IsNull(КодГруппыПС,0)=" & rowx("IDGroupPS"))
                For cnt = 0 To dr.Length - 1
                    CType(dr(cnt), DS.ПланыПрофСтандартыRow)("Tasks") = rowx("Zad")
                    CType(dr(cnt), DS.ПланыПрофСтандартыRow)("Objects") = rowx("Object")
                Next
            Next
        End If
    End Sub


    ''' <summary>
    ''' The table is passed ByRef, but the method adds columns to the caller's instance and does not
    ''' replace it.
    ''' </summary>
    Public Sub CreateTableTORLATIA(ByRef dtTORLATIA As DataTable)
        Dim rowx As DataRow = Nothing

        With dtTORLATIA
            .BeginInit()
            .Columns.Add("ID", Type.GetType("System.Int32"))
            .Columns("ID").AutoIncrement = True
            .Columns.Add("IDGroupPS", Type.GetType("System.Int32"))
            .Columns.Add("Oblast", Type.GetType("System.String"))
            .Columns.Add("TypeZad", Type.GetType("System.String"))
            .Columns.Add("Zad", Type.GetType("System.String"))
            .Columns.Add("Object", Type.GetType("System.String"))
            ' ID is an auto-increment primary key, so rows created with NewRow need no ID of their
            ' own.
            .PrimaryKey = New DataColumn() {.Columns("ID")}
            .EndInit()
        End With

        Dim str As String = ""

        ' str joins the names of selected activity kinds for the active OOP with CRLF; every grid
        ' row gets this same TypeZad text.
        Dim dr() As DataRow = PlanDS.ПланыВидыДеятельности.Select("IsNull([КодООП],0)=" & GetValueIsDBNull(MyPlanRow("КодАктивногоООП")) & " and IsSelect=true")
        Dim i As Integer
        For i = 0 To dr.Length - 1
            Dim rowx2 As DS.ПланыВидыДеятельностиRow = CType(dr(i), DS.ПланыВидыДеятельностиRow)
            str &= If(str = "", "", Chr(13) & Chr(10)) & rowx2.ВидыДеятельностиRow.Наименование
        Next

        dr = PlanDS.ПланыПрофСтандарты.Select(DefFilterOOPCode("КодООП", 0) & " and IsNull(КодГруппыПС,0)<>0", "КодГруппыПС ASC")
        For i = 0 To dr.Length - 1
            Dim rowx2 As DS.ПланыПрофСтандартыRow = CType(dr(i), DS.ПланыПрофСтандартыRow)
            ' Deleted and detached rows are skipped before any column is read.
            If Not (rowx2.RowState = DataRowState.Deleted Or rowx2.RowState = DataRowState.Detached) Then
                ' Only the first row found for each КодГруппыПС creates a grid row, and its Tasks
                ' and Objects fill it.
                If dtTORLATIA.Select("IDGroupPS=" & rowx2.КодГруппыПС).Length = 0 Then
                    rowx = dtTORLATIA.NewRow
                    rowx("IDGroupPS") = rowx2.КодГруппыПС
                    rowx("Oblast") = rowx2.псГруппыRow.КодГруппы & " " & rowx2.псГруппыRow.Группа
                    rowx("TypeZad") = str
                    rowx("Zad") = rowx2("Tasks")
                    rowx("Object") = rowx2("Objects")
                    dtTORLATIA.Rows.Add(rowx)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Name and Post are computed from the parent row through the
    ''' FK_ExternalOfficials_PlanyExternalOfficials relation.
    ''' </summary>
    Public Sub AddColumnsInPlanyExtOff()
        Dim dt As DataTable = PlanDS.PlanyExternalOfficials

        ' The existence checks let the method run on every dialog opening without adding a column
        ' twice.
        If dt.Columns("Name") Is Nothing Then
            AddColumn(dt, "Name", Type.GetType("System.String"))
            dt.Columns("Name").Expression = "Parent(FK_ExternalOfficials_PlanyExternalOfficials).Name"
            ' Hidden mapping keeps the computed column out of the dataset's XML output.
            dt.Columns("Name").ColumnMapping = MappingType.Hidden
        End If

        If dt.Columns("Post") Is Nothing Then
            AddColumn(dt, "Post", Type.GetType("System.String"))
            dt.Columns("Post").Expression = "Parent(FK_ExternalOfficials_PlanyExternalOfficials).Post"
            dt.Columns("Post").ColumnMapping = MappingType.Hidden
        End If
    End Sub


    Public Sub FillSelectCtrl()
        ' Goes through work kinds of type Приложения and ensures each used one has a selection
        ' row.
        Dim rv() As DataRow = PlanDS.СправочникВидыРабот.Select("КодТипРабот=" & TypeWork.Приложения)

        For i As Integer = 0 To rv.Length - 1
            Dim r As DS.СправочникВидыРаботRow = CType(rv(i), DS.СправочникВидыРаботRow)
            If r.RowState <> DataRowState.Deleted Then
                ' A work kind counts as used only when some hour row has positive course and
                ' quantity and is not recertified.
                Dim rn() As DataRow = PlanDS.ПланыНовыеЧасы.Select("КодВидаРаботы=" & r.Код & " and IsNull(Курс,0)>0 and IsNull(Количество,0)>0 and Переаттестовано=false")
                If rn.Length > 0 Then
                    Dim sel As DS.ВыбранныеВидыРаботRow
                    Dim sl() As DataRow = PlanDS.ВыбранныеВидыРабот.Select("КодВидаРабот=" & r.Код)
                    ' A selection row is added only when none exists for the work kind. Existing
                    ' selections are never removed, and the check does not look at КодПлана.
                    If sl.Length = 0 Then
                        sel = PlanDS.ВыбранныеВидыРабот.NewВыбранныеВидыРаботRow
                        sel.КодВидаРабот = r.Код
                        sel.КодПлана = MyPlanRow.Код
                        PlanDS.ВыбранныеВидыРабот.AddВыбранныеВидыРаботRow(sel)
                    End If
                End If
            End If
        Next
    End Sub


    ''' <summary>
    ''' For each dispersed practice row, every schedule cell with HideDiffPr set in a course and
    ''' semester where that practice has pre-diploma hours gets a hide element.
    ''' </summary>
    Public Sub FillHideElementGYP()
        '1 Заполняем список строк-практик, попадающих в диапазон проведения
        '2 По каждой строке выбираем даты и заполняем элементы с учетом даты
        If PlanDS.ПланыСтроки.Select("РассредПрактика=true").Length > 0 Then
            Dim drv() As DataRow = PlanDS.ПланыСтроки.Select("РассредПрактика=true")
            For Each r As DS.ПланыСтрокиRow In drv
                Dim rHC() As DS.ПланыНовыеЧасыRow = CType(PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & r.Код & " and КодВидаРаботы=" & TypeOtherHours.ПреддипломнаяПрактика & " and КодТипаЧасов=" & TypeHours.Часы & " and IsNull(Количество,0)>0 and IsNull(Курс,0)>0 and IsNull(Семестр,0)>0", "Курс ASC, Семестр ASC"), DS.ПланыНовыеЧасыRow())
                For Each h As DS.ПланыНовыеЧасыRow In rHC
                    ' Cells are matched by course and semester only, ordered by course, semester,
                    ' week and week part.
                    Dim rXC As DS.ПланыГрафикиЯчейкиRow() = CType(PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & h.Курс & " and Семестр=" & h.Семестр & " and HideDiffPr = True", "Курс ASC, Семестр ASC, НомерНедели ASC, НомерЧастиНедели ASC"), DS.ПланыГрафикиЯчейкиRow())
                    For Each x As DS.ПланыГрафикиЯчейкиRow In rXC
                        Dim rDD() As DS.HideElementGYPRow = CType(PlanDS.HideElementGYP.Select("IdCellGYP=" & x.Код & " and IdTypePr=" & r.ВидПрактики), DS.HideElementGYPRow())
                        ' At most one hide element is kept per cell and practice kind; an existing
                        ' one is left as it is.
                        If rDD.Length = 0 Then
                            Dim dJ As DS.HideElementGYPRow = PlanDS.HideElementGYP.NewHideElementGYPRow
                            dJ.IdCellGYP = x.Код
                            dJ.IdTypePr = r.ВидПрактики
                            PlanDS.HideElementGYP.AddHideElementGYPRow(dJ)
                        End If
                    Next
                Next
            Next
        End If
    End Sub
End Class
