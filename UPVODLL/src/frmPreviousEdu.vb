' Lets the user edit a study plan's student name, sex, individual-plan basis and
' previous-education documents, and writes the declined (case-form) text for them into the plan's
' ПадежныеЗначения table. The constructor binds the editors to tables held by the CRUP object
' passed in. It also gives TableChanges the same schema as fRUP's change log. Grid edits and
' deletions go into TableChanges and are only applied when OK_Button_Click replays that log in a
' fixed order. After the replay, OK_Button_Click stores the header fields and seeds their six case
' rows. Cancel_Button_Click asks fRUP to restore old values from the log, and both buttons clear
' the log before closing.
Imports System.IO
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Utils
Imports SOLBEFEN.SOLBEFEN
Public Class frmPreviousEdu
    Inherits System.Windows.Forms.Form
    Dim fRUP As CRUP
    ''' <summary>
    ''' Change log for this dialog only. The code here reads its Status, TableName, IDRow,
    ''' FieldName, NewValue, Date and ID columns.
    ''' </summary>
    Dim TableChanges As DataTable
    Dim tblNameDoc As DataTable
    Sub New(ByVal vRUP As CRUP)
        'Вызов конструктора.
        InitializeComponent()
        Me.fRUP = vRUP
        TableChanges = New DataTable
        ' Clone copies only the columns of fRUP.DTableChange and no rows, so each dialog starts
        ' with an empty log.
        TableChanges = fRUP.DTableChange.Clone

        Me.txtSurname.EditValue = fRUP.MyPlanRow("ФамилияСтуд")
        Me.txtName.EditValue = fRUP.MyPlanRow("ИмяСтуд")
        Me.txtPatronymic.EditValue = fRUP.MyPlanRow("ОтчествоСтуд")
        ' A stored value of 1 checks the female button. On save, 1 is written back unless the male
        ' button is checked, so the two buttons round-trip the same 0/1 code.
        rbtFemale.Checked = (Main.GetValueIsDBNull(fRUP.MyPlanRow("ПолСтудента")) = 1)
        'Форма обучения
        With Me.EduFormLookUpEdit
            ' Each lookup is bound to a DataView over a table owned by fRUP. The form keeps no
            ' copy of these tables, so rows added to them here stay in fRUP.
            Dim v = New DataView(Me.fRUP.PlanDS.ФормаОбучения)
            .DataSource = v
            .DisplayMember = Me.fRUP.PlanDS.ФормаОбучения.ФормаОбученияColumn.ColumnName
            .ValueMember = Me.fRUP.PlanDS.ФормаОбучения.КодColumn.ColumnName
        End With
        'Основа обучения приема
        With Me.OsnovaLookUpEdit
            Dim v = New DataView(Me.fRUP.tblOsnovaPriema)

            .DataSource = v
            .DisplayMember = "Name"
            .ValueMember = "ID"
        End With
        'Предыдущее образование
        Dim v1 = New DataView(Me.fRUP.PlanDS.ПредОбразование)
        ' This is the unfiltered view. Delete_Button_Click later swaps it for a filtered view that
        ' hides rows marked for deletion.
        Me.GridControlPreviousEdu.DataSource = v1
        ' tblOsnovIUP is rebuilt before it is bound to LookUpEditOsnovIUP below, so this call must
        ' stay ahead of that binding.
        If fRUP.flagGeneralProtokol Then
            fRUP.CreateTableOsnovIUPGeneral(True)
        End If

        'Основание составления индивидуального учебного плана
        With Me.LookUpEditOsnovIUP.Properties
            Dim v = New DataView(Me.fRUP.tblOsnovIUP)
            .DataSource = v
            .DisplayMember = "Name"
            .ValueMember = "ID"
        End With
        ' The stored code of the individual-plan basis (0 to 3) later picks which phrase set
        ' OK_Button_Click writes into the case rows.
        Me.LookUpEditOsnovIUP.EditValue = Main.GetValueIsDBNull(fRUP.MyPlanRow("ОснованиеИУП"))

        'наименования документов предыдущего образования
        If File.Exists(Main.CorPath("Dat\ProtokolReport_STU.frx")) Then
            With LookUpEditNameDoc
                Dim v = New DataView(fRUP.tblNameDocPrevEdu)
                .DataSource = v
                .DisplayMember = "Name"
                .ValueMember = "Name"
            End With
            Me.GridViewPreviousEdu.Columns("НаименованиеДокумента").ColumnEdit = Me.LookUpEditNameDoc
            Me.GridViewPreviousEdu.Columns("НаименованиеДокумента").Width = 300
        End If

        ' When this check is true, GroupBox3 is hidden, the form shrinks by 60 pixels and
        ' GroupBox2 gets a fixed height.
        If Main.isFileExistsDorreVan Then
            GroupBox3.Visible = False
            Me.Height = Me.Height - 60
            Me.GroupBox2.Height = 186
        End If
    End Sub

    ''' <summary>
    ''' The log is applied in three passes: additions, then field modifications, then deletions.
    ''' After that the header fields and their case rows are written. Additions must come before
    ''' modifications so that new records get their case rows before any case-0 update is looked
    ''' for.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim foundRows() As DataRow
        Dim r As SOLBEFEN.dsSOLBEFEN.ПредОбразованиеRow
        Dim p As SOLBEFEN.dsSOLBEFEN.ПадежныеЗначенияRow
        ' Pass 1 covers records added during this dialog.
        foundRows = TableChanges.Select("Status=" & UPVRecordStatus.Added)
        For i As Integer = 0 To foundRows.Length - 1
            Dim r1 As DataRow = foundRows(i)
            ' IDRow links a log entry to ПредОбразование.Код. If no row is found, the entry is
            ' skipped.
            r = fRUP.PlanDS.ПредОбразование.FindByКод(r1("IDRow"))
            If Not r Is Nothing Then
                r.КодПлана = fRUP.MyPlanRow.Код
                ' The case-0 row is used as a marker. If it is missing, six rows for cases 0 to 5
                ' are created, and each holds the same undeclined document name.
                Dim foundPadeg() As SOLBEFEN.dsSOLBEFEN.ПадежныеЗначенияRow = fRUP.PlanDS.ПадежныеЗначения.Select("ИмяТаблицы='ПредОбразование' AND ИмяСтолбца='НаименованиеДокумента' AND Падеж=0 AND КодПредОбразования=" & r.Код)
                If foundPadeg.Length = 0 Then
                    For iPadeg As Integer = 0 To 5
                        p = fRUP.PlanDS.ПадежныеЗначения.NewПадежныеЗначенияRow()
                        p.КодПлана = fRUP.MyPlanRow.Код
                        p.ИмяТаблицы = "ПредОбразование"
                        p.ИмяСтолбца = "НаименованиеДокумента"
                        p.КодПредОбразования = r.Код
                        p.Падеж = iPadeg
                        p("Значение") = r("НаименованиеДокумента")
                        fRUP.PlanDS.ПадежныеЗначения.AddПадежныеЗначенияRow(p)
                    Next
                End If

                ' The organisation name gets the same treatment: six identical case rows, created
                ' only when the case-0 row is absent.
                foundPadeg = fRUP.PlanDS.ПадежныеЗначения.Select("ИмяТаблицы='ПредОбразование' AND ИмяСтолбца='ОбразоватОрганизация' AND Падеж=0 AND КодПредОбразования=" & r.Код)
                If foundPadeg.Length = 0 Then
                    For iPadeg As Integer = 0 To 5
                        Dim r12 As SOLBEFEN.dsSOLBEFEN.ПадежныеЗначенияRow
                        r12 = fRUP.PlanDS.ПадежныеЗначения.NewПадежныеЗначенияRow()
                        r12.КодПлана = fRUP.MyPlanRow.Код
                        r12.ИмяТаблицы = "ПредОбразование"
                        r12.ИмяСтолбца = "ОбразоватОрганизация"
                        r12.КодПредОбразования = r.Код
                        r12.Падеж = iPadeg
                        r12("Значение") = r("ОбразоватОрганизация")
                        fRUP.PlanDS.ПадежныеЗначения.AddПадежныеЗначенияRow(r12)
                    Next
                End If
            End If
        Next

        ' Pass 2 covers only the two declinable fields. Only the case-0 row receives NewValue. For
        ' example, if a document name changes from A to B, case 0 becomes B while cases 1 to 5
        ' still hold A.
        foundRows = TableChanges.Select("Status=" & UPVRecordStatus.Modified & " AND TableName = 'ПредОбразование' AND (FieldName = 'НаименованиеДокумента' OR FieldName = 'ОбразоватОрганизация')")
        For i As Integer = 0 To foundRows.Length - 1
            Dim r1 As DataRow = foundRows(i)
            r = fRUP.PlanDS.ПредОбразование.FindByКод(r1("IDRow"))
            If Not r Is Nothing Then
                ' The logged FieldName is inserted straight into the filter, so it must be one of
                ' the two column names selected above.
                Dim foundPadeg() As SOLBEFEN.dsSOLBEFEN.ПадежныеЗначенияRow = fRUP.PlanDS.ПадежныеЗначения.Select("ИмяТаблицы='ПредОбразование' AND ИмяСтолбца='" & r1("FieldName") & "' AND Падеж=0 AND КодПредОбразования=" & r.Код)
                If foundPadeg.Length > 0 Then
                    foundPadeg(0).Значение = r1("NewValue")
                End If
            End If
        Next

        ' Pass 3 marks rows for deletion in the dataset. The ПадежныеЗначения rows tied to those
        ' records are left as they are here.
        foundRows = TableChanges.Select("Status=" & UPVRecordStatus.Deleted)
        For i As Integer = 0 To foundRows.Length - 1
            Dim r1 As DataRow = foundRows(i)
            r = fRUP.PlanDS.ПредОбразование.FindByКод(r1("IDRow"))
            If Not r Is Nothing Then
                r.Delete()
            End If
        Next

        ' The basis is written to the plan row first, because every check below reads it back from
        ' there.
        fRUP.MyPlanRow("ОснованиеИУП") = Me.LookUpEditOsnovIUP.EditValue
        ' Six rows are seeded only when the basis code is non-zero and no case-0 row exists yet.
        ' Their text is the Name of the matching tblOsnovIUP row, or an empty string if Find
        ' returns nothing. Code 0 seeds nothing, so for that code the template blocks below can
        ' only overwrite rows that already exist.
        If Main.GetValueIsDBNull(fRUP.MyPlanRow("ОснованиеИУП")) <> 0 AndAlso fRUP.PlanDS.ПадежныеЗначения.Select("ИмяТаблицы='Планы' AND ИмяСтолбца='ОснованиеИУП' AND Падеж=0").Length = 0 Then
            For iPadeg As Integer = 0 To 5
                Dim p3 As SOLBEFEN.dsSOLBEFEN.ПадежныеЗначенияRow
                p3 = fRUP.PlanDS.ПадежныеЗначения.NewПадежныеЗначенияRow()
                p3.КодПлана = fRUP.MyPlanRow.Код
                p3.ИмяТаблицы = "Планы"
                p3.ИмяСтолбца = "ОснованиеИУП"
                p3.Падеж = iPadeg
                p3("Значение") = If(fRUP.tblOsnovIUP.Rows.Find(Me.LookUpEditOsnovIUP.EditValue) Is Nothing, "", fRUP.tblOsnovIUP.Rows.Find(Me.LookUpEditOsnovIUP.EditValue)("Name"))
                fRUP.PlanDS.ПадежныеЗначения.AddПадежныеЗначенияRow(p3)
            Next
        End If
        'запись в склоняемые значения вставок в протоколы о переводе и зачислении обучащихся по основной образовательной программе высшего образования
        If File.Exists(Main.CorPath("Dat\ProtokolReport_SYBELIX.frx")) Then
            Select Case Main.GetValueIsDBNull(fRUP.MyPlanRow("ОснованиеИУП"))
                Case 0
                    For iPadeg As Integer = 0 To 5
                        Dim foundPadeg() As SOLBEFEN.dsSOLBEFEN.ПадежныеЗначенияRow = fRUP.PlanDS.ПадежныеЗначения.Select("ИмяТаблицы='Планы' AND ИмяСтолбца='ОснованиеИУП' AND Падеж=" & iPadeg)
                        If foundPadeg.Length <> 0 Then
                            Select Case iPadeg
                                ' Cases 0 and 3 get the same form in this phrase set.
                                Case 0, 3
                                    foundPadeg(0).Значение = "восстановление"
                                Case 1
                                    foundPadeg(0).Значение = "восстановления"
                                Case 2
                                    foundPadeg(0).Значение = "восстановлению"
                                Case 4
                                    foundPadeg(0).Значение = "восстановлением"
                                Case 5
                                    foundPadeg(0).Значение = "восстановлении"
                            End Select
                        End If
                    Next
                Case 1
                    For iPadeg As Integer = 0 To 5
                        Dim foundPadeg() As SOLBEFEN.dsSOLBEFEN.ПадежныеЗначенияRow = fRUP.PlanDS.ПадежныеЗначения.Select("ИмяТаблицы='Планы' AND ИмяСтолбца='ОснованиеИУП' AND Падеж=" & iPadeg)
                        If foundPadeg.Length <> 0 Then
                            Select Case iPadeg
                                Case 0, 3
                                    foundPadeg(0).Значение = "зачисление"
                                Case 1
                                    foundPadeg(0).Значение = "зачисления"
                                Case 2
                                    foundPadeg(0).Значение = "зачислению"
                                Case 4
                                    foundPadeg(0).Значение = "зачислением"
                                Case 5
                                    foundPadeg(0).Значение = "зачислении"
                            End Select
                        End If
                    Next
                Case 2
                    For iPadeg As Integer = 0 To 5
                        Dim foundPadeg() As SOLBEFEN.dsSOLBEFEN.ПадежныеЗначенияRow = fRUP.PlanDS.ПадежныеЗначения.Select("ИмяТаблицы='Планы' AND ИмяСтолбца='ОснованиеИУП' AND Падеж=" & iPadeg)
                        If foundPadeg.Length <> 0 Then
                            Select Case iPadeg
                                Case 0, 3
                                    foundPadeg(0).Значение = "перевод"
                                Case 1
                                    foundPadeg(0).Значение = "перевода"
                                Case 2
                                    foundPadeg(0).Значение = "переводу"
                                Case 4
                                    foundPadeg(0).Значение = "переводом"
                                Case 5
                                    foundPadeg(0).Значение = "переводе"
                            End Select
                        End If
                    Next
                Case 3
                    For iPadeg As Integer = 0 To 5
                        Dim foundPadeg() As SOLBEFEN.dsSOLBEFEN.ПадежныеЗначенияRow = fRUP.PlanDS.ПадежныеЗначения.Select("ИмяТаблицы='Планы' AND ИмяСтолбца='ОснованиеИУП' AND Падеж=" & iPadeg)
                        If foundPadeg.Length <> 0 Then
                            Select Case iPadeg
                                Case 0, 3
                                    foundPadeg(0).Значение = "выход из академического отпуска"
                                Case 1
                                    foundPadeg(0).Значение = "выхода из академического отпуска"
                                Case 2
                                    foundPadeg(0).Значение = "выходу из академического отпуска"
                                Case 4
                                    foundPadeg(0).Значение = "выходом из академического отпуска"
                                Case 5
                                    foundPadeg(0).Значение = "выходе из академического отпуска"
                            End Select
                        End If
                    Next
            End Select
        End If
        'запись в склоняемые значения вставок в протоколы о переводе и зачислении обучащихся по основной образовательной программе высшего образования
        If File.Exists(Main.CorPath("Dat\ProtokolReport_STU.frx")) Then
            Select Case Main.GetValueIsDBNull(fRUP.MyPlanRow("ОснованиеИУП"))
                Case 0
                    For iPadeg As Integer = 0 To 5
                        Dim foundPadeg() As SOLBEFEN.dsSOLBEFEN.ПадежныеЗначенияRow = fRUP.PlanDS.ПадежныеЗначения.Select("ИмяТаблицы='Планы' AND ИмяСтолбца='ОснованиеИУП' AND Падеж=" & iPadeg)
                        If foundPadeg.Length <> 0 Then
                            Select Case iPadeg
                                Case 0, 3
                                    foundPadeg(0).Значение = "перевод из другой образовательной организации в Современный технический Университет"
                                Case 1
                                    foundPadeg(0).Значение = "перевода из другой образовательной организации в Современный технический Университет"
                                Case 2
                                    foundPadeg(0).Значение = "переводу из другой образовательной организации в Современный технический Университет"
                                Case 4
                                    foundPadeg(0).Значение = "переводом из другой образовательной организации в Современный технический Университет"
                                Case 5
                                    foundPadeg(0).Значение = "переводе из другой образовательной организации в Современный технический Университет"
                            End Select
                        End If
                    Next
                Case 1
                    For iPadeg As Integer = 0 To 5
                        Dim foundPadeg() As SOLBEFEN.dsSOLBEFEN.ПадежныеЗначенияRow = fRUP.PlanDS.ПадежныеЗначения.Select("ИмяТаблицы='Планы' AND ИмяСтолбца='ОснованиеИУП' AND Падеж=" & iPadeg)
                        If foundPadeg.Length <> 0 Then
                            Select Case iPadeg
                                Case 0, 3
                                    foundPadeg(0).Значение = "перевод внутри Современного технического университета"
                                Case 1
                                    foundPadeg(0).Значение = "перевода внутри Современного технического университета"
                                Case 2
                                    foundPadeg(0).Значение = "переводу внутри Современного технического университета"
                                Case 4
                                    foundPadeg(0).Значение = "переводом внутри Современного технического университета"
                                Case 5
                                    foundPadeg(0).Значение = "переводе внутри Современного технического университета"
                            End Select
                        End If
                    Next
                Case 2
                    For iPadeg As Integer = 0 To 5
                        Dim foundPadeg() As SOLBEFEN.dsSOLBEFEN.ПадежныеЗначенияRow = fRUP.PlanDS.ПадежныеЗначения.Select("ИмяТаблицы='Планы' AND ИмяСтолбца='ОснованиеИУП' AND Падеж=" & iPadeg)
                        If foundPadeg.Length <> 0 Then
                            Select Case iPadeg
                                Case 0, 3
                                    foundPadeg(0).Значение = "восстановление для продолжения обучения в Современном техническом университете"
                                Case 1
                                    foundPadeg(0).Значение = "восстановления для продолжения обучения в Современном техническом университете"
                                Case 2
                                    foundPadeg(0).Значение = "восстановлению для продолжения обучения в Современном техническом университете"
                                Case 4
                                    foundPadeg(0).Значение = "восстановлением для продолжения обучения в Современном техническом университете"
                                Case 5
                                    foundPadeg(0).Значение = "восстановлении для продолжения обучения в Современном техническом университете"
                            End Select
                        End If
                    Next
                Case 3
                    For iPadeg As Integer = 0 To 5
                        Dim foundPadeg() As SOLBEFEN.dsSOLBEFEN.ПадежныеЗначенияRow = fRUP.PlanDS.ПадежныеЗначения.Select("ИмяТаблицы='Планы' AND ИмяСтолбца='ОснованиеИУП' AND Падеж=" & iPadeg)
                        If foundPadeg.Length <> 0 Then
                            Select Case iPadeg
                                ' For code 3, cases 0 and 3 get different forms, while cases 1, 2
                                ' and 5 share one form.
                                Case 0
                                    foundPadeg(0).Значение = "ликвидация разницы в учебных планах, возникшей в результате возврата из академического (иного вида) отпуска"
                                Case 1, 2, 5
                                    foundPadeg(0).Значение = "ликвидации разницы в учебных планах, возникшей в результате возврата из академического (иного вида) отпуска"
                                Case 3
                                    foundPadeg(0).Значение = "ликвидацию разницы в учебных планах, возникшей в результате возврата из академического (иного вида) отпуска"
                                Case 4
                                    foundPadeg(0).Значение = "ликвидацией разницы в учебных планах, возникшей в результате возврата из академического (иного вида) отпуска"
                            End Select
                        End If
                    Next
            End Select
        End If
        'Фамилия
        fRUP.MyPlanRow("ФамилияСтуд") = Me.txtSurname.EditValue
        ' Each name part gets six identical case rows, but only the first time. Once a case-0 row
        ' exists, editing the surname updates the plan row but leaves the existing case rows
        ' holding the old text.
        If Main.GetStrValueIsDBNull(fRUP.MyPlanRow("ФамилияСтуд")) <> "" AndAlso fRUP.PlanDS.ПадежныеЗначения.Select("ИмяТаблицы='Планы' AND ИмяСтолбца='ФамилияСтуд' AND Падеж=0").Length = 0 Then
            For iPadeg As Integer = 0 To 5
                Dim p4 As SOLBEFEN.dsSOLBEFEN.ПадежныеЗначенияRow
                p4 = fRUP.PlanDS.ПадежныеЗначения.NewПадежныеЗначенияRow()
                p4.КодПлана = fRUP.MyPlanRow.Код
                p4.ИмяТаблицы = "Планы"
                p4.ИмяСтолбца = "ФамилияСтуд"
                p4.Падеж = iPadeg
                p4("Значение") = Me.txtSurname.EditValue
                fRUP.PlanDS.ПадежныеЗначения.AddПадежныеЗначенияRow(p4)
            Next
        End If
        'Имя
        fRUP.MyPlanRow("ИмяСтуд") = Me.txtName.EditValue
        If Main.GetStrValueIsDBNull(fRUP.MyPlanRow("ИмяСтуд")) <> "" AndAlso fRUP.PlanDS.ПадежныеЗначения.Select("ИмяТаблицы='Планы' AND ИмяСтолбца='ИмяСтуд' AND Падеж=0").Length = 0 Then
            For iPadeg As Integer = 0 To 5
                Dim p4 As SOLBEFEN.dsSOLBEFEN.ПадежныеЗначенияRow
                p4 = fRUP.PlanDS.ПадежныеЗначения.NewПадежныеЗначенияRow()
                p4.КодПлана = fRUP.MyPlanRow.Код
                p4.ИмяТаблицы = "Планы"
                p4.ИмяСтолбца = "ИмяСтуд"
                p4.Падеж = iPadeg
                p4("Значение") = Me.txtName.EditValue
                fRUP.PlanDS.ПадежныеЗначения.AddПадежныеЗначенияRow(p4)
            Next
        End If
        'Отчество
        fRUP.MyPlanRow("ОтчествоСтуд") = Me.txtPatronymic.EditValue
        If Main.GetStrValueIsDBNull(fRUP.MyPlanRow("ОтчествоСтуд")) <> "" AndAlso fRUP.PlanDS.ПадежныеЗначения.Select("ИмяТаблицы='Планы' AND ИмяСтолбца='ОтчествоСтуд' AND Падеж=0").Length = 0 Then
            For iPadeg As Integer = 0 To 5
                Dim p4 As SOLBEFEN.dsSOLBEFEN.ПадежныеЗначенияRow
                p4 = fRUP.PlanDS.ПадежныеЗначения.NewПадежныеЗначенияRow()
                p4.КодПлана = fRUP.MyPlanRow.Код
                p4.ИмяТаблицы = "Планы"
                p4.ИмяСтолбца = "ОтчествоСтуд"
                p4.Падеж = iPadeg
                p4("Значение") = Me.txtPatronymic.EditValue
                fRUP.PlanDS.ПадежныеЗначения.AddПадежныеЗначенияRow(p4)
            Next
        End If
        ' ФИО is rebuilt only when the surname or first name is non-empty. Each non-empty part
        ' adds itself and a trailing space. For example, surname A, first name B and an empty
        ' patronymic give "A B ", and Trim turns that into "A B".
        If Main.GetStrValueIsDBNull(fRUP.MyPlanRow("ФамилияСтуд")) <> "" OrElse Main.GetStrValueIsDBNull(fRUP.MyPlanRow("ИмяСтуд")) <> "" Then
            fRUP.MyPlanRow.ФИО = (If(Main.GetStrValueIsDBNull(fRUP.MyPlanRow("ФамилияСтуд")) <> "", Main.GetStrValueIsDBNull(fRUP.MyPlanRow("ФамилияСтуд")) & " ", "") &
            If(Main.GetStrValueIsDBNull(fRUP.MyPlanRow("ИмяСтуд")) <> "", Main.GetStrValueIsDBNull(fRUP.MyPlanRow("ИмяСтуд")) & " ", "") &
            If(Main.GetStrValueIsDBNull(fRUP.MyPlanRow("ОтчествоСтуд")) <> "", Main.GetStrValueIsDBNull(fRUP.MyPlanRow("ОтчествоСтуд")), ""))
            fRUP.MyPlanRow.ФИО = Trim(fRUP.MyPlanRow.ФИО)
        End If
        'Пол
        fRUP.MyPlanRow.ПолСтудента = If(Me.rbtMale.Checked, 0, 1)
        ' The log is emptied after being applied, so the applied changes cannot be undone or
        ' replayed from it.
        TableChanges.Clear()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    '****************************************************
    '************Ф-я склонения по падежам*******************
    '****************************************************
    Sub MakePadeg(ByVal pLastName As String, ByVal pFirstName As String, ByVal pMiddleName As String, ByVal cSex As String, ByVal nPadeg As Integer)
        ' MakePadeg asks a late-bound COM declension object for the full name in case nPadeg and
        ' stores only the surname part.
        Dim pADIO As Object

        Dim strFIO As String = ""
        pADIO = CreateObject("PadegUCA.Declension")
        If pADIO Is Nothing Then
            ' The component takes 1-based case numbers, while stored rows are 0-based, so nPadeg 2
            ' is written as Падеж 1. If no object is available, the undeclined surname is stored
            ' instead.
            AddPadeg("ФамилияСтуд", pLastName, nPadeg - 1)
            Exit Sub
        End If
        Try
            strFIO = pADIO.GetFIOPadeg(pLastName, pFirstName, pMiddleName, cSex, nPadeg)
            pADIO = Nothing
        Catch ex As Exception
            ' If declension fails, an error is shown and nothing is stored for that case.
            MessageBox.Show("Ошибка при склонении ФИО: " & ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        'разделитель надо использовать тот же, что и в PadegUCA
        Dim strFIOList() As String
        ' The component returns the parts separated by spaces. Only the first token, taken as the
        ' surname, is kept, and only when a surname was passed in.
        strFIOList = strFIO.Split(" "c)

        If Not pLastName = "" Then
            If strFIOList.Length > 0 Then
                AddPadeg("ФамилияСтуд", strFIOList(0), nPadeg - 1)
            End If
        End If
    End Sub
    '****************************************************
    '************Ф-я добавления склоняемого значения ********
    '****************************************************
    Private Sub AddPadeg(ByVal vColName As String, ByVal value As String, ByVal nPadeg As Integer)
        ' This is an upsert keyed on table 'Планы', the column name and the case number. It adds a
        ' new row when none matches and otherwise overwrites the value of the first match.
        Dim foundPadeg() As SOLBEFEN.dsSOLBEFEN.ПадежныеЗначенияRow = fRUP.PlanDS.ПадежныеЗначения.Select("ИмяТаблицы='Планы' AND ИмяСтолбца='" & vColName & "' AND Падеж=" & nPadeg)
        If foundPadeg.Length = 0 Then
            Dim p5 As SOLBEFEN.dsSOLBEFEN.ПадежныеЗначенияRow
            p5 = fRUP.PlanDS.ПадежныеЗначения.NewПадежныеЗначенияRow()
            p5.КодПлана = fRUP.MyPlanRow.Код
            p5.ИмяТаблицы = "Планы"
            p5.ИмяСтолбца = vColName
            p5.Падеж = nPadeg
            p5("Значение") = value
            fRUP.PlanDS.ПадежныеЗначения.AddПадежныеЗначенияRow(p5)
        Else
            foundPadeg(0)("Значение") = value
        End If
    End Sub

    Private Sub Delete_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Delete_Button.Click
        Dim r As DataRow = Me.GridViewPreviousEdu.GetFocusedDataRow
        If Not r Is Nothing Then
            ' A Detached row is a new grid row that was never added to the table, so there is
            ' nothing to log for it.
            If r.RowState <> DataRowState.Detached Then
                ' The row is only logged as Deleted. It stays in ПредОбразование until
                ' OK_Button_Click applies pass 3, or until Cancel restores it.
                fRUP.AddRowChanges(TableChanges, fRUP.PlanDS.DataSetName, fRUP.PlanDS.ПредОбразование.TableName, r("Код"), UPVRecordStatus.Deleted, "", Nothing, Nothing)
                Dim filter As String = ""
                ' The filter is rebuilt from every Deleted entry in the log, not just this one.
                ' For example, deleted IDs 5 and 9 give "Код<>5 and Код<>9".
                Dim rCh() As DataRow = TableChanges.Select("TableName='" & fRUP.PlanDS.ПредОбразование.TableName & "' and Status=" & UPVRecordStatus.Deleted)
                For Each rr As DataRow In rCh
                    filter = filter & (If(filter = "", "", " and ") & "Код<>" & rr("IDRow"))
                Next
                Dim v = New DataView(fRUP.PlanDS.ПредОбразование)
                v.RowFilter = filter
                ' A new view replaces the grid's data source, so the grid hides every row logged
                ' as deleted while the table still holds them.
                Me.GridControlPreviousEdu.DataSource = v
            End If
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Each logged change is undone through fRUP.SetOldValue by its log ID, in ascending Date
        ' order.
        Dim r() As DataRow = TableChanges.Select(Nothing, "Date ASC")
        For Each r1 As DataRow In r
            fRUP.SetOldValue(TableChanges, r1("ID"))
        Next
        TableChanges.Clear()
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub GridViewPreviousEdu_CellValueChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridViewPreviousEdu.CellValueChanged
        Dim r As DataRow = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView).GetDataRow(e.RowHandle)
        ' A Detached row is a new grid line. If its document name is blank it is logged as
        ' Deleted. Otherwise it is attached to ПредОбразование and logged as Added, so pass 1 of
        ' OK_Button_Click will give it case rows.
        If r.RowState = DataRowState.Detached Then
            If Trim(Main.GetStrValueIsDBNull(r("НаименованиеДокумента"))) = "" Then
                fRUP.AddRowChanges(TableChanges, fRUP.PlanDS.DataSetName, fRUP.PlanDS.ПредОбразование.TableName, r("Код"), UPVRecordStatus.Deleted, "", Nothing, Nothing)
            Else
                fRUP.PlanDS.ПредОбразование.Rows.Add(r)
                fRUP.AddRowChanges(TableChanges, fRUP.PlanDS.DataSetName, fRUP.PlanDS.ПредОбразование.TableName, r("Код"), UPVRecordStatus.Added, "", Nothing, Nothing)
            End If
        Else
            ' Rows added during this dialog get no Modified entries, because pass 1 reads their
            ' current values anyway.
            If TableChanges.Select("Status = " & UPVRecordStatus.Added & " AND IdRow = " & r("Код")).Length = 0 Then
                ' Each field keeps a single Status 2 entry. Later edits update only its new value,
                ' so the first old value is kept.
                Dim r1() As DataRow = TableChanges.Select("Status = " & UPVRecordStatus.Modified & " AND IdRow = " & r("Код") & " AND TableName = 'ПредОбразование' AND FieldName = '" & e.Column.FieldName & "'")
                If r1.Length > 0 Then
                    r1(0)("NewValue") = r(e.Column.FieldName)
                Else
                    ' A new Modified entry records the table, row ID, field name and the old and
                    ' new values.
                    fRUP.AddRowChanges(TableChanges, fRUP.PlanDS.DataSetName, fRUP.PlanDS.ПредОбразование.TableName, r("Код"), UPVRecordStatus.Modified, e.Column.FieldName, r(e.Column.FieldName, DataRowVersion.Current), r(e.Column.FieldName))
                End If
            End If
        End If
    End Sub

    Private Sub LookUpEditNameDoc_ProcessNewValue(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ProcessNewValueEventArgs) Handles LookUpEditNameDoc.ProcessNewValue
        ' This runs when the user types text that is not in the document-name list. An empty entry
        ' is ignored.
        If CStr(e.DisplayValue) <> String.Empty Then
            If MessageBox.Show(Me, "Добавить в список новое значение'" & e.DisplayValue.ToString & "'?", "Confirm", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                ' After the user confirms, the text is appended with an ID equal to the current
                ' row count, so a list of 7 rows gets ID 7. Setting Handled accepts the value,
                ' while answering No leaves the event unhandled.
                fRUP.tblNameDocPrevEdu.Rows.Add(fRUP.tblNameDocPrevEdu.Rows.Count, e.DisplayValue.ToString)
                e.Handled = True
            End If
        End If
    End Sub
End Class
