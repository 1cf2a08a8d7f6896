' Builds a consolidated protocol from a FastReport template for the current plan and then previews
' or saves it. The template path is searched in the NetPath, UOPath and CorPath folders, and a
' type 2 entry in pathTemplates replaces whatever was found. The loaded template's tbDopSettings
' table decides which optional blocks the dlgCreateProtokol dialog shows. After the user confirms,
' the Student, Comis, Disc, EduForm, AllOsn and Osn collections of clDataReport are filled from
' PlanDS, MyPlanRow and the dialog fields. The order is fixed: Load comes before any FindObject
' lookup, the dialog is configured before ShowDialog, and RegisterData runs only after every
' collection is filled and before Prepare, Show or SaveProtocol.
Imports System.Drawing.Printing
Imports System.Linq
Imports System.Xml.Serialization
Imports System.IO
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraBars.Commands
Imports DevExpress.Pdf
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraCharts
Imports DevExpress.XtraSplashScreen
Imports UPVODLL.Constants
Imports FastReport
Imports FastReport.Export.Html
Imports FastReport.Export.Pdf
Imports FastReport.Export
Imports FastReport.Table
Imports ELTARIO_Navigator
Imports System.Windows.Forms
Partial Public Class CRUP

#Region "Сводный протокол"

    ''' <summary>
    ''' Reads the instance state PlanDS, MyPlanRow, TypeReduce, CountC, CountI and Settings, and
    ''' replaces the ParamProt field on every call, including calls that end in Cancel. Nothing is
    ''' returned; the output is the preview window or the saved file.
    ''' </summary>
    Public Sub CreateProtokol_General()
        Dim strReportName As String = ""
        Dim Report As FastReport.Report

        ' Each fallback folder is tried only when the file in the previous one is absent. The
        ' CorPath result is not checked here; the single existence check comes after the template
        ' override below.
        strReportName = System.IO.Path.Combine(Main.NetPath, "Dat\ProtokolReportGeneral.frx")

        If Not (System.IO.File.Exists(strReportName)) Then
            strReportName = System.IO.Path.Combine(Main.UOPath, "Dat\ProtokolReportGeneral.frx")
            If Not (System.IO.File.Exists(strReportName)) Then
                strReportName = CorPath("Dat\ProtokolReportGeneral.frx")
            End If
        End If

        ' The first pathTemplates entry with type 2 wins, even over a default template that
        ' exists. Its path is not checked until the next test, so a missing override file ends the
        ' method with the error message even when a default template exists.
        If Not pathTemplates Is Nothing Then
            Dim pT As PathTemplate = pathTemplates.Find(Function(p) p.type = 2)
            If Not pT Is Nothing Then
                strReportName = pT.path
            End If
        End If

        ' This is the only existence check. The message shows whichever path was chosen last, and
        ' the method returns before any dialog or report object is created.
        If Not (System.IO.File.Exists(strReportName)) Then
            MsgBox(Convert.ToString("Не найден шаблон протокола! Путь: ") + strReportName, MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' The template has to be loaded before FindObject is called, because tbDopSettings and
        ' TbOsnovanie are looked up inside the loaded template.
        Report = New FastReport.Report
        Report.Load(strReportName)

        If Report Is Nothing Then
            MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", MsgBoxStyle.Critical) 'открыти отчета
            Exit Sub
        End If

        ' The same ParamProt instance is handed to clDataReport. Later steps read the chairman
        ' data, NumProtokol and FormType from it.
        ParamProt = New clParamProt(Me)
        Dim data As New clDataReport(Me, ParamProt)
        'данные доп настроек
        Dim cr As New dlgCreateProtokol(Me, data)

        'на время отключим
        cr.pSrokObuch.Visible = False

        ' These layout changes happen before the template settings are applied, so the
        ' tbDopSettings rows below can still override the visibility of pSrokObuch and
        ' grbComisInfo. The answer panel is given the same height as the pLikvidRazn panel.
        cr.pComisAnswer.Visible = True 'answer comis
        cr.Label18.Visible = False
        cr.txtAdditionAnswer.Visible = False
        cr.grbComisInfo.Visible = False 'инфа о комиссии
        cr.lblGroupName.Visible = True
        cr.txtGroupName.Visible = True
        cr.chPredView.Visible = True 'предварительный просмотр
        cr.DateEditLikvidRaznF.Visible = True
        cr.pComisAnswer.Height = cr.pLikvidRazn.Height
        ' A suffix is added only when Settings.FileNameProtok, trimmed and lowercased, equals
        ' "протокол". The suffix is "_" plus НомерПротокКомиссии, then "_" plus the surname, then
        ' the first letters of the first name and patronymic, each followed by a dot. Each part is
        ' left out when its field is empty or DBNull. For example, number 12 with surname X, name
        ' Y and patronymic Z appends "_12_XY.Z.". With any other setting the default file name is
        ' kept unchanged.
        cr.txtFileName.Text = cr.txtFileName.Text &
                               If(LCase(Settings.FileNameProtok.Trim) = "протокол", If(GetStrValueIsDBNull(MyPlanRow.Item("НомерПротокКомиссии")) <> "", "_" & MyPlanRow.Item("НомерПротокКомиссии"), "") & If(GetStrValueIsDBNull(MyPlanRow.Item("ФамилияСтуд")) <> "", "_" + MyPlanRow.ФамилияСтуд, "") &
                                   If(GetStrValueIsDBNull(MyPlanRow.Item("ИмяСтуд")) <> "", Strings.Left(MyPlanRow.ИмяСтуд, 1) + ".", "") &
                               If(GetStrValueIsDBNull(MyPlanRow.Item("ОтчествоСтуд")) <> "", Strings.Left(MyPlanRow.ОтчествоСтуд, 1) + ".", ""), "")

        ' These flags record which optional blocks the template enables. Later they decide whether
        ' MyComis gets dialog values or defaults. All of them stay False when the template has no
        ' tbDopSettings table.
        Dim ShowTime As Boolean = False
        Dim ShowPlace As Boolean = False
        Dim ShowComis As Boolean = False
        Dim ShowSrok As Boolean = False
        Dim ShowLikvid As Boolean = False

        Dim TableDopSettings As FastReport.Table.TableObject
        ' In tbDopSettings, each row's ZOrder selects a setting and its third cell (index 2) turns
        ' the setting on only when it holds exactly "+". Any other text, including a space, turns
        ' it off. Rows whose ZOrder falls outside 1 to 6 are ignored.
        If Not Report.FindObject("tbDopSettings") Is Nothing Then
            TableDopSettings = Report.FindObject("tbDopSettings")
            If TableDopSettings Is Nothing Then
                Exit Sub
            End If
            Dim Row As FastReport.Table.TableRow
            For Each Row In TableDopSettings.Rows
                Select Case Row.ZOrder
                    Case 1 'время работы комиссии
                        ' The panel visibility and the flag are set from the same comparison, so
                        ' what the dialog shows always matches what is later copied into MyComis.
                        cr.pTimeComis.Visible = (Row(2).Text = "+")
                        ShowTime = (Row(2).Text = "+")
                    Case 2 'место работы/место проведения ст. комиссии 
                        cr.pPlaceInfo.Visible = (Row(2).Text = "+")
                        ShowPlace = (Row(2).Text = "+")
                    Case 3 'состав комиссии
                        cr.grbComisInfo.Visible = (Row(2).Text = "+")
                        ShowComis = (Row(2).Text = "+")
                    Case 4 'сроки сдачи
                        cr.pSrokObuch.Visible = (Row(2).Text = "+")
                        ShowSrok = (Row(2).Text = "+")
                    Case 5 'ликвидация разницы
                        ' When this setting is on, the dialog shows a date range with a "from"
                        ' label and an "up to" label, and ShowLikvid becomes True. When it is off,
                        ' the end-date editor is moved onto the start editor's position and the
                        ' "up to" label is hidden, so only one date appears. ShowLikvid then stays
                        ' False and the plan row's date is used instead.
                        If (Row(2).Text = "+") Then
                            cr.pLikvidRazn.Visible = True
                            cr.Label13.Text = "Ликвидация разницы c"
                            cr.lblLikvidRaznUpTo.Visible = True
                            ShowLikvid = True
                        Else
                            cr.DateEditLikvidRaznL.Location = cr.DateEditLikvidRaznF.Location
                            cr.lblLikvidRaznUpTo.Visible = False
                        End If
                    Case 6 'предварительный просмотр
                        ' This setting can only switch preview on by default. A row without "+"
                        ' leaves the checkbox as the dialog initialised it, and the user can still
                        ' change it.
                        If (Row(2).Text = "+") Then
                            cr.chPredView.Checked = True
                        End If
                End Select
            Next
        End If


        ' On Cancel, both the dialog and the report are disposed before returning. Any other
        ' dialog result goes on to build the report.
        If cr.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
            cr.Dispose()
            Report.Dispose()
            Exit Sub
        Else

            ' BeginInit is paired with the EndInit that follows the basis block, so the template
            ' is held in initialisation while the data objects are built.
            Report.BeginInit()

            'список модулей
            Dim arrPlanRows As SOLBEFEN.dsSOLBEFEN.ПредОбразованиеRow()
            ' Select with an empty filter returns every ПредОбразование row in table order.
            arrPlanRows = PlanDS.ПредОбразование.Select("")

            If arrPlanRows.Length > 0 Then
                Dim osnovaCode As Integer = arrPlanRows(0).Код
            End If

            'данные о студенте
            Dim MyStudent As New clStudent

            ' Each name part becomes one clListPadeg built from six ProtRepCaseValue calls on
            ' table "Планы" with key 0 and case indexes 0 to 5. Surname, first name and patronymic
            ' are each added once.
            Dim ItemFIO As clListPadeg
            ItemFIO = New clListPadeg(ProtRepCaseValue("Планы", "ФамилияСтуд", 0, 0),
                                      ProtRepCaseValue("Планы", "ФамилияСтуд", 1, 0),
                                      ProtRepCaseValue("Планы", "ФамилияСтуд", 2, 0),
                                      ProtRepCaseValue("Планы", "ФамилияСтуд", 3, 0),
                                      ProtRepCaseValue("Планы", "ФамилияСтуд", 4, 0), ProtRepCaseValue("Планы", "ФамилияСтуд", 5, 0))
            MyStudent.Фамилия.Add(ItemFIO)
            ItemFIO = New clListPadeg(ProtRepCaseValue("Планы", "ИмяСтуд", 0, 0),
                                      ProtRepCaseValue("Планы", "ИмяСтуд", 1, 0),
                                      ProtRepCaseValue("Планы", "ИмяСтуд", 2, 0),
                                      ProtRepCaseValue("Планы", "ИмяСтуд", 3, 0),
                                      ProtRepCaseValue("Планы", "ИмяСтуд", 4, 0), ProtRepCaseValue("Планы", "ИмяСтуд", 5, 0))
            MyStudent.Имя.Add(ItemFIO)
            ItemFIO = New clListPadeg(ProtRepCaseValue("Планы", "ОтчествоСтуд", 0, 0),
                                      ProtRepCaseValue("Планы", "ОтчествоСтуд", 1, 0),
                                      ProtRepCaseValue("Планы", "ОтчествоСтуд", 2, 0),
                                      ProtRepCaseValue("Планы", "ОтчествоСтуд", 3, 0),
                                      ProtRepCaseValue("Планы", "ОтчествоСтуд", 4, 0), ProtRepCaseValue("Планы", "ОтчествоСтуд", 5, 0))
            MyStudent.Отчество.Add(ItemFIO)
            ' Only case index 0 is used for the initials. For example, first name Y and patronymic
            ' Z give "Y.Z.". Empty parts leave just the dots, so two empty parts give "..".
            MyStudent.ИОКратко = Strings.Left(Trim(ProtRepCaseValue("Планы", "ИмяСтуд", 0, 0)), 1) + "." + Strings.Left(Trim(ProtRepCaseValue("Планы", "ОтчествоСтуд", 0, 0)), 1) + "."
            MyStudent.Пол = GetValueIsDBNull(MyPlanRow.ПолСтудента)
            MyStudent.КурсНачалаОбуч = GetValueIsDBNull(MyPlanRow.КурсНачалаОбуч)
            MyStudent.СеместрНачалаОбуч = GetValueIsDBNull(MyPlanRow.СеместрНачалаОбуч)

            ' The group comes from the dialog text box, not from the plan row, so whatever the
            ' user typed there is what reaches the report.
            MyStudent.Группа = GetStrValueIsDBNull(cr.txtGroupName.Text)

            ' A lookup value of 0 adds the six case forms of "бюджетная" and 1 adds those of
            ' "платная", in the same case order as clListPadeg. Any other value, or no value,
            ' leaves ОсноваОбучения empty.
            Select Case cr.LookUpEditOsnova.EditValue
                Case (0)
                    MyStudent.ОсноваОбучения.Add(New clListPadeg("бюджетная", "бюджетной", "бюджетной", "бюджетную", "бюджетной", "бюджетной"))
                Case (1)
                    MyStudent.ОсноваОбучения.Add(New clListPadeg("платная", "платной", "платной", "платную", "платной", "платной"))
            End Select

            'предыдущие образования
            Dim cntDipl As Integer = 0
            ' A fresh clInfoEdu is created for each previous-education row, so every row added to
            ' the student is a separate object. The instance created here is replaced on the first
            ' pass.
            Dim Info_Edu As New clInfoEdu
            For Each row As SOLBEFEN.dsSOLBEFEN.ПредОбразованиеRow In PlanDS.ПредОбразование
                Info_Edu = New clInfoEdu

                ' The document numbers are 1-based and follow table order, for example "1", "2",
                ' "3" for three rows.
                cntDipl = cntDipl + 1
                Info_Edu.ПорядковыйНомерДокум = cntDipl.ToString
                Info_Edu.СерияДокум = GetStrValueIsDBNull(row.Item("СерияДокумента"))
                Info_Edu.НомерДокум = GetStrValueIsDBNull(row.Item("НомерДокумента"))
                ' A null ДатаВыдачи, or a value not later than Date.MinValue, gives Date.MinValue.
                ' Any other date is passed on as its short date string.
                Info_Edu.ДатаДокум = If(row.IsДатаВыдачиNull OrElse Not row.Item("ДатаВыдачи") > Date.MinValue, Date.MinValue, row.ДатаВыдачи.ToShortDateString)
                ' Names come from ProtRepCaseValue keyed by this row's Код. The document name uses
                ' case indexes 0 and 1, and the issuing organisation uses indexes 0 and 4.
                Info_Edu.НаименованиеДокумИмП = ProtRepCaseValue("ПредОбразование", "НаименованиеДокумента", 0, row.Код)
                Info_Edu.НаименованиеДокумРдП = ProtRepCaseValue("ПредОбразование", "НаименованиеДокумента", 1, row.Код)
                Info_Edu.КемВыданДокумИмП = ProtRepCaseValue("ПредОбразование", "ОбразоватОрганизация", 0, row.Код)
                Info_Edu.КемВыданДокумТвП = ProtRepCaseValue("ПредОбразование", "ОбразоватОрганизация", 4, row.Код)
                Info_Edu.КодСпецДокум = GetStrValueIsDBNull(row.Item("КодНаправления"))
                Info_Edu.НаименованиеСпецДокум = GetStrValueIsDBNull(row.Item("НаименованиеНаправления"))
                Info_Edu.КурсСтарый = GetStrValueIsDBNull(row.Item("Курс").ToString())

                ' КодФормыОбучения 0 gives an empty string and 1 to 3 map to the three study
                ' forms. Any other code leaves the field untouched.
                Select Case (GetValueIsDBNull(row.Item("КодФормыОбучения")))
                    Case (0)
                        Info_Edu.ФормаОбучСтараяИмП = ""
                    Case (1)
                        Info_Edu.ФормаОбучСтараяИмП = "очная"
                    Case (2)
                        Info_Edu.ФормаОбучСтараяИмП = "заочная"
                    Case (3)
                        Info_Edu.ФормаОбучСтараяИмП = "очно-заочная"
                End Select

                ' Only codes 0 and 1 set the old study basis; other values leave it untouched.
                Select Case (GetValueIsDBNull(row.Item("ОсноваОбучения")))
                    Case (0)
                        Info_Edu.ОсноваОбучСтараяИмП = "бюджетная"
                    Case (1)
                        Info_Edu.ОсноваОбучСтараяИмП = "платная"
                End Select

                MyStudent.ПредыдущееОбразование.Add(Info_Edu)
            Next
            ' Exactly one student is added per call. All previous-education entries hang under
            ' this one student.
            data.Student.Add(MyStudent)

            'данные о комиссии
            Dim nFact As Integer = 0
            Dim MyComis As New clComis

            ' The chairman comes from ParamProt and always has number 0. Ordinary members are
            ' numbered from 1 in the order Select returns them.
            MyComis.Председатель.Add(New clMemberComis(ParamProt.ComissPredDol, ParamProt.ComissPredZv, ParamProt.ComissPredFIO, 0))
            Dim SelectDLSostav As SOLBEFEN.dsSOLBEFEN.ДолжЛица_ПланыRow()
            ' Members are ДолжЛица_Планы rows with Тип=1 that have not approved. For each one, the
            ' position, rank and name are read from the ДолжностныеЛица row found by КодДолжЛица,
            ' so every such code is expected to exist in ДолжностныеЛица.
            SelectDLSostav = PlanDS.ДолжЛица_Планы.Select("Тип=1 And Утвердил=False")
            Dim i As Integer
            For i = 0 To SelectDLSostav.Length - 1
                Dim DolzInfo As SOLBEFEN.dsSOLBEFEN.ДолжЛица_ПланыRow = SelectDLSostav(i)
                nFact = nFact + 1
                MyComis.ЧленКомиссии.Add(New clMemberComis(GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(DolzInfo.Item("КодДолжЛица"))).Item("Должность")),
                                                           GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(DolzInfo.Item("КодДолжЛица"))).Item("Звание")),
                                                           GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(DolzInfo.Item("КодДолжЛица"))).Item("ФИО")),
                                                           nFact))
            Next
            ' When the plan row holds no date, Nothing is passed, and the template receives the
            ' default for the property.
            MyComis.ДатаЗаседания = If(Not (MyPlanRow.IsДатаПротокКомиссииNull), MyPlanRow.ДатаПротокКомиссии, Nothing)
            MyComis.ДатаЛиквидРазницы = If(Not (MyPlanRow.IsДатаЛиквидАкадемРазницыNull), MyPlanRow.ДатаЛиквидАкадемРазницы, Nothing)
            MyComis.НомерПротокола = ParamProt.NumProtokol
            ' The vacancy and application counts come from the dialog only when the place block is
            ' enabled, and are 0 otherwise.
            MyComis.ЧислоВакансий = If(ShowPlace, cr.numCountVakant.Value, 0)
            MyComis.ЧислоЗаявлений = If(ShowPlace, cr.numCountZayavl.Value, 0)
            ' With the range enabled, each end is read from its own editor, and DBNull becomes
            ' Date.MinValue. Without it, both ends get the single plan date, so start and end are
            ' equal, or both Nothing when that date is null.
            If ShowLikvid Then
                MyComis.ДатаЛиквидРазницыНачало = If(IsDBNull(cr.DateEditLikvidRaznF.EditValue), Date.MinValue, cr.DateEditLikvidRaznF.EditValue)
                MyComis.ДатаЛиквидРазницыКонец = If(IsDBNull(cr.DateEditLikvidRaznL.EditValue), Date.MinValue, cr.DateEditLikvidRaznL.EditValue)
            Else
                MyComis.ДатаЛиквидРазницыНачало = If(Not (MyPlanRow.IsДатаЛиквидАкадемРазницыNull), MyPlanRow.ДатаЛиквидАкадемРазницы, Nothing)
                MyComis.ДатаЛиквидРазницыКонец = If(Not (MyPlanRow.IsДатаЛиквидАкадемРазницыNull), MyPlanRow.ДатаЛиквидАкадемРазницы, Nothing)
            End If
            ' Times are passed as the editors' display text, or as empty strings when the time
            ' block is off.
            MyComis.ВремяКомиссииНачало = If(ShowTime, cr.StartTimeEdit.Text, "")
            MyComis.ВремяКомиссииКонец = If(ShowTime, cr.EndTimeEdit.Text, "")

            ' Vote counts are passed as strings, and are empty strings rather than "0" when the
            ' commission block is off. The template can therefore tell a hidden block from a zero
            ' count.
            MyComis.ЧленовВсего = If(ShowComis, cr.numCountAll.Value.ToString, "")
            MyComis.ЧленовПрисутствовали = If(ShowComis, cr.numCountPresent.Value.ToString, "")
            MyComis.ЧленовЗа = If(ShowComis, cr.numCountZa.Value.ToString, "")
            MyComis.ЧленовПротив = If(ShowComis, cr.numCountProtiv.Value.ToString, "")
            MyComis.ЧленовВоздержалось = If(ShowComis, cr.numCountVozderg.Value.ToString, "")

            ' The deadline dates fall back to Date.MinValue, both when the block is off and when
            ' an editor holds DBNull.
            If ShowSrok Then
                MyComis.СрокДатаНачала = If(Not IsDBNull(cr.DateEditFirstO.EditValue), cr.DateEditFirstO.EditValue, Date.MinValue)
                MyComis.СрокДатаКонец = If(Not IsDBNull(cr.DateEditLastO.EditValue), cr.DateEditLastO.EditValue, Date.MinValue)
            Else
                MyComis.СрокДатаНачала = Date.MinValue
                MyComis.СрокДатаКонец = Date.MinValue
            End If

            data.Comis.Add(MyComis)

            'замена форм контроля
            Dim dsForSummar As SOLBEFEN.dsSOLBEFEN.СправочникВидыРаботDataTable = PlanDS.СправочникВидыРабот
            If Constants.OfflineDB Then
                Dim wSpace = New SOLBEFEN.clsWorkSpace(True, 0, 0.0F, "", "", "", True, Nothing)
                dsForSummar = wSpace.plds.СправочникВидыРабот
            End If

            'данные об изучении дисциплин
            Dim cntDiscZach As Integer = 0, cntPeriod As Integer = 0
            Dim strFCList As String = ""
            Dim infoIzuch As New clInfoIzuch
            Dim periodItem As New clPeriodIzuch
            Dim strCase As String = ""
            ' The filter is built only for TypeReduce 2. For any other value strCase stays empty,
            ' and Select returns every ПланыСтроки row ordered by Порядок.
            If TypeReduce = 2 Then
                strCase = "ВидОбъекта<>3" &
                   " And ТипОбъекта<>5" &
                   " and ТипОбъекта<>1" &
                       " And ТипОбъекта<>6 and ТипПерезачета>0"
            End If
            Dim SelectPlanStrok1() As DataRow = PlanDS.ПланыСтроки.Select(strCase, "Порядок ASC")
            For Each rowP As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In SelectPlanStrok1

                ' With TypeReduce 2, a plan row that has no Перезачтено detail rows is skipped
                ' before it is counted or added.
                If TypeReduce = 2 AndAlso PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & rowP.Код & " And ТипЗачета=" & ОбъектПерезачисления.Перезачтено).Length = 0 Then Continue For

                ' strCodeSemestr is a comma-separated list of absolute semester numbers,
                ' (Курс-1)*CountI+Семестр. It only ensures each semester is summed once. For
                ' example, with CountI=2, course 2 semester 1 gives 3.
                Dim strCodeSemestr As String = "" 'Курс и семестр
                Dim AllZE As Single = 0, AllHouers As Single = 0
                If TypeReduce = 2 Then
                    Dim SelectAttestDetail0() As SOLBEFEN.dsSOLBEFEN.ПереаттестацияДеталиRow =
                                    PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & rowP.Код & _
                                                                       " and (КодВидаРабот>0 or КодВидаРабот<50)" & _
                                                                       " and ТипЗачета=" & ОбъектПерезачисления.Перезачтено, "КодСтроки ASC")
                    For Each rowA As SOLBEFEN.dsSOLBEFEN.ПереаттестацияДеталиRow In SelectAttestDetail0
                        ' Both sides are wrapped in ", " and "," so a number only matches as a
                        ' whole list item. For example, the list "13" becomes ", 13," and a search
                        ' for ", 3," finds nothing, so semester 3 is still added.
                        If InStr(", " & strCodeSemestr & ",", ", " & ((rowA.Курс - 1) * CountI + rowA.Семестр).ToString & ",") = 0 Then
                            strCodeSemestr = strCodeSemestr + If(strCodeSemestr = "", "", ", ") + ((rowA.Курс - 1) * CountI + rowA.Семестр).ToString
                            ' The semester's ЗЕ is the КоличествоБыло sum of its КодВидаРабот=50
                            ' rows. This sum has no ТипЗачета filter, so it covers every detail
                            ' row of that semester, while the list of semesters comes only from
                            ' Перезачтено rows.
                            Dim semZE As Single = GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("Sum(КоличествоБыло)",
                                    "КодСтроки=" & rowP.Код & " and КодВидаРабот=50 and Курс=" & rowA.Курс & " and Семестр=" & rowA.Семестр & " and IsNull(Сессия,0)=0"))
                            AllZE = AllZE + semZE
                            ' Hours come from the КодВидаРабот=1000 rows. When their sum is zero,
                            ' hours fall back to this semester's ЗЕ times ЧасовВЗЕТ, e.g. 3 ЗЕ at 36 hours each
                            ' give 108. Rows with a nonzero Сессия are left out of both totals.
                            AllHouers = AllHouers + If(GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("Sum(КоличествоБыло)",
                                    "КодСтроки=" & rowP.Код & " and КодВидаРабот=1000 and Курс=" & rowA.Курс & " and Семестр=" & rowA.Семестр & " and IsNull(Сессия,0)=0")) <> 0, PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоБыло)", "КодСтроки=" & rowP.Код & " and КодВидаРабот=1000 and Курс=" & rowA.Курс & " and Семестр=" & rowA.Семестр & " and IsNull(Сессия,0)=0"), semZE * GetValueIsDBNull(rowP.Item("ЧасовВЗЕТ")))
                        End If
                    Next
                End If

                ' The counter grows for every row that passes the filters, whatever TypeReduce is,
                ' so ЕстьДосдача later becomes true as soon as any row was reached here.
                cntDiscZach = cntDiscZach + 1
                If TypeReduce = 2 Then
                    infoIzuch = New clInfoIzuch
                    infoIzuch.ТипЗачета = ОбъектПерезачисления.Перезачтено
                    infoIzuch.ПорядковыйНомер = cntDiscZach
                    infoIzuch.Наименование = GetStrValueIsDBNull(rowP.Item("Дисциплина"))
                    infoIzuch.ИндексВПлане = GetStrValueIsDBNull(rowP.Item("ДисциплинаКод"))
                    ' БезЗЕ is True only when СчитатьБезЗЕТ is null. Any stored value, including
                    ' False, gives False.
                    infoIzuch.БезЗЕ = If(rowP.IsСчитатьБезЗЕТNull, True, False)
                    infoIzuch.ВсегоЗЕ = AllZE.ToString
                    infoIzuch.ВсегоЧасов = AllHouers.ToString

                    ' The studied totals cover all semesters of Перезачтено rows and ignore
                    ' Сессия. Hours fall back to ЗЕ times ЧасовВЗЕТ, and the result is stored in
                    ' an Integer, so a fractional product is rounded by VB conversion. For
                    ' example, AllZE 4 and IzuchZE 3 give ОсталосьЗЕ "1".
                    Dim IzuchZE As Single = GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & rowP.Код & " and КодВидаРабот=50 And ТипЗачета=" & ОбъектПерезачисления.Перезачтено))
                    Dim IzuchHouers As Integer = If(GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & rowP.Код & " and КодВидаРабот=1000 And ТипЗачета=" & ОбъектПерезачисления.Перезачтено)) <> 0, PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & rowP.Код & " and КодВидаРабот=1000 And ТипЗачета=" & ОбъектПерезачисления.Перезачтено), IzuchZE * GetValueIsDBNull(rowP.Item("ЧасовВЗЕТ"))) 'инфа об изучении
                    infoIzuch.ИзучЗЕ = IzuchZE.ToString
                    infoIzuch.ИзучЧасов = IzuchHouers.ToString
                    infoIzuch.ОсталосьЗЕ = (AllZE - IzuchZE).ToString
                    infoIzuch.ОсталосьЧасов = (AllHouers - IzuchHouers).ToString

                    ' Every course and semester pair from 1 to CountC and 1 to CountI is checked.
                    ' A period entry is made only when that pair has Перезачтено detail rows, and
                    ' Номер is the absolute semester number, as in strCodeSemestr.
                    For Course As Integer = 1 To CountC
                        For Semestr As Integer = 1 To CountI
                            If PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & rowP.Код & " And ТипЗачета=" & ОбъектПерезачисления.Перезачтено & _
                                                                  " And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString).Length <> 0 Then
                                periodItem = New clPeriodIzuch
                                cntPeriod = cntPeriod + 1
                                periodItem.ТипЗачета = ОбъектПерезачисления.Перезачтено
                                periodItem.ПорядковыйНомер = cntPeriod
                                periodItem.ДисцПорядковыйНомер = cntDiscZach
                                periodItem.Номер = (Course - 1) * CountI + Semestr
                                periodItem.НазваниеДисциплины = GetStrValueIsDBNull(rowP.Item("Дисциплина"))
                                periodItem.ИндексДисцВПлане = GetStrValueIsDBNull(rowP.Item("ДисциплинаКод"))
                                ' The per-period sums filter by course and semester but not by
                                ' ТипЗачета or Сессия. The hours fall back to ЗЕ times ЧасовВЗЕТ
                                ' when the hours sum is not positive.
                                periodItem.ВсегоЗЕ = GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоБыло)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=50 And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString)).ToString
                                periodItem.ВсегоЧасов = If(GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоБыло)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=1000 And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString)) > 0, GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоБыло)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=1000 And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString)), GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоБыло)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=50 And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString)) * GetValueIsDBNull(rowP.Item("ЧасовВЗЕТ"))).ToString
                                periodItem.ИзучЗЕ = GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоИзучено)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=50 And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString)).ToString
                                periodItem.ИзучЧасов = If(GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоИзучено)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=1000 And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString)) > 0, GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоИзучено)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=1000 And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString)), GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоИзучено)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=50 And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString)) * GetValueIsDBNull(rowP.Item("ЧасовВЗЕТ"))).ToString
                                periodItem.ОсталосьЗЕ = (GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоБыло)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=50 And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString)) - GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоИзучено)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=50 And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString))).ToString
                                ' When hours rows give a positive total, the remaining hours are
                                ' hours Было minus hours Изучено. Otherwise the ЗЕ difference is
                                ' multiplied by ЧасовВЗЕТ. For example, Было 3 ЗЕ, Изучено 1 ЗЕ,
                                ' 36 hours per ЗЕ and no hours rows give 72.
                                periodItem.ОсталосьЧасов = (If(GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоБыло)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=1000 And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString)) > 0, GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоБыло)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=1000 And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString)) - GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоИзучено)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=1000 And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString)), (GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоБыло)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=50 And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString)) - GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоИзучено)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=50 And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString))) * GetValueIsDBNull(rowP.Item("ЧасовВЗЕТ")))).ToString
                                strFCList = ""
                                ' Control forms are detail rows with КодВидаРабот below 49, sorted
                                ' by code in descending order. Their names are found in the
                                ' reference table by code and joined with line breaks. This pass
                                ' always leaves the grade fields empty.
                                For Each rowForm As SOLBEFEN.dsSOLBEFEN.ПереаттестацияДеталиRow In PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & rowP.Код & " And КодВидаРабот<49 And ТипЗачета=" & _
                                                       ОбъектПерезачисления.Перезачтено & " And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString, "Курс ASC, Семестр ASC, КодВидаРабот DESC")
                                    strFCList = strFCList + If(strFCList = "", "", vbNewLine) + GetStrValueIsDBNull(dsForSummar.FindByКод(GetStrValueIsDBNull(rowForm.Item("КодВидаРабот"))).Item("Название"))
                                Next
                                periodItem.ФормыКонтроля = strFCList
                                strFCList = ""
                                periodItem.Оценки = ""
                                periodItem.ОценкиКратко = ""
                                infoIzuch.Период.Add(periodItem)
                            End If
                        Next
                    Next
                End If
                ' One entry is added per plan row that reached this point. For TypeReduce other
                ' than 2 it is the same infoIzuch object each time.
                data.Disc.Add(infoIzuch)
            Next

            ' The second pass runs twice. Type 1 takes ТипЗачета 1 or 4 and type 2 takes 2 or 5,
            ' with cntPost and cntPer numbering the disciplines of each type separately.
            Dim cntPost As Integer = 0, cntPer As Integer = 0
            Dim bas1 As String = "", bas2 As String = "", bas3 As String = ""
            For [type] As Integer = 1 To 2
                cntPeriod = 0
                If [type] = 1 Then
                    bas1 = "(ТипЗачета=1 Or ТипЗачета=4)"
                Else
                    bas1 = "(ТипЗачета=2 Or ТипЗачета=5)"
                End If
                ' Unlike the first pass, this filter applies whatever TypeReduce is.
                Dim SelectPlanStrok() As DataRow = PlanDS.ПланыСтроки.Select("ВидОбъекта<>3 And " & _
                                                                             "ТипОбъекта<>5 And" & _
                                                                             " ТипОбъекта<>1 And" & _
                                                                             " ТипОбъекта<>6", "Порядок ASC")
                For Each rowP As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In SelectPlanStrok
                    ' With TypeReduce 2, plan rows that have no detail rows of the current type
                    ' are skipped.
                    If TypeReduce = 2 AndAlso PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & rowP.Код & " And " & bas1).Length = 0 Then Continue For

                    ' A new object is made for every row, so with TypeReduce other than 2 an empty
                    ' clInfoIzuch is still added for each plan row.
                    infoIzuch = New clInfoIzuch
                    Dim strCodeSemestr As String = "" 'Курс и семестр
                    Dim AllZE As Single = 0, AllHouers As Single = 0
                    If TypeReduce = 2 Then
                        Dim SelectAttestDetail0() As SOLBEFEN.dsSOLBEFEN.ПереаттестацияДеталиRow =
                                        PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & rowP.Код & _
                                                                           " And (КодВидаРабот>0 Or КодВидаРабот<50)" & _
                                                                           " And " & bas1, "КодСтроки ASC")
                        For Each rowA As SOLBEFEN.dsSOLBEFEN.ПереаттестацияДеталиRow In SelectAttestDetail0
                            If InStr(", " & strCodeSemestr & ",", ", " & ((rowA.Курс - 1) * CountI + rowA.Семестр).ToString & ",") = 0 Then
                                strCodeSemestr = strCodeSemestr + If(strCodeSemestr = "", "", ", ") + ((rowA.Курс - 1) * CountI + rowA.Семестр).ToString
                                Dim semZE As Single = GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("Sum(КоличествоБыло)",
                                        "КодСтроки=" & rowP.Код & " And КодВидаРабот=50" &
                                        " And Курс=" & rowA.Курс & " And Семестр=" & rowA.Семестр & " And IsNull(Сессия,0)=0"))
                                AllZE = AllZE + semZE
                                AllHouers = AllHouers + If(GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("Sum(КоличествоБыло)",
                                        "КодСтроки=" & rowP.Код & " And КодВидаРабот=1000 And Курс=" & rowA.Курс & " And Семестр=" & rowA.Семестр & " And IsNull(Сессия,0)=0")) <> 0,
                                        PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоБыло)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=1000 And Курс=" & rowA.Курс & " And Семестр=" & rowA.Семестр & " And IsNull(Сессия,0)=0"),
                                        semZE * GetValueIsDBNull(rowP.Item("ЧасовВЗЕТ")))
                            End If
                        Next
                    End If

                    ' The counter of the current type grows for each row reaching here, whatever
                    ' TypeReduce is. These counts later set ЕстьПерезач and ЕстьПереатт.
                    If [type] = 1 Then
                        cntPost = cntPost + 1
                    Else
                        cntPer = cntPer + 1
                    End If

                    If TypeReduce = 2 Then
                        ' The stored type is 1 or 2 even when the detail rows carry ТипЗачета 4 or
                        ' 5, so the template sees only the two groups.
                        infoIzuch.ТипЗачета = If([type] = 1, 1, 2)
                        infoIzuch.ПорядковыйНомер = If([type] = 1, cntPost, cntPer)
                        infoIzuch.Наименование = GetStrValueIsDBNull(rowP.Item("Дисциплина"))
                        infoIzuch.ИндексВПлане = GetStrValueIsDBNull(rowP.Item("ДисциплинаКод"))
                        infoIzuch.БезЗЕ = If(rowP.IsСчитатьБезЗЕТNull, True, False)
                        infoIzuch.ВсегоЗЕ = AllZE.ToString
                        infoIzuch.ВсегоЧасов = AllHouers.ToString

                        Dim IzuchZE As Single = GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=50 And " & bas1))
                        Dim IzuchHouers As Integer = If(GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=1000 And " & bas1)) <> 0, PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=1000 And " & bas1), IzuchZE * GetValueIsDBNull(rowP.Item("ЧасовВЗЕТ"))) 'инфа об изучении
                        infoIzuch.ИзучЗЕ = IzuchZE.ToString
                        infoIzuch.ИзучЧасов = IzuchHouers.ToString
                        infoIzuch.ОсталосьЗЕ = (AllZE - IzuchZE).ToString
                        infoIzuch.ОсталосьЧасов = (AllHouers - IzuchHouers).ToString

                        For Course As Integer = 1 To CountC
                            For Semestr As Integer = 1 To CountI
                                If PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & rowP.Код & " And " & bas1 &
                                                                      " And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString).Length <> 0 Then
                                    periodItem = New clPeriodIzuch
                                    cntPeriod = cntPeriod + 1
                                    periodItem.ТипЗачета = If([type] = 1, 1, 2)
                                    periodItem.ПорядковыйНомер = cntPeriod
                                    periodItem.ДисцПорядковыйНомер = If([type] = 1, cntPost, cntPer)
                                    periodItem.Номер = (Course - 1) * CountI + Semestr
                                    periodItem.НазваниеДисциплины = GetStrValueIsDBNull(rowP.Item("Дисциплина"))
                                    periodItem.ИндексДисцВПлане = GetStrValueIsDBNull(rowP.Item("ДисциплинаКод"))
                                    periodItem.ВсегоЗЕ = GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоБыло)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=50 And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString)).ToString
                                    periodItem.ВсегоЧасов = If(GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоБыло)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=1000 And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString)) > 0, GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоБыло)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=1000 And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString)), GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоБыло)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=50 And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString)) * GetValueIsDBNull(rowP.Item("ЧасовВЗЕТ"))).ToString
                                    periodItem.ИзучЗЕ = GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоИзучено)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=50 And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString)).ToString
                                    periodItem.ИзучЧасов = If(GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоИзучено)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=1000 And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString)) > 0, GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоИзучено)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=1000 And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString)), GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоИзучено)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=50 And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString)) * GetValueIsDBNull(rowP.Item("ЧасовВЗЕТ"))).ToString
                                    periodItem.ОсталосьЗЕ = (GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоБыло)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=50 And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString)) - GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоИзучено)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=50 And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString))).ToString
                                    periodItem.ОсталосьЧасов = (If(GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоБыло)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=1000 And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString)) > 0, GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоБыло)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=1000 And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString)) - GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоИзучено)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=1000 And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString)), (GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоБыло)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=50 And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString)) - GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("SUM(КоличествоИзучено)", "КодСтроки=" & rowP.Код & " And КодВидаРабот=50 And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString))) * GetValueIsDBNull(rowP.Item("ЧасовВЗЕТ")))).ToString
                                    strFCList = ""
                                    bas2 = ""
                                    bas3 = ""
                                    ' Forms, full grades and short grades are built from the same
                                    ' sorted detail rows. The n-th line of Оценки and of
                                    ' ОценкиКратко therefore belongs to the n-th line of
                                    ' ФормыКонтроля. strOcenkaGeneral is called with False for the
                                    ' full text and True for the short text.
                                    For Each rowForm As SOLBEFEN.dsSOLBEFEN.ПереаттестацияДеталиRow In PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & rowP.Код & " And КодВидаРабот<49 And " & bas1 & " And Курс=" & Course.ToString & " And Семестр=" & Semestr.ToString, "Курс ASC, Семестр ASC, КодВидаРабот DESC")
                                        strFCList = strFCList + If(strFCList = "", "", vbNewLine) + GetStrValueIsDBNull(dsForSummar.FindByКод(GetStrValueIsDBNull(rowForm.Item("КодВидаРабот"))).Item("Название"))
                                        bas2 = bas2 + If(bas2 = "", "", vbNewLine) + strOcenkaGeneral(GetValueIsDBNull(rowForm.Item("Оценка")), False)
                                        bas3 = bas3 + If(bas3 = "", "", vbNewLine) + strOcenkaGeneral(GetValueIsDBNull(rowForm.Item("Оценка")), True)
                                    Next
                                    periodItem.ФормыКонтроля = strFCList
                                    periodItem.Оценки = bas2
                                    periodItem.ОценкиКратко = bas3
                                    infoIzuch.Период.Add(periodItem)
                                End If
                            Next
                        Next
                    End If
                    data.Disc.Add(infoIzuch)
                Next
            Next

            'вводный курс
            Dim EduF As clFormEdu
            ' Only osn1 is filled. The other three stay Nothing and are passed to clFormEdu as
            ' they are.
            Dim osn1 As clFormPrivate = Nothing
            Dim osn2 As clFormPrivate = Nothing
            Dim osn3 As clFormPrivate = Nothing
            Dim osn4 As clFormPrivate = Nothing

            ' Six case forms of the study form come from ParamProt.FormType with indexes 0 to 5
            ' for the plan's КодФормыОбучения. The duration comes from SrokForOPOP using years and
            ' months.
            osn1 = New clFormPrivate(ParamProt.FormType(MyPlanRow.КодФормыОбучения, 0, False, False), ParamProt.FormType(MyPlanRow.КодФормыОбучения, 1, False, False), ParamProt.FormType(MyPlanRow.КодФормыОбучения, 2, False, False), ParamProt.FormType(MyPlanRow.КодФормыОбучения, 3, False, False), ParamProt.FormType(MyPlanRow.КодФормыОбучения, 4, False, False), ParamProt.FormType(MyPlanRow.КодФормыОбучения, 5, False, False), SrokForOPOP(MyPlanRow.СрокОбучения, MyPlanRow.СрокОбученияМесяцев, Nothing, True), True)

            ' EduForm receives exactly one entry, whose first argument is an empty string.
            EduF = New clFormEdu("", osn1, osn2, osn3, osn4)
            data.EduForm.Add(EduF)

            'основание
            Dim Osnov1 As clOsnov = Nothing
            Dim AllOsnov As clAllOsnov = Nothing
            ' The basis is read only when ОснованиеИУП is set and not zero. Otherwise Osnov1 stays
            ' Nothing, and Nothing is what gets added to Osn.
            If Not (MyPlanRow.IsОснованиеИУПNull) Then
                If MyPlanRow.ОснованиеИУП <> 0 Then
                    If Not Report.FindObject("TbOsnovanie") Is Nothing Then
                        Dim TableAllText As FastReport.Table.TableObject
                        TableAllText = Report.FindObject("TbOsnovanie")
                        If TableAllText Is Nothing Then
                            Exit Sub
                        End If
                        ' Every template row with a nonzero ZOrder goes into AllOsn with the
                        ' column 10 text as its title. The row whose ZOrder equals ОснованиеИУП
                        ' also fills Osnov1 from its columns. If several rows share that ZOrder,
                        ' the last one wins.
                        For Each Row As FastReport.Table.TableRow In TableAllText.Rows
                            If Row.ZOrder <> 0 Then
                                AllOsnov = New clAllOsnov(Row.ZOrder, Row(10).Text)
                                data.AllOsn.Add(AllOsnov)
                            End If

                            If Row.ZOrder = MyPlanRow.ОснованиеИУП Then
                                Osnov1 = New clOsnov
                                Osnov1.Номер = MyPlanRow.ОснованиеИУП
                                Osnov1.ОснованиеИУП = Row(1).Text
                                Osnov1.ОснованиеПадежи.Add(New clListPadeg(Row(4).Text, Row(5).Text, Row(6).Text, Row(7).Text, Row(8).Text, Row(9).Text))
                                Osnov1.ОтрицОтветКомиссии = Row(12).Text
                                Osnov1.ОтрицРешИнфин = Row(3).Text
                                Osnov1.ПоложОтветКомиссии = Row(11).Text
                                ' A lookup value of 0 marks the commission's answer as positive.
                                ' Any other value marks it as negative.
                                Osnov1.ПоложРешениеДаНет = If(cr.LookUpEditComisAnswer.EditValue = 0, True, False)
                                Osnov1.ПоложРешИнфин = Row(2).Text
                                Osnov1.Примечание1 = Row(13).Text
                                Osnov1.Примечание2 = Row(14).Text
                                Osnov1.ЗаголовокДокумента = Row(10).Text
                                ' These flags depend on the counters of the earlier passes:
                                ' ЕстьПерезач on cntPost of type 1, ЕстьПереатт on cntPer of type
                                ' 2, and ЕстьДосдача on cntDiscZach of the first pass.
                                Osnov1.ЕстьПерезач = IIf(cntPost = 0, False, True)
                                Osnov1.ЕстьПереатт = IIf(cntPer = 0, False, True)
                                Osnov1.ЕстьДосдача = IIf(cntDiscZach = 0, False, True)
                            End If
                        Next
                    End If
                End If
            End If
            ' Osn always receives exactly one element, which may be Nothing.
            data.Osn.Add(Osnov1)  'добавили основание
            Report.EndInit()

            ' Data is registered only after every collection is filled, and Prepare builds the
            ' pages from it. Both have to happen before Show or SaveProtocol.
            data.RegisterData(Report)
            Report.Prepare()

            ' When preview is checked, the prepared report is shown. Otherwise it goes to
            ' SaveProtocol with the folder and file name from the dialog, the font name Times New
            ' Roman and size 12.
            If cr.chPredView.Checked Then
                Report.Show()
            Else
                SaveProtocol(Report, cr.txtPathForCopy.Text, cr.txtFileName.Text, "Times New Roman", 12)
            End If
            ' The dialog and the report are disposed only after Show or SaveProtocol returns.
            cr.Dispose()
            Report.Dispose()
        End If
    End Sub

#End Region
End Class
