' Builds a default file name for a study plan and loads activity types and competencies into the
' plan dataset PlanDS, either through MyWS or from a local Access database read over Jet OLE DB.
' ImportVD and UpdateVD get activity types from MyWS. ImportDataFromMDB reads from a .mdb file
' chosen by EduSPO_NPO and, depending on its option, replaces activity types, replaces
' competencies, or removes activity types the source no longer lists. When clearing, the plan link
' tables are emptied before the competence and activity-type tables, ClearInfoCmpt is called, and
' FillVDforPlan runs after activity types are reloaded.
Imports SOLBEFEN, SOLBEFEN.BXLClasses, SOLBEFEN.LookupEngine.clsLookupManager
Imports System.IO
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports FastReport
Imports DevExpress.XtraCharts
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Spreadsheet

Partial Public Class CRUP
    ' Данные

    ' Методы

    Public Function DefNewPlanName() As String
        ' The defaults keep the name's shape when data is missing: with no OOPRow the code part is
        ' "000000", and with no usable study year the year part is "00".
        Dim shifr As String = "000000"
        Dim urovenSuffix As String = ""
        Dim god As String = "00"
        Dim kursy As String = ""
        If OOPRow IsNot Nothing Then
            shifr = OOPRow.Шифр
        End If
        Dim kurs As Integer = 0
        ' Only courses with a positive count in at least one of the four count columns are used.
        ' Sorting by course keeps equal courses next to each other, so comparing with the last
        ' appended course is enough to skip repeats; courses 1, 1, 2 and 3 give "123".
        For Each kontRow As dsSOLBEFEN.ПланыКонтингентRow In PlanDS.ПланыКонтингент.Select("ЧислоОбучающихся > 0 OR ЧислоПолучДопКвалификацию > 0 OR ЧислоСдающихКандидатскиеЭкзамены > 0 OR ЧислоСоискателей > 0", "Курс ASC")
            If Not kontRow.IsКурсNull() AndAlso kontRow.Курс <> kurs Then
                kurs = kontRow.Курс
                kursy &= kurs.ToString()
            End If
        Next
        If kursy = "" Then
            kursy = "00"
        End If
        ' The level suffix is added only below standard 3.5; from 3.5 on, or for a level not
        ' listed, the code part is followed directly by "_".
        If OST < 3.5 Then
            Select Case MyPlanRow("КодУровняОбразования")
                Case SOLBEFEN.[Global].EduForm.Specialitet
                    urovenSuffix = "_65"
                Case SOLBEFEN.[Global].EduForm.Bakalavriat
                    urovenSuffix = "_62"
                Case SOLBEFEN.[Global].EduForm.Magistratura
                    urovenSuffix = "_68"
                Case SOLBEFEN.[Global].EduForm.Aspirantura
                    urovenSuffix = "_78"
                Case SOLBEFEN.[Global].EduForm.Ordinatura
                    urovenSuffix = "_72"
                Case SOLBEFEN.[Global].EduForm.Assistentura
                    urovenSuffix = "_75"
            End Select
        End If
        ' Takes the third and fourth characters of the study year, so the year needs at least four
        ' characters.
        If Not MyPlanRow.IsУчебныйГодNull() AndAlso MyPlanRow.УчебныйГод.Length >= 4 Then
            god = MyPlanRow.УчебныйГод.Substring(2, 2)
        End If
        ' Example: with ZaochF set, code "123456", bachelor level below 3.5, no year and courses 1
        ' and 2, the result is "z123456_62_00_12". ZaochF is checked before OZF.
        Return If(ZaochF, "z", If(OZF, "v", "")) & shifr & urovenSuffix & "_" & god & "_" & kursy
    End Function

    ''' <summary>
    ''' Returns ".plx" for every level.
    ''' </summary>
    Public ReadOnly Property FileExt(Optional uroven As Integer = -1) As String
        Get
            If uroven = -1 Then
                uroven = EduForm
            End If
            Return ".plx"
        End Get
    End Property

    Public Sub ImportVD(clear_data As Boolean)
        ' Without an OOPRow nothing is cleared or imported.
        If OOPRow IsNot Nothing Then
            If clear_data Then
                ' Constraints are turned off so linked rows can be removed in bulk. Turning them
                ' back on checks the whole dataset again, and any violation it finds is not caught
                ' here.
                PlanDS.EnforceConstraints = False
                ModulPlan.DeleteAllRows(PlanDS.ПланыКомпетенцииПрофСтандарты)
                ModulPlan.DeleteAllRows(PlanDS.ПланыВидыДеятельности)
                ModulPlan.DeleteAllRows(PlanDS.ПланыКомпетенцииДисциплины)
                ModulPlan.DeleteAllRows(PlanDS.ПланыКомпетенции)
                PlanDS.Компетенции.Clear()
                PlanDS.ВидыДеятельности.Clear()
                ModulPlan.ClearInfoCmpt()
                PlanDS.EnforceConstraints = True
            End If
            ' Import errors are shown to the user, and execution continues to FillVDforPlan.
            Try
                ' No target table is passed here; UpdateVD passes its own table so it can compare
                ' the result.
                MyWS.importVD(MyPlanRow, CType(Nothing, dsSOLBEFEN.ВидыДеятельностиDataTable))
            Catch ex As Exception
                MessageBox.Show("Во время выполнения операции произошла ошибка!" & vbCrLf & ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
            ' Runs even after a failed import, so the plan's activity-type list is rebuilt from
            ' whatever PlanDS now holds.
            ModulPlan.FillVDforPlan()
        End If
    End Sub

    Public Sub UpdateVD()
        If OOPRow IsNot Nothing Then
            ' Activity types are fetched into a separate table and used only to decide what to
            ' remove; nothing from it is added to PlanDS.
            Dim newVD As New dsSOLBEFEN.ВидыДеятельностиDataTable()
            MyWS.importVD(MyPlanRow, newVD)
            ' Select() returns an array snapshot, so rows can be deleted while the loop runs.
            For Each vdRow As dsSOLBEFEN.ВидыДеятельностиRow In PlanDS.ВидыДеятельности.Select()
                If newVD.FindByКод(vdRow.Код) Is Nothing Then
                    ' The plan link rows for an activity type are deleted before the activity type
                    ' itself.
                    For Each planVdRow As dsSOLBEFEN.ПланыВидыДеятельностиRow In CType(PlanDS.ПланыВидыДеятельности.Select("КодВидаДеятельности=" & vdRow.Код), dsSOLBEFEN.ПланыВидыДеятельностиRow())
                        planVdRow.Delete()
                    Next
                    vdRow.Delete()
                End If
            Next
        End If
    End Sub

    Public Sub ImportDataFromMDB(Optional OptImport As Integer = 0)
        ' If the file is missing, the method stops before PlanDS is touched.
        Dim mdbPath As String = If(EduSPO_NPO, Main.CorPath("Dat\CompetenceSPO.mdb"), Main.CorPath("Dat\CompetenceTbl.mdb"))
        If Not File.Exists(mdbPath) Then
            MsgBox("Отсутствует файл '" & mdbPath & "'", MsgBoxStyle.Critical, "Ошибка")
            Exit Sub
        End If
        ' The path is enclosed in single quotes so the connection string can be parsed even if the
        ' path contains spaces.
        Dim connStr As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source='" & mdbPath & "'"
        Using conn As New OleDbConnection(connStr)
            Try
                conn.Open()
            Catch ex As Exception
                MsgBox("Произошла ошибка: " & vbCrLf & ex.Message)
                conn.Dispose()
                Exit Sub
            End Try
            Try
                Dim adapter As OleDbDataAdapter = Nothing
                ' Any option other than 1, 2 or 3, including the default 0, only opens and closes
                ' the connection.
                Select Case OptImport
                    ' Option 1 clears all competence and activity-type data for the plan, then
                    ' loads the activity types of the plan's standard.
                    Case 1
                        ModulPlan.DeleteAllRows(PlanDS.ПланыКомпетенцииПрофСтандарты)
                        ModulPlan.DeleteAllRows(PlanDS.ПланыВидыДеятельности)
                        ModulPlan.DeleteAllRows(PlanDS.ПланыКомпетенцииДисциплины)
                        ModulPlan.DeleteAllRows(PlanDS.ПланыКомпетенции)
                        PlanDS.Компетенции.Clear()
                        PlanDS.ВидыДеятельности.Clear()
                        ModulPlan.ClearInfoCmpt()
                        Dim oop As dsSOLBEFEN.ООПRow = CType(PlanDS.ООП.Rows.Find(MyPlanRow("КодООП")), dsSOLBEFEN.ООПRow)
                        If oop IsNot Nothing Then
                            adapter = New OleDbDataAdapter("SELECT госВидыДеятельности.Код as Код, госВидыДеятельности.КодГОС as КодООП, госВидыДеятельности.Наименование as Наименование FROM госВидыДеятельности WHERE госВидыДеятельности.КодГОС = " & oop.Код & ";", conn)
                            ' The column length limit is raised before Fill so long names from the
                            ' database are not rejected.
                            PlanDS.ВидыДеятельности.Columns("Наименование").MaxLength = 20000
                            adapter.Fill(PlanDS.ВидыДеятельности)
                            ModulPlan.FillVDforPlan()
                        End If
                    Case 2
                        Dim oop As dsSOLBEFEN.ООПRow = CType(PlanDS.ООП.Rows.Find(MyPlanRow("КодООП")), dsSOLBEFEN.ООПRow)
                        Dim profili As String = ""
                        If oop IsNot Nothing Then
                            ' From standard 3.5 on, the query also returns the activity type, the
                            ' index as Номер and the derived Тип, Вид and Источник columns, and
                            ' takes only competencies with no specialization.
                            If OST >= 3.5F Then
                                For Each profRow As dsSOLBEFEN.ПланыПрофилиRow In PlanDS.ПланыПрофили.Rows
                                    ' Builds an SQL IN list from the plan's profile codes; codes 7
                                    ' and 9 give "(7, 9)". With no profiles it stays empty and the
                                    ' specialization query is skipped.
                                    profili = profili & If(profili = "", "(", ", ") & profRow.КодООП
                                Next
                                If profili <> "" Then
                                    profili &= ")"
                                End If
                                adapter = New OleDbDataAdapter(CStr("SELECT госКомпетенции.КодКомпетенции as Код, госКомпетенции.Код as ШифрКомпетенции, госКомпетенции.Описание as Наименование, госКомпетенции.КодВидаДеятельности, госКомпетенции.КодГОС as КодООП, госКомпетенции.Индекс as Номер" & CmptValueOverloadStr() & " FROM госКомпетенции " &
                                    "WHERE (госКомпетенции.Удалён is null OR госКомпетенции.Удалён = 0) AND " &
                                    "(госКомпетенции.КодГОС=" & oop.Код & " AND госКомпетенции.КодСпециализации IS NULL) " &
                                    "ORDER BY госКомпетенции.Индекс, госКомпетенции.КодКомпетенции;"), conn)
                            Else
                                adapter = New OleDbDataAdapter("SELECT госКомпетенции.КодКомпетенции as Код, госКомпетенции.Код as ШифрКомпетенции, госКомпетенции.Описание as Наименование, госКомпетенции.КодГОС as КодООП  FROM госКомпетенции WHERE (госКомпетенции.Удалён is null OR госКомпетенции.Удалён = 0) AND госКомпетенции.КодГОС=" & oop.Код & " ORDER BY госКомпетенции.КодКомпетенции;", conn)
                            End If
                            ' Plan competence links are cleared together with the competencies so
                            ' that the check below reflects only this import.
                            PlanDS.ПланыКомпетенции.Clear()
                            PlanDS.Компетенции.Clear()
                            adapter.Fill(PlanDS.Компетенции)
                            If OST >= 3.5F And EduSpec And profili <> "" Then
                                ' Specialization competencies are added to the same table.
                                ' КодСпециализации is aliased as КодООП, so these rows carry the
                                ' profile code instead of the standard code.
                                adapter = New OleDbDataAdapter(CStr("SELECT госКомпетенции.КодКомпетенции as Код, госКомпетенции.Код as ШифрКомпетенции, госКомпетенции.Описание as Наименование, госКомпетенции.КодВидаДеятельности, госКомпетенции.КодСпециализации as КодООП, госКомпетенции.Индекс as Номер" & CmptValueOverloadStr() & " FROM госКомпетенции " &
                                    "WHERE (госКомпетенции.Удалён is null OR госКомпетенции.Удалён = 0) AND " &
                                    "(госКомпетенции.КодГОС=" & oop.Код & " AND госКомпетенции.КодСпециализации IN " & profili & ") " &
                                    "ORDER BY госКомпетенции.Индекс, госКомпетенции.КодКомпетенции;"), conn)
                                adapter.Fill(PlanDS.Компетенции)
                            End If
                            For Each cmptRow As dsSOLBEFEN.КомпетенцииRow In PlanDS.Компетенции.Rows
                                ImportCmptData(Nothing, cmptRow, False)
                            Next
                            ' Success is judged by whether ПланыКомпетенции, emptied above, has
                            ' any rows after the ImportCmptData calls.
                            If PlanDS.ПланыКомпетенции.Rows.Count > 0 Then
                                MsgBox("Импорт компетенций выполнен успешно!", MsgBoxStyle.Information, "Сообщение")
                            Else
                                MsgBox("Не найдены компетенции для направления (специальности) " & oop.Шифр & "!", MsgBoxStyle.Information, "Сообщение")
                            End If
                        End If
                    ' Option 3 works like UpdateVD, but the reference list comes from the
                    ' database; activity types are only removed, never added.
                    Case 3
                        Dim oop As dsSOLBEFEN.ООПRow = CType(PlanDS.ООП.Rows.Find(MyPlanRow("КодООП")), dsSOLBEFEN.ООПRow)
                        Dim newVD As New dsSOLBEFEN.ВидыДеятельностиDataTable()
                        If oop IsNot Nothing Then
                            adapter = New OleDbDataAdapter("SELECT госВидыДеятельности.Код as Код, госВидыДеятельности.КодГОС as КодООП, госВидыДеятельности.Наименование as Наименование FROM госВидыДеятельности WHERE госВидыДеятельности.КодГОС = " & oop.Код & ";", conn)
                            PlanDS.ВидыДеятельности.Columns("Наименование").MaxLength = 20000
                            adapter.Fill(newVD)
                            For Each vdRow As dsSOLBEFEN.ВидыДеятельностиRow In PlanDS.ВидыДеятельности.Select()
                                If newVD.FindByКод(vdRow.Код) Is Nothing Then
                                    For Each planVdRow As dsSOLBEFEN.ПланыВидыДеятельностиRow In CType(PlanDS.ПланыВидыДеятельности.Select("КодВидаДеятельности=" & vdRow.Код), dsSOLBEFEN.ПланыВидыДеятельностиRow())
                                        planVdRow.Delete()
                                    Next
                                    vdRow.Delete()
                                End If
                            Next
                        End If
                End Select
            Catch ex As Exception
                ' Nothing is rolled back, so rows deleted or cleared before the error stay
                ' removed. Leaving the Using block still disposes the connection.
                MsgBox("Произошла ошибка чтения. Данные не были загружены." & vbCrLf & ex.Message, MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End Try
            conn.Close()
            conn.Dispose()
        End Using
    End Sub

    Private Function CmptValueOverloadStr() As Object
        ' This SQL fragment starts with a comma so it can be appended to a select list. It maps
        ' type text ОК, УК, ОПК, ПК and ПСК to 1–5, kind обязательная and рекомендуемая to 0 and
        ' 1, and source ФГОС and ПООП to 1 and 2; any other value becomes null.
        Return ", IIf(НовыйТипКомпетенции = 'ОК', 1, IIf(НовыйТипКомпетенции = 'УК', 2, IIf(НовыйТипКомпетенции = 'ОПК', 3, IIf(НовыйТипКомпетенции = 'ПК', 4, IIf(НовыйТипКомпетенции = 'ПСК', 5, null))))) As Тип, IIf(ВидКомпетенции = 'обязательная', 0, IIf(ВидКомпетенции = 'рекомендуемая', 1, null)) As Вид, IIf(Источник = 'ФГОС', 1, IIf(Источник = 'ПООП', 2, null)) As Источник"
    End Function

End Class
