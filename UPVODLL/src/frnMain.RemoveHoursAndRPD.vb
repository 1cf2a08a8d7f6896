' Two ribbon commands on the main form that work on the loaded plan in myRUP and on its designer
' views in DesRUP. The first switches the plan between academic and astronomical hours. It scales
' the norms, the plan parameters and, if the user asks, the hours of every discipline by one
' factor, then relabels grids and rebuilds derived tables while the grids are in update mode. The
' second writes one work-programme document per selected discipline into a folder tree built from
' the department name and the plan file name. It reports progress in the status strip while it
' works.
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraTab
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraSpellChecker
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraPdfViewer
Imports System.IO
Imports CorGOSSB
Imports NHunspell
Imports SOLBEFEN
Imports UPVODLL.Main
Imports SOLBEFEN.Global
Partial Public Class frnMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The conversion is symmetric: the current TypeHours picks the factor and is then flipped. A
    ''' second run therefore converts back, apart from rounding.
    ''' </summary>
    Private Sub bbiRemoveHours_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiRemoveHours.ItemClick
        Dim rashod As Decimal
        Dim CurGridName As String

        Dim frmNew As New frmParamRemoveHours(myRUP)
        If frmNew.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Me.StartProgress("")

            ' TypeHours 0 (academic) gives 0.75, for example 36 → 27; any other value gives 4/3.
            ' IIf returns Object, which is narrowed to Decimal here.
            rashod = IIf(GetValueIsDBNull(myRUP.PlanParamRow("TypeHours")) = 0, 0.75D, 4D / 3D)

            ' The flag must change before the labels below are built, because each caption reads
            ' the new TypeHours to choose "акад." or "астр.".
            myRUP.PlanParamRow.TypeHours = IIf(GetValueIsDBNull(myRUP.PlanParamRow("TypeHours")) = 0, 1, 0)

            ' Updates are suspended on every plan grid and on the footer so the many row edits
            ' below don't repaint one by one. The returned name must be handed back to
            ' AllGridEndUpdates later.
            CurGridName = DesRUP.DPlanModule.AllGridBeginUpdates()
            DesRUP.DPlanModule.MainGridFooter.BeginUpdate()

            ' CInt rounds to the nearest integer, with halves going to even. For example, 36 *
            ' 0.75 = 27, and 27 * 4/3 = 35.99999… rounds back to 36.
            DesRUP.DNorm.SetHInZET(CInt(myRUP.Norms.HInZet * rashod))
            ' Weekly norms round up, so 30 × 0.75 = 22.5 is stored as 23.
            myRUP.Norms.HInWeek = Math.Ceiling(GetValueIsDBNull(myRUP.Norms.HInWeek) * rashod)
            myRUP.Norms.HInWeekEx = Math.Ceiling(GetValueIsDBNull(myRUP.Norms.HInWeekEx) * rashod)

            ' These limits are scaled without rounding, so fractional values such as 4/3 × 10 are
            ' kept as they come.
            myRUP.PlanParamRow.HinWAuditMax = GetValueIsDBNull(myRUP.PlanParamRow("HinWAuditMax")) * rashod
            myRUP.PlanParamRow.HinWAuditMin = GetValueIsDBNull(myRUP.PlanParamRow("HinWAuditMin")) * rashod
            myRUP.PlanParamRow.HinWAuditSrMax = GetValueIsDBNull(myRUP.PlanParamRow("HinWAuditSrMax")) * rashod
            myRUP.PlanParamRow.HinWAuditSrMin = GetValueIsDBNull(myRUP.PlanParamRow("HinWAuditSrMin")) * rashod

            myRUP.PlanParamRow.AudOldInWeekMin = GetValueIsDBNull(myRUP.PlanParamRow("AudOldInWeekMin")) * rashod
            myRUP.PlanParamRow.AudOldInWeekMax = GetValueIsDBNull(myRUP.PlanParamRow("AudOldInWeekMax")) * rashod

            myRUP.PlanParamRow.AudOldMin = GetValueIsDBNull(myRUP.PlanParamRow("AudOldMin")) * rashod
            myRUP.PlanParamRow.AudOldMax = GetValueIsDBNull(myRUP.PlanParamRow("AudOldMax")) * rashod

            myRUP.PlanParamRow.NormHoursEx = CInt(GetValueIsDBNull(myRUP.PlanParamRow("NormHoursEx")) * rashod)
            myRUP.PlanParamRow.NormHoursZ = CInt(GetValueIsDBNull(myRUP.PlanParamRow("NormHoursZ")) * rashod)
            myRUP.PlanParamRow.NormHoursZo = CInt(GetValueIsDBNull(myRUP.PlanParamRow("NormHoursZo")) * rashod)

            myRUP.PlanParamRow.CntrlExHoursMin = GetValueIsDBNull(myRUP.PlanParamRow("CntrlExHoursMin")) * rashod
            myRUP.PlanParamRow.CntrlExHoursMax = GetValueIsDBNull(myRUP.PlanParamRow("CntrlExHoursMax")) * rashod

            ' The ZET/hours and control-hours views are refilled from the norms just scaled.
            DesRUP.DNorm.FillZETandHours()
            DesRUP.DNorm.FillCtrlH()

            UpdateProgress(30)

            ' The pivot row captions name the new hour unit. The audit row shows "год" for
            ' part-time and extramural plans and "нед" otherwise; the contact row is always per
            ' year.
            DesRUP.DPivotTbl.Grid.Cell(DesRUP.DPivotTbl.iNumberUchNag, DesRUP.DPivotTbl.jNumberUchNag).Text = myRUP.LabelAudR(False) & " (" & IIf(GetValueIsDBNull(myRUP.PlanParamRow.TypeHours) = 0, "акад.", "астр.") & "час/" & IIf(myRUP.ZaochF OrElse myRUP.asZaochF, "год", "нед") & ")"
            DesRUP.DPivotTbl.Grid.Cell(DesRUP.DPivotTbl.iNumberKontNag, DesRUP.DPivotTbl.jNumberUchNag).Text = myRUP.LabelContactR(False) & " (" & IIf(GetValueIsDBNull(myRUP.PlanParamRow.TypeHours) = 0, "акад.", "астр.") & "час/год)"

            DesRUP.DCourse.Rebuild()
            DesRUP.DReduceNew.Grid.Columns("Name").Summary(0).DisplayFormat = " Итого з.е./" & IIf(GetValueIsDBNull(myRUP.PlanParamRow.TypeHours) = 0, "акад.", "астр.") & "часов (без факультативов)"

            DesRUP.DPrPreparing.Grid.Bands.Item("grPrPreparingBand").Caption = "Объем практической подготовки " & IIf(GetValueIsDBNull(myRUP.PlanParamRow.TypeHours) = 0, "(акад. час)", "(астр. час)")

            DesRUP.DPlanModule.MainGridFooter.Columns("Name").Summary(0).DisplayFormat = " Итого з.е./" & IIf(GetValueIsDBNull(myRUP.PlanParamRow.TypeHours) = 0, "Акад.", "Астр.") & "часов (без факультативов)"
            If Not DesRUP.DPlanModule.VisInfoOnCourses Then
                ' The old unit is swapped for the new one in place, so the rest of the summary
                ' text is kept. When the new TypeHours is 0, "астр." becomes "акад.", and the
                ' reverse otherwise.
                DesRUP.DPlanModule.MainGridFooter.Columns("Name").Summary(1).DisplayFormat = DesRUP.DPlanModule.MainGridFooter.Columns("Name").Summary(1).DisplayFormat.Replace(If(GetValueIsDBNull(myRUP.PlanParamRow.TypeHours) = 0, "астр.", "акад."), If(GetValueIsDBNull(myRUP.PlanParamRow.TypeHours) = 0, "акад.", "астр."))
            End If
            If Not DesRUP.DPlanModule.VisInfoOnCourses Then
                DesRUP.DPlanModule.MainGridFooter.Columns("Name").Summary(2).DisplayFormat = DesRUP.DPlanModule.MainGridFooter.Columns("Name").Summary(2).DisplayFormat.Replace(If(GetValueIsDBNull(myRUP.PlanParamRow.TypeHours) = 0, "астр.", "акад."), If(GetValueIsDBNull(myRUP.PlanParamRow.TypeHours) = 0, "акад.", "астр."))
            End If

            UcPlan1.UpdateHeadersHType()

            ' Only in "all" mode are stored discipline hours and subgroup norms rescaled;
            ' otherwise only the norms and parameters above change.
            If frmNew.rbAll.Checked Then
                Dim ChBezET As Boolean = False

                ' Date-table and date-practice rows are excluded, as are rows with an empty
                ' Дисциплина.
                For Each PlanStrRow As dsSOLBEFEN.ПланыСтрокиRow In DirectCast(myRUP.PlanDS.ПланыСтроки.Select("ТипОбъекта <> " & CStr(TypeObject.DateTable) & " And ТипОбъекта <> " & CStr(TypeObject.DatePractice) & " and Дисциплина<>''"), dsSOLBEFEN.ПланыСтрокиRow())
                    ChBezET = False
                    If Not (PlanStrRow.IsСчитатьБезЗЕТNull) Then ChBezET = PlanStrRow.СчитатьБезЗЕТ
                    ' Hours-per-ZET is scaled only for rows counted without ZET.
                    If ChBezET Then PlanStrRow.ЧасовПоЗЕТ = GetValueIsDBNull(PlanStrRow("ЧасовПоЗЕТ")) * rashod

                    ' The filter takes work kinds from 100 to below 1000, skipping 107. Rows
                    ' counted without ZET also take kind 1000, and so does any row with kind 1000
                    ' and Сессия > 0 when CountS > 0. Rows whose Количество is 0 are left out.
                    For Each AudTimesRow As dsSOLBEFEN.ПланыНовыеЧасыRow In DirectCast(myRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта= " & PlanStrRow.Код & " and ((КодВидаРаботы" & If(ChBezET, "<=", "<") & "1000 and КодВидаРаботы>99 and КодВидаРаботы<>107)" & If(myRUP.CountS > 0, " OR (КодВидаРаботы = 1000 AND Сессия > 0)", "") & ") and Количество<>0"), dsSOLBEFEN.ПланыНовыеЧасыRow())
                        ' With ChKontAtt checked, hours whose work kind belongs to the Practice or
                        ' Attestation work type keep their value. Every other selected row is
                        ' multiplied by the factor.
                        If Not ((GetValueIsDBNull(myRUP.PlanDS.СправочникВидыРабот.FindByКод(CInt(AudTimesRow("КодВидаРаботы")))("КодТипРабот")) = TypeWorks.Practice Or GetValueIsDBNull(myRUP.PlanDS.СправочникВидыРабот.FindByКод(CInt(AudTimesRow("КодВидаРаботы")))("КодТипРабот")) = TypeWorks.Attestation) And frmNew.ChKontAtt.Checked) Then AudTimesRow("Количество") = GetValueIsDBNull(AudTimesRow("Количество")) * rashod
                    Next
                Next
                For Each DT As dsSOLBEFEN.ПланыРазбиенияRow In myRUP.PlanDS.ПланыРазбиения
                    ' Deleted rows are skipped because reading a field of a deleted DataRow
                    ' throws.
                    If DT.RowState <> DataRowState.Deleted Then
                        DT("НормативНаПодгр") = GetValueIsDBNull(DT("НормативНаПодгр")) * rashod
                        DT("НормативНаПодгрВНед") = GetValueIsDBNull(DT("НормативНаПодгрВНед")) * rashod
                        DT("НормативНаСтуд") = GetValueIsDBNull(DT("НормативНаСтуд")) * rashod
                        DT("НормативНаСтудВНед") = GetValueIsDBNull(DT("НормативНаСтудВНед")) * rashod
                    End If
                Next
            End If

            UpdateProgress(60)

            ' The module tables are rebuilt from the changed data while the grids are still
            ' suspended, so they repaint once afterwards.
            myRUP.ModulPlan.ImportInfoInMyTables(False, False, False)
            myRUP.ModulPlan.FillParentRows(True)

            DesRUP.DPlanModule.AllGridEndUpdates(CurGridName)
            DesRUP.DPlanModule.MainGridFooter.EndUpdate()

            DesRUP.DIGAGAK.FillData(False)
            DesRUP.DIGAGEK.FillData(False)
            DesRUP.DIGAVex.FillData(False)

            ' The button offers the opposite conversion. After switching to astronomical (1), it
            ' reads as converting to academic hours.
            bbiRemoveHours.Caption = IIf(GetValueIsDBNull(myRUP.PlanParamRow.TypeHours) = 1, "Перевести в академические часы", "Перевести в астрономические часы")

            Me.FinishProgress()

        End If
    End Sub

    ''' <summary>
    ''' Unless the user cancels, every discipline row that passes the course and block filters gets
    ''' its own document in a per-department folder.
    ''' </summary>
    Private Sub bbiRPD_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiRPD.ItemClick

        Dim frmNew As New frmParamMINOTIX(DesRUP)

        ' The default target is an "ELTARIOLab\РПД" folder under My Documents. The dialog may
        ' replace it, and its WayofLife value is read back after OK.
        Dim Dir As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments)
        Dim CoursesNumbers As String = ""
        Dir = System.IO.Path.Combine(Dir, "ELTARIOLab\РПД")
        frmNew.WayofLife = Dir

        If frmNew.ShowDialog = Windows.Forms.DialogResult.OK Then

            Dir = frmNew.WayofLife
            Dim Discs() As dsSOLBEFEN.ПланыСтрокиRow

            Discs = DirectCast(myRUP.PlanDS.ПланыСтроки.Select("ТипОбъекта = " & CStr(TypeObject.Discipline) & " and Дисциплина<>''"), dsSOLBEFEN.ПланыСтрокиRow())

            If frmNew.RadioButton1.Checked Then
                ' In this layout the plan file name sits above the department folders. If the plan
                ' has no file name, "111" is used.
                Dir = System.IO.Path.Combine(Dir, If(GetStrValueIsDBNull(myRUP.MyPlanRow("ИмяФайла")) <> "", GetStrValueIsDBNull(myRUP.MyPlanRow("ИмяФайла")), "111"))
            End If

            tsStatusProgress.Minimum = 0
            tsStatusProgress.Value = 0
            ' The maximum counts all disciplines, but the value moves only for those passing the
            ' course filter, so the bar may stop short of full.
            tsStatusProgress.Maximum = Discs.Length
            tsStatusProgress.Visible = True

            Dim Item As CheckedListBoxItem

            For Each Item In frmNew.chkCmbCourse.Properties.Items
                If Item.CheckState = Windows.Forms.CheckState.Checked Then
                    ' Builds a list such as "1, 3" from the checked courses, which is used in the
                    ' IN clause below.
                    CoursesNumbers += If(CoursesNumbers <> "", ", ", "") & CInt(Item.Value)
                End If
            Next

            For Each PlanStrRow As dsSOLBEFEN.ПланыСтрокиRow In Discs

                ' A discipline passes if course filtering is off, or no course is checked, or it
                ' has audit hours in at least one checked course. For example, with "1, 3" this
                ' becomes Курс IN (1, 3).
                If Not frmNew.rbtCheckCourses.Checked OrElse CoursesNumbers = "" OrElse myRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & PlanStrRow.Код & " and КодТипаЧасов=" & CStr(TypeHours.Audit) & " and Курс IN (" & CoursesNumbers & ")").Length <> 0 Then

                    tsStatus.Text = "Дисциплина: " & PlanStrRow.Дисциплина
                    tsStatusProgress.Value += 1

                    ' These three checks apply only with RadioButton4 on. Components and ФТД rows
                    ' are skipped unless CheckBox3 is set, rows in blocks of type 2 are skipped
                    ' unless CheckBox1 is set, and ordinary rows in blocks of type 3 are skipped
                    ' unless CheckBox2 is set.
                    If frmNew.RadioButton4.Checked = True And frmNew.CheckBox3.Checked = False And (PlanStrRow.ВидОбъекта = TypeDiscipline.Компонента Or PlanStrRow.ВидОбъекта = TypeDiscipline.ФТД) Then
                        Continue For
                    End If
                    If myRUP.PlanDS.ПланыЦиклы.FindByКод(CInt(GetValueIsDBNull(PlanStrRow("КодБлока"))))("ТипБлока") = 2 And frmNew.RadioButton4.Checked = True And frmNew.CheckBox1.Checked = False Then
                        Continue For
                    End If
                    If myRUP.PlanDS.ПланыЦиклы.FindByКод(CInt(GetValueIsDBNull(PlanStrRow("КодБлока"))))("ТипБлока") = 3 And frmNew.RadioButton4.Checked = True And frmNew.CheckBox2.Checked = False And PlanStrRow.ВидОбъекта <> TypeDiscipline.Компонента And PlanStrRow.ВидОбъекта <> TypeDiscipline.ФТД Then
                        Continue For
                    End If
                    Dim NewPath As String = ""
                    ' The folder is named from the department's Название, passed through
                    ' ZamenaSymbols and then Obrezanie with 69. Rows with no department (code 0)
                    ' go to "Незакрепленные дисциплины".
                    If frmNew.RadioButton1.Checked Then
                        If GetValueIsDBNull(PlanStrRow("КодКафедры")) <> 0 Then
                            NewPath = System.IO.Path.Combine(Dir, Main.Obrezanie(myRUP.ZamenaSymbols(GetStrValueIsDBNull(myRUP.PlanDS.Кафедры.FindByКод(CInt(GetValueIsDBNull(PlanStrRow("КодКафедры"))))("Название")).ToString.Trim), 69))
                        Else
                            NewPath = System.IO.Path.Combine(Dir, "Незакрепленные дисциплины")
                        End If
                    Else
                        If GetValueIsDBNull(PlanStrRow("КодКафедры")) <> 0 Then
                            NewPath = System.IO.Path.Combine(Dir, Main.Obrezanie(myRUP.ZamenaSymbols(GetStrValueIsDBNull(myRUP.PlanDS.Кафедры.FindByКод(CInt(GetValueIsDBNull(PlanStrRow("КодКафедры"))))("Название")).ToString.Trim), 69))
                        Else
                            NewPath = System.IO.Path.Combine(Dir, "Незакрепленные дисциплины")
                        End If

                        ' In this layout the plan file name, or "111", is nested under each
                        ' department folder instead.
                        NewPath = System.IO.Path.Combine(NewPath, If(GetStrValueIsDBNull(myRUP.MyPlanRow("ИмяФайла")) <> "", GetStrValueIsDBNull(myRUP.MyPlanRow("ИмяФайла")), "111"))

                    End If
                    ' The target folder is prepared before the document is written into it.
                    checkDir(NewPath)
                    ' If the 2019 template is present, the newer generator runs with the WSOZF and
                    ' WSZF options from the dialog. Otherwise the older template and generator are
                    ' used.
                    If File.Exists(CorPath("Dat\ReportMINOTIX_2019.frx")) Then

                        Dim Otchet As String = CorPath("Dat\ReportMINOTIX_2019.frx")
                        If Not System.IO.File.Exists(Otchet) Then
                            MsgBox(Convert.ToString("Не найден шаблон протокола! Путь: ") + Otchet, vbCritical)
                            ' Return leaves the whole export, not just this discipline.
                            Return
                        End If
                        Dim Report1 As FastReport.Report = New FastReport.Report()

                        ' The template is loaded here and then disposed; the generator below
                        ' receives only the row and the path.
                        Report1.Load(Otchet)
                        If Report1 Is Nothing Then
                            MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", vbCritical)
                            Return
                        End If
                        myRUP.CreatOOPSGEU_2019(PlanStrRow, NewPath, frmNew.WSOZF, frmNew.WSZF)
                        Report1.Dispose()
                    Else
                        Dim Otchet As String = CorPath("Dat\ReportMINOTIX.frx")
                        If Not System.IO.File.Exists(Otchet) Then
                            MsgBox(Convert.ToString("Не найден шаблон протокола! Путь: ") + Otchet, vbCritical)
                            Return
                        End If
                        Dim Report1 As FastReport.Report = New FastReport.Report()

                        Report1.Load(Otchet)
                        If Report1 Is Nothing Then
                            MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", vbCritical)
                            Return
                        End If
                        myRUP.CreatOOPSGEU(PlanStrRow, NewPath)

                    End If

                End If

            Next

            ' The bar's maximum goes back to 100 after the run, since it was set to the discipline
            ' count above.
            tsStatus.Text = "Готово"
            tsStatusProgress.Visible = False
            tsStatusProgress.Maximum = 100

        End If
        ' The dialog is disposed whether the user pressed OK or cancelled.
        frmNew.Dispose()

    End Sub

End Class
