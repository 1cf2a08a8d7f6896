' Checks whether a study plan covers the competences that a standard, stored in a local Access
' database, requires, and writes the result as one "Компет" element into a caller-supplied XML
' writer. CheckCmptSPO first resolves the standard code (KodSpec). It then either loads the
' standard's competence list or fills dtObjectCmpt with its cycles, disciplines and modules and
' their required competence codes. Finally it compares them with the plan's competence tables. In
' the second case it passes each discipline or module row to CheckKompetenceSPO and each practice
' cycle row to CheckKompetencePrSPO. These share flOshib with the caller by reference so that the
' "Отклонение" attribute is written at most once, before any child element.
Imports SOLBEFEN.dsSOLBEFEN
Public Class ClCheckCmptSPO
    ''' <summary>
    ''' Supplies the chkEveryPrCmptTrue checkbox, which decides whether "ПП.*" cycles are collected
    ''' and whether practice lines are checked per practice kind or pooled.
    ''' </summary>
    Private FForm As frmParamGlobalCheck
    ''' <summary>
    ''' Used only to push a newly chosen ООП back into the designer form's code and name editors.
    ''' </summary>
    Private DesRup As CGD_RUP
    Private fRup As CRUP
    ''' <summary>
    ''' Provides CheckKompetenceNew for the newer-standard path and IsEmptyCmpt for the
    ''' missing-competence report.
    ''' </summary>
    Private fglCheck As cGlobalCheck
    ''' <summary>
    ''' Filled only on the OST &lt;= 3.5 path during one CheckCmptSPO call and read back at its end;
    ''' it persists between calls but is cleared at the start of each.
    ''' </summary>
    Dim dtObjectCmpt As DataTable

    ''' <summary>
    ''' dtObjectCmpt is keyed by ID and Type. IDBlock is empty for practice cycles and set for disciplines
    ''' and modules, which decides which check a row gets.
    ''' </summary>
    Public Sub New(ByRef vForm As frmParamGlobalCheck, vDesigner As CGD_RUP, vRup As CRUP, vGlChech As cGlobalCheck)
        FForm = vForm
        DesRup = vDesigner
        fRup = vRup
        fglCheck = vGlChech
        dtObjectCmpt = New DataTable
        dtObjectCmpt.BeginInit()
        fRup.AddColumn(dtObjectCmpt, "ID", Type.GetType("System.Int32"))
        fRup.AddColumn(dtObjectCmpt, "IDBlock", Type.GetType("System.Int32"))
        fRup.AddColumn(dtObjectCmpt, "Index", Type.GetType("System.String"))
        fRup.AddColumn(dtObjectCmpt, "Name", Type.GetType("System.String"))
        fRup.AddColumn(dtObjectCmpt, "Cmpt", Type.GetType("System.String"))
        fRup.AddColumn(dtObjectCmpt, "Type", Type.GetType("System.String"))
        ' The discipline loop's Rows.Find needs this key; without a primary key
        ' DataRowCollection.Find throws MissingPrimaryKeyException.
        dtObjectCmpt.PrimaryKey = {dtObjectCmpt.Columns("ID"), dtObjectCmpt.Columns("Type")}
        dtObjectCmpt.EndInit()

    End Sub
    Public ReadOnly Property Form() As frmParamGlobalCheck
        Get
            Return FForm
        End Get
    End Property

    ''' <summary>
    ''' Writes nothing when flError ends up True, otherwise exactly one "Компет" element; vIdProf
    ''' filters the plan's activity rows through isNull(КодООП,0), so 0 matches rows without an ООП.
    ''' </summary>
    Public Sub CheckCmptSPO(ByRef ResultXml As Xml.XmlTextWriter, ByRef vFlagBench As Boolean, vIdProf As Integer)
        Dim flError As Boolean = False
        Dim flOshib As Boolean = False
        Dim ShifrSpec As String = ""
        Dim KodSpec As String = ""
        Dim TipStandart As Integer = 0
        Dim strOsh As Integer = 0
        Dim Cmpt As DataTable = Nothing
        ' Clearing here keeps keys from an earlier call from colliding with rows added now.
        dtObjectCmpt.Clear()
        Try
            ' A missing ООП row or null field raises an exception here, which the Catch turns into
            ' an empty code and the warning below.
            Dim prof = fRup.PlanDS.ООП.FindByКод(fRup.MyPlanRow.КодООП)
            ShifrSpec = prof.Шифр
        Catch ex As Exception
            ShifrSpec = ""
        End Try

        If ShifrSpec = "" Then
            MsgBox("Не указан код направления в разделе 'Титул'! Проверить реализацию компетенций не удалось.", MsgBoxStyle.Exclamation, "Предупреждение")
            flError = True
        End If


        Dim dbCompetenceSPO As String = CorPath("Dat\CompetenceSPO.mdb")

        If Not flError Then


            ' Check existing file
            If Not System.IO.File.Exists(dbCompetenceSPO) Then
                MsgBox("Отсутствует файл '" & dbCompetenceSPO & "'", MsgBoxStyle.Critical, "Ошибка")
                flError = True
            End If
        End If

        If Not flError Then
            Dim ShifrSpecAdd As String

            ' Create Connection to Access Database File
            Dim ConStr As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source='" & dbCompetenceSPO & "'"

            Using myAccessConn As New OleDb.OleDbConnection(ConStr)
                Try
                    myAccessConn.Open()
                Catch myOleDbException As Exception
                    MsgBox("Поставщик Microsoft.Jet.OLEDB.4.0 не зарегистрирован на локальном компьютере.")
                    myAccessConn.Dispose()
                    ' The Using block still disposes the connection on this early exit; no XML is
                    ' written.
                    Exit Sub
                End Try

                Dim tab1 As DataSet
                Try

                    ShifrSpecAdd = ""
                    Dim SpecString = ShifrSpec
                    ' A plan that already has a positive КодООП uses it directly as KodSpec and
                    ' skips the госМетрики lookup entirely.
                    If GetValueIsDBNull(fRup.MyPlanRow.КодООП) > 0 Then
                        KodSpec = fRup.MyPlanRow.КодООП
                    Else
                        ' ShifrSpec="010302" - ПРЕподаватель по ... (добавляется в ООП перед сохранением)
                        ' ShifrSpec:="01.03.02" - бакалавр, ..., (добавляется в ООП перед сохранением) 
                        ' Магистры код из 7 символов - ShifrSpec:="01.04.02" - магистерская программа,..., (добавляется в ООП перед сохранением) 
                        If ShifrSpec.Length > 6 Then
                            ' Example: "01.04.02_01" gives SpecString "01040201", and the four
                            ' parameters become "01.04.02_01", "010402.01", "010402_01" and
                            ' "01040201"; for "01.03.02" they are "01.03.02", "010302.", "010302_"
                            ' and "010302".
                            SpecString = ShifrSpec.Replace(".", "").Replace("_", "")
                            ShifrSpecAdd = " OR госМетрики.ШифрСпец = ? OR госМетрики.ШифрСпец = ? OR госМетрики.ШифрСпец = ?"
                        End If
                        ' TipStandart is still 0 here, so only standards of that type are matched.
                        Dim da1 As New OleDb.OleDbDataAdapter("SELECT госМетрики.КодГОС, госМетрики.СрокОсвоения FROM госМетрики WHERE((госМетрики.ШифрСпец = ?" & ShifrSpecAdd & ") AND госМетрики.ТипГОС = " & TipStandart & ");", myAccessConn)
                        da1.SelectCommand.Parameters.AddWithValue("@ShifrSpec", ShifrSpec)
                        If ShifrSpecAdd <> "" Then
                            da1.SelectCommand.Parameters.AddWithValue("@ShifrSpec1", SpecString.Insert(6, "."))
                            da1.SelectCommand.Parameters.AddWithValue("@ShifrSpec2", SpecString.Insert(6, "_"))
                            da1.SelectCommand.Parameters.AddWithValue("@ShifrSpec3", SpecString)
                        End If
                        tab1 = New DataSet
                        tab1.Clear()
                        da1.Fill(tab1, "госМетрики")
                        If tab1.Tables("госМетрики").Rows.Count > 0 Then
                            For Each row As DataRow In tab1.Tables("госМетрики").Rows
                                ' When several standards share the code, the plan's duration picks
                                ' one, and a row whose duration does not match leaves KodSpec
                                ' empty. If no row matches, KodSpec stays "" and the ООП fallback
                                ' below runs.
                                If tab1.Tables("госМетрики").Rows.Count() > 1 Then
                                    'Два ГОСа для одного шифра, выбираем по сроку освоения
                                    Dim pSrokOsv As Double = 0
                                    ' Example: 3 years and 10 months gives 3 + 10/12 = 3.8333…,
                                    ' and СрокОсвоения must render as the same string.
                                    pSrokOsv = GetValueIsDBNull(fRup.MyPlanRow("СрокОбучения")) + GetValueIsDBNull(fRup.MyPlanRow("СрокОбученияМесяцев")) / 12
                                    If row("СрокОсвоения").ToString = pSrokOsv.ToString Then
                                        KodSpec = row("КодГОС").ToString
                                    End If
                                Else
                                    KodSpec = row("КодГОС").ToString
                                End If
                                If KodSpec <> "" Then
                                    ' The first non-empty KodSpec wins; with a single row it is
                                    ' taken unconditionally.
                                    Exit For
                                End If
                            Next
                        End If
                    End If



                    If KodSpec = "" Then ' получаем по шифру ООП

                        ' The dialog is offered only when the plan's ООП is its active ООП;
                        ' otherwise flError stops everything and no XML is written.
                        If GetValueIsDBNull(fRup.MyPlanRow("КодООП")) = GetValueIsDBNull(fRup.MyPlanRow("КодАктивногоООП")) Then
                            'поищем активные ООПы
                            Dim SpecListForm = New DialogSpecList(fRup, TypeProgramm.activeOOP)
                            ' On OK the focused ООП becomes KodSpec and is written into the plan
                            ' row and the designer form. On cancel KodSpec stays "" and flError
                            ' stays False, so an empty "Компет" check still runs below with Cmpt
                            ' Nothing.
                            If SpecListForm.ShowDialog = DialogResult.OK Then
                                Dim rowOOP As ООПRow = TryCast(SpecListForm.GridSpecControl.MainView, DevExpress.XtraGrid.Views.Grid.GridView).GetFocusedDataRow
                                Dim idp As Integer = 0
                                Dim headerProfil As String = ""
                                If Not rowOOP Is Nothing Then
                                    idp = rowOOP.Код
                                    ' SpecCode2 is inserted between code and name only when OST is
                                    ' below 3.5.
                                    headerProfil = rowOOP.Шифр + If(fRup.OST >= 3.5, "", fRup.Title.SpecCode2) + " " + rowOOP.Название
                                    Dim sNextStudy As Single = GetValueIsDBNull(rowOOP("СрокЛет")) + GetValueIsDBNull(rowOOP("СрокМес")) / 12
                                    KodSpec = idp
                                    fRup.MyPlanRow.КодООП = rowOOP.Код
                                    fRup.MyPlanRow.КодАктивногоООП = rowOOP.Код
                                    fRup.MyPlanRow.Титул = headerProfil
                                    DesRup.Form.SpecCodeEdit.EditValue = fRup.MyPlanRow("КодООП")
                                    DesRup.Form.mSpecNameEdit.Text = headerProfil
                                End If
                            End If
                            SpecListForm.Dispose()
                        Else
                            flError = True
                        End If
                    End If

                    If KodSpec <> "" Then
                        
                        ' Above 3.5 only the competence list is loaded for CheckKompetenceNew; at
                        ' 3.5 or below the cycle, discipline and module structure is loaded into
                        ' dtObjectCmpt instead.
                        If Me.fRup.OST > 3.5 Then


                            Dim da3 As New OleDb.OleDbDataAdapter("SELECT госВидыДеятельности.Код, госВидыДеятельности.Наименование FROM госВидыДеятельности WHERE госВидыДеятельности.КодГОС = " & KodSpec & ";", myAccessConn)
                            tab1 = New DataSet
                            tab1.Clear()
                            da3.Fill(tab1, "госВидыДеятельности")
                            Dim tabVD = tab1.Tables("госВидыДеятельности")
                            Dim aFlCmptVD As Boolean = False
                            strOsh = 0
                            ' ShifrSpecAdd is reused as a filter: competences with no activity
                            ' type are always kept, plus one OR term per chosen activity. Example:
                            ' activities 5 and 9 give " AND (…КодВидаДеятельности is null OR …=5
                            ' OR …=9)".
                            ShifrSpecAdd = " AND (госКомпетенции.КодВидаДеятельности is null"
                            If tabVD.Rows.Count > 0 Then
                                ' With ShowAllCmpt the IsSelect condition is dropped, so every
                                ' activity row of the plan and ООП counts.
                                Dim trows As ПланыВидыДеятельностиRow() = fRup.PlanDS.ПланыВидыДеятельности.Select("КодПлана=" & fRup.MyPlanRow.Код & " and isNull(КодООП,0)=" & vIdProf & If(fRup.ShowAllCmpt, "", " and IsSelect=true"))
                                For Each prWork As ПланыВидыДеятельностиRow In trows
                                    If prWork.КодВидаДеятельности > 0 Then
                                        aFlCmptVD = True
                                        ShifrSpecAdd &= " OR госКомпетенции.КодВидаДеятельности=" & prWork.КодВидаДеятельности
                                    End If
                                Next
                                ' Prompts when the plan has no activity rows (Yes/No/Cancel) or
                                ' has rows but none with a positive code (OK only). Yes continues
                                ' with just the null-activity competences.
                                If trows.Length = 0 Or Not aFlCmptVD Then
                                    If trows.Length = 0 Then
                                        strOsh = MsgBox("В плане не указан ни один вид деятельности. Продолжить проверку реализации компетенций (Да) или указать виды деятельности (Нет)?", MsgBoxStyle.YesNoCancel)
                                    Else
                                        strOsh = MsgBox("Загрузите виды деятельности из базы.", MsgBoxStyle.OkOnly)
                                    End If

                                    ' No or OK opens DialogVD; Cancel aborts the whole check
                                    ' without writing any XML.
                                    If strOsh = MsgBoxResult.No Or strOsh = MsgBoxResult.Ok Then
                                        'Здесь отбираем вбранные виды деятельности
                                        Dim VDForm As DialogVD = New DialogVD(fRup, trows.Length > 0 And Not aFlCmptVD Or fRup.PlanDS.ПланыВидыДеятельности.Select("КодПлана=" & fRup.MyPlanRow.Код & " and isNull(КодООП,0)=" & vIdProf).Length = 0)
                                        If VDForm.ShowDialog() = DialogResult.OK Then
                                            ' Re-read after the dialog so that only rows the user
                                            ' left selected add OR terms.
                                            Dim selRows As DataRow() = fRup.PlanDS.ПланыВидыДеятельности.Select("КодПлана=" & fRup.MyPlanRow.Код & " and isNull(КодООП,0)=" & vIdProf & " and IsSelect=true")
                                            For Each prvd As ПланыВидыДеятельностиRow In selRows
                                                ShifrSpecAdd &= " OR госКомпетенции.КодВидаДеятельности=" & prvd.КодВидаДеятельности
                                            Next
                                        End If
                                        VDForm.Dispose()
                                    ElseIf strOsh = MsgBoxResult.Cancel Then
                                        myAccessConn.Dispose()
                                        Exit Sub
                                    End If
                                End If

                            End If
                            ' Closes the parenthesis even when the standard has no activity types,
                            ' leaving only the null-activity test.
                            ShifrSpecAdd &= ")"

                            ' Cmpt keeps КодКомпетенции, Код and КодВидаДеятельности for
                            ' CheckKompetenceNew.
                            Dim da As New OleDb.OleDbDataAdapter("SELECT госКомпетенции.КодКомпетенции, госКомпетенции.Код, госКомпетенции.КодВидаДеятельности FROM госКомпетенции WHERE госКомпетенции.КодГОС = " & KodSpec & ShifrSpecAdd & ";", myAccessConn)
                            tab1 = New DataSet
                            tab1.Clear()
                            da.Fill(tab1, "госКомпетенции")
                            Cmpt = tab1.Tables("госКомпетенции")
                        Else


                            'Здесь по идее запрос для циклов сгруппированных по коду
                            Dim daCicle As New OleDb.OleDbDataAdapter("SELECT госЦиклы.КодЦикла, госЦиклы.Шифр, госЦиклы.Название, госЦиклы.Компетенции FROM госЦиклы WHERE госЦиклы.КодГОС = " & KodSpec & ";", myAccessConn)
                            ' Each cycle of the standard is read, but only "УП.*" cycles, and
                            ' "ПП.*" cycles when the checkbox is ticked, become rows themselves;
                            ' disciplines are read for every cycle.
                            tab1 = New DataSet
                            tab1.Clear()
                            daCicle.Fill(tab1, "госЦиклы")
                            If tab1.Tables("госЦиклы").Rows.Count > 0 Then
                                Dim CmptText As String = ""
                                For Each rowCicle As DataRow In tab1.Tables("госЦиклы").Rows
                                    ' AndAlso binds tighter than OrElse, so "УП.*" always
                                    ' qualifies and "ПП.*" only when chkEveryPrCmptTrue is
                                    ' checked.
                                    If Trim(rowCicle("Шифр").ToString) Like "УП.*" OrElse FForm.chkEveryPrCmptTrue.Checked AndAlso Trim(rowCicle("Шифр").ToString) Like "ПП.*" Then
                                        Dim rowObjCMPT As DataRow = dtObjectCmpt.NewRow()
                                        rowObjCMPT("ID") = rowCicle("КодЦикла")
                                        rowObjCMPT("Index") = rowCicle("Шифр")
                                        rowObjCMPT("Name") = rowCicle("Название")
                                        ' Cycle rows leave IDBlock null, which later routes them
                                        ' to CheckKompetencePrSPO.
                                        rowObjCMPT("Type") = "Цикл"
                                        ' A "ПП.*" cycle takes the competence text of the last
                                        ' "УП.*" cycle seen before it, or "" if none came first;
                                        ' for example, УП.01 then ПП.01 gives ПП.01 the list of
                                        ' УП.01.
                                        rowObjCMPT("Cmpt") = If(Trim(rowCicle("Шифр").ToString) Like "УП.*", Trim(rowCicle("Компетенции")), CmptText)
                                        If Trim(rowCicle("Шифр").ToString) Like "УП.*" Then CmptText = Trim(rowCicle("Компетенции"))
                                        ' dtObjectCmpt is cleared at the start of each call, and
                                        ' cycle IDs are unique within госЦиклы.
                                        dtObjectCmpt.Rows.Add(rowObjCMPT)
                                    End If

                                    Dim daDiscipline As New OleDb.OleDbDataAdapter("SELECT госДисциплины.КодДисц, госДисциплины.КодЦикла, госДисциплины.Шифр, госДисциплины.Название, госДисциплины.КодМодуля, госДисциплины.Компетенции FROM госДисциплины WHERE госДисциплины.КодЦикла = " & rowCicle("КодЦикла").ToString & ";", myAccessConn)
                                    Dim tabDiscipline As New DataSet
                                    tabDiscipline.Clear()
                                    daDiscipline.Fill(tabDiscipline, "госДисциплины")
                                    For Each rowDiscipline As DataRow In tabDiscipline.Tables("госДисциплины").Rows
                                        ' Disciplines with neither competence text nor a module
                                        ' link are skipped.
                                        If Trim(rowDiscipline("Компетенции").ToString) <> "" OrElse Trim(rowDiscipline("КодМодуля").ToString) <> "" Then
                                            Dim rowObjCMPT As DataRow = dtObjectCmpt.NewRow()
                                            'Такого объекта не существует. Есть цикл и дисциплина. Проверяем на существование ID
                                            If Trim(rowDiscipline("КодМодуля").ToString) = "" Then
                                                rowObjCMPT("ID") = rowDiscipline("КодДисц")
                                                rowObjCMPT("IDBlock") = rowDiscipline("КодЦикла")
                                                rowObjCMPT("Index") = Trim(rowDiscipline("Шифр"))
                                                rowObjCMPT("Name") = Trim(rowDiscipline("Название"))
                                                rowObjCMPT("Cmpt") = Trim(GetStrValueIsDBNull(rowDiscipline("Компетенции")))
                                                rowObjCMPT("Type") = "Дисциплина"
                                            Else
                                                Dim daModules As New OleDb.OleDbDataAdapter("SELECT госМодули.КодМодуля, госМодули.КодЦикла, госМодули.Шифр, госМодули.Название, госМодули.Компетенции FROM госМодули WHERE госМодули.КодМодуля = " & rowDiscipline("КодМодуля").ToString & ";", myAccessConn)
                                                Dim tabModule As New DataSet
                                                tabModule.Clear()
                                                daModules.Fill(tabModule, "госМодули")
                                                For Each rowModule As DataRow In tabModule.Tables("госМодули").Rows
                                                    rowObjCMPT("ID") = rowModule("КодМодуля")
                                                    rowObjCMPT("IDBlock") = rowModule("КодЦикла")
                                                    rowObjCMPT("Index") = Trim(rowModule("Шифр"))
                                                    rowObjCMPT("Name") = Trim(rowModule("Название"))
                                                    rowObjCMPT("Cmpt") = Trim(GetStrValueIsDBNull(rowModule("Компетенции")))
                                                    rowObjCMPT("Type") = "Модуль"
                                                    ' Only the first module row returned is used.
                                                    Exit For
                                                Next
                                            End If
                                            ' The key combines ID and Type, since cycle,
                                            ' discipline and module IDs come from separate
                                            ' tables. A module linked from several disciplines is
                                            ' added once.
                                            If dtObjectCmpt.Rows.Find(New Object() {rowObjCMPT("ID"), rowObjCMPT("Type")}) Is Nothing Then dtObjectCmpt.Rows.Add(rowObjCMPT)
                                        End If
                                    Next
                                Next
                            End If
                            'Конец цикла поиска дисциплины
                            Dim da As New OleDb.OleDbDataAdapter("SELECT госКомпетенции.КодКомпетенции, госКомпетенции.Код FROM госКомпетенции WHERE госКомпетенции.КодГОС = " & KodSpec & ";", myAccessConn)
                            ' In this branch Cmpt holds only КодКомпетенции and Код.
                            tab1 = New DataSet
                            tab1.Clear()
                            da.Fill(tab1, "госКомпетенции")
                            Cmpt = tab1.Tables("госКомпетенции")
                        End If

                    End If
                Catch x As Exception
                    'ошибка чтения данных
                    MsgBox("Произошла ошибка чтения. Данные не были загружены.", MsgBoxStyle.Critical, "Ошибка")
                    ' Any read or query error ends the check here; the Using block disposes the
                    ' connection and no XML is written.
                    Exit Sub
                End Try

                myAccessConn.Close()
                myAccessConn.Dispose()

            End Using

        End If

        ' Also reached when KodSpec stayed empty, in which case Cmpt is Nothing and dtObjectCmpt
        ' is empty.
        If Not flError Then
            ResultXml.WriteStartElement("Компет")
            ' A plan with no top-level competences gets "Отклонение" = 2 and no further checks.
            If fRup.PlanDS.ПланыКомпетенции.Select("КодРодителя Is null And КодПлана=" & fRup.MyPlanRow.Код).Length() = 0 Then
                'Нет компетенций в разделе
                ResultXml.WriteAttributeString("Отклонение", "2")
                vFlagBench = False
            Else
                If fRup.OST > 3.5 Then
                    ' "0" is written only when CheckKompetenceNew returns True; any other outcome
                    ' is whatever that method wrote to ResultXml.
                    If Cmpt IsNot Nothing AndAlso fglCheck.CheckKompetenceNew(ResultXml, Cmpt, flOshib, vIdProf) Then
                        ResultXml.WriteAttributeString("Отклонение", "0") 'Исправляем 0, 1, 2
                    End If
                Else
                    Dim tr As DataRow() = fRup.PlanDS.ПланыКомпетенции.Select("КодРодителя Is null And КодПлана=" & fRup.MyPlanRow.Код)
                    'Проверим начало наличия проводимых занятий
                    For Each pcmpts As ПланыКомпетенцииRow In tr
                        ' The first top-level competence with no linked lines writes "Отклонение"
                        ' = 1 once and sets flOshib, which also unlocks the detailed listing
                        ' below.
                        If fRup.PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & pcmpts.Код).Length = 0 AndAlso Not flOshib Then
                            ResultXml.WriteAttributeString("Отклонение", "1")
                            vFlagBench = False
                            flOshib = True
                            Exit For
                        End If
                    Next
                    'Делаем ниже проверку исполнения
                    Const CMP_TAG As String = "Компетенция"
                    If flOshib Then
                        ' With TypeWorkIndicator 2 the listing covers child competences (non-zero
                        ' parent) instead of top-level ones. Each unlinked one gets "Отсутствие" =
                        ' 0. Each linked one for which IsEmptyCmpt returns 0 gets "Отсутствие" = 1
                        ' and clears vFlagBench.
                        Dim trgpcmpts As DataRow() = fRup.PlanDS.ПланыКомпетенции.Select((If(fRup.TypeWorkIndicator = 2, "IsNull(КодРодителя,0)<>0", "КодРодителя Is null")) & " And КодПлана=" & fRup.MyPlanRow.Код)
                        For Each pcmpts As ПланыКомпетенцииRow In trgpcmpts
                            'Проверка На Цикл без компетенции
                            'Проверка на выданные компетенции..
                            If fRup.PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & pcmpts.Код).Length = 0 Then
                                ResultXml.WriteStartElement(CMP_TAG)
                                ResultXml.WriteAttributeString("Название", pcmpts.ШифрКомпетенции)
                                ResultXml.WriteAttributeString("Отсутствие", "0")
                                ResultXml.WriteEndElement()
                            ElseIf fglCheck.IsEmptyCmpt(pcmpts, 0, 0) = 0 Then
                                ResultXml.WriteStartElement(CMP_TAG)
                                ResultXml.WriteAttributeString("Название", pcmpts.ШифрКомпетенции)
                                vFlagBench = False
                                ResultXml.WriteAttributeString("Отсутствие", "1")
                                ResultXml.WriteEndElement()
                            End If
                        Next
                    End If
                    'Здесь запихиваем проверку и запись о не внесенных компетенциях
                    'dtObjectCmpt
                    Dim rowObjectCmpt As DataRow() = dtObjectCmpt.Select("IDBlock Is Not null", "ID ASC")
                    For Each row In rowObjectCmpt
                        ' The first False return sets flOshib, so later helpers write only their
                        ' child elements and not the attribute.
                        If Not CheckKompetenceSPO(ResultXml, Cmpt, row, flOshib) Then flOshib = True
                    Next
                    'Проверка цикла по значениям Компетенции. Получаем ID и проверяем
                    Dim rowObjectCmptPr As DataRow() = dtObjectCmpt.Select("IDBlock Is null", "ID ASC")
                    For Each row In rowObjectCmptPr
                        If Not CheckKompetencePrSPO(ResultXml, Cmpt, row, flOshib) Then flOshib = True
                    Next
                    ' "0" is written only if no earlier step recorded a deviation.
                    If Not flOshib Then
                        ResultXml.WriteAttributeString("Отклонение", "0") 'Исправляем 0, 1, 2
                    End If
                End If
            End If
            ' Closes "Компет" on every path that opened it.
            ResultXml.WriteEndElement()
        End If
    End Sub
    ''' <summary>
    ''' Returns True unless a required competence code is missing from the matching plan line; if no
    ''' plan line matches, nothing is reported and the result is True.
    ''' </summary>
    Private Function CheckKompetenceSPO(ByRef ResultXml As Xml.XmlTextWriter, vTableCmpt As DataTable, vRowObjCmpt As DataRow, ByRef flOshib As Boolean) As Boolean
        Dim vProg As Integer = 0
        Dim arCmpt(1) As String
        Dim strCmpt As String
        Dim FlCmptError As Boolean
        Dim StrCmptError As String
        Dim dsRows As ПланыЦиклыRow() = Nothing
        Dim rows As DataRow()

        strCmpt = Trim(vRowObjCmpt("Cmpt"))
        arCmpt = Split(strCmpt, ";")
        ' Text without ";" splits into one element; appending ";" makes two, the second empty: "ОК
        ' 1" gives {"ОК 1", ""}. Empty entries are skipped in the comparison below.
        If UBound(arCmpt) = 0 Then
            strCmpt = strCmpt & ";"
            arCmpt = Split(strCmpt, ";")
        End If
        Dim cicleIndex As String = GetStrValueIsDBNull(vRowObjCmpt("Index"))
        ' Finds the plan cycle whose Идентификатор equals the index before its first dot, for
        ' example "ОП.01" gives "ОП", among rows with СтарыйКод >= 64; only the first match is
        ' used.
        dsRows = fRup.PlanDS.ПланыЦиклы.Select("КодПлана=" & fRup.MyPlanRow.Код & " And Идентификатор Like '" & Left(cicleIndex, InStr(cicleIndex, ".") - 1) & "' and СтарыйКод>=" & 64)
        If dsRows IsNot Nothing AndAlso dsRows.Length > 0 Then
            rows = fRup.PlanDS.ПланыСтроки.Select("КодБлока=" & dsRows(0).Код)
            For Each r As ПланыСтрокиRow In rows
                ' Names are compared with all spaces removed and case ignored, so "Основы  права"
                ' matches "основы права".
                If LCase(Trim(Replace(r.Дисциплина, " ", ""))) = LCase(Trim(Replace(vRowObjCmpt("Name"), " ", ""))) Then
                    vProg = r.Код
                    Exit For
                End If
            Next
        End If
        FlCmptError = False
        StrCmptError = ""

        If vProg <> 0 Then
            For Each s In arCmpt
                If Trim(s) = "" Then Continue For
                Dim myCmptZ = False
                ' Matching is an exact comparison of the trimmed required code with
                ' ШифрКомпетенции of each competence linked to the plan line.
                For Each pr As ПланыКомпетенцииДисциплиныRow In fRup.PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & vProg)
                    If pr.ПланыКомпетенцииRow.ШифрКомпетенции = Trim(s) Then
                        myCmptZ = True
                        Exit For
                    End If
                Next
                If Not myCmptZ Then
                    ' Example: required "ОК 1;ОК 2;ПК 1.1" with only ОК 1 linked gives "ОК 2, ПК
                    ' 1.1".
                    StrCmptError = StrCmptError & If(StrCmptError = "", "", ", ") & Trim(s)
                    FlCmptError = True
                End If
            Next
        End If
        If StrCmptError <> "" Then
            ' XmlTextWriter accepts attributes only before an element's first child, so
            ' "Отклонение" is written only while flOshib is still False. The
            ' caller sets it after the first False return, before any further child is written.
            If Not flOshib And FlCmptError Then ResultXml.WriteAttributeString("Отклонение", "1")
            FlCmptError = True
            ResultXml.WriteStartElement("Дисц")
            ResultXml.WriteAttributeString("Тип", "1")
            ' The reported name joins the plan line's ДисциплинаКод with the standard's name.
            ResultXml.WriteAttributeString("Название", fRup.PlanDS.ПланыСтроки.FindByКод(vProg).ДисциплинаКод & " " & vRowObjCmpt("Name"))
            ResultXml.WriteAttributeString("Компетенции", StrCmptError)
            ResultXml.WriteEndElement()
        End If
        ' The function result defaults to False, so any reported gap returns False.
        If Not FlCmptError Then
            CheckKompetenceSPO = True
        End If
    End Function
    ''' <summary>
    ''' Checks one practice cycle's required codes against the union of competences linked to the
    ''' plan's practice lines; returns True only when none is missing.
    ''' </summary>
    Private Function CheckKompetencePrSPO(ByRef ResultXml As Xml.XmlTextWriter, vTableCmpt As DataTable, vRowObjCmpt As DataRow, ByRef flOshib As Boolean) As Boolean
        Dim arCmpt(1) As String
        Dim strCmpt As String
        Dim FlCmptError As Boolean
        Dim StrCmptError As String
        Dim lstCompetence As New List(Of String)


        strCmpt = Trim(vRowObjCmpt("Cmpt"))
        arCmpt = Split(strCmpt, ";")
        If UBound(arCmpt) = 0 Then
            strCmpt = strCmpt & ";"
            arCmpt = Split(strCmpt, ";")
        End If
        'Идея была в том, чтобы сделать проверку наличия и если есть, сначала проверить УП и потом выполнить попакетную проверку по типу практики, если таковой не 17
        ' Заменил на одно действие!!!! Получение ВСЕХ КОМПЕТЕНЦИЙ В ПРАКТИКЕ, и проверка по всем типам... Успешно проводим тестирование
        'по Дисциплине можно не проверять
        Dim vTypePr As Integer = If(Trim(GetStrValueIsDBNull(vRowObjCmpt("Index"))) Like "УП.*", 6, 7)
        Dim tr As DataRow() = fRup.PlanDS.ПланыСтроки.Select("ТипОбъекта=" & TypeObject.Practice & If(FForm.chkEveryPrCmptTrue.Checked, " and ВидПрактики=" & vTypePr, " and ВидПрактики<>" & 72))
        For Each pr As ПланыСтрокиRow In tr
            Dim r1 As DataRow()
            r1 = fRup.PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & pr.Код)
            For Each pr2 As ПланыКомпетенцииДисциплиныRow In r1
                ' Builds one list of codes from every selected practice line, so a code linked to
                ' any of them counts as covered.
                If Not lstCompetence.Contains(pr2.ПланыКомпетенцииRow.ШифрКомпетенции) Then lstCompetence.Add(Trim(pr2.ПланыКомпетенцииRow.ШифрКомпетенции))

            Next
        Next

        FlCmptError = False
        StrCmptError = ""
        ' Each non-empty required code must equal a pooled code exactly after trimming; missing
        ' codes are joined with ", ".
        For Each s In arCmpt
            If Trim(s) = "" Then Continue For
            Dim myCmptZ = False
            For Each pr2 In lstCompetence
                If pr2 = Trim(s) Then
                    myCmptZ = True
                    Exit For
                End If
            Next

            If Not myCmptZ Then
                StrCmptError = StrCmptError & If(StrCmptError = "", "", ", ") & Trim(s)
                FlCmptError = True
            End If
        Next
        If StrCmptError <> "" Then
            If Not flOshib And FlCmptError Then ResultXml.WriteAttributeString("Отклонение", "1")
            FlCmptError = True
            ResultXml.WriteStartElement("Дисц")
            ' Тип 2 reports a single practice cycle by index and name; Тип 3 reports the pooled
            ' check under a generic name.
            ResultXml.WriteAttributeString("Тип", If(FForm.chkEveryPrCmptTrue.Checked, "2", "3"))
            ResultXml.WriteAttributeString("Название", If(FForm.chkEveryPrCmptTrue.Checked, Trim(GetStrValueIsDBNull(vRowObjCmpt("Index"))) & " " & Trim(vRowObjCmpt("Name")), "(учебная или производственная)"))
            ResultXml.WriteAttributeString("Компетенции", StrCmptError)
            ResultXml.WriteEndElement()
        End If
        ' As in CheckKompetenceSPO, the result stays False whenever a gap was written.
        If Not FlCmptError Then
            CheckKompetencePrSPO = True
        End If
    End Function
End Class
