' Fills and formats the plan grid's discipline header row and its total rows for course numC. The
' grid has one column block per term, or per session when asZaoch, plus a final block for the
' whole course. Where they loop, the routines walk fK from 1 to the term or session count plus one
' and find each block through FirstColToSes or FirstColToImestr plus the ClI_* offsets, so a
' layout change must be made in all of them alike. Totals come from myPlanMod and the GYP week
' schedule, while FillDiscHeader sums the discipline rows already in the grid and so needs them
' filled first. flagForMINOTIX selects a reduced layout and flagJALNETIX adds the ET column. Week
' counts are kept as days, six per week, and turned into text by the default property LenS, called
' as Me(n).
Option Strict Off
Option Explicit On

Imports System
Imports FlexCell
Imports VB = Microsoft.VisualBasic
Imports DRANOLOR

Partial Public Class CGDPlanCourse

    '   Для совместимости

    '
    '   end Для совместимости
    '

    '   ИТОГО


    Private Sub FillItogi()
        ' Start column of the current block, recomputed on every fK pass before any cell of that
        ' block is written.
        Dim lFirstCol As Integer

        With fGrid

            '   Очистка итогов
            For fI = ClFI To .Cols - 1
                ' Only Text is reset here, not Tag or BackColor. That is why each warning tag
                ' below is written as either "{>54}" or "", so a mark left from an earlier fill is
                ' overwritten.
                .Cell(RwItogo, fI).Text = ""
                .Cell(RwItogoOOP, fI).Text = ""
                .Cell(Rw3H54to, fI).Text = ""
                .Cell(Rw3H54ex, fI).Text = ""
                .Cell(Rw3H32N_TO, fI).Text = ""
                .Cell(Rw3H32_TO, fI).Text = ""
                .Cell(Rw3H32PhysCult, fI).Text = ""
                .Cell(Rw3H200Aud, fI).Text = ""
            Next

            ' With numC out of range the total rows are only cleared and nothing is filled.
            If numC > 0 And numC <= CountC Then

                lFirstCol = 0
                ' One block per term (or per session for correspondence students) plus one final
                ' block. For example, with asZaoch False and CountI = 2, fK = 1 and 2 fill term
                ' blocks and fK = 3 fills the course total.
                Dim lLastSes = (If(asZaoch, CountS, CountI)) + 1
                ' Picks both the second argument of AudHItog_C and the limit that Rw3H200Aud is
                ' checked against further down.
                Dim h3plus As Boolean = myPlan.RUP.EduSPO3p OrElse myPlan.RUP.EduSPO3pp

                For fK As Integer = 1 To lLastSes

                    ' Correspondence session blocks. For non-correspondence plans every fK below
                    ' lLastSes falls through to the final Else branch instead.
                    If asZaoch And fK < lLastSes Then  ' Для заочников суммарные часы по сессии
                        lFirstCol = FirstColToSes(fK)

                        ' Looks up the Заезды rows of this plan, course and session. Курс and
                        ' Сессия are compared through IsNull(…,0), so rows where they are null
                        ' only match a zero value.
                        Dim SesZ() As SOLBEFEN.dsSOLBEFEN.ЗаездыRow = myPlan.RUP.PlanDS.Заезды.Select("КодПлана=" & myPlan.RUP.MyPlanRow.Код & " and IsNull(Курс,0)=" & numC & " and IsNull(Сессия,0)=" & fK)

                        ' When no session row is found the weeks cell keeps the blank left by the
                        ' clearing loop. When there are several, only the first one is used.
                        If SesZ.Length > 0 Then
                            .Cell(RwItogo, lFirstCol + ClI_nWeeks).Text = GetValueIsDBNull(SesZ(0)("Продолжительность"))
                            .Cell(RwItogo, lFirstCol + ClI_nWeeks).BackColor = ColorGr
                        End If


                        Dim sngItogo2 As Single

                        ' Session totals pass fK as the third argument with 0 as the second, while
                        ' term blocks pass fK as the second. RwItogo gets the WithFTD figures and
                        ' RwItogoOOP gets those without.
                        sngItogo2 = myPlanMod.HoursFullItogWithFTD(numC, 0, fK)
                        SetDblValueInCell(.Cell(RwItogo, lFirstCol + ClI_nHItog), sngItogo2)
                        sngItogo2 = myPlanMod.ZETSesFullItogWithFTD(numC, fK)
                        SetDblValueInCell(.Cell(RwItogo, lFirstCol + ClI_nZET), sngItogo2)


                        '   ИТОГО ООП для сессии
                        sngItogo2 = myPlanMod.HoursFullItog(numC, 0, fK)
                        SetDblValueInCell(.Cell(RwItogoOOP, lFirstCol + ClI_nHItog), sngItogo2)
                        sngItogo2 = myPlanMod.ZETSesFullItog(numC, fK)
                        SetDblValueInCell(.Cell(RwItogoOOP, lFirstCol + ClI_nZET), sngItogo2)


                    ElseIf fK = lLastSes Then
                        ' Final block for the whole course. Its weeks, hours and ZET figures use
                        ' GYP(numC) and the course-level myPlanMod calls rather than a single
                        ' term.
                        lFirstCol = FirstColToImestr(fK)

                        Dim lWeeks As Integer
                        lWeeks = 0
                        With myPlan.GYP(numC)
                            ' The weeks figure is the sum of four CWU_ counters of the course
                            ' schedule, which StringCountSymItemsFromInt then formats for the
                            ' cell.
                            lWeeks = .CWU_T + .CWU_Practices + .CWU_Ex + .CWU_IGA
                        End With
                        .Cell(RwItogo, lFirstCol + ClI_nWeeks).Text = myPlan.GYP.StringCountSymItemsFromInt(lWeeks)
                        .Cell(RwItogo, lFirstCol + ClI_nWeeks).BackColor = ColorGr


                        Dim sngItogo As Single

                        sngItogo = myPlanMod.HoursFullItogWithFTD(numC, 0, 0)
                        SetDblValueInCell(.Cell(RwItogo, lFirstCol + ClI_nHItog), sngItogo)
                        sngItogo = myPlanMod.ZETFullItogWithFTD(numC)
                        SetDblValueInCell(.Cell(RwItogo, lFirstCol + ClI_nZET), sngItogo)
                        ' The ET cells are filled only with flagJALNETIX. Otherwise they stay
                        ' as cleared by the loop above.
                        If myPlanMod.RUP.flagJALNETIX Then
                            sngItogo = myPlanMod.ZETFullItogWithFTD(numC, , , True)
                            SetDblValueInCell(.Cell(RwItogo, lFirstCol + ClI_nET), sngItogo)
                        End If
                        '   ИТОГО ООП
                        sngItogo = myPlanMod.HoursFullItog(numC, 0, 0)
                        SetDblValueInCell(.Cell(RwItogoOOP, lFirstCol + ClI_nHItog), sngItogo)
                        sngItogo = myPlanMod.ZETFullItog(numC)
                        SetDblValueInCell(.Cell(RwItogoOOP, lFirstCol + ClI_nZET), sngItogo)
                        If myPlanMod.RUP.flagJALNETIX Then
                            sngItogo = myPlanMod.ZETFullItog(numC, , , True)
                            SetDblValueInCell(.Cell(RwItogoOOP, lFirstCol + ClI_nET), sngItogo)
                        End If

                        Dim sngItogo54 As Single

                        'Семестр курса
                        sngItogo54 = myPlanMod.HInW54_C(numC)
                        SetDblValueInCell(.Cell(Rw3H54to, lFirstCol + ClI_nHItog), sngItogo54)
                        ' The tag is "{>54}" when the weekly load is above Norms.HInWeek and
                        ' cleared otherwise. The limit comes from the plan norms, not from a fixed
                        ' 54.
                        .Cell(Rw3H54to, lFirstCol + ClI_nHItog).Tag = If(sngItogo54 > myPlan.RUP.Norms.HInWeek, "{>54}", "")
                        sngItogo54 = myPlanMod.HInW54ex_C(numC)
                        SetDblValueInCell(.Cell(Rw3H54ex, lFirstCol + ClI_nHItog), sngItogo54)
                        .Cell(Rw3H54ex, lFirstCol + ClI_nHItog).Tag = If(sngItogo54 > myPlan.RUP.Norms.HInWeek, "{>54}", "")

                        SetDblValueInCell(.Cell(Rw3H32N_TO, lFirstCol + ClI_nHItog), myPlanMod.AudHInW32_TO_C(numC, False))

                        SetDblValueInCell(.Cell(Rw3H32_TO, lFirstCol + ClI_nHItog), myPlanMod.AudHInW32_TO_C(numC, True))

                        SetDblValueInCell(.Cell(Rw3H32PhysCult, lFirstCol + ClI_nHItog), myPlanMod.AudHInWForPhysCult_C(numC))

                        Dim lItogo2 As Single
                        ' The Rw3H200Aud row is filled only in the course block. Rows whose
                        ' NotCalcInSumKont is set are excluded through the extra filter text.
                        lItogo2 = myPlanMod.AudHItog_C(numC, Not h3plus, 0, " and NOT NotCalcInSumKont")
                        SetDblValueInCell(.Cell(Rw3H200Aud, lFirstCol + ClI_nHItog), lItogo2)
                        ' The limit depends on h3plus: MaxAudAll when either EduSPO3p flag is set,
                        ' MaxKontAll otherwise.
                        .Cell(Rw3H200Aud, lFirstCol + ClI_nHItog).Tag = If(lItogo2 > If(h3plus, myPlan.RUP.Norms.MaxAudAll, myPlan.RUP.Norms.MaxKontAll), "{>54}", "")
                    Else
                        ' Per-term block, reached only when asZaoch is False and fK is below
                        ' lLastSes. It mirrors the course block but uses GYP(numC)(fK) and the _I
                        ' variants keyed by term.
                        lFirstCol = FirstColToImestr(fK)


                        Dim lWeeks As Integer
                        lWeeks = 0
                        With myPlan.GYP(numC)(fK)
                            lWeeks = .CWU_T + .CWU_Practices + .CWU_Ex + .CWU_IGA
                        End With
                        .Cell(RwItogo, lFirstCol + ClI_nWeeks).Text = myPlan.GYP.StringCountSymItemsFromInt(lWeeks)
                        .Cell(RwItogo, lFirstCol + ClI_nWeeks).BackColor = ColorGr

                        Dim sngItogo As Single

                        sngItogo = myPlanMod.HoursFullItogWithFTD(numC, fK)
                        SetDblValueInCell(.Cell(RwItogo, lFirstCol + ClI_nHItog), sngItogo)
                        sngItogo = myPlanMod.ZETFullItogWithFTD(numC, fK)
                        SetDblValueInCell(.Cell(RwItogo, lFirstCol + ClI_nZET), sngItogo)
                        If myPlanMod.RUP.flagJALNETIX Then
                            sngItogo = myPlanMod.ZETFullItogWithFTD(numC, fK, , True)
                            SetDblValueInCell(.Cell(RwItogo, lFirstCol + ClI_nET), sngItogo)
                        End If
                        '   ИТОГО ООП
                        sngItogo = myPlanMod.HoursFullItog(numC, fK)
                        SetDblValueInCell(.Cell(RwItogoOOP, lFirstCol + ClI_nHItog), sngItogo)
                        sngItogo = myPlanMod.ZETFullItog(numC, fK)
                        SetDblValueInCell(.Cell(RwItogoOOP, lFirstCol + ClI_nZET), sngItogo)
                        If myPlanMod.RUP.flagJALNETIX Then
                            sngItogo = myPlanMod.ZETFullItog(numC, fK, , True)
                            SetDblValueInCell(.Cell(RwItogoOOP, lFirstCol + ClI_nET), sngItogo)
                        End If


                        Dim sngItogo54 As Single

                        'Семестр курса
                        sngItogo54 = myPlanMod.HInW54_I(numC, fK)
                        SetDblValueInCell(.Cell(Rw3H54to, lFirstCol + ClI_nHItog), sngItogo54)
                        .Cell(Rw3H54to, lFirstCol + ClI_nHItog).Tag = If(sngItogo54 > myPlan.RUP.Norms.HInWeek, "{>54}", "")
                        sngItogo54 = myPlanMod.HInW54ex_I(numC, fK)
                        SetDblValueInCell(.Cell(Rw3H54ex, lFirstCol + ClI_nHItog), sngItogo54)
                        .Cell(Rw3H54ex, lFirstCol + ClI_nHItog).Tag = If(sngItogo54 > myPlan.RUP.Norms.HInWeek, "{>54}", "")

                        SetDblValueInCell(.Cell(Rw3H32N_TO, lFirstCol + ClI_nHItog), myPlanMod.AudHInW32_TO_I(numC, fK, False))

                        SetDblValueInCell(.Cell(Rw3H32_TO, lFirstCol + ClI_nHItog), myPlanMod.AudHInW32_TO_I(numC, fK, True))

                        SetDblValueInCell(.Cell(Rw3H32PhysCult, lFirstCol + ClI_nHItog), myPlanMod.AudHInWForPhysCult_I(numC, fK, False))

                    End If
                Next fK
            End If
        End With
    End Sub

    ''' <summary>
    ''' Variant of FillItogi used for flagForMINOTIX. It writes only the weekly-load rows and
    ''' the week text.
    ''' </summary>
    Private Sub FillItogiForMINOTIX()
        ' Unlike FillItogi, values go into the ClI_nZET column of each block. The warning limits
        ' here are fixed at 54 and 200 instead of the plan norms.
        Dim lFirstCol As Integer

        With fGrid
            '   Очистка итогов
            For fI = ClFI To .Cols - 1
                ' RwItogo, RwItogoOOP and Rw3H32N_TO are not cleared or filled in this layout.
                .Cell(Rw3H54to, fI).Text = ""
                .Cell(Rw3H54ex, fI).Text = ""
                .Cell(Rw3H32_TO, fI).Text = ""
                .Cell(Rw3H32PhysCult, fI).Text = ""
                .Cell(Rw3H200Aud, fI).Text = ""

            Next

            If numC > 0 And numC <= CountC Then

                lFirstCol = 0
                Dim lLastSes = (If(asZaoch, CountS, CountI)) + 1
                For fK As Integer = 1 To lLastSes

                    ' For correspondence sessions only the start column is computed and no cell is
                    ' written, so session blocks stay as cleared.
                    If asZaoch And fK < lLastSes Then  ' Для заочников суммарные часы по сессии
                        lFirstCol = FirstColToSes(fK)
                    ElseIf fK = lLastSes Then
                        lFirstCol = FirstColToImestr(fK)


                        Dim sngItogo54 As Single
                        'Семестр курса
                        sngItogo54 = myPlanMod.HInW54_C(numC)
                        SetDblValueInCell(.Cell(Rw3H54to, lFirstCol + ClI_nZET), sngItogo54)
                        ' The tag is set when the value exceeds 54 and emptied otherwise, so a
                        ' mark from an earlier fill does not remain after the cleared text is
                        ' rewritten.
                        .Cell(Rw3H54to, lFirstCol + ClI_nZET).Tag = If(sngItogo54 > 54, "{>54}", "")

                        sngItogo54 = myPlanMod.HInW54ex_C(numC)
                        SetDblValueInCell(.Cell(Rw3H54ex, lFirstCol + ClI_nZET), sngItogo54)
                        .Cell(Rw3H54ex, lFirstCol + ClI_nZET).Tag = If(sngItogo54 > 54, "{>54}", "")

                        SetDblValueInCell(.Cell(Rw3H32_TO, lFirstCol + ClI_nZET), myPlanMod.AudHInW32_TO_C(numC, True))
                        SetDblValueInCell(.Cell(Rw3H32PhysCult, lFirstCol + ClI_nZET), myPlanMod.AudHInWForPhysCult_C(numC))

                        Dim sngItogo As Single
                        ' The second argument is omitted here, so AudHItog_C uses its own default,
                        ' whereas FillItogi passes Not h3plus.
                        sngItogo = myPlanMod.AudHItog_C(numC, , 0, " and NOT NotCalcInSumKont")
                        SetDblValueInCell(.Cell(Rw3H200Aud, lFirstCol + ClI_nZET), sngItogo)
                        ' The contact-hours total is checked against a fixed 200 but is marked
                        ' with the same "{>54}" tag as the weekly rows.
                        .Cell(Rw3H200Aud, lFirstCol + ClI_nZET).Tag = If(sngItogo > 200, "{>54}", "")
                        Dim lWeeks As Integer
                        Dim WeeksRUP As Integer
                        lWeeks = 0
                        WeeksRUP = 0

                        With myPlan.GYP(numC)
                            ' Weeks and remaining days are folded into a single day count at six
                            ' days per week. For example, nW_T = 17 and nD_T = 2 give 104, which
                            ' Me(104) shows as 17 weeks plus the text for 2 days.
                            lWeeks = .nW_T * 6 + .nD_T
                            WeeksRUP = .nW_Ex * 6 + .nD_Ex
                        End With
                        ' The theory and exam periods share one wrapped cell in the Rw3H54to row,
                        ' on two lines separated by vbCrLf.
                        .Cell(Rw3H54to, lFirstCol + ClI_nWeeks).Text = "ТО: " & Me(lWeeks) & vbCrLf & "Э: " & Me(WeeksRUP)
                    Else
                        lFirstCol = FirstColToImestr(fK)


                        Dim sngItogo54 As Single
                        'Семестр курса
                        sngItogo54 = myPlanMod.HInW54_I(numC, fK)
                        SetDblValueInCell(.Cell(Rw3H54to, lFirstCol + ClI_nZET), sngItogo54)
                        .Cell(Rw3H54to, lFirstCol + ClI_nZET).Tag = If(sngItogo54 > 54, "{>54}", "")

                        sngItogo54 = myPlanMod.HInW54ex_I(numC, fK)
                        SetDblValueInCell(.Cell(Rw3H54ex, lFirstCol + ClI_nZET), sngItogo54)
                        .Cell(Rw3H54ex, lFirstCol + ClI_nZET).Tag = If(sngItogo54 > 54, "{>54}", "")

                        SetDblValueInCell(.Cell(Rw3H32_TO, lFirstCol + ClI_nZET), myPlanMod.AudHInW32_TO_I(numC, fK, True))
                        SetDblValueInCell(.Cell(Rw3H32PhysCult, lFirstCol + ClI_nZET), myPlanMod.AudHInWForPhysCult_I(numC, fK))
                        Dim lWeeks As Integer
                        Dim WeeksRUP As Integer
                        lWeeks = 0
                        WeeksRUP = 0

                        With myPlan.GYP(numC)(fK)
                            Dim WeeksPure As Integer
                            WeeksPure = .nW_pureT_verPlan * 6 + .nD_pureT_verPlan
                            lWeeks = .nW_T * 6 + .nD_T
                            WeeksRUP = .nW_Ex * 6 + .nD_Ex
                        End With

                        .Cell(Rw3H54to, lFirstCol + ClI_nWeeks).Text = "ТО: " & Me(lWeeks) & vbCrLf & "Э: " & Me(WeeksRUP)

                    End If
                Next fK
            End If
        End With
    End Sub

    ''' <summary>
    ''' Lays out the discipline header row: the merged caption from ClNum to ClBlock, the shaded and
    ''' bordered total span of each block, the weeks cell, and the single-cell merges for the
    ''' department and semester columns.
    ''' </summary>
    Private Sub CreateDiscHeader(Optional ByVal vCaption As String = "ДИСЦИПЛИНЫ (МОДУЛИ)")
        Dim lFirstCol As Integer
        Dim lStartCol As Integer
        With fGrid
            Dim myText As Range
            myText = .Range(RwDiscPlan, ClNum, RwDiscPlan, ClBlock)

            myText.Locked = False
            myText.Merge()
            myText.BackColor = ColorDivName
            myText.Alignment = 6
            myText.FontSize = 10
            myText.FontBold = True
            .Cell(RwDiscPlan, ClNum).Text = vCaption
            ' Per-block formatting is done only when flagForMINOTIX is off.
            If Not (myPlan.RUP.flagForMINOTIX) Then
                ' This branch runs only when flagForMINOTIX is False, so every If(flagForMINOTIX,
                ' …) inside the loop takes its second operand. The shaded span therefore runs from
                ' ClI_nHItog to ClI_nET or ClI_nZET, and the Else of the If further down is the
                ' one taken.
                Dim lLastSes = (If(asZaoch, CountS, CountI)) + 1
                For fK As Integer = 1 To lLastSes
                    If fK < lLastSes And asZaoch Then
                        lFirstCol = FirstColToSes(fK)
                        lStartCol = lFirstCol + ClI_nHAud
                    Else
                        lFirstCol = FirstColToImestr(fK)
                        lStartCol = lFirstCol + If(myPlan.RUP.flagForMINOTIX, ClI_nZET, ClI_nHItog)
                    End If
                    ' The same column span is shaded, bordered on all sides and made bold by the
                    ' next three statements. FillDiscHeader sums over exactly this span.
                    .Range(RwDiscPlan, lFirstCol + If(myPlan.RUP.flagForMINOTIX, ClI_nZET, ClI_nHItog), RwDiscPlan, lFirstCol + If(myPlan.RUP.flagForMINOTIX, ClI_nHEx, If(myPlan.RUP.flagJALNETIX, ClI_nET, ClI_nZET))).BackColor = Color.Gainsboro
                    .Range(RwDiscPlan, lFirstCol + If(myPlan.RUP.flagForMINOTIX, ClI_nZET, ClI_nHItog), RwDiscPlan, lFirstCol + If(myPlan.RUP.flagForMINOTIX, ClI_nHEx, If(myPlan.RUP.flagJALNETIX, ClI_nET, ClI_nZET))).Borders(EdgeEnum.flexEdgeBL + EdgeEnum.flexEdgeBR) = LineStyleEnum.flexLineThin

                    .Range(RwDiscPlan, lFirstCol + If(myPlan.RUP.flagForMINOTIX, ClI_nZET, ClI_nHItog), RwDiscPlan, lFirstCol + If(myPlan.RUP.flagForMINOTIX, ClI_nHEx, If(myPlan.RUP.flagJALNETIX, ClI_nET, ClI_nZET))).Borders(EdgeEnum.flexEdgeLeft Or EdgeEnum.flexEdgeTop Or EdgeEnum.flexEdgeRight Or EdgeEnum.flexEdgeBottom) = LineStyleEnum.flexLineThin

                    'жирные ячейки
                    .Range(RwDiscPlan, lFirstCol + If(myPlan.RUP.flagForMINOTIX, ClI_nZET, ClI_nHItog), RwDiscPlan, lFirstCol + If(myPlan.RUP.flagForMINOTIX, ClI_nHEx, If(myPlan.RUP.flagJALNETIX, ClI_nET, ClI_nZET))).FontBold = True
                    Dim myWeeks As Range

                    ' A one-cell range, unlocked and merged so its text can wrap. FillDiscHeader
                    ' later writes the two-line weeks text into it.
                    myWeeks = .Range(RwDiscPlan, lFirstCol + ClI_nWeeks, RwDiscPlan, lFirstCol + ClI_nWeeks)
                    myWeeks.Locked = False
                    myWeeks.Merge()
                    myWeeks.BackColor = ColorGr
                    myWeeks.WrapText = True

                    myWeeks.Borders(EdgeEnum.flexEdgeLeft Or EdgeEnum.flexEdgeBottom Or EdgeEnum.flexEdgeRight Or EdgeEnum.flexEdgeTop) = LineStyleEnum.flexLineThin
                    If myPlan.RUP.flagForMINOTIX Then
                        Dim Kaf = .Range(RwDiscPlan, lFirstCol + ClI_nKaf, RwDiscPlan, lFirstCol + ClI_nKafName)
                        Kaf.Locked = False
                        Kaf.Merge()
                        Kaf.Borders(EdgeEnum.flexEdgeLeft Or EdgeEnum.flexEdgeBottom Or EdgeEnum.flexEdgeRight Or EdgeEnum.flexEdgeTop) = LineStyleEnum.flexLineThin

                        Dim myPrep As Range

                        myPrep = .Range(RwDiscPlan, lFirstCol + ClI_nFPrep, RwDiscPlan, lFirstCol + ClI_nLPrep)
                        myPrep.Locked = False
                        myPrep.Merge()
                        myPrep.Borders(EdgeEnum.flexEdgeLeft Or EdgeEnum.flexEdgeBottom Or EdgeEnum.flexEdgeRight Or EdgeEnum.flexEdgeTop) = LineStyleEnum.flexLineThin

                        myPrep.Borders(EdgeEnum.flexEdgeRight) = LineStyleEnum.flexLineDouble
                    Else
                        ' The double right border on the weeks cell marks the end of each block in
                        ' the header row.
                        .Cell(RwDiscPlan, lFirstCol + ClI_nWeeks).Border(EdgeEnum.flexEdgeRight) = LineStyleEnum.flexLineDouble

                    End If
                Next
            End If

            ' Each of these one-cell ranges is unlocked and merged whatever the flags are.
            With .Range(RwDiscPlan, ClKaf, RwDiscPlan, ClKaf)
                .Locked = False
                .Merge()
            End With

            With .Range(RwDiscPlan, ClKafName, RwDiscPlan, ClKafName)
                .Locked = False
                .Merge()
            End With
            With .Range(RwDiscPlan, ClSemIz, RwDiscPlan, ClSemIz)
                .Locked = False
                .Merge()
            End With

        End With
    End Sub

    ''' <summary>
    ''' Builds a visible section caption row at RPlan. The caption is merged and upper-cased, and in
    ''' every block the hour, ZET and weeks cells plus one cell per kind of study and hour form are
    ''' bordered and shaded.
    ''' </summary>
    Private Sub CreatHeaderAsp2022Row(ByVal RPlan As Integer, ByVal sName As String)
        Dim lFirstCol As Integer
        With fGrid

            With .Cell(RPlan, ClsvCourse)
                ' Writes -2 into the ClsvCourse column of this row.
                .Text = CStr((-2))
            End With
            .Row(RPlan).Visible = True
            Dim curC As Range
            curC = .Range(RPlan, ClNum, RPlan, ClBlock)

            curC.Locked = False
            curC.Merge()
            curC.BackColor = ColorDivName
            curC.Alignment = 6
            curC.FontSize = 10
            curC.FontBold = True
            .Cell(RPlan, ClNum).Text = UCase(sName)
            .Cell(RPlan, ClNum).WrapText = True

            ' Clears the BL and BR edges across all block columns before each block's cells get
            ' their own borders below.
            .Range(RPlan, ClFI, RPlan, .Cols - 1).Borders(EdgeEnum.flexEdgeBL + EdgeEnum.flexEdgeBR) = LineStyleEnum.flexLineNone

            Dim lLastSes = (If(asZaoch, CountS, CountI) + 1)
            For fK As Integer = 1 To lLastSes

                If fK < lLastSes And asZaoch Then
                    lFirstCol = FirstColToSes(fK)
                Else
                    lFirstCol = FirstColToImestr(fK)
                    ' The final block is placed at ClFC rather than at the column FirstColToImestr
                    ' returns for lLastSes.
                    If fK = lLastSes Then lFirstCol = ClFC
                End If

                .Cell(RPlan, lFirstCol + ClI_nHItog).Border(EdgeEnum.flexEdgeLeft Or EdgeEnum.flexEdgeTop Or EdgeEnum.flexEdgeRight Or EdgeEnum.flexEdgeBottom) = LineStyleEnum.flexLineThin
                .Cell(RPlan, lFirstCol + ClI_nHAud).Border(EdgeEnum.flexEdgeLeft Or EdgeEnum.flexEdgeTop Or EdgeEnum.flexEdgeRight Or EdgeEnum.flexEdgeBottom) = LineStyleEnum.flexLineThin
                Dim i As Integer
                i = 0
                Dim CourseRow As cVidZan
                ' Each item of CollVZ owns countHF adjacent columns after ClI_nHAud, at offset
                ' ClI_nHAud + i * countHF + j. With countHF = 3, the second item (i = 1) covers
                ' offsets ClI_nHAud + 4 to ClI_nHAud + 6.
                For Each CourseRow In myPlan.CollVZ
                    For j As Integer = 1 To countHF
                        .Cell(RPlan, lFirstCol + ClI_nHAud + i * countHF + j).Border(EdgeEnum.flexEdgeLeft Or EdgeEnum.flexEdgeTop Or EdgeEnum.flexEdgeRight Or EdgeEnum.flexEdgeBottom) = LineStyleEnum.flexLineThin
                        .Cell(RPlan, lFirstCol + ClI_nHAud + i * countHF + j).BackColor = Color.Gainsboro
                    Next j
                    i += 1
                Next
                .Cell(RPlan, lFirstCol + ClI_nZET).Border(EdgeEnum.flexEdgeLeft Or EdgeEnum.flexEdgeTop Or EdgeEnum.flexEdgeRight Or EdgeEnum.flexEdgeBottom) = LineStyleEnum.flexLineThin

                .Cell(RPlan, lFirstCol + ClI_nWeeks).Border(EdgeEnum.flexEdgeLeft Or EdgeEnum.flexEdgeTop Or EdgeEnum.flexEdgeRight Or EdgeEnum.flexEdgeBottom) = LineStyleEnum.flexLineThin

                ' The department and teacher ranges are bordered only with flagForMINOTIX and only
                ' for blocks before the last. In every other case the block ends at a double
                ' border on the weeks cell.
                If myPlan.RUP.flagForMINOTIX And fK < lLastSes Then
                    With .Range(RPlan, lFirstCol + ClI_nKaf, RPlan, lFirstCol + ClI_nKafName)
                        .Borders(EdgeEnum.flexEdgeLeft Or EdgeEnum.flexEdgeTop Or EdgeEnum.flexEdgeRight Or EdgeEnum.flexEdgeBottom) = LineStyleEnum.flexLineThin
                    End With
                    With .Range(RPlan, lFirstCol + ClI_nFPrep, RPlan, lFirstCol + ClI_nLPrep)
                        .Borders(EdgeEnum.flexEdgeLeft Or EdgeEnum.flexEdgeTop Or EdgeEnum.flexEdgeRight Or EdgeEnum.flexEdgeBottom) = LineStyleEnum.flexLineThin
                        .Borders(EdgeEnum.flexEdgeRight) = LineStyleEnum.flexLineDouble
                    End With
                Else
                    .Cell(RPlan, lFirstCol + ClI_nWeeks).Border(EdgeEnum.flexEdgeRight) = LineStyleEnum.flexLineDouble
                End If

                .Cell(RPlan, lFirstCol + ClI_nHItog).BackColor = Color.Gainsboro
                .Cell(RPlan, lFirstCol + ClI_nHAud).BackColor = Color.Gainsboro
                .Cell(RPlan, lFirstCol + ClI_nZET).BackColor = Color.Gainsboro
                .Cell(RPlan, lFirstCol + ClI_nWeeks).BackColor = ColorGr
                .Cell(RPlan, lFirstCol + ClI_nHItog + 1).BackColor = Color.Gainsboro

            Next
            .Row(RPlan).AutoFit()
        End With
    End Sub

    ''' <summary>
    ''' Puts block sums into the discipline header row and sizes each summed column to fit. The data
    ''' comes from the visible discipline rows below the header and from the GYP schedule.
    ''' </summary>
    Private Sub FillDiscHeader()
        Dim lFirstCol As Integer
        Dim lStartCol As Integer

        With fGrid
            'Очистка заголовков дисциплин
            .Range(RwDiscPlan, ClFI, RwDiscPlan, .Cols - 1).Borders(EdgeEnum.flexEdgeBottom) = LineStyleEnum.flexLineDouble

            For fI As Integer = ClFI To .Cols - 1
                .Cell(RwDiscPlan, fI).Text = ""
            Next

            'Заполнение заголовков дисциплин

            If myPlan.RUP.flagForMINOTIX Then
                ' With flagForMINOTIX nothing is summed; the row is only painted white.
                .Range(RwDiscPlan, ClFI, RwDiscPlan, .Cols - 1).BackColor = Color.White
            Else

                ' With numC out of range the header row keeps only its cleared text and the border
                ' set above.
                If numC > 0 And numC <= CountC Then
                    Dim fHT, fHW, fDI, fHEx As Integer

                    'Контрольные часы
                    fHT = 0
                    fHEx = 0
                    fHW = 0
                    'Дни индвивидуальных
                    fDI = 0

                    Dim lLastSes = (If(asZaoch, CountS, CountI) + 1)
                    For fK As Integer = 1 To lLastSes


                        If fK < lLastSes And asZaoch Then
                            lFirstCol = FirstColToSes(fK)
                            lStartCol = lFirstCol + ClI_nHAud
                        Else
                            lFirstCol = FirstColToImestr(fK)
                            If fK = lLastSes Then lFirstCol = ClFC
                            lStartCol = lFirstCol + If(myPlan.RUP.flagForMINOTIX, ClI_nZET, ClI_nHItog)
                        End If


                        ' The columns summed here, from ClI_nHItog to ClI_nET with flagJALNETIX
                        ' or to ClI_nZET without it, are the same span that CreateDiscHeader
                        ' shades and borders. Change both together.
                        For i As Integer = If(myPlan.RUP.flagForMINOTIX, ClI_nZET, ClI_nHItog) To If(myPlan.RUP.flagForMINOTIX, ClI_nHEx, If(myPlan.RUP.flagJALNETIX, ClI_nET, ClI_nZET))
                            Dim lFCol As Integer
                            lFCol = lFirstCol + i

                            Dim sngItogo As Single
                            Dim lCountStr As Integer

                            sngItogo = 0
                            lCountStr = 0
                            ' Sums every row strictly between the header and RwPrPlan. Rows that
                            ' are hidden, or whose ClName cell has a non-empty Tag, are skipped.
                            For fR As Integer = RwDiscPlan + 1 To RwPrPlan - 1
                                ' The Tag test leaves out rows marked through ClName, for example
                                ' section caption rows, so that only plain discipline rows are
                                ' counted.
                                If .Row(fR).Visible And fGrid.Cell(fR, ClName).Tag = "" Then
                                    sngItogo += .Cell(fR, lFCol).SingleValue
                                    lCountStr += 1
                                End If
                            Next fR

                            If i = ClI_nHItog Then
                                Dim fHTr As Integer
                                fHTr = sngItogo
                                fHT = fHT + sngItogo
                            End If
                            If i = ClI_nHEx Then
                                Dim fHTr As Integer
                                fHTr = sngItogo
                                fHEx = fHEx + sngItogo
                            End If

                            SetDblValueInCell(.Cell(RwDiscPlan, lFCol), sngItogo)
                            ' The width follows the text length: "1234.5" gives 6 × 10 − 5 = 55,
                            ' and any text of three characters or fewer, such as "72", gives 35.
                            ' Because of this, column widths change every time the header is
                            ' refilled.
                            If .Cell(RwDiscPlan, lFCol).Text.Length > 3 Then
                                .Column(lFCol).Width = .Cell(RwDiscPlan, lFCol).Text.Length * 10 - If(.Cell(RwDiscPlan, lFCol).Text.Contains("."), 5, 0)
                            Else
                                .Column(lFCol).Width = 35
                            End If
                        Next

                        ' Weeks text is written for term blocks and the final block only.
                        ' Correspondence session blocks get sums but no weeks text.
                        If fK >= lLastSes OrElse Not asZaoch Then

                            Dim lWT As Integer
                            Dim lWEx As Integer

                            lWT = 0
                            lWEx = 0

                            ' Term blocks read GYP(numC)(fK). The final block reads the
                            ' course-level GYP(numC), with days counted at six per week.
                            If fK < lLastSes Then
                                With myPlan.GYP(numC)(fK)
                                    lWT = .nW_T * 6 + .nD_T
                                    lWEx = .nW_Ex * 6 + .nD_Ex
                                End With
                            Else
                                With myPlan.GYP(numC)
                                    lWT = .nW_T * 6 + .nD_T
                                    lWEx = .nW_Ex * 6 + .nD_Ex
                                End With
                            End If
                            fHW = fHW + lWT
                            fDI = fDI + lWEx
                            If Not myPlan.RUP.flagForMINOTIX Then
                                ' This branch runs only without flagForMINOTIX, so the condition
                                ' here always holds.
                                .Cell(RwDiscPlan, lFirstCol + ClI_nWeeks).Text = "ТО: " & Me(lWT) & vbCrLf & "Э: " & Me(lWEx)

                            End If

                            .Row(RwDiscPlan).AutoFit()
                        End If
                    Next fK
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Default property, so Me(n) in this class calls it. It turns a day count at six days per week
    ''' into the text shown in the weeks cells.
    ''' </summary>
    Public Default ReadOnly Property LenS(ByVal di As Integer) As String
        Get
            ' Integer division gives the full weeks, and di is then reused for the remaining 0 to
            ' 5 days.
            Dim lW As Integer = di \ 6
            di = di Mod 6
            ' With 20 days this gives lW = 3 and remainder 2, so the result is "3", then a space
            ' only if GetWeeksOst(2) is not empty, then that text. With fewer than 6 days the week
            ' part and the space are both left out.
            Return If(lW > 0, CObj(lW), "") & If(lW > 0 And GetWeeksOst(di) <> "", " ", "") & GetWeeksOst(di)
        End Get
    End Property

End Class
