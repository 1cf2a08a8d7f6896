' Builds the in-memory DataTables that forms use as lookup lists and as an undo log, and creates
' new plan and plan-parameter rows. The change log works in steps: CreateTableChange defines its
' columns, AddRowChanges appends one record per edit, and SetOldValue or DeleteRow later look a
' record up by ID and apply it back to a row of PlanDS or myPlanDS. Lookup lists are either fixed
' or read from a FastReport template found through a chain of fallback paths. Each Create method
' must run before rows are added or refilled, because it adds the columns and primary key.
' InitNewPlanParamRow reads MyPlanRow, so InitNewPlanRow has to set it first.
Imports System.IO
Imports SOLBEFEN

Partial Public Class CRUP
    '    '###################################################################################################################
    '    'Доплнительные таблицы на формах

    Public Sub CreateTableChange()
        ' ID is AutoIncrement, so AddRowChanges never sets it. The primary key on ID lets
        ' SetOldValue and DeleteRow find a log record with Rows.Find.
        AddColumn(DTableChange, "ID", Type.GetType("System.Int32"))
        DTableChange.Columns("ID").AutoIncrement = True
        AddColumn(DTableChange, "Date", Type.GetType("System.DateTime"))
        AddColumn(DTableChange, "DSName", Type.GetType("System.String"))
        AddColumn(DTableChange, "TableName", Type.GetType("System.String"))
        AddColumn(DTableChange, "IDRow", Type.GetType("System.Int32"))
        AddColumn(DTableChange, "Status", Type.GetType("System.Int32"))
        AddColumn(DTableChange, "FieldName", Type.GetType("System.String"))
        AddColumn(DTableChange, "OldValue", Type.GetType("System.Object"))
        AddColumn(DTableChange, "NewValue", Type.GetType("System.Object"))
        DTableChange.PrimaryKey = New DataColumn() {DTableChange.Columns("ID")}
    End Sub

    ''' <summary>
    ''' The target table must already have the columns from CreateTableChange. Date is stamped with
    ''' the current time, and FieldName defaults to an empty string when a whole row was added or
    ''' deleted rather than one field edited.
    ''' </summary>
    Public Sub AddRowChanges(ByVal vTableChenges As DataTable, ByVal vDSName As String, ByVal vTableName As String, ByVal vIdRow As Integer, ByVal vStatus As Integer, Optional ByVal vFieldName As String = "", _
                             Optional ByVal vOldValue As Object = Nothing, Optional ByVal vNewValue As Object = Nothing)
        Dim rw As DataRow = vTableChenges.NewRow
        rw("Date") = Now
        rw("DSName") = vDSName
        rw("TableName") = vTableName
        rw("IDRow") = vIdRow
        rw("Status") = vStatus
        rw("FieldName") = vFieldName
        rw("OldValue") = vOldValue
        rw("NewValue") = vNewValue
        vTableChenges.Rows.Add(rw)
    End Sub

    ''' <summary>
    ''' Undoes one logged change. A Modified record writes OldValue back into its field, and an
    ''' Added record deletes the row. The record must exist: if Find returns Nothing, the first
    ''' field read on rwBeforeEdit throws. DSName chooses the dataset, TableName the table, and
    ''' IDRow is looked up through that table's primary key.
    ''' </summary>
    Public Sub SetOldValue(ByVal vTableChenges As DataTable, ByVal vIDChange As Integer)
        Dim rwBeforeEdit As DataRow = vTableChenges.Rows.Find(vIDChange)
        Dim DTChange As DataTable
        ' The comparisons read Object fields with late binding. This block and the myPlanDS block
        ' below are tested independently, so if both datasets share a DataSetName, the change is
        ' applied to both.
        If rwBeforeEdit("DSName") = PlanDS.DataSetName Then
            DTChange = PlanDS.Tables(rwBeforeEdit("TableName"))
            If DTChange IsNot Nothing Then
                Dim rwEditt As DataRow = DTChange.Rows.Find(rwBeforeEdit("IDRow"))
                If rwBeforeEdit("Status") = Status.Modified Then
                    If rwEditt IsNot Nothing Then
                        ' Assignment errors, such as an unknown FieldName or a value the column
                        ' cannot accept, are swallowed, so that field is simply left as it is.
                        Try
                            rwEditt.Item(rwBeforeEdit("FieldName")) = rwBeforeEdit("OldValue")
                        Catch ex As Exception

                        End Try
                    End If
                End If
                If rwBeforeEdit("Status") = Status.Added Then
                    If rwEditt IsNot Nothing Then
                        ' Calling Delete on a row whose state is Added removes it from the table
                        ' outright, so no Deleted row remains behind.
                        rwEditt.Delete()
                    End If
                End If
            End If
        End If
        ' Same logic as the PlanDS block, applied to myPlanDS when the log record names that
        ' dataset.
        If rwBeforeEdit("DSName") = myPlanDS.DataSetName Then
            DTChange = myPlanDS.Tables(rwBeforeEdit("TableName"))
            If DTChange IsNot Nothing Then
                Dim rwEditt As DataRow = DTChange.Rows.Find(rwBeforeEdit("IDRow"))
                If rwBeforeEdit("Status") = Status.Modified Then
                    If rwEditt IsNot Nothing Then
                        Try
                            rwEditt.Item(rwBeforeEdit("FieldName")) = rwBeforeEdit("OldValue")
                        Catch ex As Exception

                        End Try
                    End If
                End If
                If rwBeforeEdit("Status") = Status.Added Then
                    If rwEditt IsNot Nothing Then
                        rwEditt.Delete()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Acts only on log records with Status.Deleted and only against PlanDS. It marks the
    ''' referenced row deleted, and any exception from Delete is swallowed.
    ''' </summary>
    Public Sub DeleteRow(ByVal vTableChenges As DataTable, ByVal vIDChange As Integer)
        Dim rwBeforeEdit As DataRow = vTableChenges.Rows.Find(vIDChange)
        Dim DTChange As DataTable
        If rwBeforeEdit("DSName") = PlanDS.DataSetName Then
            DTChange = PlanDS.Tables(rwBeforeEdit("TableName"))
            If DTChange IsNot Nothing Then
                Dim rwEditt As DataRow = DTChange.Rows.Find(rwBeforeEdit("IDRow"))
                If rwBeforeEdit("Status") = Status.Deleted Then
                    If rwEditt IsNot Nothing Then
                        Try
                            rwEditt.Delete()
                        Catch ex As Exception

                        End Try
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' IDs are the LevelDisc enum values, so a stored level code maps to its one-letter
    ''' abbreviation and full name.
    ''' </summary>
    Public Sub CreateTableLevelDisc()
        AddColumn(tlbLevelDisc, "ID", Type.GetType("System.Int32"))
        AddColumn(tlbLevelDisc, "Abbr", Type.GetType("System.String"))
        AddColumn(tlbLevelDisc, "Name", Type.GetType("System.String"))
        tlbLevelDisc.PrimaryKey = New DataColumn() {tlbLevelDisc.Columns("ID")}
        tlbLevelDisc.Rows.Add(New Object() {LevelDisc.None, "-", "-"})
        tlbLevelDisc.Rows.Add(New Object() {LevelDisc.Base, "Б", "Базовый"})
        tlbLevelDisc.Rows.Add(New Object() {LevelDisc.Advanced, "У", "Углубленный"})
        tlbLevelDisc.Rows.Add(New Object() {LevelDisc.Elective, "Э", "Элективный"})
    End Sub

    ''' <summary>
    ''' Holds names only, with no ID column and no primary key, so rows can be matched only by text.
    ''' </summary>
    Public Sub CreateTableSubjectDisc()
        AddColumn(tlbSubjectDisc, "Name", Type.GetType("System.String"))
        tlbSubjectDisc.Rows.Add(New Object() {"Русский язык и литература"})
        tlbSubjectDisc.Rows.Add(New Object() {"Родной язык и родная литература"})
        tlbSubjectDisc.Rows.Add(New Object() {"Иностранные языки"})
        tlbSubjectDisc.Rows.Add(New Object() {"Математика и информатика"})
        tlbSubjectDisc.Rows.Add(New Object() {"Общественно-научные предметы"})
        tlbSubjectDisc.Rows.Add(New Object() {"Естественно-научные предметы"})
        tlbSubjectDisc.Rows.Add(New Object() {"Основы безопасности и защиты Родины"})
        tlbSubjectDisc.Rows.Add(New Object() {"Физическая культура"})
    End Sub

    ''' <summary>
    ''' On the first call (bOnlyData False) it adds the columns and key; with bOnlyData True it only
    ''' clears the rows and reloads them. If no template file is found, the table stays empty.
    ''' </summary>
    Public Sub CreateTableOsnovIUPGeneral(Optional ByVal bOnlyData As Boolean = False)
        If Not bOnlyData Then
            AddColumn(tblOsnovIUP, "ID", Type.GetType("System.Int32"))
            AddColumn(tblOsnovIUP, "Name", Type.GetType("System.String"))
            tblOsnovIUP.PrimaryKey = New DataColumn() {tblOsnovIUP.Columns("ID")}
        Else
            tblOsnovIUP.Clear()
        End If
        ' Template lookup order is NetPath, then UOPath, then CorPath. FillTablePzOcenka repeats
        ' the same chain, so both must change together.
        Dim fn As String = Path.Combine(NetPath, "Dat\ProtokolReportGeneral.frx")
        If Not File.Exists(fn) Then
            fn = Path.Combine(UOPath, "Dat\ProtokolReportGeneral.frx")
            If Not File.Exists(fn) Then
                fn = CorPath("Dat\ProtokolReportGeneral.frx")
            End If
        End If
        ' A УП entry in pathTemplates overrides every fallback path, even one that exists. If its
        ' file is missing, the File.Exists check below leaves the table empty.
        If pathTemplates IsNot Nothing Then
            Dim pt As PathTemplate = pathTemplates.Find(Function(p As PathTemplate) p.type = PathTemplate.KindDocument.УП)
            If pt IsNot Nothing Then
                fn = pt.path
            End If
        End If
        Dim rpt As FastReport.Report
        Dim tbl As FastReport.Table.TableObject
        If File.Exists(fn) Then
            rpt = New FastReport.Report
            rpt.Load(fn)
            ' Rows are loaded only when the template contains both the pgOsnov and TbOsnovanie
            ' objects.
            If rpt IsNot Nothing AndAlso rpt.FindObject("pgOsnov") IsNot Nothing AndAlso rpt.FindObject("TbOsnovanie") IsNot Nothing Then
                tbl = CType(rpt.FindObject("TbOsnovanie"), FastReport.Table.TableObject)
                If tbl IsNot Nothing Then
                    Dim r As FastReport.Table.TableRow
                    For Each r In tbl.Rows
                        ' The row with ZOrder 0 is skipped. In each remaining row, cell 0 must be
                        ' numeric text for CInt, and a repeated ID violates the primary key and
                        ' throws.
                        If r.ZOrder <> 0 Then
                            tblOsnovIUP.Rows.Add(New Object() {CInt(r(0).Text), r(1).Text})
                        End If
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills a fixed basis list whose content depends on which flag or template file is present.
    ''' The first matching branch wins; if none matches, the table has columns but no rows.
    ''' </summary>
    Public Sub CreateTableOsnovIUP()
        AddColumn(tblOsnovIUP, "ID", Type.GetType("System.Int32"))
        AddColumn(tblOsnovIUP, "Name", Type.GetType("System.String"))
        tblOsnovIUP.PrimaryKey = New DataColumn() {tblOsnovIUP.Columns("ID")}
        ' This check must stay ahead of the SOLMEVIO one; FillTableComisAnswer tests the same
        ' conditions in the same order to match its IDs.
        If isFileExistsNORROVAN() OrElse flagLANRIVO Then
            tblOsnovIUP.Rows.Add(New Object() {0, "по зачёту результатов обучения"})
            tblOsnovIUP.Rows.Add(New Object() {1, "при зачислении в порядке перевода"})
            tblOsnovIUP.Rows.Add(New Object() {2, "при переводе внутри университета"})
            tblOsnovIUP.Rows.Add(New Object() {3, "при восстановлении"})
            tblOsnovIUP.Rows.Add(New Object() {4, "при ликвидации разницы в учебных планах, возникшей при возврате из академического (иного вида) отпуска"})
            tblOsnovIUP.Rows.Add(New Object() {5, "при переводе на ускоренное обучение по индивидуальному учебному плану"})
        ElseIf File.Exists(CorPath("Dat\ProtokolReport_SOLMEVIO.frx")) Then
            tblOsnovIUP.Rows.Add(New Object() {0, "при зачислении в порядке перевода"})
            tblOsnovIUP.Rows.Add(New Object() {1, "при переводе внутри университета"})
            tblOsnovIUP.Rows.Add(New Object() {2, "при восстановлении"})
            tblOsnovIUP.Rows.Add(New Object() {3, "при выходе из академического (иного вида) отпуска"})
            tblOsnovIUP.Rows.Add(New Object() {4, "при переводе на индивидуальный учебный план"})
            tblOsnovIUP.Rows.Add(New Object() {5, "при переводе на индивидуальный учебный план (с ускорением сроков обучения)"})
            tblOsnovIUP.Rows.Add(New Object() {6, "иное"})
        ElseIf (GetIndividualNumber() = "3556" OrElse File.Exists(CorPath("Dat\ProtokolReport_SYBELIX.frx"))) Then
            tblOsnovIUP.Rows.Add(New Object() {0, "восстановление"})
            tblOsnovIUP.Rows.Add(New Object() {1, "зачисление"})
            tblOsnovIUP.Rows.Add(New Object() {2, "перевод"})
            tblOsnovIUP.Rows.Add(New Object() {3, "выход из академического отпуска"})
        ElseIf File.Exists(CorPath("Dat\ProtokolReport_STU.frx")) Then
            tblOsnovIUP.Rows.Add(New Object() {0, "перевод из другой образовательной организации в Примерную академию"})
            tblOsnovIUP.Rows.Add(New Object() {1, "перевод внутри Примерной академии"})
            tblOsnovIUP.Rows.Add(New Object() {2, "восстановление для продолжения обучения в Примерной академии"})
            tblOsnovIUP.Rows.Add(New Object() {3, "ликвидация разницы в учебных планах, возникшей в результате возврата из академического (иного вида) отпуска"})
        End If
    End Sub

    ''' <summary>
    ''' IDs start at 0 in every branch, but the same ID means a different basis in each, so a stored
    ''' code reads correctly only under the same template set.
    ''' </summary>
    Public Sub CreateTableOsnovaPriema()
        AddColumn(tblOsnovaPriema, "ID", Type.GetType("System.Int32"))
        AddColumn(tblOsnovaPriema, "Name", Type.GetType("System.String"))
        tblOsnovaPriema.PrimaryKey = New DataColumn() {tblOsnovaPriema.Columns("ID")}
        ' Branches are tested in order, so SOLMEVIO wins when several templates are present. The
        ' Else branch is used when neither template exists.
        If File.Exists(CorPath("Dat\ProtokolReport_SOLMEVIO.frx")) Then
            tblOsnovaPriema.Rows.Add(New Object() {0, "бесплатное РФ"})
            tblOsnovaPriema.Rows.Add(New Object() {1, "бесплатное ХМАО"})
            tblOsnovaPriema.Rows.Add(New Object() {2, "платное"})
        ElseIf File.Exists(CorPath("Dat\ProtokolReport_STU.frx")) Then
            tblOsnovaPriema.Rows.Add(New Object() {0, "за счёт бюджетных ассигнований"})
            tblOsnovaPriema.Rows.Add(New Object() {1, "по договорам об оказании платных образовательных услуг"})
        Else
            tblOsnovaPriema.Rows.Add(New Object() {0, "бюджетной"})
            tblOsnovaPriema.Rows.Add(New Object() {1, "платной"})
            tblOsnovaPriema.Rows.Add(New Object() {2, "за счет средств федерального бюджета"})
            tblOsnovaPriema.Rows.Add(New Object() {3, "за счет средств физ. и/или юр. лиц"})
        End If

    End Sub

    ''' <summary>
    ''' Adds the columns and a default two-row list; isGeneral chooses the wording.
    ''' FillTableComisAnswer later replaces these rows.
    ''' </summary>
    Public Sub CreateTableComisAnswer(Optional ByVal isGeneral As Boolean = False)
        AddColumn(tblComisAnswer, "ID", Type.GetType("System.Int32"))
        AddColumn(tblComisAnswer, "Name", Type.GetType("System.String"))
        tblComisAnswer.PrimaryKey = New DataColumn() {tblComisAnswer.Columns("ID")}
        If isGeneral Then
            tblComisAnswer.Rows.Add(New Object() {0, "положительное"})
            tblComisAnswer.Rows.Add(New Object() {1, "отрицательное"})
        Else
            tblComisAnswer.Rows.Add(New Object() {0, "рекомендует"})
            tblComisAnswer.Rows.Add(New Object() {1, "отказывает"})
        End If
    End Sub

    ''' <summary>
    ''' Clears the table and refills it to match the plan's ОснованиеИУП. The non-general branches
    ''' read MyPlanRow, so it must not be Nothing. An ОснованиеИУП value with no Case leaves the
    ''' table empty; for example, 0 or 5 in the first branch gives no rows.
    ''' </summary>
    Public Sub FillTableComisAnswer(Optional ByVal isGeneral As Boolean = False)
        tblComisAnswer.Clear()
        If isGeneral Then
            tblComisAnswer.Rows.Add(New Object() {0, "положительное"})
            tblComisAnswer.Rows.Add(New Object() {1, "отрицательное"})
        ElseIf isFileExistsNORROVAN() OrElse flagLANRIVO Then
            ' Cases here follow the IDs of the first list in CreateTableOsnovIUP. For example,
            ' ОснованиеИУП = 2 is the transfer within the university there, so this branch offers
            ' the two transfer answers.
            Select Case MyPlanRow.ОснованиеИУП
                Case 1
                    tblComisAnswer.Rows.Add(New Object() {0, "рекомендует зачислить в порядке перевода"})
                    tblComisAnswer.Rows.Add(New Object() {1, "отказывает в зачислении по причине"})
                Case 2
                    tblComisAnswer.Rows.Add(New Object() {0, "рекомендует перевести"})
                    tblComisAnswer.Rows.Add(New Object() {1, "отказывает в переводе"})
                Case 3
                    tblComisAnswer.Rows.Add(New Object() {0, "рекомендует восстановить в число обучающихся Университета"})
                    tblComisAnswer.Rows.Add(New Object() {1, "отказывает в восстановлении в число обучающихся Университета"})
                Case 4
                    ' The text after the verb comes from ProtRepCaseValue with the arguments shown
                    ' and is concatenated as is.
                    tblComisAnswer.Rows.Add(New Object() {0, "рекомендует " & ProtRepCaseValue("Планы", "ОснованиеИУП", 3, 0)})
                    tblComisAnswer.Rows.Add(New Object() {1, "отказывает в " & ProtRepCaseValue("Планы", "ОснованиеИУП", 5, 0)})
            End Select
        ElseIf File.Exists(CorPath("Dat\ProtokolReport_SOLMEVIO.frx")) Then
            ' In the matching list in CreateTableOsnovIUP, transfer enrolment is ID 0, so these
            ' cases are shifted by one from the branch above. IDs 5 and 6 have no case and leave
            ' the table empty.
            Select Case MyPlanRow.ОснованиеИУП
                Case 0
                    tblComisAnswer.Rows.Add(New Object() {0, "рекомендовать зачислить в порядке перевода"})
                    tblComisAnswer.Rows.Add(New Object() {1, "отказать в зачислении по причине"})
                Case 1
                    tblComisAnswer.Rows.Add(New Object() {0, "рекомендовать к переводу"})
                    tblComisAnswer.Rows.Add(New Object() {1, "отказать в переводе"})
                Case 2
                    tblComisAnswer.Rows.Add(New Object() {0, "рекомендовать восстановить в число обучающихся Университета"})
                    tblComisAnswer.Rows.Add(New Object() {1, "отказать в восстановлении в число обучающихся Университета"})
                Case 3
                    tblComisAnswer.Rows.Add(New Object() {0, "рекомендовать " & ProtRepCaseValue("Планы", "ОснованиеИУП", 2, 0)})
                    tblComisAnswer.Rows.Add(New Object() {1, "отказать " & ProtRepCaseValue("Планы", "ОснованиеИУП", 5, 0)})
                Case 4
                    tblComisAnswer.Rows.Add(New Object() {0, "рекомендовать " & ProtRepCaseValue("Планы", "ОснованиеИУП", 3, 0)})
                    tblComisAnswer.Rows.Add(New Object() {1, "отказать " & ProtRepCaseValue("Планы", "ОснованиеИУП", 5, 0)})
            End Select
        End If
    End Sub

    ''' <summary>
    ''' A fixed list with IDs 0 to 7 used as the codes for the previous-education document type.
    ''' </summary>
    Public Sub CreateTableNameDocPrevEdu()
        AddColumn(tblNameDocPrevEdu, "ID", Type.GetType("System.Int32"))
        AddColumn(tblNameDocPrevEdu, "Name", Type.GetType("System.String"))
        tblNameDocPrevEdu.PrimaryKey = New DataColumn() {tblNameDocPrevEdu.Columns("ID")}
        tblNameDocPrevEdu.Rows.Add(New Object() {0, "Диплом о начальном профессиональном образовании"})
        tblNameDocPrevEdu.Rows.Add(New Object() {1, "Диплом о среднем профессиональном образовании"})
        tblNameDocPrevEdu.Rows.Add(New Object() {2, "Диплом о высшем профессиональном образовании"})
        tblNameDocPrevEdu.Rows.Add(New Object() {3, "Диплом специалиста"})
        tblNameDocPrevEdu.Rows.Add(New Object() {4, "Диплом бакалавра"})
        tblNameDocPrevEdu.Rows.Add(New Object() {5, "Диплом магистра"})
        tblNameDocPrevEdu.Rows.Add(New Object() {6, "Справка об обучении"})
        tblNameDocPrevEdu.Rows.Add(New Object() {7, "Справка о периоде обучения"})
    End Sub

    ''' <summary>
    ''' Mark holds the mark text shown in grids, Name the full name and Abbr the short form. The
    ''' rows come from the template or from the built-in scale.
    ''' </summary>
    Public Sub CreateTablePzOcenka()
        AddColumn(dtPzOcenka, "ID", Type.GetType("System.Int32"))
        AddColumn(dtPzOcenka, "Mark", Type.GetType("System.String"))
        AddColumn(dtPzOcenka, "Name", Type.GetType("System.String"))
        AddColumn(dtPzOcenka, "Abbr", Type.GetType("System.String"))
        dtPzOcenka.PrimaryKey = New DataColumn() {dtPzOcenka.Columns("ID")}
        FillTablePzOcenka()
    End Sub

    ''' <summary>
    ''' Resolves the template path with the same fallback chain and pathTemplates override as
    ''' CreateTableOsnovIUPGeneral. A missing file falls back to InitPzOcenka.
    ''' </summary>
    Private Sub FillTablePzOcenka()
        Dim fn As String = Path.Combine(NetPath, "Dat\ProtokolReportGeneral.frx")
        If Not File.Exists(fn) Then
            fn = Path.Combine(UOPath, "Dat\ProtokolReportGeneral.frx")
            If Not File.Exists(fn) Then
                fn = CorPath("Dat\ProtokolReportGeneral.frx")
            End If
        End If
        If pathTemplates IsNot Nothing Then
            Dim pt As PathTemplate = pathTemplates.Find(Function(p As PathTemplate) p.type = PathTemplate.KindDocument.УП)
            If pt IsNot Nothing Then
                fn = pt.path
            End If
        End If
        If Not File.Exists(fn) Then
            InitPzOcenka()
            Return
        End If
        Dim rpt1 As New FastReport.Report
        rpt1.Load(fn)
        ' When the template has no TbMarks object, the built-in scale is used.
        If rpt1.FindObject("TbMarks") IsNot Nothing Then
            Dim tbl As FastReport.Table.TableObject = CType(rpt1.FindObject("TbMarks"), FastReport.Table.TableObject)
            If tbl Is Nothing Then
                InitPzOcenka()
                Return
            End If
            ' The Без row comes first on both the template path and the built-in path, so the
            ' no-mark entry is always present.
            dtPzOcenka.Rows.Add(New Object() {[Global].Ocenka.Без, "", "", ""})
            For Each row As FastReport.Table.TableRow In tbl.Rows
                If row.ZOrder <> 0 Then
                    ' Template columns are mapped out of order: cell 1 goes to Mark, cell 3 to
                    ' Name and cell 2 to Abbr. Cell 0 must convert to Int32, and it must not
                    ' repeat the Без ID or any other ID, or the primary key throws.
                    dtPzOcenka.Rows.Add(New Object() {row(0).Text, row(1).Text, row(3).Text, row(2).Text})
                End If
            Next
        Else
            InitPzOcenka()
        End If
    End Sub

    ''' <summary>
    ''' The built-in scale used when the template file or its TbMarks table is unavailable.
    ''' </summary>
    Private Sub InitPzOcenka()
        dtPzOcenka.Rows.Add(New Object() {[Global].Ocenka.Без, "", "", ""})
        dtPzOcenka.Rows.Add(New Object() {[Global].Ocenka.Отлично, "5", "Отлично", "Отл"})
        dtPzOcenka.Rows.Add(New Object() {[Global].Ocenka.Хорошо, "4", "Хорошо", "Хоp"})
        dtPzOcenka.Rows.Add(New Object() {[Global].Ocenka.Удовлетворительно, "3", "Удовлетворительно", "Удовл"})
        dtPzOcenka.Rows.Add(New Object() {[Global].Ocenka.Зачет, "Зачет", "Зачтено", "Зач"})
    End Sub

    '    'Создание строки плана
    Public Sub InitNewPlanRow(ByVal vEduForm As Integer, ByVal vFormType As Integer, ByVal vOST As Single, ByVal vCountC As Integer, ByVal vCountI As Integer, Optional ByVal vID As Integer = 0, Optional ByVal isNotUpdatePlanRow As Boolean = False)
        ' With vID = 0 a new detached row is created. Otherwise the existing plan row is edited in
        ' place, and if it is not found, MyPlanRow is set to Nothing and nothing else changes.
        Dim PRow As dsSOLBEFEN.ПланыRow
        If vID = 0 Then
            PRow = PlanDS.Планы.NewRow
        Else
            PRow = CType(PlanDS.Планы.Rows.Find(vID), dsSOLBEFEN.ПланыRow)
            If PRow Is Nothing Then
                MyPlanRow = Nothing
                Return
            End If
        End If
        With PRow
            ' The active-programme code is copied only when OOPRow is set; otherwise the column
            ' keeps its default.
            If OOPRow IsNot Nothing Then !КодАктивногоООП = OOPRow!Код
            !КодУровняОбразования = vEduForm
            !КодФормыОбучения = vFormType
            !ТипГОСа = vOST
            ' The switch reads the EduForm field, not the vEduForm parameter. The values 102, 103
            ' and 104 set СрокОбучения to 4, 5 and 2; any other value leaves it unchanged.
            If EduOO Then
                Select Case EduForm
                    Case 102
                        .СрокОбучения = 4
                    Case 103
                        .СрокОбучения = 5
                    Case 104
                        .СрокОбучения = 2
                End Select
            End If
            ' The organisation code comes from the first head-branch row. If none exists, a blank
            ' head row is added first and its Код_филиала is read after Add, so the value is
            ' whatever the table assigns on insertion.
            Dim OrgFilRows() As DataRow = PlanDS.Филиалы.Select("Головное_учреждение=true")
            If OrgFilRows.Length > 0 Then
                !КодОрганизации = OrgFilRows(0)("Код_филиала")
            Else
                Dim FilRow As DataRow = PlanDS.Филиалы.NewRow
                FilRow!Полное_название = ""
                FilRow!Краткое_Название = ""
                FilRow!Головное_учреждение = True
                PlanDS.Филиалы.Rows.Add(FilRow)
                !КодОрганизации = FilRow!Код_филиала
            End If
            .НомерВерсииПриложения = MyApplicationVersionNum
            .ДатаВерсииПриложения = MyApplicationVersionDate.Date
            .ИмяПриложения = MyApplicationName
            .НомерПользователя = UserNum
            .ИмяПользователя = UserName
            ' Both fields come from the current year Y: the start year is Y and the academic year
            ' is the text "Y-(Y+1)".
            .ГодНачалаПодготовки = Year(Now)
            .УчебныйГод = Year(Now).ToString & "-" & (Year(Now) + 1).ToString

            .ЧислоКурсов = vCountC
            .СеместровНаКурсе = vCountI
            ' ЧислоСессий comes from the CountS field rather than from a parameter.
            .ЧислоСессий = CountS
        End With
        ' A new row is added to Планы before it becomes MyPlanRow.
        If PRow.RowState = DataRowState.Detached Then PlanDS.Планы.Rows.Add(PRow)
        ' With isNotUpdatePlanRow True, the row is still written and added, but MyPlanRow and its
        ' file name stay as they were.
        If Not isNotUpdatePlanRow Then
            MyPlanRow = PRow
            MyPlanRow.ИмяФайла = DefNewPlanName()
        End If
    End Sub

    ''' <summary>
    ''' Needs MyPlanRow to be set, because the new parameter row is linked to it through КодПлана;
    ''' PlanParamRow then points to the added row.
    ''' </summary>
    Public Sub InitNewPlanParamRow()
        Dim PRow As dsSOLBEFEN.ПараметрыПланаRow = PlanDS.ПараметрыПлана.NewПараметрыПланаRow
        PRow.КодПлана = MyPlanRow.Код
        PRow.count = 0
        PlanDS.ПараметрыПлана.Rows.Add(PRow)
        PlanParamRow = PRow
        PlanParamRow.IsSetEquals = True
        ' The flag blocks run in order, so the SPO block below can overwrite the ShowItogoAud and
        ' ShowItogoKontact values set here.
        If IsOnlyAud Then
            PlanParamRow.ShowItogoKontact = False
            PlanParamRow.ShowItogoAud = True
        End If

        If IsWithoutZE Then
            PlanParamRow.IsWithoutZE = IsWithoutZE
            PlanParamRow.ShowZETExp = False
            PlanParamRow.ShowZETFact = False
            PlanParamRow.ShowZETIm = False
            PlanParamRow.ShowZETOstIzuch = False
            PlanParamRow.ShowZETPereatt = False
            PlanParamRow.ShowHinZET = False
        End If

        If EduSPO_NPO Then
            ' When EduSPO3p or EduSPO3pp is set, auditorium totals are shown and the contact-work
            ' total and its summary column are hidden, while the contact-sum column stays visible.
            ' With neither flag, every one of these settings is reversed.
            PlanParamRow.FlagVisibleAudN = EduSPO3p OrElse EduSPO3pp
            PlanParamRow.FlagHideKontRInSvod = EduSPO3p OrElse EduSPO3pp
            PlanParamRow.FlagHideKontRSumInSvod = Not EduSPO3p AndAlso Not EduSPO3pp
            PlanParamRow.ShowItogoAud = EduSPO3p OrElse EduSPO3pp
            PlanParamRow.ShowItogoKontact = Not EduSPO3p AndAlso Not EduSPO3pp
            PlanParamRow.FlagCmptParentByChilds = True
            If EduSPO4 OrElse EduSPO4p Then PlanParamRow.OnlyGinGYP = True
        End If
    End Sub

End Class
