' Writes the edited discipline grid in DTableOZ back into the plan dataset RUPNew.PlanDS. Each
' grid row is matched to a ПланыСтроки line by its ID, its totals are copied onto that line, and
' then every course/semester and course/session cell is upserted into ПланыНовыеЧасы. Records
' there are keyed by object code, hours type, work kind, course and semester or session. A missing
' record is created through RUPNew.ModulPlan's Add methods only when the source cell has a value,
' while an existing record has its Количество (or weeks and days) overwritten. Column names in the
' grid carry a flat period number, so CountC, CountI and RUPNew.CountS must agree with the
' suffixes actually present in DTableOZ.
Imports UPVODLL.ModifyModel
Imports CFltExcel

Imports DevExpress.Spreadsheet
Imports DevExpress.Utils
Imports DevExpress.XtraSpreadsheet.Models
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraSpreadsheet.API.Native.Implementation
Imports System.Collections
Imports TY = System.Collections.Generic.KeyValuePair(Of Integer, String)
Imports CI = System.Collections.Generic.KeyValuePair(Of Integer, Boolean)
Imports DevExpress.XtraRichEdit.Layout
Imports System.Windows.Forms
Imports SOLBEFEN

Partial Public Class cBuildPlanOZ

    ''' <summary>
    ''' Single pass over the grid; nothing is returned, and all effects land on RUPNew.PlanDS rows,
    ''' either directly or through ModulPlan.
    ''' </summary>
    Public Sub ExportInformAboutDisc()
        Dim i, iCurs, iSem As Integer
        Dim sZET As String
        ' Outside EduSPO_NPO mode, rows flagged as without ZET or as physical education are left
        ' out. In that mode the filter is empty, so every row is taken. Rows are processed in
        ' ascending Index order.
        Dim Rows() As DataRow = DTableOZ.Select(If(Not RUP.EduSPO_NPO, "IsWithoutZET=false and isPhizk=false", ""), "Index ASC")
        Dim RowPlan As dsSOLBEFEN.ПланыСтрокиRow
        For i = 0 To Rows.Length - 1
            Dim r As DataRow = Rows(i)
            ' A grid row whose ID has no matching plan line is skipped entirely, so no hours are
            ' created for it.
            RowPlan = RUPNew.PlanDS.ПланыСтроки.FindByКод(CInt(r("ID")))
            If RowPlan Is Nothing = False Then
                sZET = r("Index")
                Dim sDisc As String = r("Name")
                ' Closes any open edit on the grid row so the values copied below are its
                ' committed ones.
                r.EndEdit()
                RowPlan("ЧасовПоЗЕТ") = r("HoursItogo")
                RowPlan("ЧасовПоПлану") = r("HPlanItogo")
                ' ЧасовИзучено set here from HoursPereatt may be replaced after the period loops
                ' when ЗЕТизучено is positive.
                RowPlan("ЗЕТизучено") = r("ZETPereatt")
                RowPlan("ЧасовИзучено") = r("HoursPereatt")
                ' Flat semester number n = (iCurs - 1) * CountI + iSem picks the grid column. With
                ' CountI = 2, course 3 semester 1 gives n = 5, so columns such as ZET5, Weeks5 and
                ' ЧасовИтого5 are read.
                For iCurs = 1 To CountC
                    For iSem = 1 To CountI
                        ' Work kind 50 with hours type 1 holds the ZET amount for this course and
                        ' semester. Any existing match is taken from the first element only.
                        Dim rZET() As dsSOLBEFEN.ПланыНовыеЧасыRow = RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & RowPlan.Код & " and КодТипаЧасов=" & 1 & " and КодВидаРаботы=" & 50 & " and Курс=" & iCurs & " and Семестр=" & iSem)
                        ' And evaluates both operands, so the ZET column must exist in the grid
                        ' even when a record is already present. An existing record is rewritten
                        ' even if the cell is null, using whatever GetValueIsDBNull returns for
                        ' it.
                        If rZET.Length = 0 And IsDBNull(r("ZET" + CStr((iCurs - 1) * CountI + iSem))) = False Then
                            RUPNew.ModulPlan.AddZET(RowPlan.Код, iCurs, iSem, 0, 50, 1, Main.GetValueIsDBNull(r("ZET" + CStr((iCurs - 1) * CountI + iSem))), False, Nothing)
                        ElseIf rZET.Length > 0 Then
                            rZET(0).Количество = Main.GetValueIsDBNull(r("ZET" + CStr((iCurs - 1) * CountI + iSem)))
                        End If
                        ' Only in EduSPO_NPO mode is the semester total (work kind 1000) also
                        ' written through AddZET, from the ЧасовИтого column.
                        If RUP.EduSPO_NPO = True Then
                            rZET = RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & RowPlan.Код & " and КодТипаЧасов=" & 1 & " and КодВидаРаботы=" & 1000 & " and Курс=" & iCurs & " and Семестр=" & iSem)
                            If rZET.Length = 0 And IsDBNull(r("ЧасовИтого" + CStr((iCurs - 1) * CountI + iSem))) = False Then
                                RUPNew.ModulPlan.AddZET(RowPlan.Код, iCurs, iSem, 0, 1000, 1, Main.GetValueIsDBNull(r("ЧасовИтого" + CStr((iCurs - 1) * CountI + iSem))), False, Nothing)
                            ElseIf rZET.Length > 0 Then
                                rZET(0).Количество = Main.GetValueIsDBNull(r("ЧасовИтого" + CStr((iCurs - 1) * CountI + iSem)))
                            End If
                        End If
                        ' Work kind 51 stores weeks and days rather than a single quantity, so it
                        ' goes through AddWeekDays and sets Недель and Дней on an existing record.
                        Dim Rasp() As dsSOLBEFEN.ПланыНовыеЧасыRow = RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & RowPlan.Код & " and КодТипаЧасов=" & 1 & " and КодВидаРаботы=" & 51 & " and Курс=" & iCurs & " and Семестр=" & iSem)
                        ' A record is created when either Weeks or Days has a value. The other
                        ' field is passed through GetValueIsDBNull as it stands.
                        If Rasp.Length = 0 And (IsDBNull(r("Weeks" + CStr((iCurs - 1) * CountI + iSem))) = False Or IsDBNull(r("Days" + CStr((iCurs - 1) * CountI + iSem))) = False) Then
                            RUPNew.ModulPlan.AddWeekDays(RowPlan.Код, iCurs, iSem, 51, 1, Main.GetValueIsDBNull(r("Weeks" + CStr((iCurs - 1) * CountI + iSem))), Main.GetValueIsDBNull(r("Days" + CStr((iCurs - 1) * CountI + iSem))), False)
                        ElseIf Rasp.Length > 0 Then
                            Rasp(0).Недель = Main.GetValueIsDBNull(r("Weeks" + CStr((iCurs - 1) * CountI + iSem)))
                            Rasp(0).Дней = Main.GetValueIsDBNull(r("Days" + CStr((iCurs - 1) * CountI + iSem)))
                        End If

                        ' Every kind of class in CollVZ is handled with up to four hours types: 1
                        ' base, 2 Inter, 4 Dist and 5 PrPreparing. Each of the last three runs
                        ' only when the class kind's matching Has flag is set.
                        For Each cVZ As cVidZan In RUPNew.Plan.CollVZ
                            ' Class kind 107 has its grid columns prefixed with Часов, so its
                            ' column name becomes Часов + AttrH + n while all other kinds use
                            ' AttrH + n.
                            Dim sHour As String = If(cVZ.ID = 107, "Часов", "")
                            rZET = RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & RowPlan.Код & " and КодТипаЧасов=" & 1 & " and КодВидаРаботы=" & cVZ.ID & " and Курс=" & iCurs & " and Семестр=" & iSem)
                            If rZET.Length = 0 And IsDBNull(r(sHour + cVZ.AttrH + CStr((iCurs - 1) * CountI + iSem))) = False Then
                                RUPNew.ModulPlan.AddHours(RowPlan.Код, iCurs, iSem, 0, cVZ.ID, 1, Main.GetValueIsDBNull(r(sHour + cVZ.AttrH + CStr((iCurs - 1) * CountI + iSem))), 0, False, Nothing)
                            ElseIf rZET.Length > 0 Then
                                rZET(0).Количество = Main.GetValueIsDBNull(r(sHour + cVZ.AttrH + CStr((iCurs - 1) * CountI + iSem)))
                            End If
                            ' Inter columns are named AttrH + "Inter" + n; with AttrH "Lek" and n
                            ' = 3 the lookup reads LekInter3.
                            If cVZ.HasInter Then
                                rZET = RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & RowPlan.Код & " and КодТипаЧасов=" & 2 & " and КодВидаРаботы=" & cVZ.ID & " and Курс=" & iCurs & " and Семестр=" & iSem)
                                If rZET.Length = 0 And IsDBNull(r(sHour + cVZ.AttrH + "Inter" + CStr((iCurs - 1) * CountI + iSem))) = False Then
                                    RUPNew.ModulPlan.AddHours(RowPlan.Код, iCurs, iSem, 0, cVZ.ID, 2, Main.GetValueIsDBNull(r(sHour + cVZ.AttrH + "Inter" + CStr((iCurs - 1) * CountI + iSem))), 0, False, Nothing)
                                ElseIf rZET.Length > 0 Then
                                    rZET(0).Количество = Main.GetValueIsDBNull(r(sHour + cVZ.AttrH + "Inter" + CStr((iCurs - 1) * CountI + iSem)))
                                End If
                            End If
                            ' Dist hours use hours type 4 and the Dist column infix, following the
                            ' same create-or-update rule.
                            If cVZ.HasDistH Then
                                rZET = RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & RowPlan.Код & " and КодТипаЧасов=" & 4 & " and КодВидаРаботы=" & cVZ.ID & " and Курс=" & iCurs & " and Семестр=" & iSem)
                                If rZET.Length = 0 And IsDBNull(r(sHour + cVZ.AttrH + "Dist" + CStr((iCurs - 1) * CountI + iSem))) = False Then
                                    RUPNew.ModulPlan.AddHours(RowPlan.Код, iCurs, iSem, 0, cVZ.ID, 4, Main.GetValueIsDBNull(r(sHour + cVZ.AttrH + "Dist" + CStr((iCurs - 1) * CountI + iSem))), 0, False, Nothing)
                                ElseIf rZET.Length > 0 Then
                                    rZET(0).Количество = Main.GetValueIsDBNull(r(sHour + cVZ.AttrH + "Dist" + CStr((iCurs - 1) * CountI + iSem)))
                                End If
                            End If
                            ' PrPreparing hours use hours type 5 and the PrPreparing column infix.
                            If cVZ.HasPrPreparing Then
                                rZET = RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & RowPlan.Код & " and КодТипаЧасов=" & 5 & " and КодВидаРаботы=" & cVZ.ID & " and Курс=" & iCurs & " and Семестр=" & iSem)
                                If rZET.Length = 0 And IsDBNull(r(sHour + cVZ.AttrH + "PrPreparing" + CStr((iCurs - 1) * CountI + iSem))) = False Then
                                    RUPNew.ModulPlan.AddHours(RowPlan.Код, iCurs, iSem, 0, cVZ.ID, 5, Main.GetValueIsDBNull(r(sHour + cVZ.AttrH + "PrPreparing" + CStr((iCurs - 1) * CountI + iSem))), 0, False, Nothing)
                                ElseIf rZET.Length > 0 Then
                                    rZET(0).Количество = Main.GetValueIsDBNull(r(sHour + cVZ.AttrH + "PrPreparing" + CStr((iCurs - 1) * CountI + iSem)))
                                End If
                            End If
                        Next cVZ

                        ' Semester total, work kind 1000. In EduSPO_NPO mode the same key was
                        ' already handled above through AddZET. If that call produced a matching
                        ' record, this lookup finds it and only rewrites Количество, so AddHours
                        ' is not called a second time.
                        rZET = RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & RowPlan.Код & " and КодТипаЧасов=" & 1 & " and КодВидаРаботы=" & 1000 & " and Курс=" & iCurs & " and Семестр=" & iSem)
                        If rZET.Length = 0 And IsDBNull(r("ЧасовИтого" + CStr((iCurs - 1) * CountI + iSem))) = False Then
                            RUPNew.ModulPlan.AddHours(RowPlan.Код, iCurs, iSem, 0, 1000, 1, Main.GetValueIsDBNull(r("ЧасовИтого" + CStr((iCurs - 1) * CountI + iSem))), 0, False, Nothing)
                        ElseIf rZET.Length > 0 Then
                            rZET(0).Количество = Main.GetValueIsDBNull(r("ЧасовИтого" + CStr((iCurs - 1) * CountI + iSem)))
                        End If


                        ' Hours type 3 with work kind 50 holds the ZETPj amount. It is kept
                        ' separate from the type 1 ZET record for the same period.
                        Dim rPJ() As dsSOLBEFEN.ПланыНовыеЧасыRow = RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & RowPlan.Код & " and КодТипаЧасов=" & 3 & " and КодВидаРаботы=" & 50 & " and Курс=" & iCurs & " and Семестр=" & iSem)
                        If rPJ.Length = 0 And IsDBNull(r("ZETPj" + CStr((iCurs - 1) * CountI + iSem))) = False Then
                            RUPNew.ModulPlan.AddZET(RowPlan.Код, iCurs, iSem, 0, 50, 3, Main.GetValueIsDBNull(r("ZETPj" + CStr((iCurs - 1) * CountI + iSem))), False, Nothing)
                        ElseIf rPJ.Length > 0 Then
                            rPJ(0).Количество = Main.GetValueIsDBNull(r("ZETPj" + CStr((iCurs - 1) * CountI + iSem)))
                        End If

                        ' Each control form gets a record whose quantity is a count of its
                        ' occurrences for this semester.
                        For Each cControl As CControlType In RUPNew.Plan.ControlsColl
                            rZET = RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & RowPlan.Код & " and КодТипаЧасов=" & 1 & " and КодВидаРаботы=" & cControl.Code & " and Курс=" & iCurs & " and Семестр=" & iSem)
                            ' Creation needs no existing record, a non-empty ControlSymbol, and
                            ' the semester's string from GetStrImestrNum appearing in the grid's
                            ' ExtShortName column. The stored count then comes from
                            ' CountSymbolInRow for this control code.
                            If rZET.Length = 0 And cControl.ControlSymbol <> "" And InStr(Main.GetStrValueIsDBNull(r(cControl.ExtShortName)), Main.GetStrImestrNum((iCurs - 1) * CountI + iSem)) > 0 Then
                                RUPNew.ModulPlan.AddContrl(RowPlan.Код, iCurs, iSem, 0, cControl.Code, CountSymbolInRow(r, Main.GetStrImestrNum((iCurs - 1) * CountI + iSem), cControl.Code), False)
                            ElseIf rZET.Length > 0 Then
                                ' Existing control records are recounted even when the semester no
                                ' longer appears in the column.
                                rZET(0).Количество = CountSymbolInRow(r, Main.GetStrImestrNum((iCurs - 1) * CountI + iSem), cControl.Code)
                            End If
                        Next
                    Next iSem

                    ' The same course now loops over sessions 1 to RUPNew.CountS. Records are
                    ' matched on Сессия instead of Семестр, and the Add calls pass 0 in the
                    ' semester argument and the session number in the next one.
                    For iSem = 1 To RUPNew.CountS
                        Dim rZET() As dsSOLBEFEN.ПланыНовыеЧасыRow

                        ' The same class-kind and hours-type logic as above, but columns use "_S"
                        ' infixes and the flat number m = (iCurs - 1) * CountS + iSem. With CountS
                        ' = 3, course 2 session 2 gives m = 5, so "_S5" is read.
                        For Each cVZ As cVidZan In RUPNew.Plan.CollVZ
                            Dim sHour As String = If(cVZ.ID = 107, "Часов", "")
                            ' Session records have no ZET, weeks/days or ZETPj counterparts; only
                            ' hours, the total and controls are written.
                            rZET = RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & RowPlan.Код & " and КодТипаЧасов=" & 1 & " and КодВидаРаботы=" & cVZ.ID & " and Курс=" & iCurs & " and Сессия=" & iSem)
                            If rZET.Length = 0 And IsDBNull(r(sHour + cVZ.AttrH + "_S" + CStr((iCurs - 1) * RUPNew.CountS + iSem))) = False Then
                                RUPNew.ModulPlan.AddHours(RowPlan.Код, iCurs, 0, iSem, cVZ.ID, 1, Main.GetValueIsDBNull(r(sHour + cVZ.AttrH + "_S" + CStr((iCurs - 1) * RUPNew.CountS + iSem))), 0, False, Nothing)
                            ElseIf rZET.Length > 0 Then
                                rZET(0).Количество = Main.GetValueIsDBNull(r(sHour + cVZ.AttrH + "_S" + CStr((iCurs - 1) * RUPNew.CountS + iSem)))
                            End If
                            If cVZ.HasInter Then
                                rZET = RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & RowPlan.Код & " and КодТипаЧасов=" & 2 & " and КодВидаРаботы=" & cVZ.ID & " and Курс=" & iCurs & " and Сессия=" & iSem)
                                If rZET.Length = 0 And IsDBNull(r(sHour + cVZ.AttrH + "Inter_S" + CStr((iCurs - 1) * RUPNew.CountS + iSem))) = False Then
                                    RUPNew.ModulPlan.AddHours(RowPlan.Код, iCurs, 0, iSem, cVZ.ID, 2, Main.GetValueIsDBNull(r(sHour + cVZ.AttrH + "Inter_S" + CStr((iCurs - 1) * RUPNew.CountS + iSem))), 0, False, Nothing)
                                ElseIf rZET.Length > 0 Then
                                    rZET(0).Количество = Main.GetValueIsDBNull(r(sHour + cVZ.AttrH + "Inter_S" + CStr((iCurs - 1) * RUPNew.CountS + iSem)))
                                End If
                            End If
                            If cVZ.HasDistH Then
                                rZET = RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & RowPlan.Код & " and КодТипаЧасов=" & 4 & " and КодВидаРаботы=" & cVZ.ID & " and Курс=" & iCurs & " and Сессия=" & iSem)
                                If rZET.Length = 0 And IsDBNull(r(sHour + cVZ.AttrH + "Dist_S" + CStr((iCurs - 1) * RUPNew.CountS + iSem))) = False Then
                                    RUPNew.ModulPlan.AddHours(RowPlan.Код, iCurs, 0, iSem, cVZ.ID, 4, Main.GetValueIsDBNull(r(sHour + cVZ.AttrH + "Dist_S" + CStr((iCurs - 1) * RUPNew.CountS + iSem))), 0, False, Nothing)
                                ElseIf rZET.Length > 0 Then
                                    rZET(0).Количество = Main.GetValueIsDBNull(r(sHour + cVZ.AttrH + "Dist_S" + CStr((iCurs - 1) * RUPNew.CountS + iSem)))
                                End If
                            End If
                            If cVZ.HasPrPreparing Then
                                rZET = RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & RowPlan.Код & " and КодТипаЧасов=" & 5 & " and КодВидаРаботы=" & cVZ.ID & " and Курс=" & iCurs & " and Сессия=" & iSem)
                                If rZET.Length = 0 And IsDBNull(r(sHour + cVZ.AttrH + "PrPreparing_S" + CStr((iCurs - 1) * RUPNew.CountS + iSem))) = False Then
                                    RUPNew.ModulPlan.AddHours(RowPlan.Код, iCurs, 0, iSem, cVZ.ID, 5, Main.GetValueIsDBNull(r(sHour + cVZ.AttrH + "PrPreparing_S" + CStr((iCurs - 1) * RUPNew.CountS + iSem))), 0, False, Nothing)
                                ElseIf rZET.Length > 0 Then
                                    rZET(0).Количество = Main.GetValueIsDBNull(r(sHour + cVZ.AttrH + "PrPreparing_S" + CStr((iCurs - 1) * RUPNew.CountS + iSem)))
                                End If
                            End If
                        Next cVZ

                        ' Session total (work kind 1000) is read from ЧасовИтого_S + m.
                        rZET = RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & RowPlan.Код & " and КодТипаЧасов=" & 1 & " and КодВидаРаботы=" & 1000 & " and Курс=" & iCurs & " and Сессия=" & iSem)
                        If rZET.Length = 0 And IsDBNull(r("ЧасовИтого_S" + CStr((iCurs - 1) * RUPNew.CountS + iSem))) = False Then
                            RUPNew.ModulPlan.AddHours(RowPlan.Код, iCurs, 0, iSem, 1000, 1, Main.GetValueIsDBNull(r("ЧасовИтого_S" + CStr((iCurs - 1) * RUPNew.CountS + iSem))), 0, False, Nothing)
                        ElseIf rZET.Length > 0 Then
                            rZET(0).Количество = Main.GetValueIsDBNull(r("ЧасовИтого_S" + CStr((iCurs - 1) * RUPNew.CountS + iSem)))
                        End If

                        ' Session controls are counted from the single Control_S column with
                        ' ModulPlan.CountSymbol on each control's ControlSymbol, instead of the
                        ' per-control columns used for semesters.
                        For Each cControl As CControlType In RUPNew.Plan.ControlsColl
                            rZET = RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & RowPlan.Код & " and КодТипаЧасов=" & 1 & " and КодВидаРаботы=" & cControl.Code & " and Курс=" & iCurs & " and Сессия=" & iSem)
                            ' A record is created only when the symbol occurs at least once. For
                            ' example, a cell holding the symbol twice stores Количество 2.
                            If rZET.Length = 0 And cControl.ControlSymbol <> "" And RUPNew.ModulPlan.CountSymbol(Main.GetStrValueIsDBNull(r("Control_S" + CStr((iCurs - 1) * RUPNew.CountS + iSem))), cControl.ControlSymbol) > 0 Then
                                RUPNew.ModulPlan.AddContrl(RowPlan.Код, iCurs, 0, iSem, cControl.Code, RUPNew.ModulPlan.CountSymbol(Main.GetStrValueIsDBNull(r("Control_S" + CStr((iCurs - 1) * RUPNew.CountS + iSem))), cControl.ControlSymbol), False)
                            ElseIf rZET.Length > 0 Then
                                rZET(0).Количество = RUPNew.ModulPlan.CountSymbol(Main.GetStrValueIsDBNull(r("Control_S" + CStr((iCurs - 1) * RUPNew.CountS + iSem))), cControl.ControlSymbol)
                            End If
                        Next
                    Next iSem
                Next iCurs
                ' After all periods, a positive ЗЕТизучено replaces ЧасовИзучено with ЗЕТизучено
                ' times ЧасовВЗЕТ. For example, 2 ZET at 36 hours each gives 72, overriding the
                ' HoursPereatt value copied earlier.
                If Main.GetValueIsDBNull(RowPlan("ЗЕТизучено")) > 0 Then RowPlan.ЧасовИзучено = CSng(RowPlan.ЗЕТизучено * RowPlan.ЧасовВЗЕТ)
            End If
        Next i
    End Sub

End Class
